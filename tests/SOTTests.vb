''' <summary>The SOT23 and SOT223 calculators and their shared preference dialog SOTPref.</summary>
Public Class SOTTests
    Implements IDisposable

    Private ReadOnly main As MainForm1

    Public Sub New()
        main = StartProgram()
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Viewer_lists_the_library_filters_previews_and_shows_the_part(code As String)
        ViewerJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Search_hand_off_is_read_only_and_reports_a_land_difference(code As String)
        HandOffJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Licensed_demo_typed_part_and_recalculation(code As String)
        LicensedJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub A_non_numeric_dimension_gets_the_form_message(code As String)
        BadDimensionJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Print_renders_the_two_datasheet_pages(code As String)
        PrintJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink(code As String)
        WebJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Wizard_button_hands_the_pattern_on(code As String)
        WizardJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Preferences_are_saved_read_back_and_used(code As String)
        PrefJob(main, code, GetType(SOTPref), "CheckBoxSOTSettings", "TextBoxSOTFabTol", If(code = "SOT23", "SOTGW100", "SOTGW100"))
    End Sub

    <Fact>
    Public Sub Saving_preferences_keeps_the_SOT_library()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, "SOT23")
        Dim before = OnUi(Function() MainForm1.SOTlib)
        DialogHandlers.Enqueue(Sub(dlg)
                                   C(Of TextBox)(dlg, "TextBoxSOTFabTol").Text = "0.05"
                                   C(Of CheckBox)(dlg, "CheckBoxSOTSettings").Checked = True
                                   Dim bar = C(Of ToolBar)(dlg, "ToolBar1")
                                   GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                       .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(1))})
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        ClickFormToolbar(f, 5)
        Assert.Equal(before, OnUi(Function() MainForm1.SOTlib))
        ' The form re-reads its library after the dialog: the search still finds the SOT23 parts.
        Click(f, "ButtonSearch")
        Assert.Equal(2, OnUi(Function() C(Of ListView)(f, "ListView1").Items.Count))
    End Sub

End Class

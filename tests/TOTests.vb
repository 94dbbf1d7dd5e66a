''' <summary>The TO calculator and its preference dialog TOPref.</summary>
Public Class TOTests
    Implements IDisposable

    Private ReadOnly main As MainForm1

    Public Sub New()
        main = StartProgram()
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    <Fact>
    Public Sub Viewer_lists_the_library_filters_previews_and_shows_the_part()
        DualJobs.ViewerJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Search_hand_off_is_read_only_and_reports_a_land_difference()
        DualJobs.HandOffJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Licensed_demo_typed_part_and_recalculation()
        DualJobs.LicensedJob(main, "TO")
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_form_message()
        DualJobs.BadDimensionJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        DualJobs.PrintJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink()
        DualJobs.WebJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        DualJobs.WizardJob(main, "TO")
    End Sub

    <Fact>
    Public Sub Batch_data_file_that_cannot_be_created_is_reported()
        ' The flag is set through OnUi so that it changes on the UI thread, where the program's
        ' forms run.
        OnUi(Sub() MainForm1.ZENVEREXVersion = True)
        ' The path is under the fresh program folder, and that folder has no "no-such-folder"
        ' subfolder, so the batch file cannot be created there.
        MELFTests.BatchAll(DualJobs.Open(main, "TO"), Path.Combine(Directory.GetCurrentDirectory(), "no-such-folder", "batch.plb"))
        ' BoxText joins every box text with vbLf, so the last piece is the newest box. If no box
        ' was shown, Split gives one empty string and the assert fails.
        Assert.Equal("Error saving data", BoxText().Split(vbLf(0)).Last())
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_used()
        DualJobs.PrefJob(main, "TO", GetType(TOPref), "CheckBoxTOSettings", "TextBoxTOFabTol", "TO")
    End Sub

    <Fact>
    Public Sub A_library_list_with_an_empty_entry_still_preselects_the_saved_library()
        ' The Library List button leaves the list so when it adds a library to an empty one.
        Dim libFile = OnUi(Function() MainForm1.TOlib.Replace("TOLib=", ""))
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 ' The list starts with an empty entry before the real library, which is the case
                 ' this test checks.
                 MainForm1.SessionLibFiles = "LibFile=;" & libFile
             End Sub)
        Dim f = DualJobs.Open(main, "TO")
        Assert.Equal(libFile, OnUi(Function() CStr(DualJobs.C(Of ComboBox)(f, "ComboBoxLibrary").SelectedItem)))
        Dim prefLib As String = Nothing
        ' Watch_Tick takes this handler for the next modal dialog that is not a message box. The
        ' handler records that dialog's library choice and then cancels it.
        DialogHandlers.Enqueue(Sub(dlg)
                                   prefLib = CStr(DualJobs.C(Of ComboBox)(dlg, "ComboBoxLibrary").SelectedItem)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        DualJobs.ClickFormToolbar(f, 5)
        ' prefLib stays Nothing if the toolbar button opens no dialog, so this assert also checks
        ' that a dialog was shown.
        Assert.Equal(libFile, prefLib)
    End Sub

    <Fact>
    Public Sub Three_pin_gap_is_twice_the_pitch_less_the_pad_on_the_first_calculation()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "TO")
        ' This enters three pins at a 2.29 pitch, so the outer pads are 2 × 2.29 = 4.58 apart.
        DualJobs.Enter(f, {"TextBoxPins", "3", "TextBoxPitch", "2.29", "TextBoxLmin", "9.40", "TextBoxLmax", "10.41", "TextBoxT1min", "1.40",
                  "TextBoxT1max", "1.78", "TextBoxW1min", "0.64", "TextBoxW1max", "0.89", "TextBoxT2min", "4.80", "TextBoxT2max", "5.50",
                  "TextBoxW2min", "5.21", "TextBoxW2max", "5.46", "TextBoxT3min", "0.90", "TextBoxAmax", "6.73", "TextBoxBmax", "6.22", "TextBoxHmax", "2.39"})
        DualJobs.Click(f, "ButtonOK")
        Dim x1 = CDbl(DualJobs.TextOf(f, "txtX1"))
        ' The expected gap is 4.58 less the computed pad width X1. For example, an X1 of 1.00
        ' gives 3.58.
        Assert.Equal((2 * 2.29 - x1).ToString("0.00"), DualJobs.TextOf(f, "txtGXmin"))
        ' Back to four pins: the gap is one pitch less the pad.
        DualJobs.Enter(f, DualJobs.Data("TO").Part1)
        DualJobs.Click(f, "ButtonOK")
        ' A second calculation on the same form must give the four-pin gap, 2.54 less the new X1,
        ' and not keep the three-pin result.
        Assert.Equal((2.54 - CDbl(DualJobs.TextOf(f, "txtX1"))).ToString("0.00"), DualJobs.TextOf(f, "txtGXmin"))
    End Sub

    <Fact>
    Public Sub Lead_side_and_heel_margins_follow_the_lead_tolerances()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "TO")
        DualJobs.Enter(f, DualJobs.Data("TO").Part1)
        DualJobs.Click(f, "ButtonOK")
        ' Both tolerances are read back from the form, so the expected values follow whatever the
        ' form shows.
        Dim fab = CDbl(DualJobs.TextOf(f, "TextBoxFabTol"))
        Dim asy = CDbl(DualJobs.TextOf(f, "TextBoxAsyTol"))
        ' Leads are 0.51 to 0.99 wide; the tab's own width range (0.10) has no part in it.
        Dim sideTol = Math.Sqrt((0.99 - 0.51) ^ 2 + (2 * fab) ^ 2 + (2 * asy) ^ 2)
        ' The side margin is half of what remains of X1 after the widest-case lead width, that is,
        ' the minimum width plus the tolerance.
        Dim sideMin = (CDbl(DualJobs.TextOf(f, "txtX1")) - (0.51 + sideTol)) / 2
        Assert.Equal(sideMin.ToString("0.00"), DualJobs.TextOf(f, "txtSideMin"))
        Assert.Equal((sideMin + sideTol / 2).ToString("0.00"), DualJobs.TextOf(f, "txtSideMax"))
        ' L and T1 give the leads S1 9.71 to 11.63; the tab's S2 range (0.96) has no part in the heel.
        Dim heelTol = Math.Sqrt((11.63 - 9.71) ^ 2 + (2 * fab) ^ 2 + (2 * asy) ^ 2)
        ' 2 × C1 − Y1 is the distance between the inner pad edges. The heel margin is half of the
        ' lead span left after subtracting that distance and the tolerance.
        Dim heelMin = (11.63 - heelTol - (2 * CDbl(DualJobs.TextOf(f, "txtC1")) - CDbl(DualJobs.TextOf(f, "txtY1")))) / 2
        Assert.Equal(heelMin.ToString("0.00"), DualJobs.TextOf(f, "txtHeelMin"))
        Assert.Equal((heelMin + heelTol / 2).ToString("0.00"), DualJobs.TextOf(f, "txtHeelMax"))
    End Sub

End Class

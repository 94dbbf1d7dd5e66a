Imports ELMEDEX.ModuleWizard

''' <summary>The leadless chip carrier calculator (issue 12).</summary>
Public Class LCCTests
    Inherits OscLccChpaJobs

    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = Open(Of LCC)(m, "LCC")
        Dim parts = Rows("LCC;")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Equal(parts.Count, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub()
                 f.TextBoxPinsL1.Text = "5"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        DoubleClickOn(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(parts(1)(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        Dim row = Rows("LCC;")(0)
        FromSearch(m, row, OtherLand(row(2), 3))
        Dim f = FindChild(Of LCC)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.TextBoxPitch.Text = "1.27"
                 f.TextBoxPinsL1.Text = "5"
                 f.TextBoxPinsL2.Text = "5"
                 f.RadioButtonPin1Side.Checked = True
                 f.TextBoxL1min.Text = "8.64"
                 f.TextBoxL1max.Text = "9.14"
                 f.TextBoxL2min.Text = "8.64"
                 f.TextBoxL2max.Text = "9.14"
                 f.TextBoxT1min.Text = "1.02"
                 f.TextBoxT1max.Text = "1.52"
                 f.TextBoxW1min.Text = "0.56"
                 f.TextBoxW1max.Text = "0.71"
                 f.TextBoxHmax.Text = "2.03"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Equal("LCCS127P889X889X203-20N", OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub()
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("13", OnUi(Function() f.TextBoxPinsL1.Text))
        Assert.StartsWith("LCC127P", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 f.TextBoxL1min.Text = "abc"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for L1min.", BoxText())
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_used()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, LCCPref)
                                   p.CheckBoxLCCSettings.Checked = True
                                   p.TextBoxLCCFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        Assert.Contains("LCC=1;", File.ReadAllText(DatPath()))
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        Assert.Equal(0.12, ModuleQuadCalc.QuadCalc.FabTol, 3)
    End Sub

    ''' <summary>Saved with own settings off, the user's MinGy (slot 14) is carried forward; saved with them on, so is
    ''' MinG (slot 12, which has no box).</summary>
    <Fact>
    Public Sub Preferences_keep_MinG_and_MinGy_whether_own_settings_are_off_or_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        For Each own In {False, True}
            DialogHandlers.Enqueue(Sub(d)
                                       Dim p = CType(d, LCCPref)
                                       p.CheckBoxLCCSettings.Checked = own
                                       p.SaveChanges()
                                       p.Close()
                                   End Sub)
            Bar(f.ToolBar1, 5)
            Assert.Contains(If(own, "LCC=1;", "LCC=0;") & "1;1;550;-150;-140;250;50;50;50;100;200;200;200" & vbCrLf, File.ReadAllText(DatPath()))
        Next
    End Sub

    ''' <summary>A new pitch after Demo drops the pattern, and OK calculates with it.</summary>
    <Fact>
    Public Sub A_new_pitch_is_taken()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 f.TextBoxPitch.Text = "1.00"
             End Sub)
        Assert.Equal("", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub() f.ButtonOK.PerformClick())
        Assert.StartsWith("LCC100P", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.Equal(2, Pages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        Bar(f.ToolBar1, 3)
        Assert.StartsWith("http://www.example.com/parts/lcc", link)
        Assert.Equal(link, MainForm1.dataLink)
        Assert.Contains(link, Opened() & BoxText())
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        MainForm1.OptionLibrarian = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        Bar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("LCC", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

End Class

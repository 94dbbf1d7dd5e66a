''' <summary>The molded body calculator (family MLD). The shared jobs are in TwoPinJobs (ChipTests.vb).</summary>
Public Class MLDTests
    Implements IDisposable

    ''' <summary>
    ''' The main form that the constructor starts; every Fact passes it to the shared jobs, and
    ''' there is a fresh one per test because xUnit builds a new instance of the class for each
    ''' Fact.
    ''' </summary>
    Private ReadOnly main As MainForm1

    ''' <summary>
    ''' Shared description of the molded-body family that is handed to the TwoPinJobs and MELFTests
    ''' jobs; Part2 and Filter alternate a control name with the text to enter into it, and
    ''' TwoPinJobs.Enter applies these pairs in order, so the Lmin box gets "3.00" before Lmax gets
    ''' "3.40".
    ''' </summary>
    Friend Shared ReadOnly D As New TwoPinJobs.Fam With {.Code = "MLD", .Name1 = "CAPMP7243X430N", .Name2 = "RESM3216X160N",
        .Part2 = {"ComboBoxFamily", "6", "TextBoxLmin", "3.00", "TextBoxLmax", "3.40", "TextBoxTmin", "0.50", "TextBoxTmax", "1.00",
                  "TextBoxTWmin", "1.10", "TextBoxTWmax", "1.40", "TextBoxWmin", "1.40", "TextBoxWmax", "1.80", "TextBoxHmax", "1.60"},
        .Filter = {"TextBoxLmin", "3.00"}, .Link2 = "http://www.example.com/parts/resm3216",
        .PrefSettings = "CheckBoxMLDSettings", .PrefFab = "TextBoxMLDFabTol", .DatKey = "MLD"}

    ''' <summary>
    ''' The program starts again for each test, and Dispose stops it, so no form or shared option
    ''' from one Fact reaches the next.
    ''' </summary>
    Public Sub New()
        main = StartProgram()
        ' Both options are cleared at the start, so tests that need the calculator must set
        ' OptionCalculator themselves before they open the form.
        OnUi(Sub()
                 MainForm1.ZENVEREXVersion = False
                 MainForm1.OptionLibrarian = False
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_library_part()
        ' Each job Fact passes the same form and family data to a TwoPinJobs routine through Run,
        ' together with a label naming the job.
        TwoPinJobs.Run("MLD ViewerJob", Sub() TwoPinJobs.ViewerJob(main, D))
    End Sub

    <Fact>
    Public Sub Search_hand_off_is_read_only_and_reports_a_differing_land()
        TwoPinJobs.Run("MLD HandOffJob", Sub() TwoPinJobs.HandOffJob(main, D))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_recalculates_and_demo()
        TwoPinJobs.Run("MLD CalcJob", Sub() TwoPinJobs.CalcJob(main, D))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_form_message()
        TwoPinJobs.Run("MLD BadDimensionJob", Sub() TwoPinJobs.BadDimensionJob(main, D))
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        TwoPinJobs.Run("MLD PrintJob", Sub() TwoPinJobs.PrintJob(main, D))
    End Sub

    <Fact>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink()
        TwoPinJobs.Run("MLD WebJob", Sub() TwoPinJobs.WebJob(main, D))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        ' WizardJob also receives the family code as a separate argument.
        TwoPinJobs.Run("MLD WizardJob", Sub() TwoPinJobs.WizardJob(main, D, "MLD"))
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_change_the_calculation()
        TwoPinJobs.Run("MLD PrefJob", Sub() TwoPinJobs.PrefJob(main, D))
    End Sub

    ''' <summary>The form opens "Untitled" with no land name left from Reset's Demo, and an edited dimension drops the name
    ''' with the results.</summary>
    <Fact>
    Public Sub No_land_name_is_left_beside_cleared_results()
        ' The calculator option is set before Open, so the form is created with calculation
        ' available.
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "MLD")
        ' Right after opening, the land name must be blank, because nothing from the Demo run by
        ' Reset may remain.
        Assert.Equal("", TwoPinJobs.TextOf(f, "TextBoxlandName"))
        TwoPinJobs.Enter(f, D.Part2)
        TwoPinJobs.Click(f, "ButtonOK")
        ' After the Part2 dimensions and OK, the land name becomes Name2, the name of the
        ' reference part whose sizes were entered.
        Assert.Equal(D.Name2, TwoPinJobs.TextOf(f, "TextBoxlandName"))
        ' Changing one dimension from 1.60 to 1.70 must clear both a result box (txtX1) and the
        ' land name together.
        TwoPinJobs.Enter(f, {"TextBoxHmax", "1.70"})
        Assert.Equal("", TwoPinJobs.TextOf(f, "txtX1"))
        Assert.Equal("", TwoPinJobs.TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>User goals of a calculation come back in the same boxes when the user environment is chosen again.</summary>
    <Fact>
    Public Sub User_heel_and_toe_goals_keep_their_places()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "MLD")
        TwoPinJobs.Enter(f, D.Part2)
        TwoPinJobs.Click(f, "ButtonOK")
        ' Environment 3 takes user goals; the calculation stores heel 0.60 and toe 0.10.
        TwoPinJobs.Enter(f, {"ComboBoxEnvironment", "3", "TextBoxHeelGoal", "0.60", "TextBoxToeGoal", "0.10"})
        TwoPinJobs.Click(f, "ButtonCalculate")
        ' Switching to environment 1 and back to 3 must bring back the stored 0.60 and 0.10 rather
        ' than other values, with no message box shown (BoxText empty).
        TwoPinJobs.Enter(f, {"ComboBoxEnvironment", "1", "ComboBoxEnvironment", "3"})
        Assert.Equal("0.60", TwoPinJobs.TextOf(f, "TextBoxHeelGoal"))
        Assert.Equal("0.10", TwoPinJobs.TextOf(f, "TextBoxToeGoal"))
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>With "use my settings" the X and C/Y round-off values a calculation stored come back in their own boxes.</summary>
    <Fact>
    Public Sub Own_round_off_settings_keep_their_places()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "MLD")
        TwoPinJobs.Enter(f, D.Part2)
        TwoPinJobs.Click(f, "ButtonOK")
        ' The check box is changed through OnUi, as every control change here is, instead of
        ' through Enter.
        OnUi(Sub() TwoPinJobs.C(Of CheckBox)(f, "CheckBoxSettings").Checked = True)
        TwoPinJobs.Enter(f, {"TextBoxXRnd", "0.02", "TextBoxZGRnd", "0.20"})
        TwoPinJobs.Click(f, "ButtonCalculate")
        ' Unchecking and then rechecking reloads the settings, so the boxes must show the stored
        ' 0.02 and 0.20 again.
        OnUi(Sub()
                 TwoPinJobs.C(Of CheckBox)(f, "CheckBoxSettings").Checked = False
                 TwoPinJobs.C(Of CheckBox)(f, "CheckBoxSettings").Checked = True
             End Sub)
        Assert.Equal("0.02", TwoPinJobs.TextOf(f, "TextBoxXRnd"))
        Assert.Equal("0.20", TwoPinJobs.TextOf(f, "TextBoxZGRnd"))
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Search_again_after_a_multiple_selection_shows_the_remembered_part()
        ' The lambda stores the key "MLDLib=" followed by the library path the job supplies in
        ' MainForm1.MLDlib, which is the shared library setting for this family.
        MELFTests.SearchAgainJob(main, D, Sub(libPath) MainForm1.MLDlib = "MLDLib=" & libPath)
    End Sub

    <Fact>
    Public Sub A_doubled_separator_in_the_library_list_keeps_the_saved_library()
        MELFTests.LibraryListJob(main, "MLD", "MLDLib=", Function() MainForm1.MLDlib)
    End Sub

    <Fact>
    Public Sub A_blank_last_line_of_a_library_is_reported_and_the_parts_are_listed()
        MELFTests.BlankLineJob(main, D, Sub(libPath) MainForm1.MLDlib = "MLDLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Saving_with_a_preset_environment_and_default_settings_keeps_the_users_values()
        ' The job gets the family code twice, the number 4, and a getter that reads
        ' MainForm1.usrMLD so it can compare the stored user values.
        MELFTests.KeepUserSlotsJob(main, "MLD", "MLD", 4, Function() MainForm1.usrMLD)
    End Sub

    <Fact>
    Public Sub Page_Up_zooms_in_on_the_point_under_the_mouse()
        MELFTests.ZoomKeyJob(main, D)
    End Sub

    <Fact>
    Public Sub A_missing_library_leaves_the_next_picked_library_searchable()
        ' This job receives both a getter and a setter for MLDlib, so it can read the saved
        ' library as well as replace it.
        MELFTests.MissingLibraryJob(main, D, Function() MainForm1.MLDlib, Sub(libPath) MainForm1.MLDlib = "MLDLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Batch_data_file_of_a_list_without_process_column_keeps_its_columns()
        MELFTests.BatchColumnsJob(main, D, Sub(libPath) MainForm1.MLDlib = "MLDLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Batch_data_file_that_cannot_be_created_is_reported()
        ' The final argument is the report text the job expects when the batch file cannot be
        ' created.
        MELFTests.BatchErrorJob(main, D, Sub(libPath) MainForm1.MLDlib = "MLDLib=" & libPath, "Batch export stopped")
    End Sub

End Class

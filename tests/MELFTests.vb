''' <summary>The MELF calculator (family MELF). The shared jobs are in TwoPinJobs (ChipTests.vb).</summary>
Public Class MELFTests
    Implements IDisposable

    Private ReadOnly main As MainForm1

    Friend Shared ReadOnly D As New TwoPinJobs.Fam With {.Code = "MELF", .Name1 = "DIOMELF3516X170N", .Name2 = "RESMELF5924X250N",
        .Part2 = {"ComboBoxFamily", "2", "TextBoxLmin", "5.70", "TextBoxLmax", "6.10", "TextBoxTmin", "0.90", "TextBoxTmax", "1.30",
                  "TextBoxWmin", "2.30", "TextBoxWmax", "2.50"},
        .Filter = {"TextBoxLmin", "5.70"}, .Link2 = "http://www.example.com/parts/resmelf5924",
        .PrefSettings = "CheckBoxMLFSettings", .PrefFab = "TextBoxMLFFabTol", .DatKey = "MELF"}

    Public Sub New()
        main = StartProgram()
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
        TwoPinJobs.Run("MELF ViewerJob", Sub() TwoPinJobs.ViewerJob(main, D))
    End Sub

    <Fact>
    Public Sub Search_hand_off_is_read_only_and_reports_a_differing_land()
        TwoPinJobs.Run("MELF HandOffJob", Sub() TwoPinJobs.HandOffJob(main, D))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_recalculates_and_demo()
        TwoPinJobs.Run("MELF CalcJob", Sub() TwoPinJobs.CalcJob(main, D))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_form_message()
        TwoPinJobs.Run("MELF BadDimensionJob", Sub() TwoPinJobs.BadDimensionJob(main, D))
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        TwoPinJobs.Run("MELF PrintJob", Sub() TwoPinJobs.PrintJob(main, D))
    End Sub

    <Fact>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink()
        TwoPinJobs.Run("MELF WebJob", Sub() TwoPinJobs.WebJob(main, D))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        TwoPinJobs.Run("MELF WizardJob", Sub() TwoPinJobs.WizardJob(main, D, "MELF"))
    End Sub

    ''' <summary>After Reset no family is chosen (index -1): OK refuses with the form's message and calculates nothing.</summary>
    <Fact>
    Public Sub OK_without_a_family_gets_the_forms_message()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "MELF")
        TwoPinJobs.Enter(f, D.Part2.Skip(2).ToArray())
        TwoPinJobs.Click(f, "ButtonOK")
        Assert.Equal("Invalid entry for Family.", BoxText())
        Assert.Equal("", TwoPinJobs.TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>The dialog writes its line under the key ReadDat reads (MELF), so the settings survive a restart.</summary>
    <Fact>
    Public Sub Preferences_are_saved_read_back_and_change_the_calculation()
        TwoPinJobs.Run("MELF PrefJob", Sub() TwoPinJobs.PrefJob(main, D))
    End Sub

End Class

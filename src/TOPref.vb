''' <summary>
''' A preferences form that loads T/O values, environment choices and a default library from
''' MainForm1 globals into its controls, lets the user edit them, and writes them back. UpdateTOPref
''' parses the stored strings into valTO. SetTOSettings and SetTOEnvironment then copy slices of
''' valTO into the text boxes for the chosen mode. Every change handler enables the Save button only
''' while EnableSave is True, and code that fills controls clears that flag first so its own edits
''' don't count as user changes. SaveChanges validates each box, rebuilds the TO= string and global
''' flags, raises TOPrefSave and reloads the form; closing with unsaved changes offers to save.
''' </summary>
Public Class TOPref

    Public Event TOPrefSave()

    ''' <summary>
    ''' Start of the three environment goal blocks in valTO; offsets from it reach down to index 3
    ''' (13 - 10) for user goals and up to index 30 (13 + 17) for the default tolerances.
    ''' </summary>
    Private TOProcessStart As Integer = 13
    Private strTO As String 'T/O Preference 
    ''' <summary>
    ''' Filled by UpdateTOPref at indices 1 to 30: 1 is the settings checkbox flag, 2 the
    ''' environment index, 3-6 user goals, 7-12 custom tolerances, 13-24 the Most, Nominal and Least
    ''' goal blocks of four each, and 25-30 the tolerances shown when the checkbox is cleared. Index
    ''' 0 is never filled.
    ''' </summary>
    Private valTO(30) As Double 'T/O Preference 

    ''' <summary>
    ''' Holds the reply from message prompts, and in SaveChanges also the label passed to the
    ''' roundoff messages.
    ''' </summary>
    Private txtmsg As String
    ''' <summary>
    ''' Gate read by every change handler; code that fills controls sets it False first so the Save
    ''' button stays disabled.
    ''' </summary>
    Private EnableSave As Boolean
    ''' <summary>
    ''' Set True only at the end of a SaveChanges call that passed every check; Pref_Closing reads
    ''' it to cancel the close after a failed save.
    ''' </summary>
    Private Saved As Boolean
    ''' <summary>
    ''' Kept to at most 3 characters by TextBoxNameSuffix_TextChanged; loaded from and saved to
    ''' MainForm1.usrNameSuffix after a "User=" key.
    ''' </summary>
    Private usrNameSuffix As String 'User Name Suffix
    ''' <summary>
    ''' SetTOEnvironment sets it to M, N, L or U, or to X when the user declines to make the choice
    ''' the default; SaveChanges copies it to GenVar(2).
    ''' </summary>
    Private strEnvironment As String 'Environment char (A,B or C)

    ''' <summary>
    ''' Fills the controls from the globals with change handling off, so the Save button starts
    ''' disabled, then puts focus on the fab tolerance box.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False 'Don't process on change signals.
        ToolBarButtonSave.Enabled = False 'Disable save preference 
        UpdateTOPref() 'Refresh fields when form is re-opened
        EnableSave = True 'Allow processing on change signals.
        LabelUserProfile.Text = "Current User Profile: " + MainForm1.DatFile
        TextBoxTOFabTol.Select()
    End Sub
    ''' <summary>
    ''' Only prompts when the Save button is enabled. Y saves and keeps the form open if validation
    ''' fails, C cancels the close, and any other reply closes without saving.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled Then
            txtmsg = CStr(ModuleMessages.Messages.MessageSaveChanges())
            If txtmsg = "Y" Then
                SaveChanges()
                If Not Saved Then
                    e.Cancel = True
                End If
            ElseIf txtmsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Position 0 closes the form, which still passes through Pref_Closing's unsaved-changes
    ''' prompt; position 1 saves.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
        End Select
    End Sub

    ''' <summary>
    ''' This and the text and checkbox handlers below only mark the form dirty by enabling Save, and
    ''' only while EnableSave is True.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOFabTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOAsyTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOZGRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub


    Private Sub TextBoxTOXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOXRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOMinG.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOMinGx.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' The tolerance boxes are swapped before the dirty check, so the swap also happens while
    ''' UpdateTOPref loads with EnableSave False.
    ''' </summary>
    Private Sub CheckBoxTOSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxTOSettings.CheckedChanged
        SetTOSettings()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checked shows valTO(7..12) in editable boxes; cleared shows valTO(25..30) read-only, e.g.
    ''' TOProcessStart + 12 = 25. EnableSave is saved and restored around the text changes so they
    ''' don't enable Save, and the caller's setting survives. The "#.00" format drops a leading
    ''' zero, so 0.25 shows as ".25", which IsNumeric in SaveChanges still accepts.
    ''' </summary>
    Public Sub SetTOSettings()
        Dim ES As Boolean = EnableSave
        EnableSave = False

        ' Based on CheckBoxTOSettings.checked setting Preferences setting or
        ' Dont use preferences setting.
        If CheckBoxTOSettings.Checked Then
            TextBoxTOFabTol.Enabled = True
            TextBoxTOAsyTol.Enabled = True
            TextBoxTOXRnd.Enabled = True
            TextBoxTOZGRnd.Enabled = True
            TextBoxTOMinG.Enabled = True
            TextBoxTOMinGx.Enabled = True
            'Set value from global valTO value.
            TextBoxTOFabTol.Text = valTO(7).ToString("#.00")
            TextBoxTOAsyTol.Text = valTO(8).ToString("#.00")
            TextBoxTOXRnd.Text = valTO(9).ToString("#.00")
            TextBoxTOZGRnd.Text = valTO(10).ToString("#.00")
            TextBoxTOMinG.Text = valTO(11).ToString("#.00")
            TextBoxTOMinGx.Text = valTO(12).ToString("#.00")
        Else
            TextBoxTOFabTol.Enabled = False
            TextBoxTOAsyTol.Enabled = False
            TextBoxTOXRnd.Enabled = False
            TextBoxTOZGRnd.Enabled = False
            TextBoxTOMinG.Enabled = False
            TextBoxTOMinGx.Enabled = False
            'Set value from global valTO value.
            TextBoxTOFabTol.Text = valTO(TOProcessStart + 12).ToString("#.00")
            TextBoxTOAsyTol.Text = valTO(TOProcessStart + 13).ToString("#.00")
            TextBoxTOXRnd.Text = valTO(TOProcessStart + 14).ToString("#.00")
            TextBoxTOZGRnd.Text = valTO(TOProcessStart + 15).ToString("#.00")
            TextBoxTOMinG.Text = valTO(TOProcessStart + 16).ToString("#.00")
            TextBoxTOMinGx.Text = valTO(TOProcessStart + 17).ToString("#.00")
        End If
        EnableSave = ES
    End Sub

    ''' <summary>
    ''' Reloads the goal boxes for the new environment, which may prompt about making it the
    ''' default, then marks the form dirty.
    ''' </summary>
    Private Sub ComboBoxTOEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTOEnviron.SelectedIndexChanged
        SetTOEnvironment()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Indices 0, 1 and 2 show a fixed, read-only block of four goals with suffix M, N or L; for
    ''' index 1 that is valTO(17) to valTO(20). Any other index, including 3 and -1 for no
    ''' selection, shows the user goals valTO(3..6) in editable boxes with the stored user suffix,
    ''' and sets the environment to U.
    ''' </summary>
    Public Sub SetTOEnvironment()
        Dim selection As Integer
        Dim ES As Boolean = EnableSave

        EnableSave = False 'Don't process on change signals.
        selection = ComboBoxTOEnviron.SelectedIndex
        TextBoxTOToeGoal.Enabled = False
        TextBoxTOHeelGoal.Enabled = False
        TextBoxTOSideGoal.Enabled = False
        TextBoxTOCYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False 'User Settable
        If selection = 0 Then
            TextBoxTOToeGoal.Text = valTO(TOProcessStart).ToString("#.00")
            TextBoxTOHeelGoal.Text = valTO(TOProcessStart + 1).ToString("#.00")
            TextBoxTOSideGoal.Text = valTO(TOProcessStart + 2).ToString("#.00")
            TextBoxTOCYExcess.Text = valTO(TOProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf selection = 1 Then
            TextBoxTOToeGoal.Text = valTO(TOProcessStart + 4).ToString("#.00")
            TextBoxTOHeelGoal.Text = valTO(TOProcessStart + 5).ToString("#.00")
            TextBoxTOSideGoal.Text = valTO(TOProcessStart + 6).ToString("#.00")
            TextBoxTOCYExcess.Text = valTO(TOProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf selection = 2 Then
            TextBoxTOToeGoal.Text = valTO(TOProcessStart + 8).ToString("#.00")
            TextBoxTOHeelGoal.Text = valTO(TOProcessStart + 9).ToString("#.00")
            TextBoxTOSideGoal.Text = valTO(TOProcessStart + 10).ToString("#.00")
            TextBoxTOCYExcess.Text = valTO(TOProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else 'Selection = 3 User Selectable
            TextBoxTOToeGoal.Text = valTO(TOProcessStart - 10).ToString("#.00")
            TextBoxTOHeelGoal.Text = valTO(TOProcessStart - 9).ToString("#.00")
            TextBoxTOSideGoal.Text = valTO(TOProcessStart - 8).ToString("#.00")
            TextBoxTOCYExcess.Text = valTO(TOProcessStart - 7).ToString("#.00")
            ' When the index is 3, the suffix text handler fires here and stores the same suffix
            ' back unchanged.
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            TextBoxTOToeGoal.Enabled = True
            TextBoxTOHeelGoal.Enabled = True
            TextBoxTOSideGoal.Enabled = True
            TextBoxTOCYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True
        End If
        EnableSave = ES 'Allow processing on change signals.
        ' Only prompts when change handling was on, so a user pick asks but a load never does. It
        ' asks when the stored environment is X or differs from the new letter; answering N marks
        ' it X, so SaveChanges stores X and the next load falls back to the index in valTO(2).
        If EnableSave And (MainForm1.GenVar(2) = "X" Or Not strEnvironment = MainForm1.GenVar(2)) Then
            txtmsg = CStr(ModuleMessages.Messages.MessageMakeDefault())
            If txtmsg = "N" Then
                strEnvironment = "X"
            Else
                'User wants to save Environment
            End If
        End If
    End Sub

    Private Sub TextBoxTOCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOCYExcess.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOToeGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOHeelGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxTOSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTOSideGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the user environment (index 3) takes a typed suffix. Text longer than 3 characters
    ''' shows a warning and leaves usrNameSuffix at its last accepted value, though the box keeps
    ''' the long text.
    ''' </summary>
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        If ComboBoxTOEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then
                    ToolBarButtonSave.Enabled = True
                End If
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the library list, valTO, the user suffix and both groups from MainForm1 globals. It
    ''' leaves EnableSave False on return; Pref_Load and SaveChanges set it back to True afterwards.
    ''' </summary>
    Public Sub UpdateTOPref()
        Dim idx As Integer
        Dim strbuf As String
        Dim sepArray() As Char
        Dim strTOLib As String

        Dim intLibLoc As Integer
        Dim EnumStrFiles As System.Collections.IEnumerator
        Dim strSessionLib As String
        Dim LibFiles() As String

        EnableSave = False 'Don't process on change signals.

        ' Preference: Default Libary (SessionLibFiles)

        strSessionLib = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        strTOLib = MainForm1.TOlib.Replace("TOLib=", "")
        ' Splitting on both characters puts the key before '=' at index 0, so values start at
        ' index 1.
        ReDim sepArray(1)
        sepArray(0) = ";"c
        sepArray(1) = "="c
        'Fill the ComboBoxLibrary with Library selections.
        idx = 0
        intLibLoc = idx
        ' Empty entries, e.g. from a trailing ';', are skipped. Item 0 is a placeholder, so the
        ' n-th non-empty library gets index n; if no entry matches TOlib the selection stays on
        ' the placeholder, and with duplicates the last match wins.
        LibFiles = strSessionLib.Split(";"c)
        EnumStrFiles = LibFiles.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        Do While EnumStrFiles.MoveNext
            strSessionLib = EnumStrFiles.Current().ToString
            If strSessionLib <> "" Then
                idx = idx + 1
                'Place the EnumStrFiles into the ComboBoxLibrary
                ComboBoxLibrary.Items.Add(EnumStrFiles.Current)
                If strSessionLib = strTOLib Then
                    intLibLoc = idx
                End If
            End If
        Loop
        ' This fires the combo's change handler, but EnableSave is False so Save stays disabled.
        ComboBoxLibrary.SelectedIndex = intLibLoc

        'Prefereces: Environment variable
        LabelEnvironment.Text = MainForm1.strEnvironment
        'Preferences: T/O Variables
        strTO = MainForm1.strTO
        Dim CalcArray(30) As String 'Used to store T/O values from INI file.
        strbuf = strTO
        ' Expects the TO string to split into at least 31 pieces: the key, then 30 values.
        CalcArray = strbuf.Split(sepArray)

        ' Indices 1 and 2 are flags kept as whole numbers; indices 3 to 30 are scaled by
        ' ConvFactor_u2mm. CInt rounds each stored text to a whole number first, e.g. "12.6"
        ' becomes 13.
        For idx = 1 To 30
            If idx <= 2 Then
                valTO(idx) = CInt(CalcArray(idx))
            Else
                valTO(idx) = MainForm1.ConvFactor_u2mm * CInt(CalcArray(idx))
            End If
        Next
        strbuf = MainForm1.usrNameSuffix
        'User Setting
        CalcArray = strbuf.Split(sepArray)
        ' "User=ABC" splits into "User" and "ABC"; an empty "User=" gives an empty suffix.
        usrNameSuffix = CalcArray(1) 'Should be only value after the equal sign

        'Preferences: GroupboxTO
        If valTO(1) = 1 Then
            CheckBoxTOSettings.Checked = True
        Else
            CheckBoxTOSettings.Checked = False
        End If
        SetTOSettings()

        ' Preference: GroupBoxTOEnviron
        If MainForm1.GenVar(1) = "T" Then 'Set Height In Name
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
        ' Stored letters map to combo indices 0 to 3; any other value, such as X, uses the index
        ' saved in valTO(2).
        If MainForm1.GenVar(2) = "M" Then 'Set Environment indicator to Most/A
            ComboBoxTOEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then 'Set Environment indicator to Nominal/B
            ComboBoxTOEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then 'Set Environment indicator to Least/C
            ComboBoxTOEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then 'User defined
            ComboBoxTOEnviron.SelectedIndex = 3
        Else
            ComboBoxTOEnviron.SelectedIndex = CInt(valTO(2)) 'Set Environment indicator to value in *.INI file
        End If
        ' Called directly in case the index didn't change; with EnableSave False it never prompts
        ' here.
        SetTOEnvironment()
    End Sub

    ''' <summary>
    ''' On the first invalid box it shows a message, selects that box's text and returns with Saved
    ''' False and no global changed.
    ''' </summary>
    Public Sub SaveChanges()
        Dim idx As Integer
        Dim txtdata As String
        ' This local array shadows the valTO field, with indices 0 to 12; only 1 to 12 are filled
        ' and written.
        Dim valTO(TOProcessStart - 1) As Double

        Saved = False 'Flag to indicate save was successful

        txtdata = "TO="
        If CheckBoxTOSettings.Checked = False Then
            valTO(1) = 0
        Else
            valTO(1) = 1
        End If
        ' Stored so a later load can restore the combo when the environment letter is X.
        valTO(2) = ComboBoxTOEnviron.SelectedIndex
        'Check for valid input
        If IsNumeric(TextBoxTOToeGoal.Text) Then
            ' Each box is scaled by ConvFactor_mm2u once IsNumeric accepts it.
            valTO(3) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOToeGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxTOToeGoal.SelectAll()
            TextBoxTOToeGoal.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid input
        If IsNumeric(TextBoxTOHeelGoal.Text) Then
            valTO(4) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOHeelGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxTOHeelGoal.SelectAll()
            TextBoxTOHeelGoal.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid input
        If IsNumeric(TextBoxTOSideGoal.Text) Then
            valTO(5) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOSideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxTOSideGoal.SelectAll()
            TextBoxTOSideGoal.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid input
        If IsNumeric(TextBoxTOCYExcess.Text) Then
            valTO(6) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOCYExcess.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxTOCYExcess.SelectAll()
            TextBoxTOCYExcess.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid input
        If IsNumeric(TextBoxTOFabTol.Text) Then
            valTO(7) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOFabTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
            TextBoxTOFabTol.SelectAll()
            TextBoxTOFabTol.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid input
        If IsNumeric(TextBoxTOAsyTol.Text) Then
            valTO(8) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOAsyTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
            TextBoxTOAsyTol.SelectAll()
            TextBoxTOAsyTol.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid I/P and within range.
        txtmsg = "C/Y Round"
        If IsNumeric(TextBoxTOZGRnd.Text) Then
            ' Roundoff values must lie from 0.01 to 0.5 inclusive, checked in the units shown
            ' before scaling; 0.005 or 0.6 is rejected.
            If (CDbl(TextBoxTOZGRnd.Text) > 0.5) Or (CDbl(TextBoxTOZGRnd.Text) < 0.01) Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxTOZGRnd.SelectAll()
                TextBoxTOZGRnd.Select()
                Exit Sub 'Stop processing inputs
            End If
            valTO(10) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOZGRnd.Text)
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
            TextBoxTOZGRnd.SelectAll()
            TextBoxTOZGRnd.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Check for valid I/P and within range.
        txtmsg = "X Round"
        If IsNumeric(TextBoxTOXRnd.Text) Then
            ' Same range check as the C/Y roundoff, but this value goes to index 9, ahead of the
            ' 10 filled above.
            If (CDbl(TextBoxTOXRnd.Text) > 0.5) Or (CDbl(TextBoxTOXRnd.Text) < 0.01) Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxTOXRnd.SelectAll()
                TextBoxTOXRnd.Select()
                Exit Sub 'Stop processing inputs
            End If
            valTO(9) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOXRnd.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtmsg)
            TextBoxTOXRnd.SelectAll()
            TextBoxTOXRnd.Select()
            Exit Sub 'Stop processing inputs
        End If

        If IsNumeric(TextBoxTOMinG.Text) Then
            valTO(11) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOMinG.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxTOMinG.SelectAll()
            TextBoxTOMinG.Select()
            Exit Sub 'Stop processing inputs
        End If

        If IsNumeric(TextBoxTOMinGx.Text) Then
            valTO(12) = MainForm1.ConvFactor_mm2u * CSng(TextBoxTOMinGx.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinGX")
            TextBoxTOMinGx.SelectAll()
            TextBoxTOMinGx.Select()
            Exit Sub 'Stop processing inputs
        End If

        'Set new T/O Preferences
        For idx = 1 To TOProcessStart - 1
            txtdata = txtdata + valTO(idx).ToString("0") + ";"
        Next idx
        txtdata = txtdata.TrimEnd(";"c)
        ' The saved string holds 12 values, while the loaded one holds 30; the environment goal
        ' blocks and default tolerances are not written here.
        MainForm1.usrTO = txtdata 'Set global variable.

        'Preferences: GroupBoxTOEnviron
        MainForm1.usrNameSuffix = "User=" + usrNameSuffix
        'Preference: Environment variables
        If CheckBoxHinName.Checked = True Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        ' X here records that the user declined to make the chosen environment the default.
        MainForm1.GenVar(2) = strEnvironment

        'Setting default library
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.TOlib = "TOLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Raised after every global is updated, so handlers see the new values.
        RaiseEvent TOPrefSave()

        ' The reload clears Save and refills the boxes with change handling off, then re-enables
        ' it for further edits.
        EnableSave = False 'Don't process toolbar on changes.
        ToolBarButtonSave.Enabled = False 'Successful save, so disable toolbar for next save
        UpdateTOPref() 'Refresh fields when form is re-opened
        EnableSave = True 'Allow processing on change signals.
        Saved = True 'successful save
        TextBoxTOFabTol.Select()
    End Sub
End Class

Option Explicit On 

Imports System.ComponentModel

Public Class SOICPref
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns below this (1 to 13) are the only ones SaveChanges writes back; the rest are
    ''' read-only presets and defaults.
    ''' </summary>
    Dim SOProcessStart As Integer = 14
    Dim strSO(4) As String
    ''' <summary>
    ''' Row is pitch index plus 1 (1 to 4). Column 1 flags own settings, 2 is the environment index,
    ''' 3 is pad shape (0 oval, 1 rect), 4 to 8 the user environment, 9 to 13 own settings, 14 to 28
    ''' three preset blocks of five, and 29 to 33 the default settings.
    ''' </summary>
    Dim valSO(4, 33) As Double
    Dim SOPitchIndex As Integer

    Dim txtMsg As String
    Dim n As Integer 'general counter
    Dim EnableSave As Boolean
    Dim Saved As Boolean
    Dim usrNameSuffix As String
    Dim strEnvironment As String

    Event SOICPrefSave()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' EnableSave is False while SelectedIndex is set, so the handler it triggers does not enable
    ''' Save. UpdateSOPref clears it again, so it is reset afterwards.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxSOPitch.SelectedIndex = 0
        EnableSave = True
        UpdateSOPref()
        EnableSave = True
        'set label indicating user profile
        LabelUserProfile.Text = "Current User Profile: " + MainForm1.DatFile
        ComboBoxSOPitch.Select()
    End Sub

    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'user preferences are saved by sub SaveChanges()
        'so after saving no prompt
        'but after roud off error no save and e.cancel is set to true
        'so the user has an option to continue or exit
        If ToolBarButtonSave.Enabled Then
            'changes have been made
            'still need to save -or- discard -or - exit without save
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                ' A failed check leaves Saved False, so the form stays open for correction.
                If Not Saved Then e.Cancel = True 'user wants to continue
            ElseIf txtMsg = "C" Then
                'cancel and continue
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Indices follow the Buttons.AddRange order: Close, then Save.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 'Close
                Me.Close()
            Case 1 'Save User's PCB Settings
                SaveChanges()
        End Select
    End Sub


    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub


    Private Sub ComboBoxSOPitch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSOPitch.SelectedIndexChanged
        'See if changes have been made, prompt the user to save them
        If ToolBarButtonSave.Enabled Then
            'changes have been made
            'still need to save -or- discard -or - exit without save
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then
                    'stay on the current pitch so the user can correct the field
                    RemoveHandler ComboBoxSOPitch.SelectedIndexChanged, AddressOf ComboBoxSOPitch_SelectedIndexChanged
                    ComboBoxSOPitch.SelectedIndex = SOPitchIndex - 1
                    AddHandler ComboBoxSOPitch.SelectedIndexChanged, AddressOf ComboBoxSOPitch_SelectedIndexChanged
                    Exit Sub
                End If
            End If
            'Non-save exit
            ToolBarButtonSave.Enabled = False
        End If
        EnableSave = False
        'jump to different item in list
        SOPitchIndex = ComboBoxSOPitch.SelectedIndex + 1
        UpdateSOPref()
        SetSOSettings()
        SetSOEnvironment()
        ToolBarButtonSave.Enabled = False
        EnableSave = True

    End Sub

    Private Sub TextBoxSOFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOFabTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOAsyTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOZGRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOMinG.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOMinGX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOMinGX.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub CheckBoxSOSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSOSettings.CheckedChanged
        SetSOSettings()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub


    Sub SetSOSettings()
        Dim i As Integer 'index
        Dim tmpEnableSave As Boolean

        ' The previous EnableSave is restored on exit, so this works both during reload and from
        ' user-driven handlers.
        tmpEnableSave = EnableSave
        EnableSave = False
        i = ComboBoxSOPitch.SelectedIndex + 1 'array is 1 based; combo box is 0 based
        If CheckBoxSOSettings.Checked Then
            'use our settings
            'enable DsgnRules
            PanelSettings.Enabled = True
            ' "#.00" shows 0.05 as ".05" and zero as ".00"; both pass IsNumeric when saved.
            TextBoxSOFabTol.Text = valSO(i, 9).ToString("#.00")
            TextBoxSOAsyTol.Text = valSO(i, 10).ToString("#.00")
            TextBoxSOZGRnd.Text = valSO(i, 11).ToString("#.00")
            TextBoxSOMinG.Text = valSO(i, 12).ToString("#.00")
            TextBoxSOMinGX.Text = valSO(i, 13).ToString("#.00")
            ' 0 means oval, matching how SaveChanges writes column 3.
            If valSO(i, 3) = 0 Then RadioButtonOval.Checked = True Else RadioButtonRect.Checked = True
        Else
            'use DsgnRules
            PanelSettings.Enabled = False
            'update our info
            TextBoxSOFabTol.Text = valSO(i, SOProcessStart + 15).ToString("#.00")
            TextBoxSOAsyTol.Text = valSO(i, SOProcessStart + 16).ToString("#.00")
            TextBoxSOZGRnd.Text = valSO(i, SOProcessStart + 17).ToString("#.00")
            TextBoxSOMinG.Text = valSO(i, SOProcessStart + 18).ToString("#.00")
            TextBoxSOMinGX.Text = valSO(i, SOProcessStart + 19).ToString("#.00")
            RadioButtonOval.Checked = True
        End If
        EnableSave = tmpEnableSave


    End Sub

    Private Sub ComboBoxSOEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSOEnviron.SelectedIndexChanged
        'environment changed

        SetSOEnvironment()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Sub SetSOEnvironment()
        Dim env, i As Integer
        Dim tmpEnableSave As Boolean

        tmpEnableSave = EnableSave
        EnableSave = False

        'set user options based on environmental variable
        'indexes into array are 1 based; combo box selection is 0 based
        i = ComboBoxSOPitch.SelectedIndex + 1
        env = ComboBoxSOEnviron.SelectedIndex

        ' Environment fields are editable only for USER.
        PanelEnviron.Enabled = False
        ' Preset block for env k starts at SOProcessStart + 5*k; for Nominal that is columns 19 to
        ' 23.
        If env = 0 Then
            'Most Favorable
            TextBoxSOToeGoal.Text = valSO(i, SOProcessStart).ToString("#.00")
            TextBoxSOHeelGoal.Text = valSO(i, SOProcessStart + 1).ToString("#.00")
            TextBoxSOSideGoal.Text = valSO(i, SOProcessStart + 2).ToString("#.00")
            TextBoxSOCYExcess.Text = valSO(i, SOProcessStart + 3).ToString("#.00")
            TextBoxSOXRnd.Text = valSO(i, SOProcessStart + 4).ToString("#.00")
            ' M, N and L are the same codes UpdateSOPref maps from GenVar(2) back to the combo
            ' index.
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf env = 1 Then
            'Nominal
            TextBoxSOToeGoal.Text = valSO(i, SOProcessStart + 5).ToString("#.00")
            TextBoxSOHeelGoal.Text = valSO(i, SOProcessStart + 6).ToString("#.00")
            TextBoxSOSideGoal.Text = valSO(i, SOProcessStart + 7).ToString("#.00")
            TextBoxSOCYExcess.Text = valSO(i, SOProcessStart + 8).ToString("#.00")
            TextBoxSOXRnd.Text = valSO(i, SOProcessStart + 9).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf env = 2 Then
            'least favorable
            TextBoxSOToeGoal.Text = valSO(i, SOProcessStart + 10).ToString("#.00")
            TextBoxSOHeelGoal.Text = valSO(i, SOProcessStart + 11).ToString("#.00")
            TextBoxSOSideGoal.Text = valSO(i, SOProcessStart + 12).ToString("#.00")
            TextBoxSOCYExcess.Text = valSO(i, SOProcessStart + 13).ToString("#.00")
            TextBoxSOXRnd.Text = valSO(i, SOProcessStart + 14).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text

        Else
            'user specified
            TextBoxSOToeGoal.Text = valSO(i, 4).ToString("#.00")
            TextBoxSOHeelGoal.Text = valSO(i, 5).ToString("#.00")
            TextBoxSOSideGoal.Text = valSO(i, 6).ToString("#.00")
            TextBoxSOCYExcess.Text = valSO(i, 7).ToString("#.00")
            TextBoxSOXRnd.Text = valSO(i, 8).ToString("#.00")
            strEnvironment = "U"
            TextBoxNameSuffix.Text = usrNameSuffix
            PanelEnviron.Enabled = True
        End If
        EnableSave = tmpEnableSave
        ' see if USER wants to make this an environment also
        ' USER key word as such is not stored by user's settings; just uses a numeric value
        If EnableSave And (MainForm1.GenVar(2) = "X" Or Not (strEnvironment = MainForm1.GenVar(2))) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtMsg = "N" Then
                ' A stored "X" makes the prompt above show again on the next change, and
                ' UpdateSOPref then falls back to the numeric index in column 2.
                strEnvironment = "X" 'this option is not currently supported in the code
            End If
        End If
    End Sub

    Private Sub TextBoxSOCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOCYExcess.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOXRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOToeGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOHeelGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxSOSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOSideGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub


    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        'user name suffix restricted to three letters
        If ComboBoxSOEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then ToolBarButtonSave.Enabled = True
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
    Sub UpdateSOPref()
        ' EnableSave is left False on return; every caller sets it back to True.
        EnableSave = False

        'Load user's library into combobox
        Dim strArr() As String
        Dim tmpstr As String
        Dim arrCharSeparator(1) As Char
        Dim n As Integer 'general counter
        Dim intArray As IEnumerator
        Dim SessionLIB As String
        Dim strLibFiles() As String 'array to hold each library file name
        Dim intIndex As Integer
        Dim i As Integer

        'load user's libraries into an array
        'remove LibFile= statement
        SessionLIB = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        tmpstr = MainForm1.SOlib.Replace("SOLib=", "")

        arrCharSeparator(0) = Chr(59) ';
        arrCharSeparator(1) = Chr(61) '=

        n = 0
        intIndex = n
        strLibFiles = SessionLIB.Split(";"c)
        intArray = strLibFiles.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ' Entry 0 is a placeholder; intIndex stays 0 when no file matches the saved SOLib value.
        ComboBoxLibrary.Items.Add("Select a library")
        While intArray.MoveNext
            SessionLIB = intArray.Current.ToString
            If SessionLIB <> "" Then
                n = n + 1
                ComboBoxLibrary.Items.Add(intArray.Current)
                If SessionLIB = tmpstr Then intIndex = n
            End If
        End While
        ' EnableSave is False, so this change does not enable Save.
        ComboBoxLibrary.SelectedIndex = intIndex

        'This environment variable is set as a default environment
        'or - set to override user's preferences to same environment
        LabelEnvironment.Text = MainForm1.strEnvironment


        'Update display fields to match current VBPro settings
        'fields are disabled when appropriate,
        'if the user is selecting their settings or what is default
        'for now there is only one group of SO settings
        For n = 1 To 4
            strSO(n) = MainForm1.strSOGW(n)
        Next

        ' update local array
        n = ComboBoxSOPitch.SelectedIndex + 1
        ReDim strArr(34)
        tmpstr = strSO(n)
        ' strArr(0) is the key before "=", so the fields start at index 1 and strSO(n) must hold
        ' at least 33 of them.
        strArr = tmpstr.Split(arrCharSeparator)
        For i = 1 To 33 'all spacing in mm
            If i > 3 Then
                ' Fields past 3 are stored as whole units and scaled to mm here. With a factor of
                ' 0.01, a field of 5 would become 0.05 mm.
                valSO(n, i) = (MainForm1.ConvFactor_u2mm * CInt(strArr(i)))
            Else
                valSO(n, i) = CInt(strArr(i))
            End If
        Next

        'use array to display settings
        'User Name Suffix
        tmpstr = MainForm1.usrNameSuffix
        strArr = tmpstr.Split(arrCharSeparator)
        ' MainForm1.usrNameSuffix has the form "User=xxx", written that way by SaveChanges.
        usrNameSuffix = strArr(1)

        ' see if SOIC defaults are being used
        If valSO(n, 1) = 1 Then
            CheckBoxSOSettings.Checked = True
        Else
            CheckBoxSOSettings.Checked = False
        End If

        ' Needed when Checked did not change, since CheckedChanged then does not fire.
        SetSOSettings() 'put values in text fields

        ' see if we use height in name
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        ' see if environment includes user's preferences
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxSOEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxSOEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxSOEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxSOEnviron.SelectedIndex = 3
        Else
            ' This is used when GenVar(2) holds no known letter. It reads the index SaveChanges
            ' stores in column 2, which must be 0 to 3 or setting SelectedIndex throws.
            ComboBoxSOEnviron.SelectedIndex = CInt(valSO(n, 2))
        End If

        ' Called explicitly because the SelectedIndexChanged handler does not run when the index
        ' is unchanged. EnableSave is False here, so the make-default prompt is not shown.
        SetSOEnvironment() 'put values in text fields and disable or enable as prompted by valSO(n,2)
    End Sub

    Sub SaveChanges()
        'after selecting a Pad Master package
        'user can reset values or save changes
        'if save, then they're saved and
        'updates are made to string variables listing
        'creation ordered by package number

        Saved = False
        Dim fld As Integer
        Dim i As Integer
        Dim strTemp As String
        ' Indices 0 to 13; index 0 is never written.
        Dim userSO(SOProcessStart - 1) As Double
        Dim arrCharSeparator(0) As Char
        Dim boxIn As String

        'Array index is one based, combo box index is 0-based
        fld = SOPitchIndex 'points to record in array of strings
        If fld = 1 Then
            strTemp = "SOGW100="
        ElseIf fld = 2 Then
            strTemp = "SOGW62="
        ElseIf fld = 3 Then
            strTemp = "SOMGW100="
        ElseIf fld = 4 Then
            strTemp = "SOMGW62="
        End If

        If CheckBoxSOSettings.Checked Then
            'using our settings
            'and put in onscreen variable
            userSO(1) = 1 'using our settings
            If RadioButtonOval.Checked Then userSO(3) = 0 Else userSO(3) = 1
            If IsNumeric(TextBoxSOFabTol.Text) Then
                userSO(9) = TextBoxSOFabTol.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxSOFabTol.SelectAll()
                TextBoxSOFabTol.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOAsyTol.Text) Then
                userSO(10) = TextBoxSOAsyTol.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxSOAsyTol.SelectAll()
                TextBoxSOAsyTol.Select()
                Exit Sub
            End If

            txtMsg = "C/Y Round"
            If IsNumeric(TextBoxSOZGRnd.Text) Then
                ' IsNumeric runs first so the string-to-Double comparison cannot throw. The
                ' accepted range is 0.01 to 0.5 mm inclusive.
                If TextBoxSOZGRnd.Text > 0.5 Or TextBoxSOZGRnd.Text < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSOZGRnd.SelectAll()
                    TextBoxSOZGRnd.Select()
                    Exit Sub
                Else
                    userSO(11) = TextBoxSOZGRnd.Text

                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSOZGRnd.SelectAll()
                TextBoxSOZGRnd.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOMinG.Text) Then
                userSO(12) = TextBoxSOMinG.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxSOMinG.SelectAll()
                TextBoxSOMinG.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOMinGX.Text) Then
                userSO(13) = TextBoxSOMinGX.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxSOMinGX.SelectAll()
                TextBoxSOMinGX.Select()
                Exit Sub
            End If

        Else
            'not using our settings
            userSO(1) = 0
            ' With defaults in use, the stored own settings are kept, so checking the box again
            ' restores them.
            userSO(3) = valSO(fld, 3)
            userSO(9) = valSO(fld, 9)
            userSO(10) = valSO(fld, 10)
            userSO(11) = valSO(fld, 11)
            userSO(12) = valSO(fld, 12)
            userSO(13) = valSO(fld, 13)
        End If
        'so combo box index is usrValue
        userSO(2) = ComboBoxSOEnviron.SelectedIndex

        If userSO(2) = 3 Then
            'user is specifying own environment
            If IsNumeric(TextBoxSOToeGoal.Text) Then
                userSO(4) = TextBoxSOToeGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                TextBoxSOToeGoal.SelectAll()
                TextBoxSOToeGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOHeelGoal.Text) Then
                userSO(5) = TextBoxSOHeelGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxSOHeelGoal.SelectAll()
                TextBoxSOHeelGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOSideGoal.Text) Then
                userSO(6) = TextBoxSOSideGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxSOSideGoal.SelectAll()
                TextBoxSOSideGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOCYExcess.Text) Then
                userSO(7) = TextBoxSOCYExcess.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxSOCYExcess.SelectAll()
                TextBoxSOCYExcess.Select()
                Exit Sub
            End If


            txtMsg = "X Round"
            If IsNumeric(TextBoxSOXRnd.Text) Then
                If TextBoxSOXRnd.Text > 0.5 Or TextBoxSOXRnd.Text < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSOXRnd.SelectAll()
                    TextBoxSOXRnd.Select()
                    Exit Sub
                Else
                    userSO(8) = TextBoxSOXRnd.Text
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSOXRnd.SelectAll()
                TextBoxSOXRnd.Select()
                Exit Sub
            End If

        Else
            'not changing settings
            userSO(4) = valSO(fld, 4)
            userSO(5) = valSO(fld, 5)
            userSO(6) = valSO(fld, 6)
            userSO(7) = valSO(fld, 7)
            userSO(8) = valSO(fld, 8)
        End If

        'All strings will be saved as ###;###;###;
        For i = 1 To SOProcessStart - 1
            ' Converts mm back to whole units before writing. With a factor of 100, 0.05 mm
            ' becomes 5 and is written as "5".
            If i > 3 Then userSO(i) = MainForm1.ConvFactor_mm2u * userSO(i)
            strTemp = strTemp & userSO(i).ToString("0") & ";"
        Next
        'remove last ';' before saving
        boxIn = strTemp
        arrCharSeparator(0) = Chr(59) ';
        ' Gives a record such as "SOGW100=1;0;1;...;5" with 13 fields, which is the form
        ' UpdateSOPref splits on ";" and "=".
        strTemp = boxIn.TrimEnd(arrCharSeparator)
        MainForm1.usrSOGW(fld) = strTemp

        ' User Naming Preference
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        ' General Data fields
        ' 1 = height is used in component name
        If CheckBoxHinName.Checked = True Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        ' save user's environment preference
        MainForm1.GenVar(2) = strEnvironment

        ' user's default library
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.SOlib = "SOLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Raised after MainForm1 is updated, so listeners read the new values.
        RaiseEvent SOICPrefSave()

        ' reset pref (CFP, SOIC)
        ' no new changes to save
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateSOPref()
        EnableSave = True
        Saved = True

        'reset focus
        ComboBoxSOPitch.Select()
    End Sub

End Class

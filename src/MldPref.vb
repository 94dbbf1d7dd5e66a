' A preferences form that loads MLD settings from strings held on MainForm1, shows them in
' editable text boxes, and writes validated edits back. UpdateMLDPref parses the settings into the
' valMLD array. SetMLDSettings and SetMLDEnvironment copy array slots into the boxes, and
' SaveChanges turns the boxes back into an "MLD=" string and raises MLDPrefSave. The Save toolbar
' button's Enabled state serves as the unsaved-changes flag. EnableSave is cleared while code
' fills the boxes, so those fills do not switch that flag on; only user edits do.
Option Strict Off

Imports System.ComponentModel
Imports System.Windows.Forms

Public Class MldPref

    ''' <summary>
    ''' Index of the first preset slot in valMLD. Slots 1 to MLDProcessStart-1 (1 to 11) are the
    ''' ones SaveChanges writes.
    ''' </summary>
    Dim MLDProcessStart As Integer = 12
    Dim strMLD As String
    ''' <summary>
    ''' Slots 1 to 28 come from strMLD, and slot 0 is unused. Slot 1 is the enable flag and slot 2
    ''' the environment index. Slots 3-6 and 7-11 are user values, 12-23 hold three preset groups of
    ''' four, and 24-28 are the default tolerances.
    ''' </summary>
    Dim valMLD(28) As Double
    Dim txtmsg As String
    Dim n As Integer
    ''' <summary>
    ''' False while code fills controls, so the TextChanged and CheckedChanged handlers leave the
    ''' Save button alone.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Read by Pref_Closing after a save attempt; it stays False if any validation in SaveChanges
    ''' exits early.
    ''' </summary>
    Dim Saved As Boolean

    Dim usrNameSuffix As String
    ''' <summary>
    ''' One of "M", "N", "L" or "U" for the chosen environment, or "X" when the user declined to
    ''' make it the default. SaveChanges stores it in GenVar(2).
    ''' </summary>
    Dim strEnvironment As String
    ''' <summary>
    ''' Raised after SaveChanges has written the new values to MainForm1 and before the form reloads
    ''' them.
    ''' </summary>
    Public Event MLDPrefSave()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Suppresses the dirty flag while UpdateMLDPref sets the checkbox, combos and boxes; set
        ' back to True only after the load ends.
        EnableSave = False

        ToolBarButtonSave.Enabled = False

        UpdateMLDPref()

        EnableSave = True

        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        TextBoxMLDFabTol.Select()

    End Sub


    Private Sub Pref_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' An enabled Save button means there are edits that have not been saved.
        If ToolBarButtonSave.Enabled Then

            txtmsg = ModuleMessages.Messages.MessageSaveChanges()

            ' "Y" saves and keeps the form open only when validation failed. "C" cancels the
            ' close, and any other answer closes without saving.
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


    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Toolbar button 0 is Close and button 1 is Save; other buttons do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
            Case Else
        End Select

    End Sub


    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged

        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub


    Private Sub TextBoxMLDFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDFabTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub


    Private Sub TextBoxMLDAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDAsyTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub


    Private Sub TextBoxMLDZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDZGRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub

    Private Sub TextBoxMLDXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDXRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub


    Private Sub TextBoxMLDMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDMinG.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub

    Private Sub CheckBoxMLDSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMLDSettings.CheckedChanged

        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
        ' Runs even when EnableSave is False, so the tolerance boxes follow the checkbox during
        ' loading too.
        SetMLDSettings()

    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' When own settings are on, the five tolerance boxes are editable and show user slots 7-11.
    ''' When off, they are read-only and show default slots 24-28.
    ''' </summary>
    Sub SetMLDSettings()

        If CheckBoxMLDSettings.Checked Then

            TextBoxMLDFabTol.Enabled = True
            TextBoxMLDAsyTol.Enabled = True
            TextBoxMLDXRnd.Enabled = True
            TextBoxMLDZGRnd.Enabled = True
            TextBoxMLDMinG.Enabled = True

            ' The "#.00" format gives two decimals with no leading zero, so 0.05 displays as
            ' ".05".
            TextBoxMLDFabTol.Text = valMLD(7).ToString("#.00")
            TextBoxMLDAsyTol.Text = valMLD(8).ToString("#.00")
            TextBoxMLDXRnd.Text = valMLD(9).ToString("#.00")
            TextBoxMLDZGRnd.Text = valMLD(10).ToString("#.00")
            TextBoxMLDMinG.Text = valMLD(11).ToString("#.00")

        Else

            TextBoxMLDFabTol.Enabled = False
            TextBoxMLDAsyTol.Enabled = False
            TextBoxMLDXRnd.Enabled = False
            TextBoxMLDZGRnd.Enabled = False
            TextBoxMLDMinG.Enabled = False

            ' MLDProcessStart+12 through +16 resolves to slots 24 through 28.
            TextBoxMLDFabTol.Text = valMLD(MLDProcessStart + 12).ToString("#.00")
            TextBoxMLDAsyTol.Text = valMLD(MLDProcessStart + 13).ToString("#.00")
            TextBoxMLDXRnd.Text = valMLD(MLDProcessStart + 14).ToString("#.00")
            TextBoxMLDZGRnd.Text = valMLD(MLDProcessStart + 15).ToString("#.00")
            TextBoxMLDMinG.Text = valMLD(MLDProcessStart + 16).ToString("#.00")

        End If
    End Sub

    Private Sub ComboBoxMLDEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMLDEnviron.SelectedIndexChanged
        ' The boxes are refilled first, and the dirty flag is set afterwards, because
        ' SetMLDEnvironment restores EnableSave when it finishes.
        SetMLDEnvironment()

        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Fills the goal and courtyard boxes from the preset group for combo index 0, 1 or 2, or from
    ''' user slots 3-6 for any other index. It may also ask whether the choice becomes the default.
    ''' </summary>
    Sub SetMLDEnvironment()

        Dim PrevEnableSave As Boolean
        Dim MLDEnv As Integer

        ' Saved and restored so this method works both during loading (False) and after a user
        ' change (True).
        PrevEnableSave = EnableSave

        EnableSave = False

        MLDEnv = ComboBoxMLDEnviron.SelectedIndex

        ' Everything is locked first; only the user branch below unlocks the boxes.
        TextBoxMLDToeGoal.Enabled = False
        TextBoxMLDHeelGoal.Enabled = False
        TextBoxMLDSideGoal.Enabled = False
        TextBoxMLDCYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False


        ' Each preset group is ordered heel, toe, side, courtyard: index 0 uses slots 12-15, index
        ' 1 uses 16-19 and index 2 uses 20-23.
        If MLDEnv = 0 Then
            TextBoxMLDToeGoal.Text = valMLD(MLDProcessStart + 1).ToString("#.00")
            TextBoxMLDHeelGoal.Text = valMLD(MLDProcessStart).ToString("#.00")
            TextBoxMLDSideGoal.Text = valMLD(MLDProcessStart + 2).ToString("#.00")
            TextBoxMLDCYExcess.Text = valMLD(MLDProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf MLDEnv = 1 Then
            TextBoxMLDToeGoal.Text = valMLD(MLDProcessStart + 5).ToString("#.00")
            TextBoxMLDHeelGoal.Text = valMLD(MLDProcessStart + 4).ToString("#.00")
            TextBoxMLDSideGoal.Text = valMLD(MLDProcessStart + 6).ToString("#.00")
            TextBoxMLDCYExcess.Text = valMLD(MLDProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf MLDEnv = 2 Then
            TextBoxMLDToeGoal.Text = valMLD(MLDProcessStart + 9).ToString("#.00")
            TextBoxMLDHeelGoal.Text = valMLD(MLDProcessStart + 8).ToString("#.00")
            TextBoxMLDSideGoal.Text = valMLD(MLDProcessStart + 10).ToString("#.00")
            TextBoxMLDCYExcess.Text = valMLD(MLDProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            ' The user environment, and any index outside 0-2, reads user slots 3-6 and shows the
            ' stored suffix.
            TextBoxMLDToeGoal.Text = valMLD(4).ToString("#.00")
            TextBoxMLDHeelGoal.Text = valMLD(3).ToString("#.00")
            TextBoxMLDSideGoal.Text = valMLD(5).ToString("#.00")
            TextBoxMLDCYExcess.Text = valMLD(6).ToString("#.00")
            TextBoxNameSuffix.Text = usrNameSuffix

            strEnvironment = "U"
            TextBoxMLDToeGoal.Enabled = True
            TextBoxMLDHeelGoal.Enabled = True
            TextBoxMLDSideGoal.Enabled = True
            TextBoxMLDCYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True

        End If

        EnableSave = PrevEnableSave
        ' The prompt appears only after loading. Example: the stored default is "M" and the user
        ' picks index 1, so strEnvironment is "N", which differs, and the prompt appears. If the
        ' stored default is "X", every change prompts.
        If EnableSave And _
            ((MainForm1.GenVar(2) = "X") Or (strEnvironment <> MainForm1.GenVar(2))) Then
            txtmsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtmsg = "N" Then
                ' Saving "X" makes the next load fall back to the combo index kept in valMLD(2).
                strEnvironment = "X"
            Else

            End If
        End If
    End Sub


    Private Sub TextBoxMLDCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDCYExcess.TextChanged
        If EnableSave Then

            ToolBarButtonSave.Enabled = True

        End If
    End Sub


    Private Sub TextBoxMLDHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDHeelGoal.TextChanged
        If EnableSave Then

            ToolBarButtonSave.Enabled = True

        End If
    End Sub

    Private Sub TextBoxMLDToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDToeGoal.TextChanged
        If EnableSave Then

            ToolBarButtonSave.Enabled = True

        End If
    End Sub

    Private Sub TextBoxMLDSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLDSideGoal.TextChanged
        If EnableSave Then

            ToolBarButtonSave.Enabled = True

        End If
    End Sub

    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user environment owns the suffix. The fixed "M"/"N"/"L" text written for
        ' presets never reaches usrNameSuffix.
        If ComboBoxMLDEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text

                If EnableSave Then

                    ToolBarButtonSave.Enabled = True

                End If
            Else
                ' An over-length entry stays in the box, but usrNameSuffix keeps its previous
                ' value, which is what SaveChanges writes.
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Refills the whole form from MainForm1: the library list, the environment label, valMLD, the
    ''' user suffix, both checkboxes and the environment combo. Callers surround it with EnableSave
    ''' = False/True.
    ''' </summary>
    Sub UpdateMLDPref()

        Dim delimStr As String = ";="
        Dim delimiter As Char() = delimStr.ToCharArray
        Dim debugStr As String
        Dim i As Integer
        Dim sess_list As IEnumerator
        Dim sessionFile() As String
        Dim libCnt As Integer
        Dim defaultLib As Integer
        Dim tempMLDlib As String
        Dim tmpstr As String
        Dim tempString() As String

        EnableSave = False

        'Fist set up the default library
        tempString = MainForm1.SessionLibFiles.Replace("LibFile=", "").Split(";"c)
        ' Example: "LibFile=a.lib;b.lib;" splits into "a.lib", "b.lib" and an empty entry. An
        ' MLDlib of "MLDLib=b.lib" gives b.lib at combo index 2.
        tempMLDlib = MainForm1.MLDlib.Replace("MLDLib=", "")
        libCnt = 0
        defaultLib = libCnt
        sessionFile = tempString
        sess_list = sessionFile.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")

        ' Empty entries are skipped, so combo positions match libCnt. Index 0 stays the "Select a
        ' library" prompt when nothing matches.
        While sess_list.MoveNext
            debugStr = sess_list.Current.ToString
            If debugStr <> "" Then
                libCnt = libCnt + 1
                ComboBoxLibrary.Items.Add(sess_list.Current)
                If debugStr = tempMLDlib Then defaultLib = libCnt
            End If
        End While

        ComboBoxLibrary.SelectedIndex = defaultLib

        ' Load environment
        LabelEnvironment.Text = MainForm1.strEnvironment

        ' Load session settings 
        strMLD = MainForm1.strMLD
        Dim tmpstrarray(28) As String
        tmpstr = strMLD
        ' Splitting on both ';' and '=' puts the key at element 0, so value n is at element n.
        ' strMLD must hold at least 28 values after its key.
        tmpstrarray = tmpstr.Split(delimiter)

        For i = 1 To 28
            If i <= 2 Then
                ' Slots 1 and 2 are the flag and the combo index, so they are not unit-converted.
                ' CInt rounds every token to a whole number first.
                valMLD(i) = CInt(tmpstrarray(i))
            Else
                ' Stored values are whole numbers in internal units; ConvFactor_u2mm turns them
                ' into the displayed values.
                valMLD(i) = MainForm1.ConvFactor_u2mm * CInt(tmpstrarray(i))
            End If
        Next i

        'Load User Name
        tmpstr = MainForm1.usrNameSuffix
        tmpstrarray = tmpstr.Split(delimiter)
        ' "User=ABC" yields "ABC"; "User=" yields an empty suffix.
        usrNameSuffix = tmpstrarray(1)

        If valMLD(1) = 1 Then
            CheckBoxMLDSettings.Checked = True
        Else
            CheckBoxMLDSettings.Checked = False
        End If

        ' Called directly because CheckedChanged does not fire when the checkbox already has the
        ' loaded state.
        SetMLDSettings()

        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        If MainForm1.GenVar(2) = "M" Then
            ComboBoxMLDEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxMLDEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxMLDEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxMLDEnviron.SelectedIndex = 3
        Else
            ' Any GenVar(2) other than the four letters, "X" included, uses the combo index saved
            ' in valMLD(2).
            ComboBoxMLDEnviron.SelectedIndex = CInt(valMLD(2))
        End If

        ' Called directly because SelectedIndexChanged does not fire when the index is unchanged.
        SetMLDEnvironment()

    End Sub

    ''' <summary>
    ''' Checks each box in a fixed order and stops at the first bad one, with focus on it. Only
    ''' after every check passes does it build "MLD=" plus slots 1-11, write MainForm1, raise
    ''' MLDPrefSave and reload the form.
    ''' </summary>
    Sub SaveChanges()


        Dim j As Integer
        Dim StrSave As String
        Dim strtempMLD(MLDProcessStart - 1) As Double

        Saved = False
        ' start MLD line with the "MLD" identifier
        StrSave = "MLD="

        'Enable MLD Processing
        If Not CheckBoxMLDSettings.Checked Then
            strtempMLD(1) = 0
        Else
            strtempMLD(1) = 1
        End If

        ' Stored as the raw combo index, which the loader's fallback reads back from valMLD(2).
        strtempMLD(2) = ComboBoxMLDEnviron.SelectedIndex

        ' Every field is checked before anything is written to MainForm1, so an early Exit Sub
        ' leaves Saved False and the session untouched. For a preset level or with own settings
        ' off, the user slots keep their values (below).
        If IsNumeric(TextBoxMLDToeGoal.Text) Then
            ' Box values are turned back into internal units. For example, with a factor of 100,
            ' an entry of 0.254 becomes 25.4, and the string step later writes it as 25.
            strtempMLD(4) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDToeGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxMLDToeGoal.SelectAll()
            TextBoxMLDToeGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDHeelGoal.Text) Then
            strtempMLD(3) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDHeelGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxMLDHeelGoal.SelectAll()
            TextBoxMLDHeelGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDSideGoal.Text) Then
            strtempMLD(5) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDSideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxMLDSideGoal.SelectAll()
            TextBoxMLDSideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDCYExcess.Text) Then
            strtempMLD(6) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDCYExcess.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxMLDCYExcess.SelectAll()
            TextBoxMLDCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDFabTol.Text) Then
            strtempMLD(7) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDFabTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
            TextBoxMLDFabTol.SelectAll()
            TextBoxMLDFabTol.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDAsyTol.Text) Then
            strtempMLD(8) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDAsyTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
            TextBoxMLDAsyTol.SelectAll()
            TextBoxMLDAsyTol.Select()
            Exit Sub
        End If

        txtmsg = "C/Y Round"
        If IsNumeric(TextBoxMLDZGRnd.Text) Then
            ' Both roundoff values must lie between 0.01 and 0.5 inclusive in displayed units,
            ' checked before conversion: 0.5 passes and 0.51 fails.
            If CDbl(TextBoxMLDZGRnd.Text) < 0.01 Or CDbl(TextBoxMLDZGRnd.Text) > 0.5 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxMLDZGRnd.SelectAll()
                TextBoxMLDZGRnd.Select()
                Exit Sub
            Else
                strtempMLD(10) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDZGRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
            TextBoxMLDZGRnd.SelectAll()
            TextBoxMLDZGRnd.Select()
            Exit Sub
        End If

        txtmsg = "X Round"
        If IsNumeric(TextBoxMLDXRnd.Text) Then
            If CDbl(TextBoxMLDXRnd.Text) > 0.5 Or CDbl(TextBoxMLDXRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxMLDXRnd.SelectAll()
                TextBoxMLDXRnd.Select()
                Exit Sub
            Else
                strtempMLD(9) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDXRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff("X Round")
            TextBoxMLDXRnd.SelectAll()
            TextBoxMLDXRnd.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLDMinG.Text) Then
            strtempMLD(11) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxMLDMinG.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxMLDMinG.SelectAll()
            TextBoxMLDMinG.Select()
            Exit Sub
        End If

        ' For presets the boxes show preset slots, so reading them here would copy preset values
        ' into user slots 3-6. The loaded user values are converted back instead.
        If ComboBoxMLDEnviron.SelectedIndex <> 3 Then
            For j = 3 To 6
                strtempMLD(j) = MainForm1.ConvFactor_mm2u * valMLD(j)
            Next j
        End If

        ' With own settings off, the boxes show defaults 24-28, so user slots 7-11 are kept from
        ' valMLD.
        If Not CheckBoxMLDSettings.Checked Then
            For j = 7 To MLDProcessStart - 1
                strtempMLD(j) = MainForm1.ConvFactor_mm2u * valMLD(j)
            Next j
        End If

        ' The "0" format rounds each slot to a whole number; 25.4 becomes "25".
        For j = 1 To MLDProcessStart - 1
            StrSave = StrSave & strtempMLD(j).ToString("0") & ";"
        Next j

        ' Drops the final separator, leaving "MLD=v1;...;v11" in the same key-then-';' form the
        ' loader splits.
        StrSave = StrSave.TrimEnd(";"c)

        MainForm1.usrMLD = StrSave
        ' Written in the "User=" form that UpdateMLDPref splits on '='.
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        ' Holds the letter chosen in SetMLDEnvironment, or "X" if the user declined the default.
        MainForm1.GenVar(2) = strEnvironment

        ' Index 0 is the "Select a library" prompt, so the stored library is changed only when a
        ' real entry is chosen.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.MLDlib = "MLDLib=" & ComboBoxLibrary.SelectedItem
        End If
        RaiseEvent MLDPrefSave()

        'Load session settings
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ' Refills the form from MainForm1 with the dirty flag off, then clears the flag, so the
        ' freshly loaded values count as saved.
        UpdateMLDPref()
        EnableSave = True

        ' Set only after the reload, so Pref_Closing cancels the close if any check above failed.
        Saved = True

        'reset focus
        TextBoxMLDFabTol.Select()

    End Sub

End Class

' A preferences form loads a delimited settings string and several flags from MainForm1 into
' controls and writes edited values back when saved. UpdateLCCPref parses MainForm1.strLCC into
' the valLCC array. SetLCCSettings and SetLCCEnvironment then fill the text boxes from either the
' user slots or the default slots of that array. Each change handler enables the Save button only
' while EnableSave is true, so code-driven refills never mark the form dirty. SaveChanges
' validates the boxes, converts the values back to units and rebuilds an "LCC=" string. It updates
' MainForm1, raises LCCPrefSave, then reloads through UpdateLCCPref.
Option Explicit On 

Public Class LCCPref
    ''' <summary>
    ''' Index in valLCC where default values begin; slots 1 to 14 hold user values. 15 to 26 are
    ''' three groups of four environment goals and 27 to 33 are default settings, so LCCProcessStart
    ''' + 18 = 33 is the array's last slot.
    ''' </summary>
    Private LCCProcessStart As Integer = 15
    Private strLCC As String
    ''' <summary>
    ''' Slots 0 to 33; slot 0 is never filled because parsing starts at 1, where index 0 of the
    ''' split string is the key text before "=".
    ''' </summary>
    Private valLCC(33) As Double
    Private txtmsg As String
    ''' <summary>
    ''' Gate for every change handler; cleared while code writes into controls so that filling them
    ''' does not enable Save.
    ''' </summary>
    Private EnableSave As Boolean
    ''' <summary>
    ''' Set true only at the very end of a SaveChanges that passed validation; Pref_Closing cancels
    ''' the close while it is false.
    ''' </summary>
    Private Saved As Boolean
    ''' <summary>
    ''' Suffix of the user-defined environment (combo index 3), limited to 3 characters by
    ''' TextBoxNameSuffix_TextChanged.
    ''' </summary>
    Private usrNameSuffix As String
    ''' <summary>
    ''' Letter code M, N, L or U for the chosen environment, or X after the user declines to make it
    ''' the default; SaveChanges copies it into GenVar(2).
    ''' </summary>
    Private strEnvironment As String

    ''' <summary>
    ''' Raised by SaveChanges after MainForm1's fields are updated and before the form reloads
    ''' itself.
    ''' </summary>
    Public Event LCCPrefSave()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Save stays off through the load because UpdateLCCPref sets Text and Checked, which fires
        ' the change handlers.
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateLCCPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        TextBoxLCCFabTol.Select()

    End Sub

    ''' <summary>
    ''' MessageSaveChanges answers "Y", "C" or something else: Y saves and keeps the form open if
    ''' validation failed, C cancels the close, and any other answer closes without saving.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled = True Then
            txtmsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtmsg = "Y" Then
                SaveChanges()
                If Saved = False Then e.Cancel = True
            ElseIf txtmsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Buttons are matched by position, so 0 must stay Close and 1 must stay Save.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0  'Close
                Me.Close()
            Case 1  'Save Changes
                SaveChanges()
        End Select

    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCFabTol.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCAsyTol.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCZGRnd.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxLCCMinGx.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCMinGy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxLCCMinGy.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCXRnd.TextChanged

        If EnableSave = True Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub CheckBoxLCCSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLCCSettings.CheckedChanged

        ' SetLCCSettings saves and restores EnableSave itself, so its refill does not enable Save;
        ' this line enables it for the checkbox change alone.
        SetLCCSettings()
        If EnableSave = True Then ToolBarButtonSave.Enabled = True

    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Checked shows the user values from slots 8 to 11, 13 and 14 in an editable panel. Unchecked
    ''' shows the defaults from slots 27 to 30, 32 and 33 (e.g. 15 + 12 = 27) read-only and forces
    ''' Rect. Slots 12 and 31 are never displayed.
    ''' </summary>
    Public Sub SetLCCSettings()
        ' Restoring the caller's flag rather than setting true keeps it false when called from
        ' UpdateLCCPref.
        Dim oldEnable As Boolean = EnableSave
        EnableSave = False
        If CheckBoxLCCSettings.Checked = True Then

            PanelLLCSettings.Enabled = True
            TextBoxLCCFabTol.Text = valLCC(8).ToString("#.00")
            TextBoxLCCAsyTol.Text = valLCC(9).ToString("#.00")
            TextBoxLCCXRnd.Text = valLCC(10).ToString("#.00")
            TextBoxLCCZGRnd.Text = valLCC(11).ToString("#.00")
            TextBoxLCCMinGx.Text = valLCC(13).ToString("#.00")
            TextBoxLCCMinGy.Text = valLCC(14).ToString("#.00")
            ' Slot 3 encodes the shape: 0 selects Oval and any other value selects Rect.
            If valLCC(3) = 0 Then RadioButtonOval.Checked = True Else RadioButtonRect.Checked = True

        Else

            PanelLLCSettings.Enabled = False
            TextBoxLCCFabTol.Text = valLCC(LCCProcessStart + 12).ToString("#.00")
            TextBoxLCCAsyTol.Text = valLCC(LCCProcessStart + 13).ToString("#.00")
            TextBoxLCCXRnd.Text = valLCC(LCCProcessStart + 14).ToString("#.00")
            TextBoxLCCZGRnd.Text = valLCC(LCCProcessStart + 15).ToString("#.00")
            TextBoxLCCMinGx.Text = valLCC(LCCProcessStart + 17).ToString("#.00")
            TextBoxLCCMinGy.Text = valLCC(LCCProcessStart + 18).ToString("#.00")
            RadioButtonRect.Checked = True

        End If
        EnableSave = oldEnable
    End Sub
   
    Private Sub ComboBoxLCCEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLCCEnviron.SelectedIndexChanged
        SetLCCEnvironment()
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Combo indexes 0 to 2 show one of three default goal groups (15 to 18, 19 to 22, 23 to 26;
    ''' e.g. index 1 reads 15 + 4 = 19) with a fixed suffix. Any other index, including 3 or -1,
    ''' shows the user goals in slots 4 to 7 and makes the panel editable.
    ''' </summary>
    Public Sub SetLCCEnvironment()
        Dim indx As Integer
        Dim oldEnable As Boolean = EnableSave
        EnableSave = False

        indx = ComboBoxLCCEnviron.SelectedIndex
        ' Disabled first so that only the user-defined branch turns editing back on.
        PanelEnviron.Enabled = False
        If indx = 0 Then
            TextBoxLCCToeGoal.Text = valLCC(LCCProcessStart).ToString("#.00")
            TextBoxLCCHeelGoal.Text = valLCC(LCCProcessStart + 1).ToString("#.00")
            TextBoxLCCSideGoal.Text = valLCC(LCCProcessStart + 2).ToString("#.00")
            TextBoxLCCCYExcess.Text = valLCC(LCCProcessStart + 3).ToString("#.00")
            ' Setting this text fires TextBoxNameSuffix_TextChanged, which ignores it unless index
            ' 3 is selected, so fixed suffixes never overwrite usrNameSuffix.
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf indx = 1 Then
            TextBoxLCCToeGoal.Text = valLCC(LCCProcessStart + 4).ToString("#.00")
            TextBoxLCCHeelGoal.Text = valLCC(LCCProcessStart + 5).ToString("#.00")
            TextBoxLCCSideGoal.Text = valLCC(LCCProcessStart + 6).ToString("#.00")
            TextBoxLCCCYExcess.Text = valLCC(LCCProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf indx = 2 Then
            TextBoxLCCToeGoal.Text = valLCC(LCCProcessStart + 8).ToString("#.00")
            TextBoxLCCHeelGoal.Text = valLCC(LCCProcessStart + 9).ToString("#.00")
            TextBoxLCCSideGoal.Text = valLCC(LCCProcessStart + 10).ToString("#.00")
            TextBoxLCCCYExcess.Text = valLCC(LCCProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            TextBoxLCCToeGoal.Text = valLCC(4).ToString("#.00")
            TextBoxLCCHeelGoal.Text = valLCC(5).ToString("#.00")
            TextBoxLCCSideGoal.Text = valLCC(6).ToString("#.00")
            TextBoxLCCCYExcess.Text = valLCC(7).ToString("#.00")
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            PanelEnviron.Enabled = True
        End If
        EnableSave = oldEnable
        ' No prompt appears during loading because EnableSave is still false. After a user change,
        ' it appears when the stored default is X or differs from the new choice; answering "N"
        ' turns strEnvironment into X, which SaveChanges then stores.
        If EnableSave = True And ((MainForm1.GenVar(2) = "X") Or (strEnvironment <> MainForm1.GenVar(2))) Then
            txtmsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtmsg = "N" Then
                strEnvironment = "X"
            Else
            End If
        End If
    End Sub

    Private Sub TextBoxLCCCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCCYExcess.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxLCCToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCToeGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCHeelGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxLCCSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLCCSideGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user-defined environment keeps its suffix. Text over 3 characters shows a
        ' warning and leaves usrNameSuffix at its last accepted value, though the box keeps the
        ' long text.
        If ComboBoxLCCEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave = True Then ToolBarButtonSave.Enabled = True
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every control from MainForm1. EnableSave is left false here, and both callers set
    ''' it back to true afterwards.
    ''' </summary>
    Public Sub UpdateLCCPref()
        EnableSave = False
        Dim str As String
        Dim c() As Char
        Dim ansarr() As String
        Dim indx, libindx As Integer
        ' Splitting on ';' separates the entries. Index 0 of the combo is a
        ' placeholder that stays selected when no entry matches the current library.
        Dim tmpstr As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim tmplib As String = MainForm1.LCClib.Replace("LCCLib=", "")
        Dim objE As System.Collections.IEnumerator
        ' Splitting on both ';' and '=' turns "key=v1;v2" into key, v1, v2, so values start at
        ' index 1.
        c = New Char(1) {";"c, "="c}
        indx = 0
        libindx = indx
        ansarr = tmpstr.Split(";"c)
        objE = ansarr.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        Do While objE.MoveNext()
            tmpstr = objE.Current.ToString
            If tmpstr <> "" Then
                indx += 1
                ComboBoxLibrary.Items.Add(objE.Current)
                ' E.g. SessionLibFiles "LibFile=a;b;" with LCClib "LCCLib=b" gives the items
                ' placeholder, a, b and selects 2; empty pieces such as the trailing one are
                ' skipped so the counter stays aligned with the item indexes.
                If tmpstr = tmplib Then libindx = indx
            End If
        Loop
        ComboBoxLibrary.SelectedIndex = libindx

        LabelEnvironment.Text = MainForm1.strEnvironment

        strLCC = MainForm1.strLCC
        Dim colarr(32) As String
        str = strLCC
        colarr = str.Split(c)
        ' strLCC must split into at least 34 parts. Slots 1 to 3 are whole-number codes kept as
        ' they are, and slots 4 to 33 are whole numbers scaled by ConvFactor_u2mm for display.
        For indx = 1 To 33
            If indx > 3 Then
                valLCC(indx) = MainForm1.ConvFactor_u2mm * CInt(colarr(indx))
            Else
                valLCC(indx) = CInt(colarr(indx))
            End If
        Next
        str = MainForm1.usrNameSuffix
        colarr = str.Split(c)
        ' Index 1 is the text after the key, e.g. "User=ABC" gives "ABC".
        usrNameSuffix = colarr(1)
        ' Slot 1 equal to 1 means own settings. The explicit call below covers the case where
        ' Checked does not change and CheckedChanged therefore does not fire.
        If valLCC(1) = 1 Then CheckBoxLCCSettings.Checked = True Else CheckBoxLCCSettings.Checked = False
        SetLCCSettings()

        If MainForm1.GenVar(1) = "T" Then CheckBoxHinName.Checked = True Else CheckBoxHinName.Checked = False

        ' Letter codes map to combo indexes; any other code, such as X, falls back to the index
        ' stored in slot 2.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxLCCEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxLCCEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxLCCEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxLCCEnviron.SelectedIndex = 3
        Else : ComboBoxLCCEnviron.SelectedIndex = CInt(valLCC(2))
        End If
        ' Called directly because assigning an unchanged SelectedIndex raises no
        ' SelectedIndexChanged.
        SetLCCEnvironment()

    End Sub

    ''' <summary>
    ''' Fills a 15-slot array, with index 0 unused. Any invalid box shows a message, selects that
    ''' box and exits with Saved still false and nothing written to MainForm1.
    ''' </summary>
    Public Sub SaveChanges()
        Saved = False
        Dim tmplcc As String = "LCC="
        Dim str As String
        Dim c() As Char
        Dim x As Integer
        ' Sized LCCProcessStart - 1 = 14, so only the user slots are written back and the default
        ' slots are never saved.
        Dim lccarr(LCCProcessStart - 1) As Double

        ' With own settings off, the flag is cleared, and slots 3 and 8 to 14 carry the earlier
        ' user values forward.
        If CheckBoxLCCSettings.Checked = False Then
            lccarr(1) = 0
            lccarr(3) = valLCC(3)
            lccarr(8) = valLCC(8)
            lccarr(9) = valLCC(9)
            lccarr(10) = valLCC(10)
            lccarr(11) = valLCC(11)
            lccarr(12) = valLCC(12)
            lccarr(13) = valLCC(13)
            lccarr(14) = valLCC(14)
        Else
            lccarr(1) = 1
            ' Slot 12 has no text box, so its earlier value is carried over in both branches.
            lccarr(12) = valLCC(12)
            If RadioButtonOval.Checked = True Then lccarr(3) = 0 Else lccarr(3) = 1
            If IsNumeric(TextBoxLCCFabTol.Text) Then
                lccarr(8) = CDbl(TextBoxLCCFabTol.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxLCCFabTol.SelectAll()
                TextBoxLCCFabTol.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxLCCAsyTol.Text) Then
                lccarr(9) = CDbl(TextBoxLCCAsyTol.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxLCCAsyTol.SelectAll()
                TextBoxLCCAsyTol.Select()
                Exit Sub
            End If

            ' Round-off values must lie between 0.01 and 0.5 inclusive, so 0.6 or 0 is rejected;
            ' txtmsg is reused here as the field label for the message.
            txtmsg = "C/Y Round"
            If IsNumeric(TextBoxLCCZGRnd.Text) Then
                ' Out of range shows the round-off message, selects the box and exits; otherwise
                ' the value goes to slot 11.
                If CDbl(TextBoxLCCZGRnd.Text) > 0.5 Or CDbl(TextBoxLCCZGRnd.Text) < 0.01 Then ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg) : TextBoxLCCZGRnd.SelectAll() : TextBoxLCCZGRnd.Select() : Exit Sub Else lccarr(11) = CDbl(TextBoxLCCZGRnd.Text)
            Else : ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxLCCZGRnd.SelectAll()
                TextBoxLCCZGRnd.Select()
                Exit Sub
            End If
            txtmsg = "X Round"
            If IsNumeric(TextBoxLCCXRnd.Text) Then
                If CDbl(TextBoxLCCXRnd.Text) > 0.5 Or CDbl(TextBoxLCCXRnd.Text) < 0.01 Then ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg) : TextBoxLCCXRnd.SelectAll() : TextBoxLCCXRnd.Select() : Exit Sub Else lccarr(10) = CDbl(TextBoxLCCXRnd.Text)
            Else : ModuleMessages.Messages.MessageInvalidRoundoff(txtmsg)
                TextBoxLCCXRnd.SelectAll()
                TextBoxLCCXRnd.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxLCCMinGx.Text) Then
                lccarr(13) = CDbl(TextBoxLCCMinGx.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("minGX")
                TextBoxLCCMinGx.SelectAll()
                TextBoxLCCMinGx.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxLCCMinGy.Text) Then
                lccarr(14) = CDbl(TextBoxLCCMinGy.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("MinGY")
                TextBoxLCCMinGy.SelectAll()
                TextBoxLCCMinGy.Select()
                Exit Sub
            End If

        End If

        ' Only the user-defined index 3 reads goals from the boxes. For a preset, slots 2 and 4 to
        ' 7 keep their earlier values, and the preset choice itself is kept only through
        ' GenVar(2).
        lccarr(2) = ComboBoxLCCEnviron.SelectedIndex
        If lccarr(2) = 3 Then
            If IsNumeric(TextBoxLCCToeGoal.Text) Then 'toe
                lccarr(4) = CDbl(TextBoxLCCToeGoal.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                TextBoxLCCToeGoal.SelectAll()
                TextBoxLCCToeGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxLCCHeelGoal.Text) Then 'heel
                lccarr(5) = CDbl(TextBoxLCCHeelGoal.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxLCCHeelGoal.SelectAll()
                TextBoxLCCHeelGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxLCCSideGoal.Text) Then 'side
                lccarr(6) = CDbl(TextBoxLCCSideGoal.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxLCCSideGoal.SelectAll()
                TextBoxLCCSideGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxLCCCYExcess.Text) Then 'CYExcess
                lccarr(7) = CDbl(TextBoxLCCCYExcess.Text)
            Else : ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxLCCCYExcess.SelectAll()
                TextBoxLCCCYExcess.Select()
                Exit Sub
            End If
        Else
            lccarr(2) = valLCC(2)
            lccarr(4) = valLCC(4)
            lccarr(5) = valLCC(5)
            lccarr(6) = valLCC(6)
            lccarr(7) = valLCC(7)
        End If

        ' Slots 4 to 14 are converted back with ConvFactor_mm2u, and every slot is rounded by the
        ' "0" format. E.g. slots 1 to 3 of 1, 3, 0 start the string as "LCC=1;3;0;", and the
        ' trailing ';' is trimmed below.
        For x = 1 To LCCProcessStart - 1
            If x > 3 Then lccarr(x) = MainForm1.ConvFactor_mm2u * lccarr(x)
            tmplcc = tmplcc & lccarr(x).ToString("0") & ";"

        Next
        str = tmplcc
        c = New Char(0) {";"c}
        tmplcc = str.TrimEnd(c)
        ' Written to usrLCC, while UpdateLCCPref reads strLCC, so the reload below shows whatever
        ' MainForm1 holds there after the LCCPrefSave handlers run.
        MainForm1.usrLCC = tmplcc
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix
        If CheckBoxHinName.Checked = True Then MainForm1.GenVar(1) = "T" Else MainForm1.GenVar(1) = "F"
        MainForm1.GenVar(2) = strEnvironment
        ' The placeholder at index 0 leaves the stored library unchanged.
        If ComboBoxLibrary.SelectedIndex > 0 Then MainForm1.LCClib = "LCCLib=" & CType(ComboBoxLibrary.SelectedItem, String)
        RaiseEvent LCCPrefSave()
        ' Reloads with Save disabled so the refill does not mark the form dirty again; Saved is
        ' set last so that Pref_Closing sees only a complete save.
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateLCCPref()
        EnableSave = True
        Saved = True
        TextBoxLCCFabTol.Select()
    End Sub

End Class

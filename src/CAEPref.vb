' Edits CAE preferences that are held on MainForm1. UpdateCAEPref parses the semicolon string for
' the selected CAE type into valCAE and fills the library, settings and environment panes.
' SetCAESettings and SetCAEEnvironment choose which valCAE columns the text boxes show.
' SaveChanges validates the boxes, builds a "CAE=" or "CAE10=" string into MainForm1.usrCAE,
' raises CAEPrefSave and then reloads. EnableSave is cleared around every fill done by code, so
' the change handlers enable the Save button only for user edits. CAETypeIndex keeps the type that
' was last loaded, so a save made during a type switch writes the old type.
Option Strict Off
Option Explicit On 

Public Class CAEPref

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region


    ''' <summary>
    ''' Columns 12-23 of valCAE hold three preset environments of four values each, and columns
    ''' 24-28 hold the defaults shown when own settings are off. SaveChanges writes only columns 1
    ''' to CAEProcessStart - 1.
    ''' </summary>
    Private CAEProcessStart As Integer = 12 'one less than where the processing information begins
    Dim strCAE(2) As String 'stores strings of values from CAE_10 or CAE in preffile
    ''' <summary>
    ''' The row is the CAE type (1 or 2; row 0 is unused) and the column is the field position after
    ''' the key. Column 1 is the own-settings flag, 2 the environment index, 3-6 the user
    ''' environment values and 7-11 the own tolerances and roundoffs.
    ''' </summary>
    Dim valCAE(2, 28) As Double 'array of values for CAE_10 and CAE
    ''' <summary>
    ''' The 1-based type that was loaded last. It still holds the old type while the type combo
    ''' handler runs, and SaveChanges relies on that.
    ''' </summary>
    Dim CAETypeIndex As Integer 'stores index of CAE
    Dim txtMsg As String
    Dim n As Integer
    ''' <summary>
    ''' False while code fills controls, so the change handlers leave the Save button alone.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Set True only at the end of a SaveChanges that passed validation. Callers read it to cancel
    ''' closing or to undo a type switch.
    ''' </summary>
    Dim Saved As Boolean
    ''' <summary>
    ''' Suffix for the user environment (index 3), at most three characters. It is written back as
    ''' "User=" plus the suffix.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Holds M, N, L or U as chosen in SetCAEEnvironment, or X when the user declines to make the
    ''' choice the default. It is saved into GenVar(2).
    ''' </summary>
    Dim strEnvironment As String

#Region " Event Handler "

    Public Event CAEPrefSave()
    ''' <summary>
    ''' EnableSave stays False until the panes are filled, so the fills do not enable Save.
    ''' Selecting type index 0 runs the type handler if the index actually changes, and that handler
    ''' sets CAETypeIndex to 1.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxCAEType.SelectedIndex = 0 'will have to set CAE, select option to old CAE values
        UpdateCAEPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        ComboBoxCAEType.Select()
    End Sub

    ''' <summary>
    ''' An answer of Y saves and keeps the form open if validation failed. An answer of C keeps the
    ''' form open. Any other answer closes the form and drops the edits.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Saved = False Then
                    e.Cancel = True
                End If
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Button 0 closes the form, which goes through the save prompt in Pref_Closing. Button 1
    ''' saves.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
        End Select
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' The combo index has already changed when this runs. SaveChanges uses CAETypeIndex, so it
    ''' still writes the previous type from boxes that still show that type.
    ''' </summary>
    Private Sub ComboBoxCAEType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCAEType.SelectedIndexChanged
        'when you switch from type 1 to type 2 will automatically loose changes unless you save them
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Saved = False Then
                    ' The handler is detached while the selection is put back to the previous
                    ' type, so the revert neither prompts nor reloads.
                    RemoveHandler ComboBoxCAEType.SelectedIndexChanged, AddressOf ComboBoxCAEType_SelectedIndexChanged
                    ComboBoxCAEType.SelectedIndex = CAETypeIndex - 1
                    AddHandler ComboBoxCAEType.SelectedIndexChanged, AddressOf ComboBoxCAEType_SelectedIndexChanged
                    Exit Sub
                End If
            End If
            ' Reached after a successful save or after any answer other than Y, including C. The
            ' old type's unsaved edits are dropped here.
            ToolBarButtonSave.Enabled = False
        End If
        EnableSave = False
        ' Combo index 0 maps to type 1 ("CAE=") and index 1 maps to type 2 ("CAE10=").
        CAETypeIndex = ComboBoxCAEType.SelectedIndex + 1
        UpdateCAEPref()
        SetCAESettings()
        SetCAEEnvironment()
        EnableSave = True
    End Sub

 
    Private Sub TextBoxCAEFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEFabTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAEAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEAsyTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAEZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEZGRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAEXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEXRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCAEMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEMinG.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' SetCAESettings runs on every toggle, including the one set by UpdateCAEPref, so the five
    ''' boxes follow the checkbox.
    ''' </summary>
    Private Sub CheckBoxCAESettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCAESettings.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
        SetCAESettings()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Public Sub SetCAESettings()
        Dim ind As Integer  'sets index of combobox to index of array valCAE 
        ' Uses the combo rather than CAETypeIndex, so it shows the row of the type just selected.
        ' The "#.00" format drops a leading zero: 0.1 shows as ".10" and 0 shows as ".00".
        ind = ComboBoxCAEType.SelectedIndex + 1
        If CheckBoxCAESettings.Checked Then
            TextBoxCAEFabTol.Enabled = True
            TextBoxCAEAsyTol.Enabled = True
            TextBoxCAEXRnd.Enabled = True
            TextBoxCAEZGRnd.Enabled = True
            TextBoxCAEMinG.Enabled = True
            TextBoxCAEFabTol.Text = valCAE(ind, 7).ToString("#.00")
            TextBoxCAEAsyTol.Text = valCAE(ind, 8).ToString("#.00")
            TextBoxCAEXRnd.Text = valCAE(ind, 9).ToString("#.00")
            TextBoxCAEZGRnd.Text = valCAE(ind, 10).ToString("#.00")
            TextBoxCAEMinG.Text = valCAE(ind, 11).ToString("#.00")
        Else
            TextBoxCAEFabTol.Enabled = False
            TextBoxCAEAsyTol.Enabled = False
            TextBoxCAEXRnd.Enabled = False
            TextBoxCAEZGRnd.Enabled = False
            TextBoxCAEMinG.Enabled = False
            ' Without own settings the boxes show the read-only defaults from columns 24-28;
            ' saving keeps the stored columns 7-11 and writes flag 0.
            TextBoxCAEFabTol.Text = valCAE(ind, CAEProcessStart + 12).ToString("#.00")
            TextBoxCAEAsyTol.Text = valCAE(ind, CAEProcessStart + 13).ToString("#.00")
            TextBoxCAEXRnd.Text = valCAE(ind, CAEProcessStart + 14).ToString("#.00")
            TextBoxCAEZGRnd.Text = valCAE(ind, CAEProcessStart + 15).ToString("#.00")
            TextBoxCAEMinG.Text = valCAE(ind, CAEProcessStart + 16).ToString("#.00")
        End If

    End Sub

    Private Sub ComboBoxCAEEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCAEEnviron.SelectedIndexChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
        SetCAEEnvironment()
    End Sub

    Public Sub SetCAEEnvironment()
        Dim ind, EnvirCAE As Integer  'sets index of combobox to index of array valCAE 
        Dim tempEnableSave As Boolean
        tempEnableSave = EnableSave
        ' EnableSave is saved and cleared so that filling the boxes below does not enable Save. It
        ' is restored after the fill.
        EnableSave = False
        ind = ComboBoxCAEType.SelectedIndex + 1
        EnvirCAE = ComboBoxCAEEnviron.SelectedIndex
        TextBoxCAEToeGoal.Enabled = False
        TextBoxCAEHeelGoal.Enabled = False
        TextBoxCAESideGoal.Enabled = False
        TextBoxCAECYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False
        ' Indexes 0, 1 and 2 show the preset columns 12-15, 16-19 and 20-23 read-only, with suffix
        ' M, N or L. Any other index shows the user columns 3-6 as editable, along with the stored
        ' user suffix.
        If EnvirCAE = 0 Then
            TextBoxCAEToeGoal.Text = valCAE(ind, CAEProcessStart).ToString("#.00")
            TextBoxCAEHeelGoal.Text = valCAE(ind, CAEProcessStart + 1).ToString("#.00")
            TextBoxCAESideGoal.Text = valCAE(ind, CAEProcessStart + 2).ToString("#.00")
            TextBoxCAECYExcess.Text = valCAE(ind, CAEProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf EnvirCAE = 1 Then
            TextBoxCAEToeGoal.Text = valCAE(ind, CAEProcessStart + 4).ToString("#.00")
            TextBoxCAEHeelGoal.Text = valCAE(ind, CAEProcessStart + 5).ToString("#.00")
            TextBoxCAESideGoal.Text = valCAE(ind, CAEProcessStart + 6).ToString("#.00")
            TextBoxCAECYExcess.Text = valCAE(ind, CAEProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf EnvirCAE = 2 Then
            TextBoxCAEToeGoal.Text = valCAE(ind, CAEProcessStart + 8).ToString("#.00")
            TextBoxCAEHeelGoal.Text = valCAE(ind, CAEProcessStart + 9).ToString("#.00")
            TextBoxCAESideGoal.Text = valCAE(ind, CAEProcessStart + 10).ToString("#.00")
            TextBoxCAECYExcess.Text = valCAE(ind, CAEProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            TextBoxCAEToeGoal.Text = valCAE(ind, 3).ToString("#.00")
            TextBoxCAEHeelGoal.Text = valCAE(ind, 4).ToString("#.00")
            TextBoxCAESideGoal.Text = valCAE(ind, 5).ToString("#.00")
            TextBoxCAECYExcess.Text = valCAE(ind, 6).ToString("#.00")
            ' Setting the text fires TextBoxNameSuffix_TextChanged. That handler copies the text
            ' into usrNameSuffix only while index 3 is selected, so the preset letters never
            ' overwrite the user suffix.
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            TextBoxCAEToeGoal.Enabled = True
            TextBoxCAEHeelGoal.Enabled = True
            TextBoxCAESideGoal.Enabled = True
            TextBoxCAECYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True
        End If
        EnableSave = tempEnableSave
        ' Runs only for user changes. It offers to make the choice the default when GenVar(2) is
        ' "X" or holds another letter. Example: GenVar(2) is "M" and the user picks index 1, so
        ' "N" differs and the prompt appears. Answering N stores "X", and after saving,
        ' UpdateCAEPref takes each type's environment from its column 2.
        If EnableSave And ((MainForm1.GenVar(2) = "X") Or Not (strEnvironment = MainForm1.GenVar(2))) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtMsg = "N" Then
                strEnvironment = "X"
            Else

            End If

        End If
    End Sub

    Private Sub TextBoxCAECYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAECYExcess.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAEToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEToeGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAEHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAEHeelGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxCAESideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCAESideGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub


    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user environment's suffix is tracked. Longer text shows a warning and leaves
        ' usrNameSuffix at its last value of three characters or fewer.
        If ComboBoxCAEEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then ToolBarButtonSave.Enabled = True
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

#End Region

    Public Sub UpdateCAEPref()
        ' EnableSave is left False on return, so callers set it back themselves.
        EnableSave = False
        'Library Pane
        Dim libfound As Integer   'set to one of the libraries were found
        Dim tempref, sessionref As String
        Dim l As Integer
        ' Library entries come from SessionLibFiles with the key removed, split on ";" with empty
        ' pieces skipped. Item 0 is a placeholder, so libfound stays 0 when CAElib matches
        ' nothing. Example: "LibFile=a.lib;b.lib;" with "CAELib=b.lib" gives the placeholder,
        ' a.lib and b.lib, and selects index 2. A duplicate entry takes the later position.
        tempref = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        sessionref = MainForm1.CAElib.Replace("CAELib=", "")

        Dim c As Char() = {CType(";", Char), CType("=", Char)}
        l = 0
        libfound = l
        Dim p As System.Collections.IEnumerator
        p = tempref.Split(";"c).GetEnumerator()
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        While p.MoveNext
            tempref = p.Current.ToString()
            If tempref = "" Then
            Else
                l = l + 1
                ComboBoxLibrary.Items.Add(p.Current)
                If tempref = sessionref Then libfound = l
            End If
        End While

        ComboBoxLibrary.SelectedIndex = libfound

        'CAE Environments Pane
        LabelEnvironment.Text = MainForm1.strEnvironment

        'CAE Settings Pane
        strCAE(1) = MainForm1.strCAE(1)
        strCAE(2) = MainForm1.strCAE(2)

        l = ComboBoxCAEType.SelectedIndex + 1
        Dim i As Integer
        Dim l1 As String
        Dim x(28) As String
        l1 = strCAE(l)
        ' Splitting on both ";" and "=" puts the key in x(0), so values start at x(1) and the
        ' string needs at least 29 pieces. Example: "CAE=1;0;..." gives x(1) = "1" for the
        ' own-settings flag and x(2) = "0" for the environment index.
        x = l1.Split(c)
        For i = 1 To 28
            If i > 2 Then
                ' Columns 3-28 are taken as whole numbers through CInt and scaled by
                ' ConvFactor_u2mm for display. Columns 1 and 2 are flags and are kept unscaled.
                valCAE(l, i) = MainForm1.ConvFactor_u2mm * CInt(x(i))
            Else
                valCAE(l, i) = CInt(x(i))
            End If
        Next
        l1 = MainForm1.usrNameSuffix
        x = l1.Split(c)
        ' Expects the form "User=suffix"; the part after "=" becomes the user suffix. Without an
        ' "=" there is no x(1).
        usrNameSuffix = x(1)

        ' Setting the checkbox fires its handler, which already runs SetCAESettings. Save stays
        ' off because EnableSave is False.
        If valCAE(l, 1) = 1 Then
            CheckBoxCAESettings.Checked = True
        Else
            CheckBoxCAESettings.Checked = False
        End If
        SetCAESettings()
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
        ' A shared default letter in GenVar(2) takes precedence. "X" or any other value falls back
        ' to the environment index stored in column 2 of this type.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxCAEEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxCAEEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxCAEEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxCAEEnviron.SelectedIndex = 3
        Else
            ComboBoxCAEEnviron.SelectedIndex = CInt(valCAE(l, 2))
        End If

        SetCAEEnvironment()

    End Sub

    Public Sub SaveChanges()
        Saved = False
        ' CAETypeIndex picks the row instead of the combo, because during a type switch the combo
        ' already shows the new type.
        Dim ind As Integer = CAETypeIndex
        Dim msgtext As String

        If ind = 1 Then
            msgtext = "CAE="
        Else
            msgtext = "CAE10="
        End If
        ' Index 0 is unused; elements 1-11 mirror valCAE columns 1-11.
        Dim tempvalCAE(CAEProcessStart - 1) As Double
        If CheckBoxCAESettings.Checked = False Then
            tempvalCAE(1) = 0
        Else
            tempvalCAE(1) = 1
        End If


        tempvalCAE(2) = ComboBoxCAEEnviron.SelectedIndex
        ' The boxes are checked in order, disabled ones included. The first failure shows a
        ' message, selects that box and exits with Saved still False, so nothing on MainForm1
        ' changes.
        If IsNumeric(TextBoxCAEToeGoal.Text) Then
            tempvalCAE(3) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEToeGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxCAEToeGoal.SelectAll()
            TextBoxCAEToeGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAEHeelGoal.Text) Then
            tempvalCAE(4) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEHeelGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxCAEHeelGoal.SelectAll()
            TextBoxCAEHeelGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAESideGoal.Text) Then
            tempvalCAE(5) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAESideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxCAESideGoal.SelectAll()
            TextBoxCAESideGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAECYExcess.Text) Then
            tempvalCAE(6) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAECYExcess.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxCAECYExcess.SelectAll()
            TextBoxCAECYExcess.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAEFabTol.Text) Then
            tempvalCAE(7) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEFabTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
            TextBoxCAEFabTol.SelectAll()
            TextBoxCAEFabTol.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAEAsyTol.Text) Then
            tempvalCAE(8) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEAsyTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
            TextBoxCAEAsyTol.SelectAll()
            TextBoxCAEAsyTol.Select()
            Exit Sub
        End If
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxCAEZGRnd.Text) Then
            ' The limits apply to the displayed value before conversion: 0.01 to 0.5 inclusive.
            ' For example, 0.6 and 0.005 are both rejected.
            If CDbl(TextBoxCAEZGRnd.Text) > 0.5 Or CDbl(TextBoxCAEZGRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxCAEZGRnd.SelectAll()
                TextBoxCAEZGRnd.Select()
                Exit Sub
            Else
                tempvalCAE(10) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEZGRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxCAEZGRnd.SelectAll()
            TextBoxCAEZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxCAEXRnd.Text) Then
            If CDbl(TextBoxCAEXRnd.Text) > 0.5 Or CDbl(TextBoxCAEXRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxCAEXRnd.SelectAll()
                TextBoxCAEXRnd.Select()
                Exit Sub
            Else
                tempvalCAE(9) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEXRnd.Text)
            End If
        Else
            txtMsg = "X Roundoff"
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxCAEXRnd.SelectAll()
            TextBoxCAEXRnd.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxCAEMinG.Text) Then
            tempvalCAE(11) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCAEMinG.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxCAEMinG.SelectAll()
            TextBoxCAEMinG.Select()
            Exit Sub
        End If

        ' Preset environments do not store the values they show, so columns 3-6 keep the stored
        ' user values. Because valCAE holds values scaled by ConvFactor_u2mm, they go through
        ' ConvFactor_mm2u like the typed values.
        If ComboBoxCAEEnviron.SelectedIndex <> 3 Then
            For n = 3 To 6
                tempvalCAE(n) = MainForm1.ConvFactor_mm2u * valCAE(ind, n)
            Next
        End If
        ' The same applies to columns 7-11 when own settings are off, because the boxes then show
        ' the defaults from columns 24-28.
        If CheckBoxCAESettings.Checked = False Then
            For n = 7 To CAEProcessStart - 1
                tempvalCAE(n) = MainForm1.ConvFactor_mm2u * valCAE(ind, n)
            Next
        End If

        ' The "0" format rounds each value to a whole number, and values are joined with ";" after
        ' the key. Example: flag 1 and environment 3 start the string as "CAE=1;3;". The final ";"
        ' is trimmed afterwards.
        For n = 1 To CAEProcessStart - 1
            msgtext = msgtext & tempvalCAE(n).ToString("0") & ";"
        Next
        Dim c As Char() = {CType(";", Char)}
        msgtext = msgtext.TrimEnd(c)

        MainForm1.usrCAE(ind) = msgtext

        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If CheckBoxHinName.Checked = True Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        MainForm1.GenVar(2) = strEnvironment

        ' Index 0 is the placeholder, so CAElib is left unchanged when no library is chosen.
        If ComboBoxLibrary.SelectedIndex <= 0 Then
        Else
            MainForm1.CAElib = "CAELib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Listeners see the updated MainForm1 values before the form reloads.
        RaiseEvent CAEPrefSave()
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ' The reload reads MainForm1.strCAE rather than usrCAE, so the boxes show whatever strCAE
        ' holds after the event.
        UpdateCAEPref()

        EnableSave = True
        Saved = True
        ComboBoxCAEType.Select()
    End Sub

End Class

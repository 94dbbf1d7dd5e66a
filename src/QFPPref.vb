' Edits the QFP gull-wing footprint preferences for one of four pitch variants, reading packed
' setting strings from MainForm1 and writing an edited string back. UpdateQFPPref parses the
' selected variant's string into the valQFP table. SetQFPSettings and SetQFPEnvironment copy table
' columns into the text boxes, and SaveChanges validates the boxes, packs them into a new string
' and raises QFPPrefSave. EnableSave is cleared around every programmatic fill so that change
' handlers light the Save button only for user edits. Pref_Closing and a pitch change treat an
' enabled Save button as unsaved work, and QFPPitchIndex records the variant currently loaded.
Option Strict Off
Option Explicit On
Imports System.ComponentModel

Public Class QFPPref
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 15 begins three five-column blocks (15-19, 20-24, 25-29) that SetQFPEnvironment reads
    ''' for environments 0-2. Columns 30-35 hold the values SetQFPSettings shows when the user's own
    ''' settings are off, and SaveChanges writes only columns 1 to QFPProcessStart - 1.
    ''' </summary>
    Private QFPProcessStart As Integer = 15 'Defines the variable index in valQFP() where gal variables start
    ''' <summary>
    ''' Only elements 1 to 4 are filled, one per pitch variant, copied from MainForm1.strQFPGW by
    ''' UpdateQFPPref.
    ''' </summary>
    Dim strQFP(4) As String 'array for use parsing the array of strings
    ''' <summary>
    ''' Column layout as the code reads it: 1 is the use-my-settings flag, 2 the environment combo
    ''' index, 3 the pad shape (0 oval, otherwise rectangular), 4-8 the user environment's toe,
    ''' heel, side, courtyard excess and X round, and 9-14 the user's fab tol, asy tol, C/Y round,
    ''' MinG, MinGx and MinGy.
    ''' </summary>
    Dim valQFP(4, 35) As Double 'array for QFPGW  variables & values for the provided device (x,y)
    '   Where: x=1 for 0.65 or more pitch
    '             2 for less than 0.65 pitch
    '             3 for 0.65 or more pitch - mini gull-wing
    '             4 for less than 0.65 pitch - mini gull-wing

    '          y=0 unused
    '            1 use my settings

    Dim QFPPitchIndex As Integer
    ''' <summary>
    ''' Holds either a dialog answer ("Y", "N", "C") or a field label passed to a roundoff message.
    ''' </summary>
    Dim txtMsg As String
    Dim n As Integer 'used as counter
    ''' <summary>
    ''' True only when a control change comes from the user; fills turn it off so that their
    ''' TextChanged and CheckedChanged events leave Save disabled.
    ''' </summary>
    Dim EnableSave As Boolean
	''' <summary>
	''' SaveChanges sets this False on entry and True only on completion, so callers can detect a
	''' validation failure and cancel the close or revert the pitch.
	''' </summary>
	Dim Saved As Boolean
    ''' <summary>
    ''' Suffix for the user environment, at most 3 characters; it is loaded from the text after '='
    ''' in MainForm1.usrNameSuffix and written back as "User=" plus this value.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Environment letter (M, N, L, U or X) that SaveChanges writes to MainForm1.GenVar(2).
    ''' </summary>
    Dim strEnvironment As String

    ''' <summary>
    ''' Raised by SaveChanges after the new values are written into MainForm1 and before the form
    ''' reloads them.
    ''' </summary>
    Public Event QFPPrefSave()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' If setting SelectedIndex changes the selection, it runs the pitch handler, which records
    ''' QFPPitchIndex for SaveChanges. EnableSave stays False through the fill so Save starts
    ''' disabled.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxQFPPitch.SelectedIndex = 0
        UpdateQFPPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        ComboBoxQFPPitch.Select()
    End Sub

    ''' <summary>
    ''' An enabled Save button means unsaved edits. Answer Y saves and cancels the close if
    ''' validation failed, C cancels, and any other answer closes without saving.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then
                    e.Cancel = True
                End If
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub
 
	''' <summary>
	''' Buttons are identified by position: 0 closes, which still passes through the Pref_Closing
	''' check, and 1 saves.
	''' </summary>
	Private Sub ToolBar1_ButtonClick (ByVal Sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		Select Case (ToolBar1.Buttons.IndexOf(e.Button))
			Case 0 : Me.Close()                         'Close
			Case 1 : SaveChanges()                      'Save
		End Select
	End Sub

    ''' <summary>
    ''' Like the other change handlers here, this enables Save only while EnableSave is True, that
    ''' is, for user changes rather than programmatic fills.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub ComboBoxQFPPitch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxQFPPitch.SelectedIndexChanged
        ' Reselecting the loaded variant does nothing. This also keeps the reverts below, which
        ' set SelectedIndex back to QFPPitchIndex - 1 and re-raise this event, from running the
        ' body again.
        If ComboBoxQFPPitch.SelectedIndex + 1 = QFPPitchIndex Then
            Exit Sub
        End If
        ' Y saves the edits under QFPPitchIndex, which still names the old variant, and reverts if
        ' validation fails. C reverts, and any other answer discards the edits.
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then
                    ComboBoxQFPPitch.SelectedIndex = QFPPitchIndex - 1
                    Exit Sub
                End If
            ElseIf txtMsg = "C" Then
                ComboBoxQFPPitch.SelectedIndex = QFPPitchIndex - 1
                Exit Sub
            End If
            ToolBarButtonSave.Enabled = False
        End If
        ' The new variant loads with EnableSave off so the refill leaves Save disabled.
        EnableSave = False
        QFPPitchIndex = ComboBoxQFPPitch.SelectedIndex + 1
        UpdateQFPPref()
        SetQFPSettings()
        SetQFPEnvironment()
        ToolBarButtonSave.Enabled = False
        EnableSave = True
    End Sub

    Private Sub TextBoxQFPFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPFabTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPAsyTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPZGRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPMinG.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPMinGx.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPMinGy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPMinGy.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxQFPSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxQFPSettings.CheckedChanged
        ' Toggling switches the boxes between the user's values and the defaults before Save is
        ' enabled.
        SetQFPSettings()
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
    ''' Fills the six tolerance boxes for the selected pitch from columns 9-14 when the user's
    ''' settings are on, or from columns 30-35 with oval shape and a locked panel when off.
    ''' EnableSave is saved and restored rather than set True, so a call made during UpdateQFPPref
    ''' stays quiet.
    ''' </summary>
    Sub SetQFPSettings()
        Dim index As Integer
        Dim saveOrg As Boolean
        saveOrg = EnableSave
        EnableSave = False
        index = ComboBoxQFPPitch.SelectedIndex + 1
        If CheckBoxQFPSettings.Checked Then
            PanelSettings.Enabled = True
            ' "#.00" keeps two decimals and drops a leading zero: 0.5 shows as ".50", 1.234 as
            ' "1.23" and 0 as ".00".
            TextBoxQFPFabTol.Text = valQFP(index, 9).ToString("#.00")
            TextBoxQFPAsyTol.Text = valQFP(index, 10).ToString("#.00")
            TextBoxQFPZGRnd.Text = valQFP(index, 11).ToString("#.00")
            TextBoxQFPMinG.Text = valQFP(index, 12).ToString("#.00")
            TextBoxQFPMinGx.Text = valQFP(index, 13).ToString("#.00")
            TextBoxQFPMinGy.Text = valQFP(index, 14).ToString("#.00")
            If valQFP(index, 3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            PanelSettings.Enabled = False
            TextBoxQFPFabTol.Text = valQFP(index, QFPProcessStart + 15).ToString("#.00")
            TextBoxQFPAsyTol.Text = valQFP(index, QFPProcessStart + 16).ToString("#.00")
            TextBoxQFPZGRnd.Text = valQFP(index, QFPProcessStart + 17).ToString("#.00")
            TextBoxQFPMinG.Text = valQFP(index, QFPProcessStart + 18).ToString("#.00")
            TextBoxQFPMinGx.Text = valQFP(index, QFPProcessStart + 19).ToString("#.00")
            TextBoxQFPMinGy.Text = valQFP(index, QFPProcessStart + 20).ToString("#.00")
            RadioButtonOval.Checked = True
        End If
        EnableSave = saveOrg
    End Sub

    Private Sub ComboBoxQFPEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxQFPEnviron.SelectedIndexChanged
        SetQFPEnvironment()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Index 0, 1 or 2 shows the fixed block at columns 15-19, 20-24 or 25-29 with suffix M, N or L
    ''' in a locked panel. Any other index shows the user's columns 4-8 and suffix in an editable
    ''' panel; for example, index 1 reads QFPProcessStart + 5 = 20 through 24.
    ''' </summary>
    Sub SetQFPEnvironment()
        Dim environmentIndex As Integer
        Dim index As Integer
        Dim saveOrg As Boolean
        saveOrg = EnableSave
        EnableSave = False
        index = ComboBoxQFPPitch.SelectedIndex + 1
        environmentIndex = ComboBoxQFPEnviron.SelectedIndex
        PanelEnviron.Enabled = False
        If environmentIndex = 0 Then
            TextBoxQFPToeGoal.Text = valQFP(index, QFPProcessStart).ToString("#.00")
            TextBoxQFPHeelGoal.Text = valQFP(index, QFPProcessStart + 1).ToString("#.00")
            TextBoxQFPSideGoal.Text = valQFP(index, QFPProcessStart + 2).ToString("#.00")
            TextBoxQFPCYExcess.Text = valQFP(index, QFPProcessStart + 3).ToString("#.00")
            TextBoxQFPXRnd.Text = valQFP(index, QFPProcessStart + 4).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf environmentIndex = 1 Then
            TextBoxQFPToeGoal.Text = valQFP(index, QFPProcessStart + 5).ToString("#.00")
            TextBoxQFPHeelGoal.Text = valQFP(index, QFPProcessStart + 6).ToString("#.00")
            TextBoxQFPSideGoal.Text = valQFP(index, QFPProcessStart + 7).ToString("#.00")
            TextBoxQFPCYExcess.Text = valQFP(index, QFPProcessStart + 8).ToString("#.00")
            TextBoxQFPXRnd.Text = valQFP(index, QFPProcessStart + 9).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf environmentIndex = 2 Then
            TextBoxQFPToeGoal.Text = valQFP(index, QFPProcessStart + 10).ToString("#.00")
            TextBoxQFPHeelGoal.Text = valQFP(index, QFPProcessStart + 11).ToString("#.00")
            TextBoxQFPSideGoal.Text = valQFP(index, QFPProcessStart + 12).ToString("#.00")
            TextBoxQFPCYExcess.Text = valQFP(index, QFPProcessStart + 13).ToString("#.00")
            TextBoxQFPXRnd.Text = valQFP(index, QFPProcessStart + 14).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            TextBoxQFPToeGoal.Text = valQFP(index, 4).ToString("#.00")
            TextBoxQFPHeelGoal.Text = valQFP(index, 5).ToString("#.00")
            TextBoxQFPSideGoal.Text = valQFP(index, 6).ToString("#.00")
            TextBoxQFPCYExcess.Text = valQFP(index, 7).ToString("#.00")
            TextBoxQFPXRnd.Text = valQFP(index, 8).ToString("#.00")
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            PanelEnviron.Enabled = True
        End If
        EnableSave = saveOrg
        ' During a programmatic fill, a stored X is kept instead of being replaced by the letter
        ' just derived.
        If Not EnableSave And MainForm1.GenVar(2) = "X" Then
            strEnvironment = "X"
        End If
        ' On a user change, the make-default prompt appears when the stored letter is X or differs
        ' from the new one. Answer N stores X, which makes UpdateQFPPref use each variant's column
        ' 2 index instead of a fixed letter.
        If EnableSave And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtMsg = "N" Then
                strEnvironment = "X"
            End If
        End If
    End Sub

    Private Sub TextBoxQFPCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPCYExcess.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPXRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPToeGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPHeelGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxQFPSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFPSideGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user environment (index 3) owns the suffix, so the M/N/L suffixes written by
        ' SetQFPEnvironment are ignored here. Text over 3 characters only raises a warning, so
        ' usrNameSuffix keeps its last valid value while the box keeps the longer text.
        If ComboBoxQFPEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then
                    ToolBarButtonSave.Enabled = True
                End If
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the form from MainForm1 for the selected pitch and leaves EnableSave False; callers
    ''' turn it back on afterwards.
    ''' </summary>
    Sub UpdateQFPPref()
        EnableSave = False
        Dim settingIndex As Integer
        Dim valueSettings() As String
        Dim separatorSettings(1) As Char
        Dim strSettings As String
        Dim strLibLines() As String
        Dim strLine As String
        Dim strCurrentLib As String
        separatorSettings(0) = ";"c : separatorSettings(1) = "="c

        ' The library list is SessionLibFiles without "LibFile=", split on ';' with empty entries
        ' skipped, after a placeholder at index 0. For example, "a.lib;b.lib;" with QFPlib
        ' "QFPLib=b.lib" gives the placeholder, a.lib and b.lib, and selects index 2; with no
        ' match the placeholder stays selected.
        strLine = MainForm1.SessionLibFiles.Replace("LibFile" + "=", "")
        strCurrentLib = MainForm1.QFPlib.Replace("QFPLib" + "=", "")
        strLibLines = strLine.Split(";"c)

        Dim index As Integer = 0
        Dim strIndex As Integer = index
        Dim strLibEnumerator As IEnumerator = strLibLines.GetEnumerator()
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        While strLibEnumerator.MoveNext
            strLine = (strLibEnumerator.Current.ToString)
            If strLine <> "" Then
                index += 1
                ComboBoxLibrary.Items.Add(strLibEnumerator.Current)
                If strLine = strCurrentLib Then
                    strIndex = index
                End If
            End If
        End While
        ComboBoxLibrary.SelectedIndex = strIndex

        LabelEnvironment.Text = MainForm1.strEnvironment

        For index = 1 To 4
            strQFP(index) = MainForm1.strQFPGW(index)
        Next
        index = ComboBoxQFPPitch.SelectedIndex + 1
        ReDim valueSettings(34)
        strSettings = strQFP(index)
        ' Splitting on both ';' and '=' leaves the key at element 0 and the values at 1-35, so the
        ' string must carry at least 35 values. Columns 1-3 are stored as integers, and columns
        ' from 4 on are integers multiplied by ConvFactor_u2mm.
        valueSettings = strSettings.Split(separatorSettings)
        For settingIndex = 1 To 35
            If settingIndex > 3 Then
                valQFP(index, settingIndex) = (MainForm1.ConvFactor_u2mm * CInt(valueSettings(settingIndex)))
            Else
                valQFP(index, settingIndex) = CInt(valueSettings(settingIndex))
            End If
        Next
        strSettings = MainForm1.usrNameSuffix
        valueSettings = strSettings.Split(separatorSettings)
        ' Element 1 is the text after the first '=' or ';'.
        usrNameSuffix = valueSettings(1)

        ' Changing Checked raises CheckBoxQFPSettings_CheckedChanged, but the explicit
        ' SetQFPSettings call still refreshes the boxes when the state is unchanged.
        If valQFP(index, 1) = 1 Then
            CheckBoxQFPSettings.Checked = True
        Else
            CheckBoxQFPSettings.Checked = False
        End If
        SetQFPSettings()

        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        ' GenVar(2) picks the environment by letter, and any other value, such as X, uses the
        ' variant's stored column 2 index. The explicit SetQFPEnvironment call refreshes the
        ' fields even when the index does not change.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxQFPEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxQFPEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxQFPEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxQFPEnviron.SelectedIndex = 3
        Else
            ComboBoxQFPEnviron.SelectedIndex = CInt(valQFP(index, 2))
        End If
        SetQFPEnvironment()
    End Sub

    ''' <summary>
    ''' Validates the boxes for the loaded variant (QFPPitchIndex) and packs columns 1-14 into a
    ''' string such as "QFPGW100=1;3;0;..." for MainForm1.usrQFPGW. An invalid field shows a
    ''' message, selects that box and returns with Saved False and nothing written.
    ''' </summary>
    Sub SaveChanges()
        Saved = False
        Dim index As Integer = QFPPitchIndex
        Dim Reference As String

        Select Case index
            Case 1 : Reference = "QFPGW100="
            Case 2 : Reference = "QFPGW62="
            Case 3 : Reference = "QFPMGW100="
            Case 4 : Reference = "QFPMGW62="
        End Select
        ' value runs from 0 to 14, and index 0 is never packed.
        Dim value(QFPProcessStart - 1) As Double
        If CheckBoxQFPSettings.Checked Then
            value(1) = 1    'use my settings
            If RadioButtonOval.Checked Then
                value(3) = 0
            Else
                value(3) = 1
            End If
            ' With Option Strict Off the text converts to Double on assignment, and IsNumeric
            ' guards that conversion.
            If IsNumeric(TextBoxQFPFabTol.Text) Then
                value(9) = TextBoxQFPFabTol.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxQFPFabTol.SelectAll()
                TextBoxQFPFabTol.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPAsyTol.Text) Then
                value(10) = TextBoxQFPAsyTol.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxQFPAsyTol.SelectAll()
                TextBoxQFPAsyTol.Select()
                Exit Sub
            End If
            txtMsg = "C/Y Round"
            If IsNumeric(TextBoxQFPZGRnd.Text) Then
                ' Round-off must lie between 0.01 and 0.5 inclusive, so 0.005 and 0.6 are both
                ' rejected.
                If (TextBoxQFPZGRnd.Text > 0.5 Or TextBoxQFPZGRnd.Text < 0.01) Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxQFPZGRnd.SelectAll()
                    TextBoxQFPZGRnd.Select()
                    Exit Sub
                Else
                    value(11) = TextBoxQFPZGRnd.Text
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxQFPZGRnd.SelectAll()
                TextBoxQFPZGRnd.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPMinG.Text) Then
                value(12) = TextBoxQFPMinG.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxQFPMinG.SelectAll()
                TextBoxQFPMinG.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPMinGx.Text) Then
                value(13) = TextBoxQFPMinGx.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("MiGX")
                TextBoxQFPMinGx.SelectAll()
                TextBoxQFPMinGx.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPMinGy.Text) Then
                value(14) = TextBoxQFPMinGy.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGY")
                TextBoxQFPMinGy.SelectAll()
                TextBoxQFPMinGy.Select()
                Exit Sub
            End If
        Else
            ' With the user's settings off, the loaded columns 3 and 9-14 are carried forward
            ' unchanged.
            value(1) = 0    'use my settings
            value(3) = valQFP(index, 3)
            value(9) = valQFP(index, 9)
            value(10) = valQFP(index, 10)
            value(11) = valQFP(index, 11)
            value(12) = valQFP(index, 12)
            value(13) = valQFP(index, 13)
            value(14) = valQFP(index, 14)
        End If

        value(2) = ComboBoxQFPEnviron.SelectedIndex()
        ' Only the user environment (index 3) takes its goals from the boxes; the other
        ' environments carry the loaded columns 4-8 forward.
        If value(2) = 3 Then
            If IsNumeric(TextBoxQFPToeGoal.Text) Then
                value(4) = TextBoxQFPToeGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                TextBoxQFPToeGoal.SelectAll()
                TextBoxQFPToeGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPHeelGoal.Text) Then
                value(5) = TextBoxQFPHeelGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxQFPHeelGoal.SelectAll()
                TextBoxQFPHeelGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPSideGoal.Text) Then
                value(6) = TextBoxQFPSideGoal.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxQFPSideGoal.SelectAll()
                TextBoxQFPSideGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFPCYExcess.Text) Then
                value(7) = TextBoxQFPCYExcess.Text
            Else
                ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxQFPCYExcess.SelectAll()
                TextBoxQFPCYExcess.Select()
                Exit Sub
            End If
            txtMsg = "X Round"
            If IsNumeric(TextBoxQFPXRnd.Text) Then
                If (TextBoxQFPXRnd.Text > 0.5 Or TextBoxQFPXRnd.Text < 0.01) Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxQFPXRnd.SelectAll()
                    TextBoxQFPXRnd.Select()
                    Exit Sub
                Else
                    value(8) = TextBoxQFPXRnd.Text
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxQFPXRnd.SelectAll()
                TextBoxQFPXRnd.Select()
                Exit Sub
            End If
        Else
            value(4) = valQFP(index, 4)
            value(5) = valQFP(index, 5)
            value(6) = valQFP(index, 6)
            value(7) = valQFP(index, 7)
            value(8) = valQFP(index, 8)
        End If

        ' Columns 4-14 go from mm back to the stored unit by ConvFactor_mm2u, and every column is
        ' rounded to a whole number by ToString("0"). TrimEnd then drops the trailing ';'.
        For n = 1 To QFPProcessStart - 1
            If n >= 4 Then
                value(n) = MainForm1.ConvFactor_mm2u * value(n)
            End If
            Reference += value(n).ToString("0") + ";"
        Next
        Reference = Reference.TrimEnd(";"c)
        MainForm1.usrQFPGW(index) = Reference
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix
        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        MainForm1.GenVar(2) = strEnvironment
        ' Index 0 is the placeholder, so the library is stored only when a real entry is chosen.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.QFPlib = "QFPLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' After listeners handle the event, the form reloads from MainForm1.strQFPGW with Save
        ' disabled.
        RaiseEvent QFPPrefSave()
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateQFPPref()
        EnableSave = True
		Saved = True

        ComboBoxQFPPitch.Select()
    End Sub
End Class

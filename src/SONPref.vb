' Edits per-user preferences for each SON type row in a dialog. UpdateSONPref parses the delimited
' strings held on MainForm1 into valSON. SetSONSettings and SetSONEnvironment then copy the chosen
' columns into the text boxes. SaveChanges validates the boxes, rebuilds the string for the
' current type, writes it back to MainForm1 and raises SONPrefSave. EnableSave is the shared
' guard: code that fills controls turns it off so the change events do not light the Save button,
' and only user edits enable it. The Save button's enabled state serves as the unsaved-changes
' flag that the closing and type-switch handlers check before prompting.
Imports Microsoft.Office.Interop
Imports outLook = Microsoft.Office.Interop.Outlook
Imports System.io
Imports System.Management
Imports Microsoft.Win32
Imports System.Collections
Public Class SONPref
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Row = SON type (1 or 2; row 0 unused); columns 1..31 as parsed in UpdateSONPref: 1
    ''' settings-override flag, 2 environment index, 3 shape (0 oval), 4..7 user environment goals,
    ''' 8..13 user settings, 14..25 three preset environments of four values each, 26..31 default
    ''' settings. Values from column 4 on are held after ConvFactor_u2mm scaling.
    ''' </summary>
    Dim valSON(2, 31) As Double
    ''' <summary>
    ''' Base column of the preset blocks: environment 0 uses 14..17, 1 uses 18..21, 2 uses 22..25,
    ''' and the default settings use SONProcessStart+12..+17, i.e. 26..31.
    ''' </summary>
    Dim SONProcessStart As Integer = 14
    ''' <summary>
    ''' Copied from MainForm1.strSON for indexes 1 and 2 only; each entry is a "key=v1;v2;..."
    ''' string.
    ''' </summary>
    Dim strSON(2) As String
    Dim txtMsg As String
    Dim n As Integer
    ''' <summary>
    ''' EnableSave suppresses Save-button activation while code fills controls; Saved reports
    ''' whether the last SaveChanges call got through validation.
    ''' </summary>
    Dim EnableSave, Saved As Boolean
    ''' <summary>
    ''' strEnvironment holds M, N, L or U for the shown environment, or X when the user declined to
    ''' make it the default; it is saved into GenVar(2).
    ''' </summary>
    Dim usrNameSuffix, strEnvironment As String
    ''' <summary>
    ''' One-based type of the data currently loaded, so SelectedIndex 0 maps to 1; SaveChanges uses
    ''' it to pick the row and the SON1/SON2 key.
    ''' </summary>
    Dim SONTypeIndex As Integer


#End Region


    ''' <summary>
    ''' Filling controls happens with EnableSave off so no change event enables Save; setting the
    ''' type index raises the type handler when the index actually changes.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxSONType.SelectedIndex = 0
        UpdateSONPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        TextBoxSONFabTol.Select()


    End Sub
    
    Public Event SONPrefSave()

    ''' <summary>
    ''' Unsaved edits prompt: Y saves and keeps the form open if validation failed, C cancels
    ''' closing, any other answer closes and drops the edits.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges

            If txtMsg = "Y" Then
                SaveChanges()
                If Saved = False Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles ToolBar1.ButtonClick
        ' Button 0 closes through Pref_Closing, so its save prompt still applies; button 1 saves
        ' in place.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
        End Select

    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub ComboBoxSONType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSONType.SelectedIndexChanged
        ' Y with a failed check keeps the old type and the edits; any other answer drops the edits,
        ' and the type switches.
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges

            If txtMsg = "Y" Then
                SaveChanges()
                If Saved = False Then
                    ' The handler is detached so restoring the previous index does not re-enter
                    ' this prompt; SONTypeIndex still holds the old type, hence the minus one.
                    RemoveHandler ComboBoxSONType.SelectedIndexChanged, AddressOf ComboBoxSONType_SelectedIndexChanged
                    ComboBoxSONType.SelectedIndex = SONTypeIndex - 1
                    AddHandler ComboBoxSONType.SelectedIndexChanged, AddressOf ComboBoxSONType_SelectedIndexChanged
                    Exit Sub
                End If
            End If

            ToolBarButtonSave.Enabled = False
        End If

        EnableSave = False
        ' Only now does the loaded type change, after any save of the old type's edits has used
        ' the old value.
        SONTypeIndex = ComboBoxSONType.SelectedIndex + 1
        UpdateSONPref()
        SetSONSettings()
        SetSONEnvironment()

        ' Type 0 lets the stored shape (column 3) choose oval or rectangle; other types are always
        ' rectangular, so both radio buttons are locked.
        If ComboBoxSONType.SelectedIndex = 0 Then
            PictureBoxSONNormalEnviron.Visible = True
            PictureBoxSONPBEnviron.Visible = False
            PanelPeriphery.Visible = False
            LabelSONSideGoal.Text = "Side Goal"
            RadioButtonOval.Enabled = True
            RadioButtonRect.Enabled = True
            If valSON(SONTypeIndex, 3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            PictureBoxSONNormalEnviron.Visible = False
            PictureBoxSONPBEnviron.Visible = True
            PanelPeriphery.Visible = True
            LabelSONSideGoal.Text = "Periphery Goal"
            RadioButtonRect.Checked = True
            RadioButtonOval.Enabled = False
            RadioButtonRect.Enabled = False
        End If
        EnableSave = True

    End Sub

    Private Sub TextBoxSONFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONFabTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONAsyTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONZGRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONXRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONMinG.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONMinGx.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        PadShapeChanged()
    End Sub

    Private Sub RadioButtonRect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonRect.CheckedChanged
        PadShapeChanged()
    End Sub

    ''' <summary>
    ''' Shared by both radio buttons; each change raises both events, and the second pass sees the
    ''' final checked state.
    ''' </summary>
    Sub PadShapeChanged()
        If RadioButtonOval.Checked = True Then
            PictureBoxSONOvalSettings.Visible = True
            PictureBoxSONRectSettings.Visible = False
        Else
            PictureBoxSONOvalSettings.Visible = False
            PictureBoxSONRectSettings.Visible = True
        End If
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    
    ''' <summary>
    ''' Switches the settings boxes between the user values and the defaults, then marks the form
    ''' dirty if a user did it.
    ''' </summary>
    Private Sub CheckBoxSONSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSONSettings.CheckedChanged
        SetSONSettings()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged

        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The previous EnableSave is restored at the end, so callers with EnableSave on keep it; the
    ''' radio buttons set here fire PadShapeChanged while it is off and so do not enable Save.
    ''' </summary>
    Sub SetSONSettings()

        Dim EnableSaveSetting As Boolean = EnableSave
        Dim SelectedSONTypeIndex As Integer = ComboBoxSONType.SelectedIndex + 1
        EnableSave = False

        ' Override on: boxes are editable and show user columns 8..13, with the shape from column
        ' 3 for type 0 only.
        If CheckBoxSONSettings.Checked Then
            PanelSettings.Enabled = True
            TextBoxSONFabTol.Text = valSON(SelectedSONTypeIndex, 8).ToString("#.00")
            TextBoxSONAsyTol.Text = valSON(SelectedSONTypeIndex, 9).ToString("#.00")
            TextBoxSONXRnd.Text = valSON(SelectedSONTypeIndex, 10).ToString("#.00")
            TextBoxSONZGRnd.Text = valSON(SelectedSONTypeIndex, 11).ToString("#.00")
            TextBoxSONMinG.Text = valSON(SelectedSONTypeIndex, 12).ToString("#.00")
            TextBoxSONMinGx.Text = valSON(SelectedSONTypeIndex, 13).ToString("#.00")
            If ComboBoxSONType.SelectedIndex = 0 Then
                If valSON(SelectedSONTypeIndex, 3) = 0 Then
                    RadioButtonOval.Checked = True
                Else
                    RadioButtonRect.Checked = True
                End If
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            ' Override off: the panel is locked and shows the default columns 26..31; the shape
            ' follows the type alone.
            PanelSettings.Enabled = False
            TextBoxSONFabTol.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 12).ToString("#.00")
            TextBoxSONAsyTol.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 13).ToString("#.00")
            TextBoxSONXRnd.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 14).ToString("#.00")
            TextBoxSONZGRnd.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 15).ToString("#.00")
            TextBoxSONMinG.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 16).ToString("#.00")
            TextBoxSONMinGx.Text = valSON(SelectedSONTypeIndex, SONProcessStart + 17).ToString("#.00")
            If ComboBoxSONType.SelectedIndex = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If

        EnableSave = EnableSaveSetting

    End Sub

    Private Sub ComboBoxSONEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSONEnviron.SelectedIndexChanged
        SetSONEnvironment()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the four goal boxes and the suffix from the environment chosen in ComboBoxSONEnviron;
    ''' only the user environment (index 3) unlocks the panel and reads columns 4..7.
    ''' </summary>
    Sub SetSONEnvironment()
        Dim i, j As Integer
        Dim EnableSaveSetting As Boolean = EnableSave
        EnableSave = False
        j = ComboBoxSONType.SelectedIndex + 1
        i = ComboBoxSONEnviron.SelectedIndex
        PanelEnviron.Enabled = False

        ' Example: index 1 reads columns 18..21 (SONProcessStart+4..+7) and sets suffix N.
        If i = 0 Then
            TextBoxSONToeGoal.Text = valSON(j, SONProcessStart).ToString("#.00")
            TextBoxSONHeelGoal.Text = valSON(j, SONProcessStart + 1).ToString("#.00")
            TextBoxSONSideGoal.Text = valSON(j, SONProcessStart + 2).ToString("#.00")
            TextBoxSONCYExcess.Text = valSON(j, SONProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf i = 1 Then
            TextBoxSONToeGoal.Text = valSON(j, SONProcessStart + 4).ToString("#.00")
            TextBoxSONHeelGoal.Text = valSON(j, SONProcessStart + 5).ToString("#.00")
            TextBoxSONSideGoal.Text = valSON(j, SONProcessStart + 6).ToString("#.00")
            TextBoxSONCYExcess.Text = valSON(j, SONProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf i = 2 Then
            TextBoxSONToeGoal.Text = valSON(j, SONProcessStart + 8).ToString("#.00")
            TextBoxSONHeelGoal.Text = valSON(j, SONProcessStart + 9).ToString("#.00")
            TextBoxSONSideGoal.Text = valSON(j, SONProcessStart + 10).ToString("#.00")
            TextBoxSONCYExcess.Text = valSON(j, SONProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            TextBoxSONToeGoal.Text = valSON(j, 4).ToString("#.00")
            TextBoxSONHeelGoal.Text = valSON(j, 5).ToString("#.00")
            TextBoxSONSideGoal.Text = valSON(j, 6).ToString("#.00")
            TextBoxSONCYExcess.Text = valSON(j, 7).ToString("#.00")
            ' Assigning the text re-enters TextBoxNameSuffix_TextChanged, which, for index 3,
            ' stores the same suffix back.
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            PanelEnviron.Enabled = True
        End If

        EnableSave = EnableSaveSetting
        ' Runs only while EnableSave is on, so loads and type switches never prompt. It prompts
        ' when the shown environment differs from the saved default or none is set; answering N
        ' records X so no default is saved.
        If EnableSave And ((MainForm1.GenVar(2) = "X") Or (strEnvironment <> MainForm1.GenVar(2))) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault
            If txtMsg = "N" Then
                strEnvironment = "X"
            Else

            End If

        End If

    End Sub

    Private Sub TextBoxSONCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONCYExcess.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONToeGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONHeelGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSONSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSONSideGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user environment owns the suffix; preset suffixes written by SetSONEnvironment
        ' are ignored here.
        If ComboBoxSONEnviron.SelectedIndex = 3 Then
            ' Longer text only warns: the box keeps it, but usrNameSuffix keeps the last value of
            ' up to three characters, e.g. typing ABCD leaves ABC stored.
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
    ''' Reloads everything from MainForm1 for the type now selected. It leaves EnableSave False;
    ''' each caller turns it back on afterwards.
    ''' </summary>
    Sub UpdateSONPref()

        EnableSave = False
        Dim LibList As String = MainForm1.SessionLibFiles
        Dim strSONLib As String = MainForm1.SONlib

        ' Example: "LibFile=a.lib;b.lib;" becomes "a.lib;b.lib;"; the empty piece after the
        ' trailing ";" is skipped below.
        LibList = LibList.Replace("LibFile=", "")
        strSONLib = strSONLib.Replace("SONLib=", "")
        Dim Delim As Char() = {";"c, "="c}
        ' This local SONTypeIndex hides the field, so reloading does not change which row
        ' SaveChanges writes.
        Dim iDloop, iDSel, SONTypeIndex As Integer
        iDloop = 0
        iDSel = iDloop

        Dim LibArray() As String = LibList.Split(";"c)
        Dim LibEnumerator As IEnumerator = LibArray.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        ' Entries are numbered from 1 because index 0 is the placeholder; iDSel ends at the
        ' matching library's position, or 0 when none matches.
        While LibEnumerator.MoveNext
            LibList = LibEnumerator.Current.ToString
            If LibList <> "" Then
                iDloop = iDloop + 1
                ComboBoxLibrary.Items.Add(LibEnumerator.Current)
                If LibList = strSONLib Then iDSel = iDloop
            End If
        End While

        ComboBoxLibrary.SelectedIndex = iDSel

        LabelEnvironment.Text = MainForm1.strEnvironment
        strSON(1) = MainForm1.strSON(1)
        strSON(2) = MainForm1.strSON(2)
        SONTypeIndex = ComboBoxSONType.SelectedIndex + 1
        Dim SONArray(28) As String
        Dim strX As String = strSON(SONTypeIndex)
        ' Splitting on both ";" and "=" puts the key in element 0 and the values in 1..31, so the
        ' string needs at least 32 pieces or the loop below fails on an index.
        SONArray = strX.Split(Delim)
        For i As Integer = 1 To 31
            If i > 3 Then
                ' Columns 1..3 are flags and an index and stay unscaled; every later value is
                ' converted with ConvFactor_u2mm. CInt truncates nothing here but rejects
                ' non-numeric text.
                valSON(SONTypeIndex, i) = MainForm1.ConvFactor_u2mm * CInt(SONArray(i))
            Else
                valSON(SONTypeIndex, i) = CInt(SONArray(i))
            End If
        Next

        ' Element 1 is the text after "User=", matching the form SaveChanges writes.
        strX = MainForm1.usrNameSuffix
        SONArray = strX.Split(Delim)
        usrNameSuffix = SONArray(1)

        ' Changing the check raises CheckBoxSONSettings_CheckedChanged; the explicit
        ' SetSONSettings call below covers the case where the state did not change and no event
        ' fired.
        If valSON(SONTypeIndex, 1) = 1 Then
            CheckBoxSONSettings.Checked = True
        Else
            CheckBoxSONSettings.Checked = False
        End If
        SetSONSettings()

        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        If MainForm1.GenVar(2) = "M" Then
            ComboBoxSONEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxSONEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxSONEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxSONEnviron.SelectedIndex = 3
        Else
            ' Any other GenVar(2) value, such as X, falls back to the environment index stored in
            ' column 2.
            ComboBoxSONEnviron.SelectedIndex = CInt(valSON(SONTypeIndex, 2))
        End If
        SetSONEnvironment()

    End Sub
    
    ''' <summary>
    ''' Validates in a fixed order and stops at the first bad box, leaving Saved False so the
    ''' closing and type-switch handlers can keep the user on the form.
    ''' </summary>
    Sub SaveChanges()
        Saved = False
        Dim i As Integer = SONTypeIndex
        Dim k As Integer
        Dim strX As String

        If i = 1 Then
            strX = "SON1="
        Else
            strX = "SON2="
        End If

        ' Thirteen columns (indexes 0..13) hold the user part of the row; index 0 is never written
        ' out.
        Dim j As Double() = New Double(SONProcessStart - 1) {}
        If CheckBoxSONSettings.Checked Then

            j(1) = 1
            If RadioButtonOval.Checked Then
                j(3) = 0
            Else
                j(3) = 1
            End If

            If IsNumeric(TextBoxSONFabTol.Text) Then
                j(8) = CDbl(TextBoxSONFabTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxSONFabTol.SelectAll()
                TextBoxSONFabTol.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxSONAsyTol.Text) Then
                j(9) = CDbl(TextBoxSONAsyTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxSONAsyTol.SelectAll()
                TextBoxSONAsyTol.Select()
                Exit Sub
            End If
            txtMsg = "C/Y Round"
            If IsNumeric(TextBoxSONZGRnd.Text) Then
                ' Round-off values must lie between 0.01 and 0.5 inclusive; 0.6 or 0.005 is
                ' rejected, as is non-numeric text.
                If CDbl(TextBoxSONZGRnd.Text) > 0.5 Or CDbl(TextBoxSONZGRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSONZGRnd.SelectAll()
                    TextBoxSONZGRnd.Select()
                    Exit Sub
                End If
                j(11) = CDbl(TextBoxSONZGRnd.Text)
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSONZGRnd.SelectAll()
                TextBoxSONZGRnd.Select()
                Exit Sub
            End If

            txtMsg = "X Round"
            If IsNumeric(TextBoxSONXRnd.Text) Then
                If CDbl(TextBoxSONXRnd.Text) > 0.5 Or CDbl(TextBoxSONXRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSONXRnd.SelectAll()
                    TextBoxSONXRnd.Select()
                    Exit Sub
                End If
                j(10) = CDbl(TextBoxSONXRnd.Text)
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSONXRnd.SelectAll()
                TextBoxSONXRnd.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSONMinG.Text) Then
                j(12) = CDbl(TextBoxSONMinG.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxSONMinG.SelectAll()
                TextBoxSONMinG.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxSONMinGx.Text) Then
                j(13) = CDbl(TextBoxSONMinGx.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxSONMinGx.SelectAll()
                TextBoxSONMinGx.Select()
                Exit Sub
            End If

        Else
            ' With the override off, the stored user settings are carried over unchanged, so
            ' switching it back on later restores them.
            j(1) = 0
            j(3) = valSON(i, 3)
            j(8) = valSON(i, 8)
            j(9) = valSON(i, 9)
            j(10) = valSON(i, 10)
            j(11) = valSON(i, 11)
            j(12) = valSON(i, 12)
            j(13) = valSON(i, 13)
        End If

        ' Goals from the text boxes are kept only for the user environment; for a preset the
        ' previous user goals in columns 4..7 are written back.
        j(2) = ComboBoxSONEnviron.SelectedIndex

        If j(2) = 3 Then
            If IsNumeric(TextBoxSONToeGoal.Text) Then
                j(4) = CDbl(TextBoxSONToeGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                TextBoxSONToeGoal.SelectAll()
                TextBoxSONToeGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxSONHeelGoal.Text) Then
                j(5) = CDbl(TextBoxSONHeelGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxSONHeelGoal.SelectAll()
                TextBoxSONHeelGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxSONSideGoal.Text) Then
                j(6) = CDbl(TextBoxSONSideGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxSONSideGoal.SelectAll()
                TextBoxSONSideGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxSONCYExcess.Text) Then
                j(7) = CDbl(TextBoxSONCYExcess.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxSONCYExcess.SelectAll()
                TextBoxSONCYExcess.Select()
                Exit Sub
            End If
        Else
            j(4) = valSON(i, 4)
            j(5) = valSON(i, 5)
            j(6) = valSON(i, 6)
            j(7) = valSON(i, 7)
        End If

        ' Columns 4..13 are scaled back with ConvFactor_mm2u and every value is rounded to a whole
        ' number by the "0" format, e.g. 12.6 is written as 13.
        For k = 1 To SONProcessStart - 1
            If k > 3 Then j(k) = MainForm1.ConvFactor_mm2u * j(k)
            strX = strX & j(k).ToString("0") & ";"
        Next
        Dim AreaDelimArray() As Char = {";"c}
        ' Produces "SON1=v1;...;v13" with no trailing separator.
        strX = strX.TrimEnd(AreaDelimArray)
        MainForm1.usrSON(i) = strX
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix
        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        MainForm1.GenVar(2) = strEnvironment

        ' The placeholder at index 0 leaves the saved library unchanged.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.SONlib = "SONLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Listeners run before the reload below, which reads back whatever MainForm1 holds
        ' afterwards.
        RaiseEvent SONPrefSave()
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ' Reloading with EnableSave off keeps the control refresh from re-enabling Save, so the
        ' form returns to a clean state.
        UpdateSONPref()
        EnableSave = True
        Saved = True
        TextBoxSONFabTol.Select()
    End Sub

End Class

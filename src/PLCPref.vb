''' <summary>
''' Edits the PLC preferences kept in MainForm1. UpdatePLCPref parses MainForm1's delimited strings
''' into the valPLC array and the library list, then fills the controls through SetPLCSettings and
''' SetPLCEnvironment. SaveChanges checks the controls, encodes 14 values into a "PLC127=" string,
''' writes it and related flags back to MainForm1, raises PLCPrefSave and reloads the form. The
''' shared EnableSave flag decides whether a control change counts as a user edit; each programmatic
''' fill turns it off first so filling controls does not light the Save button. The Save button's
''' Enabled state is the form's unsaved-changes marker, which the closing handlers read to decide
''' whether to prompt.
''' </summary>
Public Class PLCPref
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    'Declarations
    Private strPLC As String
    ''' <summary>
    ''' Indices 1 to 35 are used and index 0 is not. 1 to 3 are flags (custom settings on,
    ''' environment index, oval or rectangle), 4 to 14 are the user's values, and 15 to 35 are
    ''' read-only preset and default blocks addressed through PLCProcessStart.
    ''' </summary>
    Private valPLC(35) As Double
    ''' <summary>
    ''' Base offset of the preset blocks inside valPLC; SaveChanges also sizes its array from it, so
    ''' only indices 1 to 14 are ever written back.
    ''' </summary>
    Private PLCProcessStart As Integer = 15

    ''' <summary>
    ''' Holds the answer of the last message box ("Y", "N", "C"), and in SaveChanges the field label
    ''' passed to the roundoff message.
    ''' </summary>
    Private txtMsg As String
    ''' <summary>
    ''' True only while the user is editing; programmatic fills set it False so TextChanged and
    ''' CheckedChanged events they raise do not enable Save.
    ''' </summary>
    Private EnableSave As Boolean
    ''' <summary>
    ''' Result of the last SaveChanges call; stays False when validation stops the save, which
    ''' Pref_Closing uses to keep the form open.
    ''' </summary>
    Private Saved As Boolean
    Private usrNameSuffix As String
    ''' <summary>
    ''' One-letter environment code written to MainForm1.GenVar(2): "M", "N", "L", "U", or "X" when
    ''' the user declined to make the selection the default.
    ''' </summary>
    Private strEnvironment As String

    ''' <summary>
    ''' Raised after MainForm1 has been updated and before the form reloads its controls.
    ''' </summary>
    Public Event PLCPrefSave()
    '------------------------------------------------------------------------
    'Form Constructor
    '------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'This procedure reads the library settings
    '------------------------------------------------------------------------
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting control values below raises change events; with EnableSave False they do not
        ' mark the form as changed.
        EnableSave = False
        Me.ToolBarButtonSave.Enabled = False
        Call UpdatePLCPref()
        ' UpdatePLCPref leaves EnableSave False, so it must be switched on here for later user
        ' edits to enable Save.
        EnableSave = True
        Me.LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        Me.TextBoxPLCFabTol.SelectAll()
        Me.TextBoxPLCFabTol.Select()
    End Sub
    'This tests to see if there are changes to be saved
    '------------------------------------------------------------------------
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The Save button is enabled only when there are unsaved user edits.
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges
            If txtMsg = "Y" Then
                Call SaveChanges()
                ' A failed validation leaves Saved False and the form open, with the bad field
                ' selected for correction.
                If Saved = False Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                'Cancel
                e.Cancel = True
            Else
                ' Any other answer discards the edits; disabling the button stops Pref_Closed from
                ' asking a second time.
                Me.ToolBarButtonSave.Enabled = False
            End If
        End If
    End Sub
    'This procedure responds to the user's tool bar selection
    '------------------------------------------------------------------------
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Relies on the toolbar's button order: 0 closes, 1 saves; other buttons do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                'exit form
                Me.Close()
            Case 1
                'save changes
                Call SaveChanges()
        End Select
    End Sub

    'This procedure checks if there are changes to save
    '------------------------------------------------------------------------
    Private Sub Pref_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Pref_Closing disables the button on every path that lets the form close, so this prompt
        ' only appears if the button is still enabled at this point.
        If ToolBarButtonSave.Enabled Then
            'toolbarbuttonsave is enabled only when there are changes to be saved
            AskToSave()
        End If
    End Sub
    'This procedure checks and saves changes 
    '------------------------------------------------------------------------
    Public Sub AskToSave()
        txtMsg = ModuleMessages.Messages.MessageSaveChanges
        If txtMsg = "Y" Then
            Call SaveChanges()
        End If

        ' The button is disabled whatever the answer, even when SaveChanges stopped on invalid
        ' input.
        Me.ToolBarButtonSave.Enabled = False

    End Sub
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Only the choice is recorded here; SaveChanges reads the selected library itself.
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCFabTol.TextChanged
        ' Same pattern as the other change handlers: only edits made while EnableSave is True mark
        ' the form as changed.
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub

    'This responds to a change in value
    Private Sub TextBoxPLCAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCAsyTol.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCZGRnd.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCMinGx.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCMinGy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCMinGy.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub CheckBoxPLCSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPLCSettings.CheckedChanged
        ' Swaps the displayed values first; SetPLCSettings restores EnableSave, so the check below
        ' marks a change only for a user click, not for the fill during load.
        Call SetPLCSettings()
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This procedure enables or disables the panel and checkbox
    '------------------------------------------------------------------------
    Public Sub SetPLCSettings()
        Dim currVal As Boolean
        ' Save and restore the caller's flag so the text changes made here never enable Save, and
        ' a caller that had it False still has it False afterwards.
        currVal = EnableSave
        EnableSave = False

        If CheckBoxPLCSettings.Checked = True Then
            Me.PanelPLCSettings.Enabled = True
            ' "#.00" drops a leading zero, so 0.5 shows as ".50" and 0 as ".00"; IsNumeric still
            ' accepts these on save.
            Me.TextBoxPLCFabTol.Text = valPLC(9).ToString("#.00")
            Me.TextBoxPLCAsyTol.Text = valPLC(10).ToString("#.00")
            Me.TextBoxPLCZGRnd.Text = valPLC(11).ToString("#.00")
            Me.TextBoxPLCMinGx.Text = valPLC(13).ToString("#.00")
            Me.TextBoxPLCMinGy.Text = valPLC(14).ToString("#.00")
            ' Stored shape flag: 0 means oval, any other value rectangle.
            If valPLC(3) = 0 Then
                Me.RadioButtonOval.Checked = True
            Else
                Me.RadioButtonRect.Checked = True
            End If
        Else
            Me.PanelPLCSettings.Enabled = False

            ' Defaults sit at PLCProcessStart+15 to +20, indices 30 to 35; index 33 (+18) is not
            ' displayed.
            Me.TextBoxPLCFabTol.Text = valPLC(PLCProcessStart + 15).ToString("#.00")
            Me.TextBoxPLCAsyTol.Text = valPLC(PLCProcessStart + 16).ToString("#.00")
            Me.TextBoxPLCZGRnd.Text = valPLC(PLCProcessStart + 17).ToString("#.00")
            Me.TextBoxPLCMinGx.Text = valPLC(PLCProcessStart + 19).ToString("#.00")
            Me.TextBoxPLCMinGy.Text = valPLC(PLCProcessStart + 20).ToString("#.00")
            Me.RadioButtonOval.Checked = True
        End If
        EnableSave = currVal
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub ComboBoxPLCEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPLCEnviron.SelectedIndexChanged
        Call SetPLCEnvironment()
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This procedure set the environment settings
    '------------------------------------------------------------------------
    Public Sub SetPLCEnvironment()
        Dim currVal As Boolean
        Dim index As Integer
        currVal = EnableSave
        EnableSave = False

        ' Indices 0 to 2 pick a read-only preset of five values: index 0 reads valPLC 15 to 19,
        ' index 1 reads 20 to 24, index 2 reads 25 to 29.
        index = Me.ComboBoxPLCEnviron.SelectedIndex
        Me.PanelPLCEnviron.Enabled = False
        If index = 0 Then
            Me.TextBoxPLCHeelGoal.Text = valPLC(PLCProcessStart + 0).ToString("#.00")
            Me.TextBoxPLCToeGoal.Text = valPLC(PLCProcessStart + 1).ToString("#.00")
            Me.TextBoxPLCSideGoal.Text = valPLC(PLCProcessStart + 2).ToString("#.00")
            Me.TextBoxPLCCYExcess.Text = valPLC(PLCProcessStart + 3).ToString("#.00")
            Me.TextBoxPLCXRnd.Text = valPLC(PLCProcessStart + 4).ToString("#.00")
            Me.TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf index = 1 Then
            Me.TextBoxPLCHeelGoal.Text = valPLC(PLCProcessStart + 5).ToString("#.00")
            Me.TextBoxPLCToeGoal.Text = valPLC(PLCProcessStart + 6).ToString("#.00")
            Me.TextBoxPLCSideGoal.Text = valPLC(PLCProcessStart + 7).ToString("#.00")
            Me.TextBoxPLCCYExcess.Text = valPLC(PLCProcessStart + 8).ToString("#.00")
            Me.TextBoxPLCXRnd.Text = valPLC(PLCProcessStart + 9).ToString("#.00")
            Me.TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf index = 2 Then
            Me.TextBoxPLCHeelGoal.Text = valPLC(PLCProcessStart + 10).ToString("#.00")
            Me.TextBoxPLCToeGoal.Text = valPLC(PLCProcessStart + 11).ToString("#.00")
            Me.TextBoxPLCSideGoal.Text = valPLC(PLCProcessStart + 12).ToString("#.00")
            Me.TextBoxPLCCYExcess.Text = valPLC(PLCProcessStart + 13).ToString("#.00")
            Me.TextBoxPLCXRnd.Text = valPLC(PLCProcessStart + 14).ToString("#.00")
            Me.TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else
            ' Index 3, and any other index such as -1, shows the user's own editable values 4 to 8
            ' and the stored suffix, and records "U".
            Me.TextBoxPLCHeelGoal.Text = valPLC(4).ToString("#.00")
            Me.TextBoxPLCToeGoal.Text = valPLC(5).ToString("#.00")
            Me.TextBoxPLCSideGoal.Text = valPLC(6).ToString("#.00")
            Me.TextBoxPLCCYExcess.Text = valPLC(7).ToString("#.00")
            Me.TextBoxPLCXRnd.Text = valPLC(8).ToString("#.00")
            ' This raises TextBoxNameSuffix_TextChanged, which at index 3 writes the same text
            ' back into usrNameSuffix.
            Me.TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            Me.PanelPLCEnviron.Enabled = True
        End If

        EnableSave = currVal
        ' Prompts only for a user change, not during loading, and only when no default is set
        ' ("X") or the new choice differs from it. Example: default "M", user picks index 1, so
        ' strEnvironment "N" differs and the prompt appears.
        If EnableSave = True And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then
            'this will reset the default environment to the current selection
            'also if the default is not set at all, then set it, so at the start
            'will be 'X'
            txtMsg = ModuleMessages.Messages.MessageMakeDefault
            ' Answering "N" records "X", which UpdatePLCPref treats as no named default and falls
            ' back to the stored index valPLC(2).
            If txtMsg = "N" Then
                'do nothing, the Default is default
                strEnvironment = "X"
            Else
                'do nothing, save into the form will do it
            End If

        End If
    End Sub

    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCCYExcess.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCXRnd.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCHeelGoal.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCToeGoal.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub
    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxPLCSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPLCSideGoal.TextChanged
        If EnableSave = True Then
            Me.ToolBarButtonSave.Enabled = True
        End If
    End Sub

    'This responds to a change in value
    '------------------------------------------------------------------------
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' The suffix is editable only for the user environment; preset suffixes are fixed letters.
        If ComboBoxPLCEnviron.SelectedIndex = 3 Then
            'make sure that the user defined suffix is not longer than 3 characters
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave = True Then
                    Me.ToolBarButtonSave.Enabled = True
                End If
            Else
                'invalid user input
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    'This procedure updates the user preferences
    '------------------------------------------------------------------------
    Public Sub UpdatePLCPref()
        Dim ArraySeparator() As Char
        Dim T1 As String
        Dim i As Integer
        Dim ModeArray As System.Collections.IEnumerator
        ' Stays False on exit; callers switch it back on after the fill.
        EnableSave = False

        'Extract the available libraries from MainForm data storage
        Dim strStringtoParse As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim strLibStringDefault As String = MainForm1.PLClib.Replace("PLCLib=", "")
        ArraySeparator = New Char() {";"c, "="c}
        'get the libraries and put into the combobox
        Dim strParseArray() As String
        Dim intParseCounter As Integer = 0
        Dim intCountDefaultLib As Integer = 0
        ' Empty pieces, such as the one after a trailing ";", are skipped below and do not count
        ' as libraries.
        strParseArray = strStringtoParse.Split(";"c)
        ModeArray = strParseArray.GetEnumerator
        Me.ComboBoxLibrary.Items.Clear()
        Me.ComboBoxLibrary.Items.Add("Select a library")
        While ModeArray.MoveNext
            strStringtoParse = ModeArray.Current.ToString
            If strStringtoParse <> "" Then
                intParseCounter += 1
                Me.ComboBoxLibrary.Items.Add(ModeArray.Current)
                ' The counter counts only non-empty entries, so it equals the combo index because
                ' the placeholder sits at 0; with default "PLCLib=b.lib" the index is 2, and with
                ' no match it stays 0.
                If strStringtoParse = strLibStringDefault Then intCountDefaultLib = intParseCounter
            End If
        End While
        Me.ComboBoxLibrary.SelectedIndex = intCountDefaultLib

        Me.LabelEnvironment.Text = MainForm1.strEnvironment
        strPLC = MainForm1.strPLC
        Dim PLCArray(34) As String
        T1 = strPLC
        ' Splitting on both ";" and "=" puts the key in element 0 and the values from element 1
        ' on, so the string must yield at least 36 pieces for the loop below.
        PLCArray = T1.Split(ArraySeparator)

        ' Flags 1 to 3 are taken as whole numbers; values 4 to 35 are converted with
        ' ConvFactor_u2mm after CInt has rounded the text to a whole number.
        For i = 1 To 35
            If i > 3 Then
                valPLC(i) = MainForm1.ConvFactor_u2mm * CInt(PLCArray(i))
            Else
                valPLC(i) = CInt(PLCArray(i))
            End If
        Next

        'get the name suffix
        T1 = MainForm1.usrNameSuffix
        ' Expects "key=suffix"; "User=ABC" yields "ABC".
        PLCArray = T1.Split(ArraySeparator)
        usrNameSuffix = PLCArray(1)

        'initialize menu settings
        If valPLC(1) = 1 Then
            Me.CheckBoxPLCSettings.Checked = True
        Else
            Me.CheckBoxPLCSettings.Checked = False
        End If

        ' Setting Checked raises CheckedChanged only when the value changes, so this explicit call
        ' fills the display even when it did not.
        Call SetPLCSettings()
        If MainForm1.GenVar(1) = "T" Then
            Me.CheckBoxHinName.Checked = True
        Else
            Me.CheckBoxHinName.Checked = False
        End If

        ' The stored letter picks the environment; any other value, including "X", falls back to
        ' the index saved in valPLC(2).
        If MainForm1.GenVar(2) = "M" Then
            Me.ComboBoxPLCEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            Me.ComboBoxPLCEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            Me.ComboBoxPLCEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            Me.ComboBoxPLCEnviron.SelectedIndex = 3
        Else
            Me.ComboBoxPLCEnviron.SelectedIndex = CInt(valPLC(2))
        End If
        ' Called directly for the same reason as SetPLCSettings above; with EnableSave False it
        ' also skips the make-default prompt.
        Call SetPLCEnvironment()
    End Sub
    'This procedure saves the changes
    '------------------------------------------------------------------------
    Public Sub SaveChanges()
        Dim i As Integer
        ' Any early Exit Sub below leaves Saved False and writes nothing to MainForm1.
        Saved = False
        Dim strSave As String = "PLC127="
        ' Holds indices 0 to 14; only 1 to 14 are written, so the preset blocks are never saved
        ' from this form.
        Dim savePLC(PLCProcessStart - 1) As Double

        If Me.CheckBoxPLCSettings.Checked Then
            savePLC(1) = 1
            If Me.RadioButtonOval.Checked Then
                savePLC(3) = 0
            Else
                savePLC(3) = 1
            End If

            'fabrication tolerance
            If IsNumeric(Me.TextBoxPLCFabTol.Text) Then
                savePLC(9) = CDbl(Me.TextBoxPLCFabTol.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                Me.TextBoxPLCFabTol.SelectAll()
                Me.TextBoxPLCFabTol.Select()
                Exit Sub
            End If
            'Assembly tolerance
            If IsNumeric(Me.TextBoxPLCAsyTol.Text) Then
                savePLC(10) = CDbl(Me.TextBoxPLCAsyTol.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("asy Tol")
                Me.TextBoxPLCAsyTol.SelectAll()
                Me.TextBoxPLCAsyTol.Select()
                Exit Sub
            End If
            'Support roundoff
            txtMsg = "C/Y Round"
            If IsNumeric(Me.TextBoxPLCZGRnd.Text) Then
                ' The range 0.01 to 0.5 is inclusive: 0.5 is saved, 0.6 or 0.005 is rejected.
                If CDbl(Me.TextBoxPLCZGRnd.Text) > 0.5 Or CDbl(Me.TextBoxPLCZGRnd.Text) < 0.01 Then
                    Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    Me.TextBoxPLCZGRnd.SelectAll()
                    Me.TextBoxPLCZGRnd.Select()
                    Exit Sub
                Else
                    savePLC(11) = CDbl(Me.TextBoxPLCZGRnd.Text)
                End If
            Else
                Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                Me.TextBoxPLCZGRnd.SelectAll()
                Me.TextBoxPLCZGRnd.Select()
                Exit Sub
            End If
            ' Always saved as 0.2 for custom settings; no control supplies it.
            savePLC(12) = 0.2
            'Min GX Goal
            If IsNumeric(Me.TextBoxPLCMinGx.Text) Then
                savePLC(13) = CDbl(Me.TextBoxPLCMinGx.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("MinGX")
                Me.TextBoxPLCMinGx.SelectAll()
                Me.TextBoxPLCMinGx.Select()
                Exit Sub
            End If
            'Min GY Goal
            If IsNumeric(Me.TextBoxPLCMinGy.Text) Then
                savePLC(14) = CDbl(Me.TextBoxPLCMinGy.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("MinGY")
                Me.TextBoxPLCMinGy.SelectAll()
                Me.TextBoxPLCMinGy.Select()
                Exit Sub
            End If
        Else
            ' With custom settings off, the user values loaded earlier (already converted to mm)
            ' are kept rather than the defaults on screen.
            savePLC(1) = 0
            savePLC(3) = valPLC(3)
            savePLC(9) = valPLC(9)
            savePLC(10) = valPLC(10)
            savePLC(11) = valPLC(11)
            savePLC(12) = valPLC(12)
            savePLC(13) = valPLC(13)
            savePLC(14) = valPLC(14)

        End If

        ' Saves the environment index 0 to 3, or -1 if nothing is selected.
        savePLC(2) = ComboBoxPLCEnviron.SelectedIndex

        ' Only the user environment reads its fields from the controls; for a preset the user's
        ' stored values 4 to 8 are kept unchanged.
        If savePLC(2) = 3 Then
            'we use USER setting
            'Toe Goal
            If IsNumeric(Me.TextBoxPLCToeGoal.Text) Then
                savePLC(5) = CDbl(Me.TextBoxPLCToeGoal.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                Me.TextBoxPLCToeGoal.SelectAll()
                Me.TextBoxPLCToeGoal.Select()
                Exit Sub
            End If
            'Heel Goal
            If IsNumeric(Me.TextBoxPLCHeelGoal.Text) Then
                savePLC(4) = CDbl(Me.TextBoxPLCHeelGoal.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                Me.TextBoxPLCHeelGoal.SelectAll()
                Me.TextBoxPLCHeelGoal.Select()
                Exit Sub
            End If
            'Side Goal
            If IsNumeric(Me.TextBoxPLCSideGoal.Text) Then
                savePLC(6) = CDbl(Me.TextBoxPLCSideGoal.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                Me.TextBoxPLCSideGoal.SelectAll()
                Me.TextBoxPLCSideGoal.Select()
                Exit Sub
            End If
            'Courtyard Excess
            If IsNumeric(Me.TextBoxPLCCYExcess.Text) Then
                savePLC(7) = CDbl(Me.TextBoxPLCCYExcess.Text)
            Else
                Call ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                Me.TextBoxPLCCYExcess.SelectAll()
                Me.TextBoxPLCCYExcess.Select()
                Exit Sub
            End If

            txtMsg = "X Round"
            'Reference DES Roundoff
            If IsNumeric(Me.TextBoxPLCXRnd.Text) Then
                If CDbl(Me.TextBoxPLCXRnd.Text) > 0.5 Or CDbl(Me.TextBoxPLCXRnd.Text) < 0.01 Then
                    Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    Me.TextBoxPLCXRnd.SelectAll()
                    Me.TextBoxPLCXRnd.Select()
                    Exit Sub
                Else
                    savePLC(8) = CDbl(Me.TextBoxPLCXRnd.Text)
                End If
            Else
                Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                Me.TextBoxPLCXRnd.SelectAll()
                Me.TextBoxPLCXRnd.Select()
                Exit Sub
            End If
        Else
            savePLC(4) = valPLC(4)
            savePLC(5) = valPLC(5)
            savePLC(6) = valPLC(6)
            savePLC(7) = valPLC(7)
            savePLC(8) = valPLC(8)
        End If

        'Validated Passed, save these settings
        For i = 1 To PLCProcessStart - 1
            If i > 3 Then
                savePLC(i) = MainForm1.ConvFactor_mm2u * savePLC(i)

            End If
            strSave = strSave & savePLC(i).ToString("0") & ";"
        Next
        'remove the last character in the string
        strSave = strSave.TrimEnd(";"c)
        MainForm1.usrPLC = strSave
        ' The "User=" prefix lets UpdatePLCPref's split recover the suffix from element 1.
        MainForm1.usrNameSuffix = "User" & "=" & usrNameSuffix
        If Me.CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        ' May be "X" when the user declined to make the current environment the default.
        MainForm1.GenVar(2) = strEnvironment
        ' Index 0 is the "Select a library" placeholder, so the stored library is kept unless a
        ' real one is chosen.
        If Me.ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.PLClib = "PLCLib=" & Me.ComboBoxLibrary.SelectedItem
        End If
        ' Event subscribers run before the reload below.
        RaiseEvent PLCPrefSave()

        'reset the preferences to be edited and lock the save button
        EnableSave = False
        Me.ToolBarButtonSave.Enabled = False
        Call UpdatePLCPref()
        EnableSave = True
        Saved = True
        Me.TextBoxPLCFabTol.Select()
    End Sub
End Class

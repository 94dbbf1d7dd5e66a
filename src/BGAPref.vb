' Lets the user view and edit the BGA settings for the entry chosen in ComboBoxBGABall, using data
' shared through MainForm1. Choosing an entry or ball type reloads the form: UpdateBGAPref parses
' that entry's record into valBGA and fills the library list, then SetBGASettings shows either the
' user columns (2 to 7) or the process columns (8 to 13). Edits enable the Save button only while
' EnableSave is True, and that button's Enabled state is what the entry, ball-type and close
' handlers test for unsaved changes. SaveChanges checks the inputs with CheckInputs, writes a new
' record to MainForm1.usrBGA, raises BGAPrefSave and reloads.
Imports ELMEDEX.ModuleMessages

Public Class BGAPref
    Inherits System.Windows.Forms.Form
    Public Shared WizAttrib As String
    Dim EditPart As Boolean
    Dim SelectedPart As Integer
    ''' <summary>
    ''' Only indices 1 to 5 are used, one per ComboBoxBGABall entry, holding copies of
    ''' MainForm1.strBGA.
    ''' </summary>
    Dim strBGA(5) As String
    ''' <summary>
    ''' Row is the entry number (1 to 5). Column 1 is the "use my settings" flag, columns 2 to 7 are
    ''' the user values and columns 8 to 13 the process values, all scaled to mm except column 1.
    ''' </summary>
    Dim valBGA(5, 13) As Double
    Dim BGAProcessStart As Integer = 8
    ''' <summary>
    ''' 1-based number of the entry whose values are loaded. Inside
    ''' ComboBoxBGABall_SelectedIndexChanged it still names the previous entry until it is
    ''' reassigned.
    ''' </summary>
    Dim BGABallIndex As Integer
    Dim txtMsg As String
    ''' <summary>
    ''' While False, programmatic changes to the controls do not enable the Save button.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Set True only at the end of a successful SaveChanges, and read by Pref_Closing to decide
    ''' whether to cancel.
    ''' </summary>
    Dim Saved As Boolean
    Dim usrNameSuffix As String
    Dim strEnvironment As String
    Dim InputsOK As Boolean
    ''' <summary>
    ''' Both percentages are kept so that SaveChanges can write back the one for the ball type that
    ''' is not shown.
    ''' </summary>
    Dim CBallPercent As Double
    Dim NCBallPercent As Double

    Public Event BGAPrefSave()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex to 0 fires ComboBoxBGABall_SelectedIndexChanged, which loads entry
        ' 1 with BGABallIndex = 1. Checking the radio button can fire a second reload.
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxBGABall.SelectedIndex = 0
        RadioButtonCBalls.Checked = True
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        ComboBoxBGABall.Select()
    End Sub

    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = Messages.MessageSaveChanges
            ' "Y" saves and keeps the form open if the inputs are invalid, and "C" cancels
            ' closing. Any other answer closes and discards the edits.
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

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Button 0 closes through Pref_Closing, so its save prompt still applies. Button 1 saves.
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

    Private Sub ComboBoxBGABall_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBGABall.SelectedIndexChanged
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = Messages.MessageSaveChanges
            ' BGABallIndex still holds the previous ball size here, so pending edits are saved
            ' under the old key before it is updated below.
            If txtMsg = "Y" Then
                SaveChanges()
                ' The inputs were invalid, so the previous entry is reselected with the handler
                ' detached to avoid a second prompt and reload. BGABallIndex - 1 converts the
                ' 1-based number back to a combo index.
                If InputsOK = False Then
                    RemoveHandler ComboBoxBGABall.SelectedIndexChanged, AddressOf ComboBoxBGABall_SelectedIndexChanged
                    ComboBoxBGABall.SelectedIndex = BGABallIndex - 1
                    AddHandler ComboBoxBGABall.SelectedIndexChanged, AddressOf ComboBoxBGABall_SelectedIndexChanged
                    Exit Sub
                End If
            End If
            ' With any answer other than "Y", the pending edits are discarded, because the reload
            ' below overwrites the text boxes.
            ToolBarButtonSave.Enabled = False
        End If
        EnableSave = False
        BGABallIndex = ComboBoxBGABall.SelectedIndex + 1
        UpdateBGAPref()
        SetBGASettings()
        EnableSave = True
    End Sub

    Private Sub RadioButtonCBalls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCBalls.CheckedChanged
        If ToolBarButtonSave.Enabled Then
            txtMsg = Messages.MessageSaveChanges
            If txtMsg = "Y" Then
                SaveChanges()
                If InputsOK = False Then
                    RemoveHandler RadioButtonCBalls.CheckedChanged, AddressOf RadioButtonCBalls_CheckedChanged
                    ' The handler is detached while the radio button is flipped back, so the form
                    ' stays on the ball type whose edits failed validation.
                    If RadioButtonCBalls.Checked Then RadioButtonNCBalls.Checked = True Else RadioButtonCBalls.Checked = True
                    AddHandler RadioButtonCBalls.CheckedChanged, AddressOf RadioButtonCBalls_CheckedChanged
                    Exit Sub
                End If
            End If
            ToolBarButtonSave.Enabled = False
        End If
        ' UpdateBGAPref rereads the record from MainForm1, so edits that were not saved are lost
        ' here.
        EnableSave = False
        UpdateBGAPref()
        SetBGASettings()
        EnableSave = True
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub CheckBoxBGASettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxBGASettings.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
        ' Toggling the check box switches the display between the user columns and the process
        ' columns.
        SetBGASettings()
    End Sub

    Private Sub TextBoxBGAFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBGAFabTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxBGAAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBGAAsyTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxBGAMinGX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBGAMinGX.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the text boxes from valBGA for the selected entry. The checked state of
    ''' CheckBoxBGASettings chooses which column set is shown and whether PanelSettings is editable.
    ''' </summary>
    Sub SetBGASettings()
        Dim Count As Integer
        Count = ComboBoxBGABall.SelectedIndex + 1
        If CheckBoxBGASettings.Checked = True Then
            PanelSettings.Enabled = True
            ' Fractions are shown as whole percentages. For example, 0.75 becomes 75 and is
            ' displayed as "75".
            CBallPercent = 100 * valBGA(Count, 2)
            NCBallPercent = 100 * valBGA(Count, 3)

            If RadioButtonCBalls.Checked Then
                TextBoxBallPercent.Text = CBallPercent.ToString("0")
            Else
                TextBoxBallPercent.Text = NCBallPercent.ToString("0")
            End If
            TextBoxXRnd.Text = valBGA(Count, 4).ToString("0.00")

            ' The "0.00#" format shows two or three decimals, so 0.1 displays as "0.10" and 0.125
            ' as "0.125".
            TextBoxBGAFabTol.Text = valBGA(Count, 5).ToString("0.00#")
            TextBoxBGAAsyTol.Text = valBGA(Count, 6).ToString("0.00#")
            TextBoxBGAMinGX.Text = valBGA(Count, 7).ToString("0.00#")

        Else
            PanelSettings.Enabled = False
            CBallPercent = 100 * valBGA(Count, BGAProcessStart)
            NCBallPercent = 100 * valBGA(Count, BGAProcessStart + 1)

            If RadioButtonCBalls.Checked Then
                TextBoxBallPercent.Text = CBallPercent.ToString("0")
            Else
                TextBoxBallPercent.Text = NCBallPercent.ToString("0")
            End If
            TextBoxXRnd.Text = valBGA(Count, BGAProcessStart + 2).ToString("0.00")
            TextBoxBGAFabTol.Text = valBGA(Count, BGAProcessStart + 3).ToString("0.00#")
            TextBoxBGAAsyTol.Text = valBGA(Count, BGAProcessStart + 4).ToString("0.00#")
            TextBoxBGAMinGX.Text = valBGA(Count, BGAProcessStart + 5).ToString("0.00#")
        End If
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub

    Private Sub TextBoxBGACYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxBallPercent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBallPercent.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the library list and parses the record for the current combo entry into valBGA,
    ''' then sets both check boxes. It leaves EnableSave False, so the caller must restore it.
    ''' </summary>
    Sub UpdateBGAPref()
        EnableSave = False
        Dim delims(1) As Char
        delims(0) = Chr(59) 'Semi-colon
        delims(1) = Chr(61) 'equal sign
        Dim value As String
        Dim Count, Index As Integer

        ' Every "LibFile=" is removed, leaving a semicolon list of library names.
        Dim tempstring As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim strBGALib As String = MainForm1.BGAlib.Replace("BGALib=", "")

        Count = 0
        Index = Count
        Dim parts() As String = tempstring.Split(";"c)
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        ' Empty entries are skipped. For "a.lib;b.lib;" with BGALib "b.lib", the list becomes
        ' placeholder, a.lib, b.lib and Index becomes 2. If no entry matches, the placeholder at
        ' index 0 stays selected.
        For Each value In parts
            tempstring = value.ToString
            If Not tempstring = "" Then
                Count += 1
                ComboBoxLibrary.Items.Add(value)
                If tempstring = strBGALib Then
                    Index = Count
                End If
            End If
        Next
        ComboBoxLibrary.SelectedIndex = Index

        For Count = 1 To 5
            strBGA(Count) = MainForm1.strBGA(Count)
        Next

        'place nominal land pattern pitch in data array
        Count = ComboBoxBGABall.SelectedIndex + 1

        Dim strArray(24) As String
        Dim strnbsp As String
        strnbsp = strBGA(Count)
        ' Splitting on both ";" and "=" makes index 0 the key before "=" and indices 1 onward the
        ' numeric fields.
        strArray = strnbsp.Split(delims)

        Dim I As Integer
        For I = 1 To 13
            If I > 1 Then
                ' Fields 2 to 13 are scaled to mm, while field 1 is kept as read. CInt
                ' rounds to a whole number and throws on non-numeric text. The record needs at
                ' least 13 fields after index 0, which holds the text before the equal sign.
                valBGA(Count, I) = MainForm1.ConvFactor_u2mm * CInt(strArray(I))
            Else
                valBGA(Count, I) = CInt(strArray(I))
            End If
        Next I

        'Get customer name
        strnbsp = MainForm1.usrNameSuffix
        ' usrNameSuffix has the form "User=name". The name is kept without the key, and
        ' SaveChanges adds "User=" back. This needs at least one delimiter in the text.
        strArray = strnbsp.Split(delims)
        usrNameSuffix = strArray(1)
        'Read Use My Settings option
        If valBGA(Count, 1) = 1 Then
            ' Changing this check box fires its handler, which already calls SetBGASettings. The
            ' explicit call below covers the case where its state does not change.
            CheckBoxBGASettings.Checked = True
        Else
            CheckBoxBGASettings.Checked = False
        End If
        SetBGASettings()
        'Read Include Height in Name Option
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
        ' This value is not edited on the form, and SaveChanges writes it back unchanged.
        strEnvironment = MainForm1.GenVar(2)
    End Sub

    ''' <summary>
    ''' Saved stays False if CheckInputs fails, which Pref_Closing relies on.
    ''' </summary>
    Sub SaveChanges()
        Dim NewString As String
        Dim Index, Count As Integer
        Saved = False
        CheckInputs()

        If InputsOK = False Then
            Exit Sub
        Else
            'Save BGA settings
            Count = BGABallIndex
            ' Entries 1 to 4 map to fixed keys, and any other number falls to "BGA0=".
            If Count = 1 Then
                NewString = "BGA60="
            ElseIf Count = 2 Then
                NewString = "BGA40="
            ElseIf Count = 3 Then
                NewString = "BGA30="
            ElseIf Count = 4 Then
                NewString = "BGA20="
            Else
                NewString = "BGA0="
            End If
            ' Indices 0 to 7 exist. Index 0 is unused, so the record holds only the flag and the
            ' six user values, without the process columns.
            Dim bgaArray(BGAProcessStart - 1) As Double
            'Save BGA settings
            If CheckBoxBGASettings.Checked = False Then
                bgaArray(1) = 0
            Else
                bgaArray(1) = 1
            End If
            ' Only the displayed ball type takes its percentage from the text box. The other keeps
            ' the value SetBGASettings loaded.
            If RadioButtonCBalls.Checked Then
                bgaArray(2) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxBallPercent.Text) / 100)
                bgaArray(3) = MainForm1.ConvFactor_mm2u * (NCBallPercent / 100)
            Else
                bgaArray(2) = MainForm1.ConvFactor_mm2u * (CBallPercent / 100)
                bgaArray(3) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxBallPercent.Text) / 100)
            End If

            bgaArray(4) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxXRnd.Text))

            bgaArray(5) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxBGAFabTol.Text))
            bgaArray(6) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxBGAAsyTol.Text))
            bgaArray(7) = MainForm1.ConvFactor_mm2u * (CDbl(TextBoxBGAMinGX.Text))
            ' When "use my settings" is off, the text boxes show process values, so the stored
            ' user values for columns 2 to 7 are written back instead.
            If CheckBoxBGASettings.Checked = False Then
                For Index = 2 To 7
                    bgaArray(Index) = MainForm1.ConvFactor_mm2u * valBGA(Count, Index)
                Next
            End If

            ' Each value is rounded to a whole number. For example, flag 1 and values 75.4 and 60
            ' give "BGA60=1;75;60;…", and the trailing semicolon is removed.
            For Index = 1 To 7
                NewString = NewString & bgaArray(Index).ToString("0") & ";"
            Next
            NewString = NewString.TrimEnd(";"c)
            MainForm1.usrBGA(Count) = NewString
            'Save User's Name
            MainForm1.usrNameSuffix = "User=" & usrNameSuffix
            'Save Include Height in name option
            If CheckBoxHinName.Checked Then
                MainForm1.GenVar(1) = "T"
            Else
                MainForm1.GenVar(1) = "F"
            End If

            MainForm1.GenVar(2) = strEnvironment

            ' The placeholder at index 0 leaves BGAlib unchanged.
            If ComboBoxLibrary.SelectedIndex > 0 Then
                MainForm1.BGAlib = "BGALib=" & ComboBoxLibrary.SelectedItem
            End If

            ' The event is raised before the reload, so any handler runs before UpdateBGAPref
            ' rereads MainForm1.strBGA.
            RaiseEvent BGAPrefSave()

            EnableSave = False
            ToolBarButtonSave.Enabled = False
            UpdateBGAPref()
            EnableSave = True
            Saved = True
            ComboBoxBGABall.Select()
        End If
    End Sub

    ''' <summary>
    ''' Checks the five text boxes in a fixed order and stops at the first non-numeric one. It shows
    ''' a message naming that field and selects its text, leaving InputsOK False. InputsOK becomes
    ''' True only when all five pass.
    ''' </summary>
    Public Sub CheckInputs()
        InputsOK = False
        txtMsg = "Fabrication Tol."
        If Not IsNumeric(TextBoxBGAFabTol.Text) Then
            Messages.MessageInvalidInput(txtMsg)
            TextBoxBGAFabTol.SelectAll()
            TextBoxBGAFabTol.Select()
            Exit Sub
        End If

        txtMsg = "Placement Tol."
        If Not IsNumeric(TextBoxBGAAsyTol.Text) Then
            Messages.MessageInvalidInput(txtMsg)
            TextBoxBGAAsyTol.SelectAll()
            TextBoxBGAAsyTol.Select()
            Exit Sub
        End If

        txtMsg = "Min Allowable GX"
        If Not IsNumeric(TextBoxBGAMinGX.Text) Then
            Messages.MessageInvalidInput(txtMsg)
            TextBoxBGAMinGX.SelectAll()
            TextBoxBGAMinGX.Select()
            Exit Sub
        End If

        txtMsg = "X round"
        If Not IsNumeric(TextBoxXRnd.Text) Then
            Messages.MessageInvalidInput(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If

        txtMsg = "Perifery Goal"
        If Not IsNumeric(TextBoxBallPercent.Text) Then
            Messages.MessageInvalidInput(txtMsg)
            TextBoxBallPercent.SelectAll()
            TextBoxBallPercent.Select()
            Exit Sub
        End If
        InputsOK = True
    End Sub
End Class

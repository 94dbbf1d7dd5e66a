''' <summary>
''' Preference form that edits each lead type's OSC goal, tolerance and round-off values, along with
''' the library and environment choice, and keeps them in MainForm1. UpdateOSCPref parses the
''' selected type's string from MainForm1.strOSC into valOSC, scaled for display. It also fills the
''' library list, then calls SetOSCSettings and SetOSCEnvironment, which copy the matching valOSC
''' slots into the text boxes. User edits enable the Save button, and that button is the form's
''' unsaved-changes flag, checked on close and on type change. EnableSave is cleared around every
''' programmatic fill so those fills don't count as edits. SaveChanges validates the boxes, converts
''' them back to stored units, writes the rebuilt string and related values to MainForm1, raises
''' OSCPrefSave and then reloads the form.
''' </summary>
Public Class OSCPref

    Public Event OSCPrefSave()

    ''' <summary>
    ''' First valOSC slot of the environment goal block. Slots 13-24 hold the Most, Nominal and
    ''' Least goals in groups of four, and 25-30 (13 plus 12 to 17) hold the default settings.
    ''' SaveChanges sizes its val array from this as 12.
    ''' </summary>
    Dim OSCProcessStart As Integer = 13
    ''' <summary>
    ''' Raw settings string per lead type, indexed 1 to 4 and copied from MainForm1.strOSC; element
    ''' 0 is not used.
    ''' </summary>
    Dim strOSC(4) As String
    ''' <summary>
    ''' Parsed values per lead type (1-4) and slot (1-30), using the token layout listed in
    ''' UpdateOSCPref. Slots 3 and up are held in display units after scaling by ConvFactor_u2mm.
    ''' </summary>
    Dim valOSC(4, 30) As Double
    Dim txtMsg As String
    ''' <summary>
    ''' While False, text and selection changes made by code do not enable the Save button; every
    ''' programmatic fill clears this flag and restores it afterwards.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Outcome of the last SaveChanges. It is reset first and set True only after a full store, so
    ''' the closing and type-change handlers can tell a rejected input from a successful save.
    ''' </summary>
    Dim Saved As Boolean
    ''' <summary>
    ''' 1-based lead type whose values are currently loaded. SaveChanges stores to this type, so
    ''' edits land on the type they came from even after ComboBoxOSCType already shows another one.
    ''' </summary>
    Dim OSCTypeIndex As Integer
    ''' <summary>
    ''' Last accepted user-defined suffix, read from MainForm1.usrNameSuffix and written back as
    ''' "User=" followed by this value.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Environment letter that SaveChanges writes to MainForm1.GenVar(2): M, N, L, U, or X when the
    ''' user declines to make the choice the default.
    ''' </summary>
    Dim strEnvironment As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Loads the form with the first lead type selected. Save is disabled first so that any type
    ''' change raised by the selection skips the save prompt.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set user settings for OSC
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ' When this changes the index, ComboBoxOSCType_SelectedIndexChanged runs and records
        ' OSCTypeIndex as 1 before the reload below.
        ComboBoxOSCType.SelectedIndex = 0

        ' update info, including Environmental Preferences and OSC settings
        UpdateOSCPref()

        ' UpdateOSCPref leaves EnableSave False, so it is turned back on only here, once every
        ' control holds loaded values.
        EnableSave = True

        ' status info
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        TextBoxOSCFabTol.Select()

    End Sub

    ''' <summary>
    ''' A reply of Y saves, but keeps the form open if validation rejected a field so the user can
    ''' correct it. C cancels the close, and any other reply closes the form and drops the edits.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' before closing the form prompt to save changes if necessary
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' toolbar button click event: preference toolbar has two buttons - Close and Save
        ' the index of the button is used to identify the button pressed and then proper action is taken accordingly

        Dim ButtonIndex As Integer

        ' Buttons are told apart by position: 0 closes the form, which may prompt through
        ' Pref_Closing, and 1 saves.
        ButtonIndex = ToolBar1.Buttons.IndexOf(e.Button)

        Select Case ButtonIndex
            Case 0      ' close
                Me.Close()
            Case 1      ' save
                SaveChanges()
        End Select

    End Sub

    ''' <summary>
    ''' A library selection counts as an edit only when the user makes it, because UpdateOSCPref
    ''' fills this combo with EnableSave off.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub


    ''' <summary>
    ''' Unsaved edits are settled first, because the text boxes are about to be refilled for the new
    ''' type. SaveChanges stores to OSCTypeIndex, which still names the type the edits came from,
    ''' not the new selection.
    ''' </summary>
    Private Sub ComboBoxOSCType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxOSCType.SelectedIndexChanged
        ' index change in lead type combo box

        If ToolBarButtonSave.Enabled Then
            ' first check with user if he/she intends to save changes
            txtMsg = ModuleMessages.Messages.MessageSaveChanges
            If txtMsg = "Y" Then SaveChanges()
            ' A "Y" whose save fails stays on the old lead type with the edits.
            If txtMsg = "Y" And Not Saved Then
                ' The handler is detached while the combo is reset to the old type; otherwise the
                ' reset would re-enter this method and prompt again.
                RemoveHandler ComboBoxOSCType.SelectedIndexChanged, AddressOf ComboBoxOSCType_SelectedIndexChanged
                ComboBoxOSCType.SelectedIndex = OSCTypeIndex - 1
                AddHandler ComboBoxOSCType.SelectedIndexChanged, AddressOf ComboBoxOSCType_SelectedIndexChanged
                Exit Sub
            End If
            ' Otherwise Save is turned off, and unsaved edits are overwritten by the reload below.
            ToolBarButtonSave.Enabled = False
        End If

        ' Kept off through the reload below, so filling the boxes neither enables Save nor shows
        ' the make-default prompt in SetOSCEnvironment.
        EnableSave = False

        ' Combo index 0 is type 1, so selecting index 2 loads type 3.
        OSCTypeIndex = ComboBoxOSCType.SelectedIndex + 1

        UpdateOSCPref()

        ' These repeat the two fills UpdateOSCPref ends with, still with EnableSave off.
        SetOSCSettings()
        SetOSCEnvironment()

        EnableSave = True

    End Sub

    ''' <summary>
    ''' Like the other edit boxes, typing here marks the form dirty only when the user types, since
    ''' programmatic fills run with EnableSave off.
    ''' </summary>
    Private Sub TextBoxOSCFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCFabTol.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCAsyTol.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCZGRnd.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCXRnd.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub


    Private Sub TextBoxOSCminG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCMinG.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCminGX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCminGX.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCminGY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub


    ''' <summary>
    ''' Toggling the checkbox swaps the six boxes between the user's own values and the locked
    ''' defaults, and counts as an edit.
    ''' </summary>
    Private Sub CheckBoxOSCSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOSCSettings.CheckedChanged
        ' select osc type to show the settings for

        SetOSCSettings()

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the six settings boxes for the type shown in ComboBoxOSCType. When checked, it shows
    ''' slots 7-12 as editable; otherwise it shows slots 25-30 (OSCProcessStart 13 plus 12 to 17)
    ''' locked. EnableSave is saved and restored rather than simply set, so this works both inside a
    ''' reload and after a user toggle. Values are formatted with "#.00", so 0.5 shows as .50 and 0
    ''' shows as .00.
    ''' </summary>
    Public Sub SetOSCSettings()

        Dim valSave As Boolean
        Dim OSCType As Integer

        valSave = EnableSave
        EnableSave = False

        OSCType = ComboBoxOSCType.SelectedIndex + 1

        If CheckBoxOSCSettings.Checked = True Then

            TextBoxOSCFabTol.Enabled = True
            TextBoxOSCAsyTol.Enabled = True
            TextBoxOSCXRnd.Enabled = True
            TextBoxOSCZGRnd.Enabled = True
            TextBoxOSCMinG.Enabled = True
            TextBoxOSCminGX.Enabled = True

            ' Slots 7 to 12 in order are fab tol, asy tol, X round, C/Y round, MinG and MinGX, the
            ' same order in which SaveChanges fills val(7) to val(12).
            TextBoxOSCFabTol.Text = valOSC(OSCType, 7).ToString("#.00")
            TextBoxOSCAsyTol.Text = valOSC(OSCType, 8).ToString("#.00")
            TextBoxOSCXRnd.Text = valOSC(OSCType, 9).ToString("#.00")
            TextBoxOSCZGRnd.Text = valOSC(OSCType, 10).ToString("#.00")

            TextBoxOSCMinG.Text = valOSC(OSCType, 11).ToString("#.00")
            TextBoxOSCminGX.Text = valOSC(OSCType, 12).ToString("#.00")

        Else

            TextBoxOSCFabTol.Enabled = False
            TextBoxOSCAsyTol.Enabled = False
            TextBoxOSCXRnd.Enabled = False
            TextBoxOSCZGRnd.Enabled = False
            TextBoxOSCMinG.Enabled = False
            TextBoxOSCminGX.Enabled = False

            TextBoxOSCFabTol.Text = valOSC(OSCType, OSCProcessStart + 12).ToString("#.00")
            TextBoxOSCAsyTol.Text = valOSC(OSCType, OSCProcessStart + 13).ToString("#.00")
            TextBoxOSCXRnd.Text = valOSC(OSCType, OSCProcessStart + 14).ToString("#.00")
            TextBoxOSCZGRnd.Text = valOSC(OSCType, OSCProcessStart + 15).ToString("#.00")

            TextBoxOSCMinG.Text = valOSC(OSCType, OSCProcessStart + 16).ToString("#.00")
            TextBoxOSCminGX.Text = valOSC(OSCType, OSCProcessStart + 17).ToString("#.00")

        End If


        EnableSave = valSave

    End Sub

    ''' <summary>
    ''' A user's choice of environment refills the goal boxes, may ask whether to make it the
    ''' default, and counts as an edit.
    ''' </summary>
    Private Sub ComboBoxOSCEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxOSCEnviron.SelectedIndexChanged
        ' environment type selection

        SetOSCEnvironment()

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the four goal boxes and the suffix for the selected environment. Indexes 0, 1 and 2
    ''' read slots 13-16, 17-20 and 21-24 (OSCProcessStart plus four times the index) and lock the
    ''' boxes. Any other index shows the user-defined slots 3-6, unlocks them and shows the stored
    ''' user suffix. strEnvironment takes the matching letter, or U for the user-defined case.
    ''' </summary>
    Public Sub SetOSCEnvironment()

        Dim OSCEnv As Integer
        Dim OSCType As Integer
        Dim valSave As Boolean

        valSave = EnableSave
        EnableSave = False

        OSCType = ComboBoxOSCType.SelectedIndex + 1
        OSCEnv = ComboBoxOSCEnviron.SelectedIndex

        TextBoxOSCOutsideGoal.Enabled = False
        TextBoxOSCInsideGoal.Enabled = False
        TextBoxOSCSideGoal.Enabled = False
        TextBoxOSCCYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False

        If OSCEnv = 0 Then

            TextBoxOSCOutsideGoal.Text = valOSC(OSCType, OSCProcessStart).ToString("#.00")
            TextBoxOSCInsideGoal.Text = valOSC(OSCType, OSCProcessStart + 1).ToString("#.00")
            TextBoxOSCSideGoal.Text = valOSC(OSCType, OSCProcessStart + 2).ToString("#.00")
            TextBoxOSCCYExcess.Text = valOSC(OSCType, OSCProcessStart + 3).ToString("#.00")

            ' Assigning the suffix raises TextBoxNameSuffix_TextChanged, which acts only while
            ' index 3 is selected, so these fixed letters never replace usrNameSuffix.
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf OSCEnv = 1 Then

            TextBoxOSCOutsideGoal.Text = valOSC(OSCType, OSCProcessStart + 4).ToString("#.00")
            TextBoxOSCInsideGoal.Text = valOSC(OSCType, OSCProcessStart + 5).ToString("#.00")
            TextBoxOSCSideGoal.Text = valOSC(OSCType, OSCProcessStart + 6).ToString("#.00")
            TextBoxOSCCYExcess.Text = valOSC(OSCType, OSCProcessStart + 7).ToString("#.00")

            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf OSCEnv = 2 Then

            TextBoxOSCOutsideGoal.Text = valOSC(OSCType, OSCProcessStart + 8).ToString("#.00")
            TextBoxOSCInsideGoal.Text = valOSC(OSCType, OSCProcessStart + 9).ToString("#.00")
            TextBoxOSCSideGoal.Text = valOSC(OSCType, OSCProcessStart + 10).ToString("#.00")
            TextBoxOSCCYExcess.Text = valOSC(OSCType, OSCProcessStart + 11).ToString("#.00")

            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text

        Else

            TextBoxOSCOutsideGoal.Text = valOSC(OSCType, 3).ToString("#.00")
            TextBoxOSCInsideGoal.Text = valOSC(OSCType, 4).ToString("#.00")
            TextBoxOSCSideGoal.Text = valOSC(OSCType, 5).ToString("#.00")
            TextBoxOSCCYExcess.Text = valOSC(OSCType, 6).ToString("#.00")

            ' Here the TextChanged handler does run, but it only stores the same suffix back, and
            ' with EnableSave off it does not enable Save.
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"

            TextBoxOSCOutsideGoal.Enabled = True
            TextBoxOSCInsideGoal.Enabled = True
            TextBoxOSCSideGoal.Enabled = True
            TextBoxOSCCYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True

        End If

        EnableSave = valSave

        ' The prompt appears only for user-driven changes, since every reload calls this method
        ' with EnableSave off. It asks when no default is stored (X) or when the choice differs
        ' from the stored one. A reply of N sets X, which SaveChanges writes to GenVar(2), so the
        ' next load falls back to the environment index kept in slot 2.
        If EnableSave And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then

            txtMsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtMsg = "N" Then
                strEnvironment = "X"
            End If

        End If

    End Sub

    Private Sub TextBoxOSCCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCCYExcess.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCOutsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCOutsideGoal.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCInsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCInsideGoal.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    Private Sub TextBoxOSCSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOSCSideGoal.TextChanged

        If EnableSave Then ToolBarButtonSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Only while the user-defined environment (index 3) is selected does this box change
    ''' usrNameSuffix. Longer text stays visible with a warning but is not kept: after ABC, typing
    ''' ABCD leaves usrNameSuffix as ABC and leaves Save as it was.
    ''' </summary>
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' the user defined name suffix length is NOT TO EXCEED 3 characters

        If ComboBoxOSCEnviron.SelectedIndex = 3 Then        ' name suffix changed while in user setting mode

            If TextBoxNameSuffix.Text.Length <= 3 Then

                usrNameSuffix = TextBoxNameSuffix.Text

                If EnableSave Then ToolBarButtonSave.Enabled = True

            Else

                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads the library list, environment label, valOSC row and both box fills for the type
    ''' selected in ComboBoxOSCType. It sets EnableSave False and never turns it back on, so each
    ''' caller must restore it afterwards.
    ''' </summary>
    Public Sub UpdateOSCPref()
        ' reads the settings from the main form and sets preference controls

        Dim Delims() As Char
        Dim strTmp As String
        Dim strLib As String
        Dim strToken As String
        Dim strTokens() As String = Nothing
        Dim OSCType As Integer
        Dim i As Integer
        Dim usrOSCArray() As String = Nothing

        EnableSave = False

        ' get list of libraries from ini file
        strLib = MainForm1.SessionLibFiles.Replace("LibFile=", "")

        ' get library of pads for this environment
        strToken = MainForm1.OSClib.Replace("OSCLib=", "")

        'set delimiter string for parsing
        ReDim Delims(1)
        Delims(0) = ";"
        Delims(1) = "="

        ' parse library list and fill combobox
        Dim libtotal As Integer = 0
        Dim libIndex As Integer = 0
        ' Empty entries are skipped, and libIndex counts only non-empty ones, so it matches combo
        ' positions after the placeholder. For example, "a;;b" with current library b gives the
        ' items placeholder, a, b and selects index 2. With no match, index 0 stays selected,
        ' which SaveChanges treats as no library change.
        Dim strEntries() As String = strLib.Split(";"c)
        Dim e As System.Collections.IEnumerator = strEntries.GetEnumerator()

        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        Do While e.MoveNext()
            strLib = e.Current.ToString
            If strLib <> "" Then
                libtotal = libtotal + 1
                ComboBoxLibrary.Items.Add(e.Current)
                If strLib = strToken Then
                    libIndex = libtotal
                End If
            End If
        Loop
        ' select current library in combo box
        ComboBoxLibrary.SelectedIndex = libIndex

        ' Environmental Preferences
        LabelEnvironment.Text = MainForm1.strEnvironment

        'OSC Type and Grid
        ' pick up filled osc arrays from main form - don't re-read values from ini file, user may have made changes to
        ' valOSC simultenousy with ini sheet
        strOSC(1) = MainForm1.strOSC(1)
        strOSC(2) = MainForm1.strOSC(2)
        strOSC(3) = MainForm1.strOSC(3)
        strOSC(4) = MainForm1.strOSC(4)

        ' relabel goal boxes and show/hide boxes according to lead style
        If ComboBoxOSCType.SelectedIndex = 0 Then           ' corner concave

            ' Combo index 0 shows the alternate outside-goal box and the periphery panel and hides
            ' X round and MinGX, which SaveChanges writes as 0 for type 1.
            LabelOSCOutsideGoal.Text = "Toe Goal"
            txtOSCCVOutsideGoal.Visible = True
            PanelPriphery.Visible = True
            LabelOSCInsideGoal.Text = "Heel Goal"

            LabelOSCMinGx.Visible = False
            TextBoxOSCminGX.Visible = False
            LabelOSCXRnd.Visible = False
            TextBoxOSCXRnd.Visible = False

            PictureBoxOSCCGoals.BringToFront()
            PictureBoxOSCCSettings.BringToFront()

        ElseIf ComboBoxOSCType.SelectedIndex = 1 Then       ' side flat

            txtOSCCVOutsideGoal.Visible = False
            PanelPriphery.Visible = False
            LabelOSCOutsideGoal.Text = "Toe Goal"
            TextBoxOSCOutsideGoal.BringToFront()
            LabelOSCInsideGoal.Text = "Heel Goal"

            LabelOSCMinGx.Visible = True
            TextBoxOSCXRnd.Visible = True
            LabelOSCXRnd.Visible = True
            TextBoxOSCminGX.Visible = True

            PictureBoxOSCSGoals.BringToFront()
            PictureBoxOSCSSettings.BringToFront()

        Else                    'j Lead
            ' Any other index swaps the labels, so the outside box is the heel goal and the inside
            ' box is the toe goal.
            txtOSCCVOutsideGoal.Visible = False
            PanelPriphery.Visible = False
            LabelOSCOutsideGoal.Text = "Heel Goal"
            LabelOSCInsideGoal.Text = "Toe Goal"
            TextBoxOSCOutsideGoal.BringToFront()

            LabelOSCMinGx.Visible = True
            TextBoxOSCminGX.Visible = True
            LabelOSCXRnd.Visible = True
            TextBoxOSCXRnd.Visible = True

            PictureBoxOSCJlGoals.BringToFront()
            PictureBoxOSCJlSettings.BringToFront()
        End If

        OSCType = ComboBoxOSCType.SelectedIndex + 1
        ReDim strTokens(32)
        strTmp = strOSC(OSCType)
        ' Splitting on both ';' and '=' makes token 0 the section name before '=' and tokens 1 to
        ' 30 the values, so token numbers equal slot numbers.
        strTokens = strTmp.Split(Delims)

        ' strTokens(0) = section
        ' strTokens(1) = 1 (1 = use my settings)
        ' strTokens(2) = environment (0 = Most, 1 = Nominal, 2 = Least, 3 = User defined)
        ' strTokens(3 - 6) = user defined environment goals
        ' strTokens(7 - 12) = my settings
        ' strTokens(13 - 24) = environment goals (Most, Nominal, Least)
        ' strTokens(25 - 30) = default settings

        ' valOSC() array is same as StrTokens

        For i = 1 To 30
            ' Slots 1 and 2 hold the use-my-settings flag and the environment index and stay raw;
            ' slots 3 to 30 are scaled by ConvFactor_u2mm for display. A string with fewer than 31
            ' tokens, or with a non-numeric token, throws here.
            If i > 2 Then
                valOSC(OSCType, i) = MainForm1.ConvFactor_u2mm * CInt(strTokens(i))
            Else
                valOSC(OSCType, i) = CInt(strTokens(i))
            End If
        Next i

        strTmp = MainForm1.usrNameSuffix
        ' "User=ABC" splits into User and ABC, so element 1 is the suffix; "User=" gives an empty
        ' suffix.
        usrOSCArray = strTmp.Split(Delims)
        usrNameSuffix = usrOSCArray(1)

        If valOSC(OSCType, 1) = 1 Then
            CheckBoxOSCSettings.Checked = True      ' use my settings = true
        Else
            CheckBoxOSCSettings.Checked = False
        End If

        ' Setting Checked raises CheckedChanged only when the value changes, so SetOSCSettings is
        ' called directly to fill the boxes either way.
        SetOSCSettings()

        ' A stored environment letter picks the combo index; anything else, such as X, falls back
        ' to the index kept in slot 2 of this type's string.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxOSCEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxOSCEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxOSCEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxOSCEnviron.SelectedIndex = 3
        Else
            ComboBoxOSCEnviron.SelectedIndex = CInt(valOSC(OSCType, 2))
        End If

        ' Called directly for the same reason as SetOSCSettings above: assigning an unchanged
        ' SelectedIndex raises no event.
        SetOSCEnvironment()


    End Sub

    ''' <summary>
    ''' Checks the boxes in screen order and stops at the first bad one, selecting its text and
    ''' leaving Saved False with nothing stored. Accepted values are converted back to stored units
    ''' with ConvFactor_mm2u and joined into the string for MainForm1.usrOSC of OSCTypeIndex.
    ''' </summary>
    Public Sub SaveChanges()
        ' stores the settings in the main form and raises OSCPrefSave

        Dim i As Integer
        Dim settingstr As String
        Dim OSCType As Integer
        Dim UpdString As String
        ' Slots 1 to 12 are filled; element 0 stays unused.
        Dim val(OSCProcessStart - 1) As Double

        Saved = False
        OSCType = OSCTypeIndex

        ' showing what is updated
        If OSCType = 1 Then
            UpdString = "OSCCV="
        ElseIf OSCType = 2 Then
            UpdString = "OSC2V="
        ElseIf OSCType = 3 Then
            UpdString = "OSCJ="
        Else
            UpdString = "OSCL="
        End If

        ' save spacing and tolerance settings
        If CheckBoxOSCSettings.Checked = False Then
            val(1) = 0
        Else
            val(1) = 1
        End If

        val(2) = ComboBoxOSCEnviron.SelectedIndex

        ' Type 1 has no editable outside goal, X round or MinGX here, so slots 3, 9 and 12 are
        ' first set to 0 for it.
        If OSCType > 1 Then
            If IsNumeric(TextBoxOSCOutsideGoal.Text) Then
                val(3) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCOutsideGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Outside Goal")
                TextBoxOSCOutsideGoal.SelectAll()
                TextBoxOSCOutsideGoal.Select()
                Exit Sub
            End If
        Else
            val(3) = 0
        End If

        If IsNumeric(TextBoxOSCInsideGoal.Text) Then
            val(4) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCInsideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Inside Goal")
            TextBoxOSCInsideGoal.SelectAll()
            TextBoxOSCInsideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxOSCSideGoal.Text) Then
            val(5) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCSideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxOSCSideGoal.SelectAll()
            TextBoxOSCSideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxOSCCYExcess.Text) Then
            val(6) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCCYExcess.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxOSCCYExcess.SelectAll()
            TextBoxOSCCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxOSCFabTol.Text) Then
            val(7) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCFabTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
            TextBoxOSCFabTol.SelectAll()
            TextBoxOSCFabTol.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxOSCAsyTol.Text) Then
            val(8) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCAsyTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
            TextBoxOSCAsyTol.SelectAll()
            TextBoxOSCAsyTol.Select()
            Exit Sub
        End If

        ' Round-off values must lie between 0.01 and 0.5 inclusive, in display units: 0.5 passes,
        ' while 0.51 and 0.005 are rejected. C/Y round goes to slot 10 and X round to slot 9,
        ' matching SetOSCSettings.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxOSCZGRnd.Text) Then
            If CDbl(TextBoxOSCZGRnd.Text) > 0.5 Or CDbl(TextBoxOSCZGRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxOSCZGRnd.SelectAll()
                TextBoxOSCZGRnd.Select()
                Exit Sub
            Else
                val(10) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCZGRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxOSCZGRnd.SelectAll()
            TextBoxOSCZGRnd.Select()
            Exit Sub
        End If

        If OSCType > 1 Then
            txtMsg = "X Round"
            If IsNumeric(TextBoxOSCXRnd.Text) Then
                If CDbl(TextBoxOSCXRnd.Text) > 0.5 Or CDbl(TextBoxOSCXRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxOSCXRnd.SelectAll()
                    TextBoxOSCXRnd.Select()
                    Exit Sub
                Else
                    val(9) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCXRnd.Text)
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxOSCXRnd.SelectAll()
                TextBoxOSCXRnd.Select()
                Exit Sub
            End If
        Else
            val(9) = 0
        End If

        If IsNumeric(TextBoxOSCMinG.Text) Then
            val(11) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCMinG.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxOSCMinG.SelectAll()
            TextBoxOSCMinG.Select()
            Exit Sub
        End If

        If OSCType > 1 Then
            If IsNumeric(TextBoxOSCminGX.Text) Then
                val(12) = MainForm1.ConvFactor_mm2u * CSng(TextBoxOSCminGX.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxOSCminGX.SelectAll()
                TextBoxOSCminGX.Select()
                Exit Sub
            End If
        Else
            val(12) = 0
        End If


        ' Goals shown for Most, Nominal or Least and the default settings shown with "use my
        ' settings" off are not the user's own, so the stored user values are kept.
        If ComboBoxOSCEnviron.SelectedIndex <> 3 Then
            ' valOSC holds display units, so the kept values are scaled back with ConvFactor_mm2u
            ' like the typed ones.
            For i = 3 To 6
                val(i) = MainForm1.ConvFactor_mm2u * valOSC(OSCType, i)
            Next i
        End If

        If CheckBoxOSCSettings.Checked = False Then
            For i = 7 To 12
                val(i) = MainForm1.ConvFactor_mm2u * valOSC(OSCType, i)
            Next i
        End If

        ' Each value is rounded to a whole number by the "0" format and followed by ';'. For type
        ' 2 with slots 1 and 2 equal to 1 and 3, the string begins "OSC2V=1;3;", and the last ';'
        ' is trimmed after slot 12.
        For i = 1 To OSCProcessStart - 1

            UpdString = UpdString & val(i).ToString("0") & ";"

        Next i

        settingstr = UpdString.TrimEnd(";"c)
        MainForm1.usrOSC(OSCType) = settingstr

        ' Written in the same User= form that UpdateOSCPref splits on reload.
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix
        ' This is the letter SetOSCEnvironment left in strEnvironment, including X after a
        ' declined make-default prompt.
        MainForm1.GenVar(2) = strEnvironment

        ' Index 0 is the placeholder, so leaving it selected keeps the current library.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.OSClib = "OSCLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Raised after MainForm1 holds the new values, so handlers see them.
        RaiseEvent OSCPrefSave()

        ' Save is turned off before the reload so the form is clean when UpdateOSCPref refills it,
        ' and Saved is set only after the reload completes.
        EnableSave = False
        ToolBarButtonSave.Enabled = False

        UpdateOSCPref()

        EnableSave = True
        Saved = True
        TextBoxOSCFabTol.Select()

    End Sub

End Class

' Preferences dialog that loads settings from MainForm1's shared fields, lets the user edit them
' and writes them back. UpdateMELFPref parses MainForm1.strMLF into valMLF, fills the library list
' and sets the checkbox and environment choices. SetMLFSettings and SetMLFEnvironment then copy
' either the user-entered values or the preset values from valMLF into the text boxes. Every
' change handler enables the Save button only while EnableSave is True, so filling the controls
' from code never marks the form dirty. SaveChanges validates the boxes, writes the MELF string
' and related fields back to MainForm1, raises MLFPrefSave and reloads, and Pref_Closing relies on
' its Saved flag to decide whether to close.
Option Strict Off
Option Explicit On 
Public Class MLFPref
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Start of the preset blocks in valMLF: indexes 12–15, 16–19 and 20–23 hold the toe, heel,
    ''' side and courtyard-excess goals for combo choices 0, 1 and 2, and 24–28 hold the process
    ''' values shown when the user-settings box is unchecked. SaveChanges also uses it as its bound
    ''' and writes indexes 1 to 11.
    ''' </summary>
    Dim MLFProcessStart As Integer = 12

    Dim strMLF As String
    ''' <summary>
    ''' Settings parsed from MainForm1.strMLF into indexes 1 to 28, with index 0 unused. Index 1 is
    ''' the user-settings flag, 2 a stored environment combo index, 3–6 the user goals and 7–11 the
    ''' user process values; indexes 3 and up are scaled by ConvFactor_u2mm.
    ''' </summary>
    Dim valMLF(28) As Double

    ''' <summary>
    ''' Holds replies from the ModuleMessages prompts ("Y", "C", "N") and, in SaveChanges, the field
    ''' name passed to the invalid-input messages.
    ''' </summary>
    Dim txtMsg As String

    Dim n As Integer

    ''' <summary>
    ''' Checked by every change handler: while False, text and selection changes made by code do not
    ''' enable the Save button.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Result of the last SaveChanges; it stays False when validation stops the save early, and
    ''' Pref_Closing uses that to cancel the close.
    ''' </summary>
    Dim Saved As Boolean

    ''' <summary>
    ''' User name suffix of at most three characters, read from and written back to
    ''' MainForm1.usrNameSuffix in "User=" form.
    ''' </summary>
    Dim usrNameSuffix As String

    ''' <summary>
    ''' Environment code written to MainForm1.GenVar(2) on save: M, N, L, U, or X when the user
    ''' declines the make-default prompt.
    ''' </summary>
    Dim strEnvironment As String

#End Region

#Region " Form Controls and Routines triggered by controls "

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must be False while UpdateMELFPref fills the controls, otherwise the change events it
        ' triggers would enable Save on an unchanged form.
        EnableSave = False

        ToolBarButtonSave.Enabled = False

        UpdateMELFPref()

        EnableSave = True

        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        TextBoxMLFFabTol.Select()

    End Sub

    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Asks only when there are unsaved edits. Y saves but keeps the form open if validation
        ' failed, C cancels the close, and any other reply closes without saving.
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not (Saved) Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Buttons are identified by position: 0 closes, which passes through Pref_Closing's
        ' unsaved-changes prompt, and 1 saves.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case Is = 0
                Me.Close() 'CLOSE PREFERENCES
            Case Is = 1
                SaveChanges()
        End Select

    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFFabTol.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFAsyTol.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFZGRnd.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFXRnd.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFMinG.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub CheckBoxMLFSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMLFSettings.CheckedChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
        ' Besides marking the form dirty, switching the box swaps the process fields between the
        ' user values and the defaults.
        SetMLFSettings()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Checked shows the editable user values valMLF(7..11), while unchecked shows the read-only
    ''' defaults valMLF(24..28); for example FabTol then reads valMLF(12 + 12). The "#.00" format
    ''' drops the leading zero, so 0.5 appears as ".50". Assigning Text fires the TextChanged
    ''' handlers, so EnableSave decides whether the refill counts as an edit.
    ''' </summary>
    Sub SetMLFSettings()

        If CheckBoxMLFSettings.Checked = True Then

            TextBoxMLFFabTol.Enabled = True
            TextBoxMLFAsyTol.Enabled = True
            TextBoxMLFXRnd.Enabled = True
            TextBoxMLFZGRnd.Enabled = True
            TextBoxMLFMinG.Enabled = True

            TextBoxMLFFabTol.Text = valMLF(7).ToString("#.00")
            TextBoxMLFAsyTol.Text = valMLF(8).ToString("#.00")
            TextBoxMLFXRnd.Text = valMLF(9).ToString("#.00")
            TextBoxMLFZGRnd.Text = valMLF(10).ToString("#.00")
            TextBoxMLFMinG.Text = valMLF(11).ToString("#.00")

        Else

            TextBoxMLFFabTol.Enabled = False
            TextBoxMLFAsyTol.Enabled = False
            TextBoxMLFXRnd.Enabled = False
            TextBoxMLFZGRnd.Enabled = False
            TextBoxMLFMinG.Enabled = False

            TextBoxMLFFabTol.Text = valMLF(MLFProcessStart + 12).ToString("#.00")
            TextBoxMLFAsyTol.Text = valMLF(MLFProcessStart + 13).ToString("#.00")
            TextBoxMLFXRnd.Text = valMLF(MLFProcessStart + 14).ToString("#.00")
            TextBoxMLFZGRnd.Text = valMLF(MLFProcessStart + 15).ToString("#.00")
            TextBoxMLFMinG.Text = valMLF(MLFProcessStart + 16).ToString("#.00")

        End If

    End Sub

    Private Sub ComboBoxMLFEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMLFEnviron.SelectedIndexChanged
        SetMLFEnvironment()
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves and clears EnableSave so that filling the goal boxes does not itself mark the form
    ''' dirty; the combo handler enables Save afterwards. Indexes 0–2 show preset goals, read-only,
    ''' starting at valMLF(12 + 4·n): n = 1 reads valMLF(16..19) with suffix "N". Any other index
    ''' shows the editable user goals valMLF(3..6) and the stored user suffix.
    ''' </summary>
    Sub SetMLFEnvironment()

        Dim blnEnable As Boolean
        blnEnable = EnableSave
        EnableSave = False

        Dim n As Integer
        n = ComboBoxMLFEnviron.SelectedIndex

        TextBoxMLFToeGoal.Enabled = False
        TextBoxMLFHeelGoal.Enabled = False
        TextBoxMLFSideGoal.Enabled = False
        TextBoxMLFCYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False

        If n = 0 Then
            TextBoxMLFToeGoal.Text = valMLF(MLFProcessStart).ToString("#.00")
            TextBoxMLFHeelGoal.Text = valMLF(MLFProcessStart + 1).ToString("#.00")
            TextBoxMLFSideGoal.Text = valMLF(MLFProcessStart + 2).ToString("#.00")
            TextBoxMLFCYExcess.Text = valMLF(MLFProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"

            strEnvironment = TextBoxNameSuffix.Text

        ElseIf n = 1 Then
            TextBoxMLFToeGoal.Text = valMLF(MLFProcessStart + 4).ToString("#.00")
            TextBoxMLFHeelGoal.Text = valMLF(MLFProcessStart + 5).ToString("#.00")
            TextBoxMLFSideGoal.Text = valMLF(MLFProcessStart + 6).ToString("#.00")
            TextBoxMLFCYExcess.Text = valMLF(MLFProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"

            strEnvironment = TextBoxNameSuffix.Text

        ElseIf n = 2 Then
            TextBoxMLFToeGoal.Text = valMLF(MLFProcessStart + 8).ToString("#.00")
            TextBoxMLFHeelGoal.Text = valMLF(MLFProcessStart + 9).ToString("#.00")
            TextBoxMLFSideGoal.Text = valMLF(MLFProcessStart + 10).ToString("#.00")
            TextBoxMLFCYExcess.Text = valMLF(MLFProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"

            strEnvironment = TextBoxNameSuffix.Text

        Else
            TextBoxMLFToeGoal.Text = valMLF(3).ToString("#.00")
            TextBoxMLFHeelGoal.Text = valMLF(4).ToString("#.00")
            TextBoxMLFSideGoal.Text = valMLF(5).ToString("#.00")
            TextBoxMLFCYExcess.Text = valMLF(6).ToString("#.00")
            ' With index 3 selected, the suffix box's TextChanged handler stores this value back
            ' into usrNameSuffix; EnableSave is False here, so that does not enable Save.
            TextBoxNameSuffix.Text = usrNameSuffix

            strEnvironment = "U"

            TextBoxMLFToeGoal.Enabled = True
            TextBoxMLFHeelGoal.Enabled = True
            TextBoxMLFSideGoal.Enabled = True
            TextBoxMLFCYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True

        End If

        EnableSave = blnEnable

        ' The default prompt runs only for user-driven changes, once EnableSave is back to True,
        ' and only when the chosen code differs from GenVar(2) or GenVar(2) is already X.
        ' Answering N records X, and UpdateMELFPref later handles that by falling back to the
        ' combo index stored in valMLF(2).
        If EnableSave = True And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault()

            If txtMsg = "N" Then

                strEnvironment = "X"

            End If

        End If

    End Sub

    Private Sub TextBoxMLFCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFCYExcess.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFToeGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFHeelGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxMLFSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMLFSideGoal.TextChanged
        If EnableSave = True Then ToolBarButtonSave.Enabled = True
    End Sub

    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the user choice (index 3) keeps its own suffix. Text longer than three characters
        ' raises a warning and leaves usrNameSuffix at its last accepted value, so typing "ABCD"
        ' after "ABC" keeps "ABC" for saving.
        If ComboBoxMLFEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave = True Then ToolBarButtonSave.Enabled = True
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

#End Region

#Region " Subroutines to Write and Save MELFPref "

    Sub UpdateMELFPref()

        ' Cleared here and left False; the callers set it back to True afterwards.
        EnableSave = False

        Dim LibText As String
        ' Library names come as a ';' list after the "LibFile=" key, and the current choice is
        ' MLFlib without "MLFLib=". Combo index 0 is the placeholder, so a library's index is its
        ' count among non-empty entries: "LibFile=a;b;" with "MLFLib=b" gives placeholder, a, b
        ' and selects 2. No match selects 0.
        LibText = Replace(MainForm1.SessionLibFiles, "LibFile=", "")

        Dim preLib As String
        preLib = Replace(MainForm1.MLFlib, "MLFLib=", "")

        Dim Delim(1) As Char
        Delim(0) = ";"c : Delim(1) = "="c 'USE TO SET VALUES

        Dim Cnt As Integer = 0

        Dim selIndex As Integer = Cnt

        Dim strs() As String = LibText.Split(";"c)
        Dim vars As System.Collections.IEnumerator = strs.GetEnumerator()

        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")

        Do While vars.MoveNext
            LibText = vars.Current.ToString

            If LibText <> "" Then
                Cnt += 1
                ComboBoxLibrary.Items.Add(vars.Current)
                If LibText = preLib Then selIndex = Cnt
            End If
        Loop
        ComboBoxLibrary.SelectedIndex = selIndex

        LabelEnvironment.Text = MainForm1.strEnvironment

        strMLF = MainForm1.strMLF

        Dim valTmp(28) As String

        Dim strTmp As String

        'CONVERT STRING TO VALUES AND
        'SET VALUES IN VALMLF
        strTmp = strMLF
        ' Splitting on both ';' and '=' puts the key before '=' at token 0, so the values start at
        ' token 1; strMLF must yield at least 29 tokens, each convertible with CInt. Tokens 1 and
        ' 2 are a flag and an index taken as is, and the rest are scaled, so a token "50" becomes
        ' 50 × ConvFactor_u2mm.
        valTmp = strTmp.Split(Delim)
        For Cnt = 1 To 28
            If Cnt > 2 Then 'ADJUST UNITS
                valMLF(Cnt) = MainForm1.ConvFactor_u2mm * CInt(valTmp(Cnt))
            Else 'IS A DISCRETE VALUE
                valMLF(Cnt) = CInt(valTmp(Cnt))
            End If
        Next

        strTmp = MainForm1.usrNameSuffix
        valTmp = strTmp.Split(Delim)
        ' Token 1 is the text after "User=", the same form SaveChanges writes.
        usrNameSuffix = valTmp(1)

        'SET FLAG FOR USER SETTINGS
        If valMLF(1) = 1 Then
            CheckBoxMLFSettings.Checked = True
        Else
            CheckBoxMLFSettings.Checked = False
        End If

        ' Setting Checked fires CheckedChanged only when the value actually changes, so
        ' SetMLFSettings is also called directly to refresh the boxes in every case.
        SetMLFSettings()


        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        'SET COMBOBOX SELECTION
        '0=MOST 1=NOMINAL 2=LEAST OTHERWISE USER INPUT GOALS

        If MainForm1.GenVar(2) = "M" Then
            ComboBoxMLFEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxMLFEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxMLFEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxMLFEnviron.SelectedIndex = 3
        Else
            ' For any other code, such as X, the combo index stored in valMLF(2) is used.
            ComboBoxMLFEnviron.SelectedIndex = CInt(valMLF(2))
        End If

        ' Called directly for the same reason as SetMLFSettings above: setting SelectedIndex to
        ' its current value raises no event.
        SetMLFEnvironment()

    End Sub

    Sub SaveChanges()

        ' Cleared first so that any early Exit Sub below reports failure to Pref_Closing.
        Saved = False

        Dim n As Integer
        Dim strPref As String

        ' Indexes 1 to 11 are written; index 0 stays unused.
        Dim valDBL(MLFProcessStart - 1) As Double

        strPref = "MELF="

        If CheckBoxMLFSettings.Checked = False Then
            valDBL(1) = 0
        Else
            valDBL(1) = 1
        End If

        valDBL(2) = ComboBoxMLFEnviron.SelectedIndex

        ' Each box must be numeric. On failure the message names the field, the box's text is
        ' selected for correction and the save stops before anything is written to MainForm1. With
        ' Option Strict Off, the text is converted implicitly when multiplied by ConvFactor_mm2u.
        If IsNumeric(TextBoxMLFToeGoal.Text) Then
            valDBL(3) = MainForm1.ConvFactor_mm2u * TextBoxMLFToeGoal.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxMLFToeGoal.SelectAll()
            TextBoxMLFToeGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFHeelGoal.Text) Then
            valDBL(4) = MainForm1.ConvFactor_mm2u * TextBoxMLFHeelGoal.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxMLFHeelGoal.SelectAll()
            TextBoxMLFHeelGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFSideGoal.Text) Then
            valDBL(5) = MainForm1.ConvFactor_mm2u * TextBoxMLFSideGoal.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxMLFSideGoal.SelectAll()
            TextBoxMLFSideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFCYExcess.Text) Then
            valDBL(6) = MainForm1.ConvFactor_mm2u * TextBoxMLFCYExcess.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxMLFCYExcess.SelectAll()
            TextBoxMLFCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFFabTol.Text) Then
            valDBL(7) = MainForm1.ConvFactor_mm2u * TextBoxMLFFabTol.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
            TextBoxMLFFabTol.SelectAll()
            TextBoxMLFFabTol.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFAsyTol.Text) Then
            valDBL(8) = MainForm1.ConvFactor_mm2u * TextBoxMLFAsyTol.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
            TextBoxMLFAsyTol.SelectAll()
            TextBoxMLFAsyTol.Select()
            Exit Sub
        End If

        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxMLFZGRnd.Text) Then
            ' The range is checked on the displayed text before conversion and runs from 0.01 to
            ' 0.5, so 0.6 is rejected. This value goes to index 10 even though it is checked
            ' before X Round, which goes to index 9.
            If TextBoxMLFZGRnd.Text > 0.5 Or TextBoxMLFZGRnd.Text < 0.01 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMLFZGRnd.SelectAll()
                TextBoxMLFZGRnd.Select()
                Exit Sub
            Else
                valDBL(10) = MainForm1.ConvFactor_mm2u * TextBoxMLFZGRnd.Text
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMLFZGRnd.SelectAll()
            TextBoxMLFZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxMLFXRnd.Text) Then
            ' X Round accepts 0.01 to 0.05 and reports through the roundoff message instead, so
            ' 0.1 would be rejected.
            If TextBoxMLFXRnd.Text > 0.05 Or TextBoxMLFXRnd.Text < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxMLFXRnd.SelectAll()
                TextBoxMLFXRnd.Select()
                Exit Sub
            Else
                valDBL(9) = MainForm1.ConvFactor_mm2u * TextBoxMLFXRnd.Text
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxMLFXRnd.SelectAll()
            TextBoxMLFXRnd.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxMLFMinG.Text) Then
            valDBL(11) = MainForm1.ConvFactor_mm2u * TextBoxMLFMinG.Text
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxMLFMinG.SelectAll()
            TextBoxMLFMinG.Select()
            Exit Sub
        End If

        ' When a preset environment is shown, the boxes hold preset goals, so the stored user
        ' goals valMLF(3..6) are converted back and saved instead, keeping them for the user
        ' choice.
        If ComboBoxMLFEnviron.SelectedIndex <> 3 Then
            For n = 3 To 6
                valDBL(n) = MainForm1.ConvFactor_mm2u * valMLF(n)
            Next
        End If

        ' Likewise, with user settings off the boxes show the defaults, so the user's own values
        ' valMLF(7..11) are kept.
        If CheckBoxMLFSettings.Checked = False Then
            For n = 7 To MLFProcessStart - 1
                valDBL(n) = MainForm1.ConvFactor_mm2u * valMLF(n)
            Next
        End If

        ' Values are written rounded to whole numbers; flag 1 and index 3 begin the string as
        ' "MELF=1;3;". The trailing ';' is trimmed after the loop.
        For n = 1 To MLFProcessStart - 1
            strPref = strPref & valDBL(n).ToString("0") & ";"
        Next

        strPref = strPref.TrimEnd(";"c)

        MainForm1.usrMLF = strPref

        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If CheckBoxHinName.Checked = True Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        MainForm1.GenVar(2) = strEnvironment

        ' Index 0 is the placeholder, so leaving it selected keeps the previous library.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.MLFlib = "MLFLib=" & ComboBoxLibrary.SelectedItem
        End If

        'REFRESH TEXT FIELDS TO DISPLAY CURRENT SET VALUES
        '(ALSO HANDLES ROUNDING)
        RaiseEvent MLFPrefSave()

        ' MLFPrefSave listeners run before the reload, so UpdateMELFPref shows whatever MainForm1
        ' holds after they finish. EnableSave stays False during the reload so that refilling the
        ' controls does not re-enable Save.
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateMELFPref()
        EnableSave = True

        Saved = True

        TextBoxMLFFabTol.Select()

    End Sub

    ''' <summary>
    ''' Raised by SaveChanges after MainForm1's fields are updated and before the form reloads.
    ''' </summary>
    Public Event MLFPrefSave()

#End Region

End Class

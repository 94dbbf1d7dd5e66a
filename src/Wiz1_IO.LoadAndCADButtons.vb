' Sets up the wizard's input/output form from the saved user settings in MainForm1 and keeps its
' controls in step with the chosen CAD target. Load decides whether earlier part attributes are
' kept, then calls Reset. Reset rebuilds the attribute list and reads the
' semicolon/equals-delimited settings strings into check boxes, text boxes, CAD radio buttons and
' drawing sizes. CADButtons rebuilds the panels for whichever CAD radio button is checked, and
' every CAD radio button's CheckedChanged handler calls it again. Reset expects KeepAttributes to
' be set first and leaves ListView1 populated for ResetList, which selects the row at ListIndex.
Option Explicit On 
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Configuration.Install

Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic

Partial Public Class Wiz1_IO 
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Order matters here: KeepAttributes must be decided before Reset runs, and Reset fills the
    ''' list that ResetList later selects into.
    ''' </summary>
    Private Sub Wiz1_IO_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        Panel1.Visible = False

        ' The wizard title is used in option-wizard mode or for a "QFP" wizard type, and the
        ' librarian title otherwise.
        If MainForm1.OptionWizard Then
            Me.Text = "LP Wizard"
        Else
            If Wizard.W_Type = "QFP" Then
                Me.Text = "LP Wizard"
            Else
                Me.Text = "LP Librarian"
            End If

        End If


        ' Only a repeat part asks the question. Answering No also marks the next part as new, so
        ' the question is not asked again until NewPart is cleared.
        If MainForm1.NewPart = False Then

            If MsgBox("Would you like to keep attributes you entered for the last part?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                KeepAttributes = True

            Else
                KeepAttributes = False
                MainForm1.NewPart = True

            End If

        Else
            KeepAttributes = False

        End If

        ' Reset has already run CADButtons when the batch block below disables some CAD buttons,
        ' so batch mode only changes availability and the checked state.
        Reset()

        ' In batch mode, attribute editing is switched off and a fixed decal name is used for both
        ' text boxes. Otherwise the names come from the current Wizard part.
        If MainForm1.BuildBatch Then

            TabPageAttrib.Enabled = False

            RadioButtonCADSTAR.Checked = False
            RadioButtonCADSTAR.Enabled = False
            RadioButtonOrCAD.Checked = False
            RadioButtonOrCAD.Enabled = False
            RadioButtonPulsonix.Checked = False
            RadioButtonPulsonix.Enabled = False

            TextBoxDecalName.Text = "NewParts"
            TextBoxPartName.Text = TextBoxDecalName.Text
        Else
            TabPageAttrib.Enabled = True
            TextBoxDecalName.Text = Wizard.DecalName
            TextBoxPartName.Text = Wizard.PartName
        End If

        TextBoxPartName.SelectAll()
        TextBoxPartName.Select()

        ' ResetList selects row ListIndex, so at least one row must exist. A rebuilt list always
        ' has the four fixed rows; a kept list still holds the previous part's rows.
        ListIndex = 0
        ResetList()


    End Sub

    ''' <summary>
    ''' Each settings string is split on semicolon and equals sign, so element 0 is the key and the
    ''' values start at index 1. For example, "CADType=PDS" splits to {"CADType","PDS"}. Any index
    ''' past the end throws; only the part from the CAD type onward is inside the Try.
    ''' </summary>
    Public Sub Reset()
        MainForm1.SaveBatch = False


        Dim WizLine() As String
        ' Separator characters for every settings string: semicolon and equals sign.
        Dim n() As Char = New Char(1) {Microsoft.VisualBasic.ChrW(59), Microsoft.VisualBasic.ChrW(61)}

        Dim i As Integer = 0

        ' With KeepAttributes set, the existing rows and their check marks stay as they are. Only
        ' the values are refreshed further down.
        If KeepAttributes = False Then
            'Adding User-defined attributes
            ListView1.Items.Clear()
            ' The four fixed rows, Component, Process, Land and Description, come first and start
            ' unchecked. Later code finds them by text, not by position.
            Dim i1 As New ListViewItem

            i1.Text = "Component"
            i1.SubItems.Add("")
            ListView1.Items.Add(i1)
            i1.Checked = False

            i1 = New ListViewItem

            i1.Text = "Process"
            i1.SubItems.Add("")
            ListView1.Items.Add(i1)
            i1.Checked = False

            i1 = New ListViewItem


            i1.Text = "Land"
            i1.SubItems.Add("")
            ListView1.Items.Add(i1)
            i1.Checked = False

            i1 = New ListViewItem


            i1.Text = "Description"
            i1.SubItems.Add("")
            ListView1.Items.Add(i1)
            i1.Checked = False

            ' Stripping the "WizAttrib=" prefix leaves a semicolon list of attribute names. A
            ' leading dot marks an attribute as checked, so ".Vendor;Height" gives a checked
            ' "Vendor" row and an unchecked "Height" row.
            Dim item1 As String = MainForm1.usrWizAttrib.Replace("WizAttrib=", "")

            WizLine = item1.Split(n)
            Dim Wenum As System.Collections.IEnumerator = WizLine.GetEnumerator()

            While Wenum.MoveNext
                Dim Lineitem As String = Wenum.Current.ToString
                ' A "Description" entry, checked or not, adds no row of its own, because that row is
                ' already one of the four fixed ones.
                If Lineitem.ToUpper = "DESCRIPTION" Or Lineitem.ToUpper = ".DESCRIPTION" Then
                    For i = 0 To ListView1.Items.Count - 1
                        If ListView1.Items(i).Text.ToUpper = "DESCRIPTION" Then
                            If Lineitem.StartsWith(".") Then
                                ListView1.Items(i).Checked = True
                            End If
                            Exit For
                        End If
                    Next

                Else
                    i1 = New ListViewItem

                    ' The dot is removed before the name becomes the row text, so the stored name
                    ' and the shown name differ by that one character.
                    If Lineitem.StartsWith(".") Then
                        Lineitem = Lineitem.Remove(0, 1)
                        i1.Checked = True
                    Else
                        i1.Checked = False
                    End If
                    i1.Text = Lineitem

                    i1.SubItems.Add("")
                    ListView1.Items.Add(i1)
                End If
            End While


        End If
        ' Indexes 1 to 3 of the wizard setting string are Y/N flags. Any value other than "Y"
        ' clears the box.
        Dim wizDefaults As String = MainForm1.usrWizSetting
        WizLine = wizDefaults.Split(n)
        If WizLine(1) = "Y" Then CheckBoxCAD.Checked = True Else CheckBoxCAD.Checked = False
        If WizLine(2) = "Y" Then CheckBoxWizEmail.Checked = True Else CheckBoxWizEmail.Checked = False
        If WizLine(3) = "Y" Then CheckBoxWizCloseAfterSave.Checked = True Else CheckBoxWizCloseAfterSave.Checked = False

        ' The library directory, library name and CAD file name are each the single value at index
        ' 1 of their own setting.
        wizDefaults = MainForm1.usrWizLibDir
        WizLine = wizDefaults.Split(n)
        TextBoxLibDir.Text = WizLine(1)

        wizDefaults = MainForm1.usrWizLibName
        WizLine = wizDefaults.Split(n)
        TextBoxLibName.Text = WizLine(1)

        wizDefaults = MainForm1.usrWizCADName

        WizLine = wizDefaults.Split(n)
        TextBoxCADFile.Text = WizLine(1)

        ' These buttons are cleared before the stored CAD type is applied. Checking one below
        ' raises its CheckedChanged handler, which reruns CADButtons.
        RadioButtonAllegro.Checked = False
        RadioButtonBoardStation.Checked = False
        RadioButtonCADSTAR.Checked = False
        RadioButtonExpedition.Checked = False
        RadioButtonOrCAD.Checked = False
        RadioButtonPADS.Checked = False
        RadioButtonPadsAscii.Checked = False
        RadioButtonPCAD.Checked = False
        RadioButtonPulsonix.Checked = False

        Try
            wizDefaults = MainForm1.usrWizCADType

            WizLine = wizDefaults.Split(n)
            Dim myEnumerator As System.Collections.IEnumerator = WizLine.GetEnumerator()

            ' The loop counts the split elements, so i ends at the element count minus one. i > 0
            ' means there is a value after the key.
            i = -1
            While myEnumerator.MoveNext
                i += 1
            End While

            If i > 0 Then
                Dim wizvalue As String = WizLine(1)

                ' A stored CAD code is honoured only when the matching licence flag is set. An
                ' unknown code or an unlicensed CAD falls through to None.
                If wizvalue = "ALL" And MainForm1.AllegroLicense Then
                    RadioButtonAllegro.Checked = True
                ElseIf wizvalue = "BDS" And MainForm1.BoardStationLicense Then
                    RadioButtonBoardStation.Checked = True
                ElseIf wizvalue = "CDS" And MainForm1.CadstarLicense Then
                    RadioButtonCADSTAR.Checked = True
                ElseIf wizvalue = "EXP" And MainForm1.ExpeditionLicense Then
                    RadioButtonExpedition.Checked = True
                ElseIf wizvalue = "ORC" And MainForm1.OrcadLicense Then
                    RadioButtonOrCAD.Checked = True
                ElseIf wizvalue = "PAN" And MainForm1.PantheonLicense Then
                    RadioButtonPantheon.Checked = True
                ElseIf wizvalue = "PDS" And MainForm1.PADSLicense Then
                    RadioButtonPADS.Checked = True
                ElseIf wizvalue = "PDA" And MainForm1.PadsAsciiLicense Then
                    RadioButtonPadsAscii.Checked = True
                ElseIf wizvalue = "PCA" And MainForm1.PCadLicense Then
                    RadioButtonPCAD.Checked = True
                ElseIf wizvalue = "PTL" And MainForm1.ProtelLicense Then
                    RadioButtonProtel.Checked = True
                ElseIf wizvalue = "PUL" And MainForm1.PulsonixLicense Then
                    RadioButtonPulsonix.Checked = True
                Else
                    RadioButtonNone.Checked = True

                End If
            End If

            ' CADButtons runs once more for the final selection. DisableButtons then greys out
            ' every CAD button except None.
            CADButtons()
            DisableButtons()

            ' Buttons are re-enabled only for licensed CADs, and only in QFP or option-wizard
            ' mode. In librarian mode the CAD choice stays fixed at the stored one.
            If Wizard.W_Type = "QFP" Or MainForm1.OptionWizard Then

                If MainForm1.AllegroLicense Then RadioButtonAllegro.Enabled = True
                If MainForm1.BoardStationLicense Then RadioButtonBoardStation.Enabled = True
                If MainForm1.CadstarLicense Then RadioButtonCADSTAR.Enabled = True
                If MainForm1.ExpeditionLicense Then RadioButtonExpedition.Enabled = True
                If MainForm1.OrcadLicense Then RadioButtonOrCAD.Enabled = True
                If MainForm1.PADSLicense Then RadioButtonPADS.Enabled = True
                If MainForm1.PadsAsciiLicense Then RadioButtonPadsAscii.Enabled = True
                If MainForm1.PantheonLicense Then RadioButtonPantheon.Enabled = True
                If MainForm1.PCadLicense Then RadioButtonPCAD.Enabled = True
                If MainForm1.ProtelLicense Then RadioButtonProtel.Enabled = True
                If MainForm1.PulsonixLicense Then RadioButtonPulsonix.Enabled = True

            End If

            ' Index 1 of the draw setting is "1" when custom drawing sizes are stored. Any other
            ' value loads the defaults and leaves the loop, so the later indexes are never read.
            wizDefaults = MainForm1.usrWizDraw

            WizLine = wizDefaults.Split(n)
            Dim myEnum1 As System.Collections.IEnumerator = WizLine.GetEnumerator

            ' The counter i is shared with the loops above, so the item number shown by the error
            ' message is whichever index this loop reached when parsing failed.
            i = -1

            While myEnum1.MoveNext
                i += 1
                Dim wizvalue1 As String = WizLine(i)


                If i = 1 Then
                    If wizvalue1 = "1" Then
                        CheckBoxSettings.Checked = True

                    Else
                        CheckBoxSettings.Checked = False

                        usrSilkLine = MainForm1.dfltSilkLine
                        usrCYLine = MainForm1.dfltCYLine
                        usr3DLine = MainForm1.dflt3Dline
                        usrAssyLine = MainForm1.dfltAssyLine
                        usrSilkTextW = MainForm1.dfltSilkTextW
                        usrSilkTextH = MainForm1.dfltSilkTextH
                        usrAssyTextW = dfltAssyTextW
                        usrAssyTextH = dfltAssyTextH
                        usrSMPad = MainForm1.dfltSMPad
                        usrPMPad = MainForm1.dfltPMPad
                        Exit While
                    End If

                ElseIf i > 1 Then
                    ' Indexes 2 to 11 hold whole numbers that are scaled by ConvFactor_u2mm. A
                    ' stored "10" at index 2 gives usrSilkLine = 10 × ConvFactor_u2mm. A
                    ' non-integer value makes CInt throw into the Catch below.
                    Dim v1 As Integer = CInt(myEnum1.Current)

                    Dim v2 As Double = MainForm1.ConvFactor_u2mm * v1

                    ' Stored order: silk line, assembly line, courtyard line, 3D line, silk text
                    ' width and height, assembly text width and height, soldermask pad, pastemask
                    ' pad. This order is not the order the defaults are assigned in above.
                    If i = 2 Then
                        usrSilkLine = v2
                    ElseIf i = 3 Then
                        usrAssyLine = v2
                    ElseIf i = 4 Then
                        usrCYLine = v2
                    ElseIf i = 5 Then
                        usr3DLine = v2
                    ElseIf i = 6 Then
                        usrSilkTextW = v2
                    ElseIf i = 7 Then
                        usrSilkTextH = v2
                    ElseIf i = 8 Then
                        usrAssyTextW = v2
                    ElseIf i = 9 Then
                        usrAssyTextH = v2
                    ElseIf i = 10 Then
                        usrSMPad = v2
                    ElseIf i = 11 Then
                        usrPMPad = v2
                    End If
                End If

            End While

            ' SetDrawSettings runs after every usr value is assigned, from either the custom or
            ' the default branch.
            SetDrawSettings()

            ' Each fixed row is replaced by a new two-column item holding the current Wizard
            ' value, with its check mark copied over. RemoveAt followed by Insert at the same
            ' index keeps the count and positions unchanged, so the loop index stays valid.
            For i = 0 To ListView1.Items.Count - 1
                Dim LItem As ListViewItem = ListView1.Items.Item(i)
                If LItem.Text.ToUpper = "COMPONENT" Then
                    Dim tempStr As String() = {"Component", Wizard.ZENVEREXComponent}
                    Dim newitem As New ListViewItem(tempStr)

                    If LItem.Checked = True Then
                        newitem.Checked = True
                    Else
                        newitem.Checked = False
                    End If
                    ListView1.Items.RemoveAt(i)
                    ListView1.Items.Insert(i, newitem)
                ElseIf LItem.Text.ToUpper = "PROCESS" Then
                    Dim tempStr As String() = {"Process", Wizard.ZENVEREXProcess}
                    Dim newitem As New ListViewItem(tempStr)

                    If LItem.Checked = True Then
                        newitem.Checked = True
                    Else
                        newitem.Checked = False
                    End If
                    ListView1.Items.RemoveAt(i)
                    ListView1.Items.Insert(i, newitem)
                ElseIf LItem.Text.ToUpper = "LAND" Then
                    Dim tempStr As String() = {"Land", Wizard.ZENVEREXLand}
                    Dim newitem As New ListViewItem(tempStr)

                    If LItem.Checked = True Then
                        newitem.Checked = True
                    Else
                        newitem.Checked = False
                    End If
                    ListView1.Items.RemoveAt(i)
                    ListView1.Items.Insert(i, newitem)
                ElseIf LItem.Text.ToUpper = "DESCRIPTION" Then
                    Dim tempStr As String() = {"Description", Wizard.Description}
                    Dim newitem As New ListViewItem(tempStr)

                    If LItem.Checked = True Then
                        newitem.Checked = True
                    Else
                        newitem.Checked = False
                    End If
                    ListView1.Items.RemoveAt(i)
                    ListView1.Items.Insert(i, newitem)
                End If
            Next
            ' This runs after CADButtons, so it overrides the tab that CADButtons chose.
            TabControl1.SelectedIndex = 1

        Catch ex As Exception
            ' The message shows the last settings string being parsed and the counter value, which
            ' helps locate a malformed entry in the dat file.
            MsgBox("Error extracting user defaults from dat file at:" & ControlChars.CrLf & wizDefaults & ControlChars.CrLf & "item:" & i.ToString("0"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

        End Try

    End Sub
    ''' <summary>
    ''' Hides Panel1 and restores the list for selection. ListIndex must point at an existing row,
    ''' or Items.Item throws.
    ''' </summary>
    Public Sub ResetList()
        Panel1.Visible = False
        LabelCmd.Text = "Right-click on an item for edit menu."
        ListView1.Enabled = True
        ListView1.Items.Item(ListIndex).Selected = True
        ListView1.Items.Item(ListIndex).EnsureVisible()
        ListView1.Select()
    End Sub

    ''' <summary>
    ''' Batch mode is cleared on every close, so the form opens in normal mode unless the caller
    ''' sets BuildBatch again.
    ''' </summary>
    Private Sub Wiz1_IO_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        MainForm1.BuildBatch = False
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are identified by position in the toolbar, so reordering them changes which
        ' action runs.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0      ' Cancel Wizard

                Me.Close()

            Case 1      ' Accept

                Exit Select

            ' RaiseEvent calls the handlers synchronously. Reset then reloads any preferences they
            ' changed into the form.
            Case 2      ' Prefs
                RaiseEvent OpenWizPref()
                Reset()
        End Select

    End Sub

    ''' <summary>
    ''' The message appears on every key press in the box, pointing the user to the Browse button
    ''' instead.
    ''' </summary>
    Private Sub TextBoxLibDir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxLibDir.KeyDown
        MsgBox("Use Browse button to select or create a library directory", MsgBoxStyle.Information)
    End Sub

    Private Sub TextBoxCADFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxCADFile.KeyDown
        MsgBox("Use Browse button to select or create a CAD data file", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' First restores the all-visible, all-enabled layout, so restrictions from the previously
    ''' selected CAD do not carry over. Then it applies the panels and layer defaults for the
    ''' checked button. wizDefaults is an Object, so Split is late-bound and needs a string at run
    ''' time.
    ''' </summary>
    Public Sub CADButtons()
        Dim n() As Char = New Char(1) {Microsoft.VisualBasic.ChrW(59), Microsoft.VisualBasic.ChrW(61)}
        Dim values() As String
        Dim wizDefaults As Object

        PanelDecal.Visible = False
        LabelLibDirectory.Visible = True
        TextBoxLibDir.Visible = True
        TextBoxLibDir.Enabled = True
        ButtonLibDirBrowse.Visible = True

        Panel3DOutline.Enabled = True
        PanelSoldermask.Enabled = True
        PanelPastemask.Enabled = True
        GroupBoxAssignLayers.Visible = True
        GroupBoxOutputOptions.Visible = True
        GroupBoxDrawSettings.Visible = True

        TabPageDraft.Enabled = True
        TabControl1.SelectedIndex = 0

        ' With no CAD target, the library directory and drafting tab are hidden or disabled and
        ' the attribute tab is selected instead.
        If RadioButtonNone.Checked Then
            LabelLibDirectory.Visible = False
            TextBoxLibDir.Visible = False
            ButtonLibDirBrowse.Visible = False
            TabControl1.SelectedIndex = 1
            TabPageDraft.Enabled = False
            PanelSoldermask.Enabled = False
            GroupBoxAssignLayers.Visible = False
            GroupBoxDrawSettings.Visible = False
            PanelNone.BringToFront()

        ElseIf RadioButtonAllegro.Checked Then
            PanelSoldermask.Enabled = False
            PanelAllegro.BringToFront()
            PanelLayersAllegro.BringToFront()

            wizDefaults = MainForm1.usrWizAllegro

            values = wizDefaults.Split(n)

            ' Non-PADS targets get fixed layer numbers in the shared layer text boxes. Only PADS
            ' reads its layer numbers from settings.
            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"


            ' Index 1 of the Allegro setting selects the version button. An unlisted value leaves
            ' the version buttons as they were.
            If values(1) = "V152" Then
                RadioButtonAllV152.Checked = True
            ElseIf values(1) = "V151" Then
                RadioButtonAllV151.Checked = True
            ElseIf values(1) = "V150" Then
                RadioButtonallV150.Checked = True
            ElseIf values(1) = "V142" Then
                RadioButtonAllV142.Checked = True
            ElseIf values(1) = "V141" Then
                RadioButtonAllV141.Checked = True
            ElseIf values(1) = "V140" Then
                RadioButtonAllV140.Checked = True
            End If


        ElseIf RadioButtonBoardStation.Checked Then
            PanelLayersBoardSta.BringToFront()
            PanelNone.BringToFront()


            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"

            wizDefaults = MainForm1.usrWizBoardSta
            values = wizDefaults.Split(n)
            ' The stored number is used directly as the combo index. It must be within the combo's
            ' item count, or setting SelectedIndex throws.
            ComboBoxLayersBoardsta.SelectedIndex = CInt(values(1))

        ElseIf RadioButtonCADSTAR.Checked Then
            PanelLayersCadstar.BringToFront()

            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"
            PanelNone.BringToFront()

        ElseIf RadioButtonExpedition.Checked Then
            PanelLayersExp.BringToFront()
            PanelExpedition.BringToFront()
            PanelPastemask.Enabled = False

            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"

        ElseIf RadioButtonOrCAD.Checked Then
        ElseIf RadioButtonPADS.Checked Or RadioButtonPadsAscii.Checked Then
            ' PADS and PADS ASCII share one settings string and one layer panel. Only the
            ' version-specific panel brought to the front differs.
            CheckToTurnOnLibName()
            PanelDecal.Visible = True
            PanelLayerNumbers.BringToFront()
            If RadioButtonPADS.Checked Then
                PanelPADS.BringToFront()
            Else
                PanelPadsAscii.BringToFront()
                CheckToTurnOnLibName()
            End If


            wizDefaults = MainForm1.usrWizPADS


            values = wizDefaults.Split(n)

            ' Indexes 1 to 6 are the layer numbers in the same order as the text boxes. The
            ' settings string therefore needs at least eleven elements, or a later index throws.
            TextBoxSilkLayer.Text = values(1)
            TextBoxCYLayer.Text = values(2)
            TextBox3DLayer.Text = values(3)
            TextBoxAssyLayer.Text = values(4)
            TextBoxSMaskLayer.Text = values(5)
            TextBoxPasteLayer.Text = values(6)

            ' Index 7 chooses automatic or manual generation, and indexes 8 and 9 are T/F flags.
            ' Any other letter leaves the control unchanged.
            If values(7) = "A" Then
                RadioButtonPadsAutoGen.Checked = True
            ElseIf values(7) = "M" Then
                RadioButtonPadsManual.Checked = True
            End If

            If values(8) = "T" Then
                CheckBoxPadsCreatePart.Checked = True
            ElseIf values(8) = "F" Then
                CheckBoxPadsCreatePart.Checked = False
            End If

            If values(9) = "T" Then
                CheckBoxPadsCreateDecal.Checked = True
            ElseIf values(9) = "F" Then
                CheckBoxPadsCreateDecal.Checked = False
            End If

            ' Index 10 picks the PADS version. An unlisted value keeps the current version button.
            If values(10) = "V50" Then
                RadioButtonPadsV5.Checked = True
            ElseIf values(10) = "V40" Then
                RadioButtonPadsV4.Checked = True
            ElseIf values(10) = "V35" Then
                RadioButtonPadsV35.Checked = True
            ElseIf values(10) = "V30" Then
                RadioButtonPadsV3.Checked = True

            End If
        ElseIf RadioButtonPantheon.Checked Then
            PanelLayersPan.BringToFront()

            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"

            PanelPantheon.BringToFront()

            wizDefaults = MainForm1.usrWizPantheon

            values = wizDefaults.Split(n)
            ' Only "T" turns the padstack option on; anything else turns it off.
            If values(1) = "T" Then
                CheckBoxPanPadstacks.Checked = True
            Else
                CheckBoxPanPadstacks.Checked = False
            End If


        ElseIf RadioButtonPCAD.Checked Then
            PanelPCAD.BringToFront()
            PanelLayersPCad.BringToFront()
            Panel3DOutline.Enabled = False
            PanelPastemask.Enabled = False

            TextBoxSilkLayer.Text = "26"
            TextBoxCYLayer.Text = "20"
            TextBox3DLayer.Text = "25"
            TextBoxAssyLayer.Text = "27"
            TextBoxSMaskLayer.Text = "21"
            TextBoxPasteLayer.Text = "23"

            wizDefaults = MainForm1.usrWizPCad

            values = wizDefaults.Split(n)
            ' Only "V2002" selects the 2002 button; every other value selects the 2004 one.
            If values(1) = "V2002" Then
                RadioButtonPCAD02.Checked = True
            Else
                RadioButtonPCAD04.Checked = True
            End If


        ElseIf RadioButtonProtel.Checked Then

        ElseIf RadioButtonPulsonix.Checked Then

        Else


        End If

    End Sub

    ''' <summary>
    ''' RadioButtonNone is left alone, so "no CAD" can always be chosen.
    ''' </summary>
    Public Sub DisableButtons()
        RadioButtonAllegro.Enabled = False
        RadioButtonBoardStation.Enabled = False
        RadioButtonCADSTAR.Enabled = False
        RadioButtonExpedition.Enabled = False
        RadioButtonOrCAD.Enabled = False
        RadioButtonPADS.Enabled = False
        RadioButtonPadsAscii.Enabled = False
        RadioButtonPantheon.Enabled = False
        RadioButtonPCAD.Enabled = False
        RadioButtonProtel.Enabled = False
        RadioButtonPulsonix.Enabled = False
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button being cleared and the one being checked, so one
    ''' switch can run CADButtons twice. The second run sees the same checked button and gives the
    ''' same layout.
    ''' </summary>
    Private Sub RadioButtonAllegro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllegro.CheckedChanged
        CADButtons()

    End Sub
    
    Private Sub RadioButtonBoardStation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonBoardStation.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonCADSTAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCADSTAR.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonExpedition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonExpedition.CheckedChanged
        CADButtons()

    End Sub
    Private Sub RadioButtonOrCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOrCAD.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonPADS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPADS.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonPadsASCII_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsAscii.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonPantheon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPantheon.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonPCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPCAD.CheckedChanged
        CADButtons()

    End Sub

    Private Sub RadioButtonPulsonix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPulsonix.CheckedChanged
        CADButtons()

    End Sub
    Private Sub RadioButtonNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNone.CheckedChanged
        CADButtons()

    End Sub


    ''' <summary>
    ''' CAD output options and the email option appear only while CAD output is on. The library-name
    ''' check is rerun because it can depend on this box.
    ''' </summary>
    Private Sub CheckBoxCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCAD.CheckedChanged
        If CheckBoxCAD.Checked Then
            PanelCAD.Visible = True
            CheckBoxWizEmail.Visible = True
        Else
            PanelCAD.Visible = False
            CheckBoxWizEmail.Visible = False
        End If
        CheckToTurnOnLibName()
    End Sub

    ''' <summary>
    ''' During value editing, column 1 is widened to fill the remaining list width minus 30 pixels.
    ''' For example, width 400 with column 0 at 150 gives 220. EditListSize then fits the edit
    ''' controls to the new size.
    ''' </summary>
    Private Sub ListView1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SizeChanged
        If EditValue Then
            Dim w1 As Integer = ListView1.Width - ListView1.Columns.Item(0).Width
            w1 = w1 - 30
            ListView1.Columns.Item(1).Width = w1
            EditListSize()
        End If
    End Sub

End Class

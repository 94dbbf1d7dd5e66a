' Moves the wizard's preference settings between this form's controls and a set of
' "Key=value;value" strings held on MainForm1. UpdateWizPref parses those strings into the
' attribute list, check boxes, text boxes, CAD-type radio buttons and draw-setting fields.
' SaveChanges runs CheckInputs first, rebuilds the strings from the controls, raises WizPrefSave
' and then calls UpdateWizPref so the form shows what was stored. Positions must agree in both
' directions: a value SaveChanges writes as the k-th item after the key is read back as element k
' of the split array, where element 0 is the key.
Option Strict Off
Option Explicit On

Partial Public Class WizPref
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameterless handler type; WizPrefSave is raised with no arguments once SaveChanges has
    ''' written every string it builds.
    ''' </summary>
    Public Delegate Sub WizPrefSaveEventHandler()

    ''' <summary>
    ''' Every parse step splits on both ';' and '=', so element 0 of each array is the key and the
    ''' settings start at element 1. Any run-time error jumps to label 1 and skips all remaining
    ''' steps. Examples are a string too short for the index it is read at, or a non-integer draw
    ''' value.
    ''' </summary>
    Public Sub UpdateWizPref() 'Update Form
        'Called at Loadup and Pref Tab Save
        On Error GoTo 1
        Dim strTemp As String
        Dim strArray() As String
        Dim strValue As String
        Dim Delimiters(1) As Char
        Delimiters(0) = ";"
        Delimiters(1) = "="

        ' The key is removed before splitting, so each element is one attribute name, with a
        ' leading '.' meaning checked.
        strTemp = MainForm1.usrWizAttrib.Replace("WizAttrib=", "")
        strArray = strTemp.Split(Delimiters)
        Dim Reader As System.Collections.IEnumerator = strArray.GetEnumerator
        Dim k As Integer = 0
        Dim objItem As ListViewItem

        ' The four fixed rows are rebuilt unchecked on every load. Only Description can be checked
        ' from the stored string, because SaveChanges never writes Component, Process or Land.
        ListViewWizAttrib.Items.Clear()
        objItem = New ListViewItem
        objItem.Text = "Component"
        objItem.SubItems.Add("")
        ListViewWizAttrib.Items.Add(objItem)
        objItem.Checked = False
        objItem = New ListViewItem
        objItem.Text = "Process"
        objItem.SubItems.Add("")
        ListViewWizAttrib.Items.Add(objItem)
        objItem.Checked = False
        objItem = New ListViewItem
        objItem.Text = "Land"
        objItem.SubItems.Add("")
        ListViewWizAttrib.Items.Add(objItem)
        objItem.Checked = False
        objItem = New ListViewItem
        objItem.Text = "Description"
        objItem.SubItems.Add("")
        ListViewWizAttrib.Items.Add(objItem)
        objItem.Checked = False
        While Reader.MoveNext
            strValue = Reader.Current.ToString
            ' A token ending in DESCRIPTION, in any case, never adds a row: '.Description' checks
            ' the fixed row and 'Description' leaves it unchecked. For example
            ' '.Value;Description;.Tol' gives Value checked, Description unchecked and Tol
            ' checked.
            If strValue.ToUpper.EndsWith("DESCRIPTION") Then
                For k = 0 To ListViewWizAttrib.Items.Count - 1
                    If ListViewWizAttrib.Items.Item(k).Text.ToUpper = "DESCRIPTION" Then
                        If strValue.StartsWith(".") Then
                            ListViewWizAttrib.Items.Item(k).Checked = True
                        End If
                        Exit For
                    End If
                Next
            Else
                ' Any other token becomes a new row; its leading dot is stripped from the text and
                ' turned into the check mark, which SaveChanges turns back into a dot.
                objItem = New ListViewItem
                If strValue.StartsWith(".") Then
                    strValue = strValue.Remove(0, 1)
                    objItem.Checked = True
                Else
                    objItem.Checked = False
                End If
                objItem.Text = strValue
                ListViewWizAttrib.Items.Add(objItem)
            End If
        End While
        ' 'WizSetg=Y;N;Y;' splits into WizSetg, Y, N, Y and an empty element, so indices 1 to 3
        ' are CAD, e-mail and close-after-save. A value other than Y or N leaves that box as it
        ' was.
        strTemp = MainForm1.usrWizSetting
        strArray = strTemp.Split(Delimiters)
        If strArray(1) = "Y" Then
            CheckBoxCAD.Checked = True
        ElseIf strArray(1) = "N" Then
            CheckBoxCAD.Checked = False
        End If
        If strArray(2) = "Y" Then
            CheckBoxWizEmail.Checked = True
        ElseIf strArray(2) = "N" Then
            CheckBoxWizEmail.Checked = False
        End If
        If strArray(3) = "Y" Then
            CheckBoxWizCloseAfterSave.Checked = True
        ElseIf strArray(3) = "N" Then
            CheckBoxWizCloseAfterSave.Checked = False
        End If
        ' The form is shown at this point, before the library, CAD-type and draw fields below are
        ' filled.
        Me.Show()

        strTemp = MainForm1.usrWizLibDir
        strArray = strTemp.Split(Delimiters)
        ' Index 1 is the text between the key's '=' and the next ';' or '=', so a value containing
        ' either character loads only up to it.
        TextBoxLibDir.Text = strArray(1)

        strTemp = MainForm1.usrWizLibName
        strArray = strTemp.Split(Delimiters)
        TextBoxLibName.Text = strArray(1)
        strTemp = MainForm1.usrWizCADName
        strArray = strTemp.Split(Delimiters)
        TextBoxCADFile.Text = strArray(1)

        strTemp = MainForm1.usrWizCADType
        strArray = strTemp.Split(Delimiters)
        Reader = strArray.GetEnumerator
        ' n is not declared in this method, so these loops write to a variable declared outside
        ' it. It ends as the element count minus one: 'WizCADType=PDS' gives n = 1, while a string
        ' with no separator gives n = 0. That falls to None with the CAD box ticked.
        n = -1
        While Reader.MoveNext
            n = n + 1
        End While
        If n > 0 Then
            strValue = strArray(1)
            ' A code selects its button only when the matching license flag is set. An unlicensed
            ' code or an unknown one selects None, including the 'NON' that SaveChanges writes for
            ' None.
            If strValue = "ALL" And MainForm1.AllegroLicense Then
                RadioButtonAllegro.Checked = True
            ElseIf strValue = "BDS" And MainForm1.BoardStationLicense Then
                RadioButtonBoardStation.Checked = True
            ElseIf strValue = "CDS" And MainForm1.CadstarLicense Then
                RadioButtonCADSTAR.Checked = True
            ElseIf strValue = "EXP" And MainForm1.ExpeditionLicense Then
                RadioButtonExpedition.Checked = True
            ElseIf strValue = "ORC" And MainForm1.OrcadLicense Then
                RadioButtonOrCAD.Checked = True
            ElseIf strValue = "PDS" And MainForm1.PADSLicense Then
                RadioButtonPADS.Checked = True
            ElseIf strValue = "PDA" And MainForm1.PadsAsciiLicense Then
                RadioButtonPadsAscii.Checked = True
            ElseIf strValue = "PAN" And MainForm1.PantheonLicense Then
                RadioButtonPantheon.Checked = True
            ElseIf strValue = "PCA" And MainForm1.PCadLicense Then
                RadioButtonPCAD.Checked = True
            ElseIf strValue = "PTL" And MainForm1.ProtelLicense Then
                RadioButtonProtel.Checked = True
            ElseIf strValue = "PUL" And MainForm1.PulsonixLicense Then
                RadioButtonPulsonix.Checked = True
            Else
                RadioButtonNone.Checked = True
            End If
        Else
            RadioButtonNone.Checked = True
            CheckBoxCAD.Checked = True
        End If
        ' After DisableButtons, each CAD button is enabled again by its license flag, but only
        ' when the wizard type is QFP or OptionWizard is set; otherwise they stay as
        ' DisableButtons left them.
        DisableButtons()
        If ModuleWizard.Wizard.W_Type = "QFP" Or MainForm1.OptionWizard Then
            If MainForm1.AllegroLicense Then
                RadioButtonAllegro.Enabled = True
            End If
            If MainForm1.BoardStationLicense Then
                RadioButtonBoardStation.Enabled = True
            End If
            If MainForm1.CadstarLicense Then
                RadioButtonCADSTAR.Enabled = True
            End If
            If MainForm1.ExpeditionLicense Then
                RadioButtonExpedition.Enabled = True
            End If
            If MainForm1.OrcadLicense Then
                RadioButtonOrCAD.Enabled = True
            End If
            If MainForm1.PADSLicense Then
                RadioButtonPADS.Enabled = True
            End If
            If MainForm1.PadsAsciiLicense Then
                RadioButtonPadsAscii.Enabled = True
            End If
            If MainForm1.PantheonLicense Then
                RadioButtonPantheon.Enabled = True
            End If
            If MainForm1.PCadLicense Then
                RadioButtonPCAD.Enabled = True
            End If
            If MainForm1.ProtelLicense Then
                RadioButtonProtel.Enabled = True
            End If
            If MainForm1.PulsonixLicense Then
                RadioButtonPulsonix.Enabled = True
            End If
        End If

        ' 'WizDraw=f;v1;...;v10' splits into the key at 0, the on/off flag at 1 and ten integer
        ' values at 2 to 11, in the order SaveChanges writes them. Elements past 11 are ignored.
        strTemp = MainForm1.usrWizDraw
        strArray = strTemp.Split(Delimiters)
        Reader = strArray.GetEnumerator
        n = -1
        While Reader.MoveNext
            n = n + 1
            ' strArray(n) and Reader.Current are the same element here, since n counts the
            ' MoveNext calls from zero.
            strValue = strArray(n)
            If n = 1 Then 'Skip First "On-Off" Entry
                ' A flag of '0' does not clear the box; it keeps whatever state it already had.
                If (strValue <> "0") Then
                    CheckBoxSettings.Checked = True
                End If
            ElseIf n > 1 Then
                ' Stored values are whole numbers in the units ConvFactor_mm2u produces, and
                ' multiplying by ConvFactor_u2mm turns them back into mm. They load whether or not
                ' the flag is on. CInt of a non-integer element raises an error and jumps to label
                ' 1, so SetDrawSettings is not reached.
                Dim nValue As Integer = CInt(Reader.Current)
                Dim dblValue As Single
                dblValue = (MainForm1.ConvFactor_u2mm * nValue)
                If n = 2 Then
                    usrSilkLine = dblValue
                ElseIf n = 3 Then
                    usrAssyLine = dblValue
                ElseIf n = 4 Then
                    usrCYLine = dblValue
                ElseIf n = 5 Then
                    usr3DLine = dblValue
                ElseIf n = 6 Then
                    usrSilkTextW = dblValue
                ElseIf n = 7 Then
                    usrSilkTextH = dblValue
                ElseIf n = 8 Then
                    usrAssyTextW = dblValue
                ElseIf n = 9 Then
                    usrAssyTextH = dblValue
                ElseIf n = 10 Then
                    usrSMPad = dblValue
                ElseIf n = 11 Then
                    usrPMPad = dblValue
                End If
            End If
        End While
        SetDrawSettings()
        ' Errors from here on are ignored, so a failure to move focus does not show the load
        ' message.
        On Error Resume Next
        TextBoxLibDir.Select()

        Exit Sub
1:
        ' Reached only through On Error GoTo 1. The steps after the failing one never ran, so
        ' controls can hold a mix of new and previous values.
        MsgBox("Error loading preference settings for user profile: " & vbCrLf & LabelUserProfile.Text, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Nothing is written when CheckInputs leaves BadInput set. The Save button is disabled only
    ''' after the inputs pass.
    ''' </summary>
    Public Sub SaveChanges()
        Call CheckInputs()
        If BadInput Then
            Exit Sub
        End If
        ToolBarButtonSave.Enabled = False
        Dim n As Integer
        Dim strTemp As String
        Dim objItem As New ListViewItem

        strTemp = "WizAttrib="
        ' Rows whose text ends in COMPONENT, PROCESS or LAND, in any case, are not written, so a
        ' user attribute such as 'Pad Land' is dropped as well. Each kept row is prefixed ';',
        ' plus '.' when checked. Description checked with Value unchecked gives
        ' 'WizAttrib=;.Description;Value'.
        For n = 0 To ListViewWizAttrib.Items.Count - 1
            objItem = (ListViewWizAttrib.Items.Item(n))
            If Not objItem.Text.ToUpper.EndsWith("COMPONENT") And Not objItem.Text.ToUpper.EndsWith("PROCESS") And Not objItem.Text.ToUpper.EndsWith("LAND") Then
                strTemp = strTemp + ";"
                If objItem.Checked = True Then
                    strTemp = strTemp + "."
                End If
                strTemp = strTemp + objItem.Text
            End If
        Next
        ' That example becomes 'WizAttrib=.Description;Value', the form UpdateWizPref splits after
        ' removing the key.
        strTemp = strTemp.Replace("WizAttrib=;", "WizAttrib=") 'For Blank Start Line
        MainForm1.usrWizAttrib = strTemp
        ' The trailing ';' after the third flag leaves an empty fourth element on reload;
        ' UpdateWizPref reads only indices 1 to 3.
        strTemp = "WizSetg="
        If CheckBoxCAD.Checked Then
            strTemp = strTemp + "Y;"
        Else
            strTemp = strTemp + "N;"
        End If
        If CheckBoxWizEmail.Checked Then
            strTemp = strTemp + "Y;"
        Else
            strTemp = strTemp + "N;"
        End If
        If CheckBoxWizCloseAfterSave.Checked Then
            strTemp = strTemp + "Y;"
        Else
            strTemp = strTemp + "N;"
        End If
        MainForm1.usrWizSetting = strTemp

        ' Text is appended exactly as typed; UpdateWizPref later reads it back as element 1 of the
        ' split.
        MainForm1.usrWizLibDir = "WizLibDir=" + TextBoxLibDir.Text
        MainForm1.usrWizLibName = "WizLibNam=" + TextBoxLibName.Text
        MainForm1.usrWizCADName = "WizCADNam=" + TextBoxCADFile.Text

        ' Only the selected CAD type writes usrWizCADType and its own option string; option
        ' strings for other types keep their earlier values. The CADSTAR, OrCAD, Protel and
        ' Pulsonix branches write nothing, so the previously stored type stays and is what
        ' UpdateWizPref reloads.
        strTemp = "WizCADType="
        If RadioButtonAllegro.Checked Then
            MainForm1.usrWizCADType = strTemp + "ALL"
            strTemp = "WizALL="
            ' If no version button is checked the string is just 'WizALL='.
            If RadioButtonAllV152.Checked Then
                strTemp = strTemp + "V152"
            ElseIf RadioButtonAllV151.Checked Then
                strTemp = strTemp + "V151"
            ElseIf RadioButtonAllV150.Checked Then
                strTemp = strTemp + "V150"
            ElseIf RadioButtonAllV142.Checked Then
                strTemp = strTemp + "V142"
            ElseIf RadioButtonAllV141.Checked Then
                strTemp = strTemp + "V141"
            ElseIf RadioButtonAllV140.Checked Then
                strTemp = strTemp + "V140"
            End If
            MainForm1.usrWizAllegro = strTemp
        ElseIf RadioButtonBoardStation.Checked Then
            MainForm1.usrWizCADType = strTemp + "BDS"
            strTemp = "WizBRDSTA="
            ' SelectedIndex is -1 when nothing is chosen, which is written as '-1'.
            MainForm1.usrWizBoardSta = strTemp + ComboBoxLayersBoardsta.SelectedIndex.ToString("0")
        ElseIf RadioButtonCADSTAR.Checked Then
            'Do nothing yet
        ElseIf RadioButtonExpedition.Checked Then
            MainForm1.usrWizCADType = strTemp + "EXP"
        ElseIf RadioButtonOrCAD.Checked Then
            'Do nothing yet
        ElseIf RadioButtonPADS.Checked Or RadioButtonPadsAscii.Checked Then 'Standard ASCII Format
            If RadioButtonPADS.Checked Then
                strTemp = strTemp + "PDS"
            Else
                strTemp = strTemp + "PDA"
            End If
            MainForm1.usrWizCADType = strTemp
            ' Fields go in the order silk, courtyard, 3D, assembly, solder mask and paste layer.
            ' Then come the auto/manual, part and decal flags and the version, e.g.
            ' 'WizPADS=26;20;1;27;25;21;A;T;F;V50'. With no version button checked the string ends
            ' in ';'.
            strTemp = "WizPADS=" + TextBoxSilkLayer.Text & ";" + TextBoxCYLayer.Text & ";" + TextBox3DLayer.Text & ";" + _
                TextBoxAssyLayer.Text & ";" + TextBoxSMaskLayer.Text & ";" + TextBoxPasteLayer.Text + ";"
            If RadioButtonPadsAutoGen.Checked Then
                strTemp = strTemp + "A;"
            Else
                strTemp = strTemp + "M;"
            End If
            If CheckBoxPadsCreatePart.Checked Then
                strTemp = strTemp + "T;"
            Else
                strTemp = strTemp + "F;"
            End If
            If CheckBoxPadsCreateDecal.Checked Then
                strTemp = strTemp + "T;"
            Else
                strTemp = strTemp + "F;"
            End If
            If RadioButtonPadsV5.Checked Then
                strTemp = strTemp + "V50"
            ElseIf RadioButtonPadsV4.Checked Then
                strTemp = strTemp + "V40"
            ElseIf RadioButtonPadsV35.Checked Then
                strTemp = strTemp + "V35"
            ElseIf RadioButtonPadsV3.Checked Then
                strTemp = strTemp + "V30"
            End If
            MainForm1.usrWizPADS = strTemp
        ElseIf RadioButtonPantheon.Checked Then
            MainForm1.usrWizCADType = strTemp + "PAN"
            strTemp = "WizPNTHN="
            If CheckBoxPanPadstacks.Checked Then
                strTemp = strTemp + "T"
            Else
                strTemp = strTemp + "F"
            End If
            MainForm1.usrWizPantheon = strTemp
        ElseIf RadioButtonPCAD.Checked Then
            MainForm1.usrWizCADType = strTemp + "PCA"
            strTemp = "WizPCAD="
            ' Any state other than the 2002 button, including no button checked, stores V2004.
            If RadioButtonPCAD02.Checked Then
                strTemp = strTemp + "V2002"
            Else
                strTemp = strTemp + "V2004"
            End If
            MainForm1.usrWizPCad = strTemp
        ElseIf RadioButtonProtel.Checked Then
            'Do nothing yet
        ElseIf RadioButtonPulsonix.Checked Then
            'Do nothing yet
        Else
            ' 'NON' matches none of the codes UpdateWizPref tests, so it reloads as None.
            MainForm1.usrWizCADType = strTemp + "NON"
        End If
        ' When the box is off, the usr fields keep their current values and are still written,
        ' only with flag 0. When it is on, CheckInputs has already confirmed each box passes
        ' IsNumeric, so CDbl is expected to succeed.
        If CheckBoxSettings.Checked Then 'Draw Settings
            strTemp = "WizDraw=1"
            usrSilkLine = CDbl(TextBoxSilkLine.Text)
            usrAssyLine = CDbl(TextBoxAssyLine.Text)
            usrCYLine = CDbl(TextBoxCYLine.Text)
            usr3DLine = CDbl(TextBox3DLine.Text)
            usrSilkTextW = CDbl(TextBoxSilkTextW.Text)
            usrSilkTextH = CDbl(TextBoxSilkTextH.Text)
            usrAssyTextW = CDbl(TextBoxAssyTextW.Text)
            usrAssyTextH = CDbl(TextBoxAssyTextH.Text)
            usrSMPad = CDbl(TextBoxSMaskPad.Text)
            usrPMPad = CDbl(TextBoxPMaskPad.Text)
        Else
            strTemp = "WizDraw=0"
        End If
        ' Each mm value is scaled by ConvFactor_mm2u and rounded to a whole number by format '0',
        ' so finer precision is lost. With a factor of 100, for instance, 0.254 is stored as '25'
        ' and reloads as 0.25. The order here must match the n = 2 to 11 order in UpdateWizPref.
        MainForm1.usrWizDraw = strTemp + ";" + _
        (MainForm1.ConvFactor_mm2u * usrSilkLine).ToString("0") + ";" + (MainForm1.ConvFactor_mm2u * usrAssyLine).ToString("0") + ";" + _
        (MainForm1.ConvFactor_mm2u * usrCYLine).ToString("0") + ";" + (MainForm1.ConvFactor_mm2u * usr3DLine).ToString("0") + ";" + _
        (MainForm1.ConvFactor_mm2u * usrSilkTextW).ToString("0") + ";" + (MainForm1.ConvFactor_mm2u * usrSilkTextH).ToString("0") + ";" + _
        (MainForm1.ConvFactor_mm2u * usrAssyTextW).ToString("0") + ";" + (MainForm1.ConvFactor_mm2u * usrAssyTextH).ToString("0") + ";" + _
        (MainForm1.ConvFactor_mm2u * usrSMPad).ToString("0") + ";" + (MainForm1.ConvFactor_mm2u * usrPMPad).ToString("0")

        ' Every string this method builds is complete before the event is raised, so handlers read
        ' the new values. Reloading afterwards makes the form show exactly what was stored,
        ' including rounded draw values.
        RaiseEvent WizPrefSave()
        EnableSave = False
        UpdateWizPref()
        EnableSave = True
    End Sub

    ''' <summary>
    ''' Sets BadInput. Every early exit shows one message, selects the offending box and leaves
    ''' BadInput True; only a full pass clears it. With None selected only the draw settings are checked.
    ''' </summary>
    Public Sub CheckInputs()
        BadInput = True
        ' bFilter is True only for PADS and PADS ASCII, the two types whose layer boxes
        ' SaveChanges writes; every other branch sets False.
        Dim bFilter As Boolean
        If RadioButtonAllegro.Checked Then
            bFilter = False
        ElseIf RadioButtonBoardStation.Checked Then
            bFilter = False
        ElseIf RadioButtonPADS.Checked Or RadioButtonPadsAscii.Checked Then 'Standard ASCII Format
            bFilter = True
        ElseIf RadioButtonPantheon.Checked Then
            bFilter = False
        Else
            bFilter = False
        End If
        ' Library fields must be non-empty only when a CAD type is chosen and the library panel is
        ' visible. The message comes from MessageValidNumber, so it reads 'Invalid entry for
        ' Library Directory'.
        If Not RadioButtonNone.Checked Then
            If PanelLibrary.Visible Then
                If TextBoxLibDir.Text = "" Then
                    strMessage = "Library Directory"
                    MessageValidNumber()
                    TextBoxLibDir.Select()
                    Exit Sub
                End If
                If TextBoxLibName.Text = "" Then
                    strMessage = "Library Name"
                    MessageValidNumber()
                    TextBoxLibName.Select()
                    Exit Sub
                End If
            End If
        End If
            ' The draw boxes are checked in this order, which differs from the storage order, so
            ' the first failing box in this sequence is the one reported. IsNumeric only shows the
            ' text converts; zero or negative values pass.
            If CheckBoxSettings.Checked Then
                If Not IsNumeric(TextBoxSilkLine.Text) Then
                    strMessage = "Silkscreen Line Width"
                    MessageValidNumber()
                    ' SelectAll before Select highlights the rejected text, so typing replaces it.
                    TextBoxSilkLine.SelectAll()
                    TextBoxSilkLine.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxAssyLine.Text) Then
                    strMessage = "Assembly Line Width"
                    MessageValidNumber()
                    TextBoxAssyLine.SelectAll()
                    TextBoxAssyLine.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxCYLine.Text) Then
                    strMessage = "Courtyard Line Width"
                    MessageValidNumber()
                    TextBoxCYLine.SelectAll()
                    TextBoxCYLine.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBox3DLine.Text) Then
                    strMessage = "3D Line Width"
                    MessageValidNumber()
                    TextBox3DLine.SelectAll()
                    TextBox3DLine.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxSMaskPad.Text) Then
                    strMessage = "Soldermask Pad"
                    MessageValidNumber()
                    TextBoxSMaskPad.SelectAll()
                    TextBoxSMaskPad.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxPMaskPad.Text) Then
                    strMessage = "Pastemask Pad"
                    MessageValidNumber()
                    TextBoxPMaskPad.SelectAll()
                    TextBoxPMaskPad.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxSilkTextW.Text) Then
                    strMessage = "Silkscreen Text Width"
                    MessageValidNumber()
                    TextBoxSilkTextW.SelectAll()
                    TextBoxSilkTextW.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxSilkTextH.Text) Then
                    strMessage = "Silkscreen Text Height"
                    MessageValidNumber()
                    TextBoxSilkTextH.SelectAll()
                    TextBoxSilkTextH.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxAssyTextW.Text) Then
                    strMessage = "Assembly Text Width"
                    MessageValidNumber()
                    TextBoxAssyTextW.SelectAll()
                    TextBoxAssyTextW.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxAssyTextH.Text) Then
                    strMessage = "Assembly Text Height"
                    MessageValidNumber()
                    TextBoxAssyTextH.SelectAll()
                    TextBoxAssyTextH.Select()
                    Exit Sub
                End If
            End If
        If Not RadioButtonNone.Checked Then
            ' Layer boxes must pass IsNumeric here, although SaveChanges stores their text
            ' unchanged.
            If bFilter Then
                If Not IsNumeric(TextBoxSilkLayer.Text) Then
                    strMessage = "Silkscreen Layer"
                    MessageValidNumber()
                    TextBoxSilkLayer.SelectAll()
                    TextBoxSilkLayer.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxCYLayer.Text) Then
                    strMessage = "Courtyard Layer"
                    MessageValidNumber()
                    TextBoxCYLayer.SelectAll()
                    TextBoxCYLayer.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBox3DLayer.Text) Then
                    strMessage = "Outline Layer"
                    MessageValidNumber()
                    TextBox3DLayer.SelectAll()
                    TextBox3DLayer.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxAssyLayer.Text) Then
                    strMessage = "Assembly Layer"
                    MessageValidNumber()
                    TextBoxAssyLayer.SelectAll()
                    TextBoxAssyLayer.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxSMaskLayer.Text) Then
                    strMessage = "Solder Mask Layer"
                    MessageValidNumber()
                    TextBoxSMaskLayer.SelectAll()
                    TextBoxSMaskLayer.Select()
                    Exit Sub
                End If
                If Not IsNumeric(TextBoxPasteLayer.Text) Then
                    strMessage = "Paste Mask Layer"
                    MessageValidNumber()
                    TextBoxPasteLayer.SelectAll()
                    TextBoxPasteLayer.Select()
                    Exit Sub
                End If
            End If
        End If
        BadInput = False
    End Sub

    ''' <summary>
    ''' Reads the strMessage field, so every caller sets it first. The same wording is used for
    ''' empty and non-numeric entries.
    ''' </summary>
    Public Sub MessageValidNumber()
        MsgBox("Invalid entry for " & strMessage & ".  Changes not Saved", MsgBoxStyle.Critical)
    End Sub
End Class

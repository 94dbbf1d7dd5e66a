' Collects the form's settings into the shared Wizard object and module-level fields, builds a
' converter configuration text for the chosen target, and then either stores the choices for a
' batch run or generates the part and decal at once. ButtonCreate_Click is the entry point: it
' validates through CheckInputs, copies widths and layer numbers into Wizard, and fills txtCFG,
' CfgFilename, Arguments and exeFile for the selected target. In direct mode it then calls
' CreatePart, CreateDecal and Translate in that order. CreatePart and CreateDecal report failure
' through the shared FatalError flag, and each later step runs only if the earlier one left it
' False.
Option Strict Off
Option Explicit On

Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

    Private Sub ButtonCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreate.Click
        ' Holds the assembly-layer row that is spliced into the tabbed layer-mapping config; its
        ' default uses the fixed name ASSEMBLY_TOP, and one target branch replaces it with
        ' txtBoardStaAssyLayer.
        Dim TextLine As String

        ' With no target chosen and the CAD box unchecked, nothing would be produced in either
        ' batch or direct mode, so the handler stops before touching any state.
        If RadioButtonNone.Checked = True And CheckBoxCAD.Checked = False Then
            MsgBox("Nothing to do.", MsgBoxStyle.Information)
            Exit Sub
        End If

        If RadioButtonNone.Checked = False Then
            ' CheckInputs is expected to set InputOK; when it is False the handler returns before
            ' Wizard is modified, so failed validation changes nothing.
            Call CheckInputs()
            If InputOK = False Then Exit Sub
            ' UseDfltSettings is the inverse of the checkbox: a checked box means custom settings,
            ' so defaults are off.
            If CheckBoxSettings.Checked = True Then UseDfltSettings = False Else UseDfltSettings = True

            ' Widths and mask offsets are parsed with CDbl and rounded to three decimals, so
            ' "0.12345" becomes 0.123; CDbl raises an exception on text it cannot convert, and
            ' nothing here catches it.
            Wizard.SilkLineWidth = System.Math.Round(CDbl(TextBoxSilkLine.Text), 3)
            Wizard.CYLineWidth = System.Math.Round(CDbl(TextBoxCYLine.Text), 3)
            Wizard.AsyLineWidth = System.Math.Round(CDbl(TextBoxAssyLine.Text), 3)
            Wizard.OutlineWidth = System.Math.Round(CDbl(TextBox3DLine.Text), 3)
            Wizard.SMaskOverUnder = System.Math.Round(CDbl(TextBoxSMaskPad.Text), 3)
            Wizard.PMaskOverUnder = System.Math.Round(CDbl(TextBoxPMaskPad.Text), 3)
            Wizard.SilkTextW = System.Math.Round(CDbl(TextBoxSilkTextW.Text), 3)
            Wizard.SilkTextH = System.Math.Round(CDbl(TextBoxSilkTextH.Text), 3)
            ' Assembly text size is read only in interactive mode; in batch mode Wizard keeps the
            ' AssyTextW and AssyTextH values it already held.
            If MainForm1.BuildBatch = False Then
                Wizard.AssyTextW = System.Math.Round(CDbl(TextBoxAssyTextW.Text), 3)
                Wizard.AssyTextH = System.Math.Round(CDbl(TextBoxAssyTextH.Text), 3)
            End If
            ' CInt uses banker's rounding, so "21.5" becomes 22. The same text boxes are pasted
            ' verbatim into txtCFG below, which means the config carries the raw text while Wizard
            ' holds the converted integer.
            Wizard.SilkscreenLayer = CInt(TextBoxSilkLayer.Text)
            Wizard.CourtyardLayer = CInt(TextBoxCYLayer.Text)
            Wizard.OutlineLayer = CInt(TextBox3DLayer.Text)
            Wizard.AssemblyLayer = CInt(TextBoxAssyLayer.Text)
            Wizard.SoldermaskLayer = CInt(TextBoxSMaskLayer.Text)
            Wizard.PastemaskLayer = CInt(TextBoxPasteLayer.Text)

            PartName = TextBoxPartName.Text
            ' When the decal-name box is hidden, the decal takes the part name, so DecalName and
            ' DecalDFile follow it.
            If TextBoxDecalName.Visible = False Then TextBoxDecalName.Text = PartName

            DecalName = TextBoxDecalName.Text
            ' PartPFile and DecalDFile are bare file names here; in batch mode they are later
            ' combined with the library directory.
            PartPFile = TextBoxPartName.Text & ".p"
            DecalDFile = TextBoxDecalName.Text & ".d"
            LibDirectory = TextBoxLibDir.Text
            LibraryName = TextBoxLibName.Text
            ' The generated part and decal are always written to the fixed names part.p and
            ' decal.d in the plugin folder, and these are the paths the converter config lists as
            ' sources, whatever the part is named.
            PartFilename = IO.Path.Combine(MainForm1.WizPluginPath, "part.p")
            DecalFilename = IO.Path.Combine(MainForm1.WizPluginPath, "decal.d")

            ' Reset on every click; only the tabbed-config branch below sets it True.
            UseRSI = False
            ' The three version parts are joined and the "Version " prefix is removed, so "Version
            ' 3.1", "a" and "" give "3.1a".
            ZENVEREXVersion = MainForm1.Version & MainForm1.Build & MainForm1.Variation
            ZENVEREXVersion = ZENVEREXVersion.Replace("Version ", "")

            ' These three targets share one tabbed layer-mapping config. Each branch writes only
            ' the header, ending inside the opening quote of the .PCBLIBVER value, and the common
            ' tail that follows closes that quote with Chr(34).
            If RadioButtonAllegro.Checked = True Or RadioButtonBoardStation.Checked = True Or RadioButtonExpedition.Checked = True Then
                TextLine = ".ASSEMBLY" & vbTab & TextBoxAssyLayer.Text & vbTab & "ASSEMBLY_TOP" & vbNewLine
                ' Version buttons are tested from newest to oldest; if none of the listed ones is
                ' checked, the lowest version string is used.
                If RadioButtonAllegro.Checked = True Then
                    If RadioButtonAllV152.Checked Then
                        TargetSystem = "ALLEGRO 15.2"
                    ElseIf RadioButtonAllV151.Checked Then
                        TargetSystem = "ALLEGRO 15.1"
                    ElseIf RadioButtonallV150.Checked Then
                        TargetSystem = "ALLEGRO 15.0"
                    ElseIf RadioButtonAllV142.Checked Then
                        TargetSystem = "ALLEGRO 14.2"
                    ElseIf RadioButtonAllV141.Checked Then
                        TargetSystem = "ALLEGRO 14.1"
                    Else
                        TargetSystem = "ALLEGRO 14.0"
                    End If
                    txtCFG = ";ConversionGoFile for " & PartName & " to Allegro" & vbNewLine _
                            & ".LICENSE " & Chr(34) & TargetSystem & Chr(34) _
                            & " " & Chr(34) & "Sample Footprint Works" & Chr(34) & " " _
                            & Chr(34) & "ALLEGRO_LICENSE_CODE" & Chr(34) _
                            & vbNewLine & ".PCBLIBVER " & Chr(34) & ZENVEREXVersion
                ElseIf RadioButtonBoardStation.Checked = True Then
                    TargetSystem = "BOARDSTATION"
                    txtCFG = ";ConversionGoFile for " & PartName & " to Boardstation" & vbNewLine _
                            & ".LICENSE " & Chr(34) & TargetSystem & Chr(34) & " " _
                            & Chr(34) & "Sample Footprint Works" & Chr(34) & " " _
                            & Chr(34) & "BOARDSTATION_LICENSE_CODE" & Chr(34) _
                            & vbNewLine & ".PCBLIBVER " & Chr(34) & ZENVEREXVersion
                    ' This target replaces the default assembly row with its own target layer
                    ' name.
                    TextLine = ".ASSEMBLY" & vbTab & TextBoxAssyLayer.Text & vbTab & txtBoardStaAssyLayer & vbNewLine
                ElseIf RadioButtonCADSTAR.Checked = True Then

                    TargetSystem = "CADSTAR"
                    txtCFG = "pSource " & PartFilename & vbNewLine _
                            & "dSource " & DecalFilename & vbNewLine _
                            & "LibDir " & TextBoxLibDir.Text & vbNewLine
                    txtCFG = txtCFG & vbNewLine _
                            & "Layers " & TextBoxSilkLayer.Text & " " _
                            & TextBoxAssyLayer.Text & " " _
                            & TextBoxCYLayer.Text & " " _
                            & TextBox3DLayer.Text & " " _
                            & TextBoxSMaskLayer.Text & " " _
                            & TextBoxPasteLayer.Text

                    CfgFilename = MainForm1.WizPluginPath & "\PCBLPCNV.CGF"
                    Arguments = CfgFilename
                    sSecretKey = CadstarKey
                    exeFile = "\CSTRCNV.exe"

                ElseIf RadioButtonExpedition.Checked = True Then
                    TargetSystem = "EXPEDITION"
                    txtCFG = ";ConversionGoFile for " & PartName & " to Expedition" & vbNewLine _
                            & ".LICENSE " & Chr(34) & TargetSystem & Chr(34) & " " _
                            & Chr(34) & "Sample Footprint Works" & Chr(34) & " " _
                            & Chr(34) & "EXPEDITION_LICENSE_CODE" & Chr(34) _
                            & vbNewLine & ".PCBLIBVER " & Chr(34) & ZENVEREXVersion
                End If

                ' Common tail: it closes the version quote, then lists the target path, the decal
                ' and part sources, and one row per layer as keyword, tabs, raw layer text and
                ' fixed target name. The bottom soldermask row uses the literal layer 28 instead
                ' of a text box, and an extra blank line precedes the soldermask rows.
                txtCFG = txtCFG _
                            & Chr(34) & vbNewLine & ".TARGET_PATH " _
                            & Chr(34) & LibDirectory & Chr(34) _
                            & vbNewLine & ";" & vbNewLine _
                            & ".DECAL " & Chr(34) _
                            & DecalFilename & Chr(34) _
                            & vbNewLine & ".PART " & Chr(34) _
                            & PartFilename & Chr(34) _
                            & vbNewLine & ";" & vbNewLine & ".SILKSCREEN" _
                            & vbTab & vbTab & vbTab & TextBoxSilkLayer.Text & vbTab _
                            & "SILKSCREEN_TOP" & vbNewLine _
                            & ".COURTYARD" & vbTab & vbTab & vbTab & TextBoxCYLayer.Text & vbTab _
                            & "PLACE_BOUND_TOP" & vbNewLine _
                            & ".3D_OUTLINE" & vbTab & vbTab & vbTab & TextBox3DLayer.Text & vbTab _
                            & "DISPLAY_TOP" & vbNewLine _
                            & TextLine _
                            & vbNewLine & ".SOLDERMASK_TOP" & vbTab & vbTab _
                            & TextBoxSMaskLayer.Text & vbTab _
                            & "SOLDERMASK_TOP" & vbNewLine _
                            & ".SOLDERMASK_BOTTOM" & vbTab & "28" & vbTab _
                            & "SOLDERMASK_BOTTOM" & vbNewLine _
                            & ".PASTEMASK" & vbTab & vbTab & vbTab & TextBoxPasteLayer.Text & vbTab _
                            & "PASTEMASK_TOP" & vbNewLine & ";" _
                            & vbNewLine & "; END"
                ' All tabbed-config targets share this file name and executable. The path in
                ' Arguments is quoted so that a path containing spaces stays one argument, while
                ' the other targets pass the path unquoted.
                CfgFilename = MainForm1.WizPluginPath & "\RSICNV.CGF"
                Arguments = Chr(34) & CfgFilename & Chr(34)
                sSecretKey = RSIKey
                exeFile = "\RSICNV.exe"
                UseRSI = True
            ElseIf RadioButtonCADSTAR.Checked = True Then
                TargetSystem = "CADSTAR"
                ' This target uses a space-separated key/value format: source files, library
                ' directory, an Option line with no value, then the layer numbers in the order
                ' silkscreen, assembly, courtyard, 3D, soldermask, paste.
                txtCFG = "pSource " & PartFilename & vbNewLine _
                        & "dSource " & DecalFilename & vbNewLine _
                        & "LibDir " & TextBoxLibDir.Text & vbNewLine
                txtOption = "Option "

                txtCFG = txtCFG & txtOption _
                        & vbNewLine & "Layers " & TextBoxSilkLayer.Text & " " _
                        & TextBoxAssyLayer.Text & " " _
                        & TextBoxCYLayer.Text & " " _
                        & TextBox3DLayer.Text & " " _
                        & TextBoxSMaskLayer.Text & " " _
                        & TextBoxPasteLayer.Text

                CfgFilename = MainForm1.WizPluginPath & "\PCBLPCNV.CGF"
                Arguments = CfgFilename
                sSecretKey = CadstarKey
                exeFile = "\CSTRCNV.exe"

            ElseIf RadioButtonOrCAD.Checked = True Then
                TargetSystem = "ORCAD"
            ElseIf RadioButtonPADS.Checked = True Or RadioButtonPadsAscii.Checked = True Then
                TargetSystem = "PADS"
                ' Both of these radio buttons share the source list, library name and output file
                ' names; only the Option line differs.
                txtCFG = "pSource " & PartFilename & vbNewLine _
                        & "dSource " & DecalFilename & vbNewLine _
                        & "LibDir " & TextBoxLibDir.Text & vbNewLine _
                        & "LibName " & TextBoxLibName.Text & vbNewLine _
                        & "pFile " & TextBoxPartName.Text & ".p" & vbNewLine _
                        & "dFile " & TextBoxDecalName.Text & ".d" & vbNewLine
                ' The Option line holds three numbers: 1 or 0 for auto-generation; 2 for part and
                ' decal, 1 for decal only or 0 otherwise; and a literal 3. Auto-generation with
                ' decal only gives "Option  1 1 3", with a double space because the prefix already
                ' ends in a space.
                If RadioButtonPADS.Checked = True Then
                    TargetSystem = "PADS"
                    txtOption = "Option "
                    If RadioButtonPadsAutoGen.Checked = True Then txtOption = txtOption & " 1" Else txtOption = txtOption & " 0"
                    If CheckBoxPadsCreatePart.Checked = True And CheckBoxPadsCreateDecal.Checked = True Then
                        txtOption = txtOption & " 2"
                    ElseIf CheckBoxPadsCreateDecal.Checked = True Then
                        txtOption = txtOption & " 1"
                    Else
                        txtOption = txtOption & " 0"
                    End If
                    txtOption = txtOption & " 3"
                Else
                    ' The ASCII variant starts from "Option 2 2" and appends 0 to 3 by version; if
                    ' no version button is checked, the line stays "Option 2 2".
                    txtOption = "Option 2 2"
                    If RadioButtonPadsV3.Checked = True Then
                        txtOption = txtOption & " 0"
                    ElseIf RadioButtonPadsV35.Checked = True Then
                        txtOption = txtOption & " 1"
                    ElseIf RadioButtonPadsV4.Checked = True Then
                        txtOption = txtOption & " 2"
                    ElseIf RadioButtonPadsV5.Checked = True Then
                        txtOption = txtOption & " 3"
                    End If
                End If
                txtCFG = txtCFG & txtOption
                CfgFilename = MainForm1.WizPluginPath & "\PCBLPCNV.CGF"
                Arguments = CfgFilename
                sSecretKey = PADSKey
                exeFile = "\PADSCNV.exe"
            ElseIf RadioButtonPantheon.Checked = True Then
                TargetSystem = "PANTHEON"
                txtCFG = "pSource " & PartFilename & vbNewLine _
                        & "dSource " & DecalFilename & vbNewLine _
                        & "LibDir " & TextBoxLibDir.Text & vbNewLine
                txtOption = "Option "
                ' Option is 1 when the padstack box is checked and 0 otherwise, with no space
                ' after the keyword.
                If CheckBoxPanPadstacks.Checked = True Then txtOption = txtOption & "1" Else txtOption = txtOption & "0"

                txtCFG = txtCFG & txtOption _
                            & vbNewLine & "Layers " & TextBoxSilkLayer.Text & " " _
                            & TextBoxAssyLayer.Text & " " _
                            & TextBoxCYLayer.Text & " " _
                            & TextBox3DLayer.Text & " " _
                            & TextBoxSMaskLayer.Text & " " _
                            & TextBoxPasteLayer.Text

                CfgFilename = MainForm1.WizPluginPath & "\PCBLPCNV.CGF"
                Arguments = CfgFilename
                sSecretKey = PantheonKey
                exeFile = "\PANCNV.exe"

            ElseIf RadioButtonPCAD.Checked = True Then
                TargetSystem = "PCAD"
                txtCFG = "pSource " & PartFilename & vbNewLine _
                  & "dSource " & DecalFilename & vbNewLine _
                  & "LibDir " & TextBoxLibDir.Text & vbNewLine
                txtOption = "Option "
                ' Option is 0 for the PCAD02 button and 1 for any other choice.
                If RadioButtonPCAD02.Checked = True Then txtOption = txtOption & "0" Else txtOption = txtOption & "1"
                txtCFG = txtCFG & txtOption _
                            & vbNewLine & "Layers " & TextBoxSilkLayer.Text & " " _
                            & TextBoxAssyLayer.Text & " " _
                            & TextBoxCYLayer.Text & " " _
                            & TextBox3DLayer.Text & " " _
                            & TextBoxSMaskLayer.Text & " " _
                            & TextBoxPasteLayer.Text
                CfgFilename = MainForm1.WizPluginPath & "\PCBLPCNV.CGF"
                Arguments = CfgFilename
                sSecretKey = PCADKey
                exeFile = "\PCADCNV.exe"

            ElseIf RadioButtonProtel.Checked = True Then
                TargetSystem = "PROTEL"
            ElseIf RadioButtonPulsonix.Checked = True Then
                TargetSystem = "PULSONIX"
            Else
                ' When no listed target is checked, TargetSystem is left empty.
                TargetSystem = ""
            End If
        End If
        ' Batch mode generates nothing here: it records file names made absolute under the library
        ' directory, the CAD file and the target, and then closes the form for the caller to read.
        If MainForm1.BuildBatch = True Then
            If RadioButtonNone.Checked = False Then
                PartPFile = IO.Path.Combine(TextBoxLibDir.Text, PartPFile)
                DecalDFile = IO.Path.Combine(TextBoxLibDir.Text, DecalDFile)
            Else
                ' With no target, TargetSystem is cleared so the batch entry carries no
                ' conversion.
                TargetSystem = ""
            End If

            If CheckBoxCAD.Checked = True Then
                ' CADFilename is empty whenever the CAD update is off, so the batch entry records
                ' no CAD file.
                CADFilename = TextBoxCADFile.Text
            Else
                CADFilename = ""
            End If
            ' SaveBatch tells the caller whether this batch entry should be stored.
            If RadioButtonNone.Checked = True And CheckBoxCAD.Checked = False Then MainForm1.SaveBatch = False Else MainForm1.SaveBatch = True
            Me.Close()
        Else
            ' Direct mode: part, then decal, then translation. A failure in either generator
            ' leaves FatalError True and returns before Translate and the CAD update.
            If RadioButtonNone.Checked = False Then
                Call CreatePart()
                If FatalError = True Then Exit Sub
                ' The decal name is copied into Wizard again before CreateDecal, even though
                ' CreatePart has already set it.
                Wizard.AsciiDecalName = TextBoxDecalName.Text
                Call CreateDecal()
                If FatalError = True Then Exit Sub
                Call Translate()
            End If

            ' The CAD update also runs when no target was selected, because that path skips
            ' generation entirely.
            If CheckBoxCAD.Checked = True Then Call UpdatePFile()

            ' The form stays open after saving unless this box is checked.
            If CheckBoxWizCloseAfterSave.Checked = True Then Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Copies the names and checked attributes into Wizard, builds the part text and reports the
    ''' outcome through FatalError; any exception is shown in a message box instead of being raised
    ''' to the caller.
    ''' </summary>
    Public Sub CreatePart()

        Dim LI As ListViewItem
        Dim x As Integer

        Try

            Wizard.AsciiPartName = TextBoxPartName.Text
            Wizard.AsciiDecalName = TextBoxDecalName.Text

            ' The counter starts at 1 and is incremented before each store, so the first checked
            ' row lands at index 2. The arrays are resized to exactly NoAttributes each time while
            ' keeping earlier entries, so two checked rows give an upper bound of 3 with entries
            ' at 2 and 3.
            Wizard.NoAttributes = 1

            For x = 0 To ListView1.Items.Count - 1

                LI = ListView1.Items(x)

                ' Only checked rows with a second column count, because SubItems(0) is the row
                ' itself: the row text is the attribute name and SubItems(1) is its value.
                If LI.Checked = True And LI.SubItems.Count > 1 Then
                    Wizard.NoAttributes = Wizard.NoAttributes + 1
                    ReDim Preserve Wizard.Attributes(Wizard.NoAttributes)
                    ReDim Preserve Wizard.Values(Wizard.NoAttributes)

                    Wizard.Attributes(Wizard.NoAttributes) = LI.Text
                    Wizard.Values(Wizard.NoAttributes) = LI.SubItems(1).Text
                End If

            Next

            Wizard.UpdatePart()
            ' The part text is the header, the generated body and the *END* terminator, in that
            ' order.
            txtPartType = Wizard.PartTypeFileHeader & Wizard.txtPartType & "*END*"
            FatalError = False
        Catch Except As Exception
            ' Any failure inside, including one from Wizard.UpdatePart, ends up here and sets
            ' FatalError, which makes the click handler skip the decal.
            MsgBox("An error occurred in the creation of this part." & vbNewLine & _
                    "Please help us resolve your problem...send the component data to:" & vbNewLine _
                    & "quality@footprint-vendor.example", MsgBoxStyle.Critical, vbNullString)
            FatalError = True
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Reapplies the layer numbers from the text boxes with the same CInt conversion the click
    ''' handler uses, then starts txtDecal with the header so that the chosen generator appends to
    ''' it.
    ''' </summary>
    Public Sub CreateDecal()
        Wizard.SilkscreenLayer = CInt(TextBoxSilkLayer.Text)
        Wizard.CourtyardLayer = CInt(TextBoxCYLayer.Text)
        Wizard.OutlineLayer = CInt(TextBox3DLayer.Text)
        Wizard.AssemblyLayer = CInt(TextBoxAssyLayer.Text)
        Wizard.SoldermaskLayer = CInt(TextBoxSMaskLayer.Text)
        Wizard.PastemaskLayer = CInt(TextBoxPasteLayer.Text)
        Wizard.txtDecal = Wizard.DecalFileHeader

        ' Dispatches on W_Type, with some types sharing a generator: BGA and LGA, CFP and SOIC,
        ' and CQFP and QFP. An unlisted type runs no generator, so txtDecal stays as the bare
        ' header and still gets the terminator if Wizard.FatalError is False.
        If Wizard.W_Type = "BGA" Or Wizard.W_Type = "LGA" Then
            Wizard.BGAWizard()
        ElseIf Wizard.W_Type = "CAE" Then
            Wizard.CAEWizard()
        ElseIf Wizard.W_Type = "CFP" Then
            Wizard.SOWizard()
        ElseIf Wizard.W_Type = "CHP" Then
            Wizard.CHPWizard()
        ElseIf Wizard.W_Type = "CHPA" Then
            Wizard.CHPAWizard()
        ElseIf Wizard.W_Type = "CQFP" Then
            Wizard.QFPWizard()
        ElseIf Wizard.W_Type = "LCC" Then
            Wizard.LCCWizard()
        ElseIf Wizard.W_Type = "MELF" Then
            Wizard.MLFWizard()
        ElseIf Wizard.W_Type = "MLD" Then
            Wizard.MLDWizard()
        ElseIf Wizard.W_Type = "OSC" Then
            Wizard.OSCWizard()
        ElseIf Wizard.W_Type = "PLCC" Then
            Wizard.PLCWizard()
        ElseIf Wizard.W_Type = "QFN" Then
            Wizard.QFNWizard()
        ElseIf Wizard.W_Type = "QFP" Then
            Wizard.QFPWizard()
        ElseIf Wizard.W_Type = "SOD" Then
            Wizard.SODWizard()
        ElseIf Wizard.W_Type = "SOIC" Then
            Wizard.SOWizard()
        ElseIf Wizard.W_Type = "SOJ" Then
            Wizard.SOJWizard()
        ElseIf Wizard.W_Type = "SON" Then
            Wizard.SONWizard()
        ElseIf Wizard.W_Type = "SOT23" Then
            Wizard.SOTWizard()
        ElseIf Wizard.W_Type = "SOT223" Then
            Wizard.SOT223Wizard()
        ElseIf Wizard.W_Type = "TO" Then
            Wizard.TOWizard()
        End If

        ' The Wizard's flag is copied into the form's FatalError. On success *END* is appended and
        ' the flag is cleared; on failure the terminator is left off and the flag is set, so the
        ' caller skips Translate.
        If Wizard.FatalError = True Then
        Else
            Wizard.txtDecal = Wizard.txtDecal + "*END*"
            FatalError = False
            Exit Sub
        End If

        FatalError = True

    End Sub

End Class

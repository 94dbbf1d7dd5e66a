' Rebuilds every selected row of the search list as a library part when F1 is pressed, using the
' calculator method stored in each row. After the WizardSearch event and a save check, it finds
' the system columns by their header text and opens the part, decal and CAD data output files that
' are configured. For each row it decrypts the component string and chooses a calculator by the
' first token. It then runs that calculator's extract and IPC steps and the matching wizard
' routine. The calculators, the wizard and MainForm1 pass data only through shared module fields.
' Built rows go to the part, decal and CAD files, rows that fail are listed in a text report, and
' the report is opened in Notepad at the end.
Imports System.IO

Partial Public Class Search
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does anything only when F1 is pressed while EnableWizard and MainForm1.ZENVEREXVersion are
    ''' both True; every other key press falls through without effect.
    ''' </summary>
    Sub PowerWizard(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim I As Integer
        ' These locals shadow the fields of the same names, so the batch never changes the form's
        ' own ZENVEREXComponent or Process fields.
        Dim ZENVEREXComponent As String
        Dim ZENVEREXProcess As String
        Dim Process As Integer
        'Used to process parts in batch mode
        Dim Components As ArrayList
        Dim DecalFSO As Object
        Dim Split() As String

        Dim PartFile, DecalFile As Object
        Dim PartFSO As Object
        Dim CADFile, CADFSO As Object
        Dim ColText As String
        Dim Line As String
        Dim DecalFailed As String
        Dim FailCount As Integer
        Dim FileStream As FileStream
        Dim StreamWriter As StreamWriter
        Dim ReportText As String
        Dim ReportPath As String

        Dim Measure As Integer

        Dim ZENVEREXLandCol As Integer
        Dim LandPatternCol As Integer
        Dim ComponentCol As Integer
        Dim ProcessCol As Integer

        Dim FailText As String

        'IF THE USER PRESSES F1
        If e.KeyCode = Keys.F1 And EnableWizard = True And MainForm1.ZENVEREXVersion = True Then
            ' BuildBatch stays True for the whole batch and is cleared at the end of this block or
            ' before an early exit.
            MainForm1.BuildBatch = True
            ' LItems holds the rows the batch loop walks through, and its count becomes the
            ' divisor for the progress bar.
            LItems = ListView1.SelectedItems
            MsgBox("Parts will be recreated using current calculator method." _
                & vbNewLine & "Use this tool to rebuild a library." _
                & vbNewLine & vbNewLine & "NOTE!  IF YOU CHOOSE TO SAVE 'PLB' CAD DATA" _
            & vbNewLine & "THE EXISTING FILE WILL BE OVERWRITTEN!", MsgBoxStyle.Exclamation)
            MainForm1.NewPart = True


            ' RaiseEvent runs the WizardSearch handlers synchronously, so they have finished
            ' before MainForm1.SaveBatch is read on the next test.
            RaiseEvent WizardSearch()

            'SaveBatch = new in PCBLW+
            If MainForm1.SaveBatch = False Then MainForm1.BuildBatch = False : Exit Sub


            ' -1 marks a system column that has not been found; headers are compared upper-cased,
            ' so ".component" and ".Component" both match. If two columns share a header, the
            ' later index wins because the loop keeps overwriting.
            ComponentCol = -1
            LandPatternCol = -1
            ZENVEREXLandCol = -1
            ProcessCol = -1

            For I = 0 To ListView1.Columns.Count - 1

                ColText = ListView1.Columns(I).Text

                If ColText.ToUpper = ".COMPONENT" Then

                    ComponentCol = I

                ElseIf ColText.ToUpper = ".PROCESS" Then

                    ProcessCol = I

                ElseIf ColText.ToUpper = ".LAND" Then

                    ZENVEREXLandCol = I

                ElseIf ColText.ToUpper = "LAND PATTERN" Then

                    LandPatternCol = I

                End If

            Next

            ' Every row's component, process and land pattern text is read from these columns, so
            ' the batch cannot run without all three.
            If ComponentCol = -1 Or ProcessCol = -1 Or LandPatternCol = -1 Then MainForm1.BuildBatch = False : Exit Sub

            ModuleWizard.Wizard.PartFileName = PFileName

            ' Turns off any unstructured error handler, so an error from the file, calculator or
            ' wizard calls below goes straight to the caller instead of being trapped here.
            On Error GoTo 0

            ' An empty TargetSystem means no part or decal output. The same test guards the
            ' per-row UpdatePart writes and the closing "*END*" lines.
            If Not Wiz1_IO.TargetSystem = "" Then

                ' The file objects are late-bound Scripting.FileSystemObject instances, and
                ' createtextfile with True replaces any existing file of that name.
                PartFSO = CreateObject("scripting.filesystemobject")
                DecalFSO = CreateObject("scripting.filesystemobject")

                'CREATE THE PART FILE
                PartFile = PartFSO.createtextfile(Wiz1_IO.PartFilename, True)

                'CREATE THE DECAL FILE
                DecalFile = DecalFSO.createtextfile(Wiz1_IO.DecalFilename, True)

                'IF OUTPUT TO PADS VIEWPOINT, ADD THE HEADER TEXTS
                DecalFile.Write(ModuleWizard.Wizard.DecalFileHeader)
                ' Both headers are written once, before any row, so every part and decal record
                ' follows them.
                PartFile.write(ModuleWizard.Wizard.PartTypeFileHeader)

            End If


            ' An empty CADFilename means no CAD data file is written; every later write to CADFile is
            ' guarded by the same test.
            If Not Wiz1_IO.CADFilename = "" Then

                CADFSO = CreateObject("scripting.filesystemobject")

                ' The CAD data file is also created with overwrite set, so an existing file is
                ' replaced.
                CADFile = CADFSO.createtextfile(Wiz1_IO.CADFilename, True)

                CADFile.Write(ModuleWizard.Wizard.CADDataFileHeader4 & vbNewLine)

            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ProgressBar1.Visible = True
            ' Measure is taken before the loop. If nothing is selected, the loop never runs, so
            ' there is no division by zero in the progress calculation.
            Measure = LItems.Count
            Process = 0
            FailCount = 0
            FailText = ""

            'ADD EACH NON-IGNORE COLUMN HEADER TO AN ARRAY
            Dim Separators() As Char = {"="c, ";"c}
            ' Components fixes the CAD column order: the three system names first, then every
            ' other header in list order. For example, columns "Value", ".Component", "Land
            ' Pattern", ".Process" give the header .Component, .Process, .Land, Value, Land
            ' Pattern. Each row written later follows this same order.
            Components = New ArrayList

            ' The test always passes at this point, because the method has already exited when
            ' ComponentCol is -1.
            If ComponentCol > -1 Then

                Components.Add(".Component")
                Components.Add(".Process")
                Components.Add(".Land")

            End If

            'ADD EACH COLUMN HEADER TO AN ARRAY
            For I = 0 To ListView1.Columns.Count - 1

                ColText = ListView1.Columns(I).Text

                If Not (ColText.ToUpper = ".COMPONENT") And Not (ColText.ToUpper = ".PROCESS") And Not (ColText.ToUpper = ".LAND") Then

                    Components.Add(ColText)

                End If

            Next

            'CREATE THE COLUMN HEADER TEXT FOR CAD 
            For I = 0 To Components.Count - 1

                ' Line starts as Nothing, which the & operator treats as an empty string, so the
                ' first header needs no special case.
                Line = Line & Components(I) & vbTab

            Next

            ' Removes the tab after the last header. A tab is always present because Components
            ' holds at least the three system names.
            I = Line.LastIndexOf(ControlChars.Tab)
            Line = Line.Remove(I, 1)
            Line &= vbNewLine

            'ADD THE EXTRACTED COLUMN HEADER LINE TO THE CAD FILE
            If Not Wiz1_IO.CADFilename = "" Then

                CADFile.Write(Line)

            End If

            'CREATE THE PART ATTRIBUTES
            ReDim ModuleWizard.Wizard.Attributes(0)
            ' Resets both attribute arrays to a single element before the batch; the same arrays
            ' serve every row with NoAttributes set to 1.
            ReDim ModuleWizard.Wizard.Values(0)

            'EXTRACT THE COLUMN DATA INTO THE CREATE NEW PART FUNCTION
            For Each LItem In LItems

                ' Process counts every selected row, skipped ones included, so it ends equal to
                ' LItems.Count and the report uses it as the number selected.
                Process += 1
                ZENVEREXComponent = LItem.SubItems(ComponentCol).Text
                ZENVEREXProcess = LItem.SubItems(ProcessCol).Text

                ' A row with an empty component or process is not calculated and drops into the
                ' failed path below.
                If Not ZENVEREXComponent = "" And Not ZENVEREXProcess = "" Then

                    ' Shows the share of rows reached so far. For example, row 3 of 12 gives 100 *
                    ' 0.25 = 25.
                    ProgressBar1.Value = 100 * (Process / Measure)

                    'EXTRACT THE *CALCULATOR METHOD* AS IT SELECTS METRIC OR ENGLISH
                    Split = ModuleUtility.Utilities.DecryptComponent(ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW).Split(Separators)

                    MainForm1.UseCalculator = Split(0)

                    ' The land pattern text becomes the decal name, and txtDecal is emptied before
                    ' this row's wizard call fills it.
                    ModuleWizard.Wizard.AsciiDecalName = LItem.SubItems(LandPatternCol).Text
                    ModuleWizard.Wizard.txtDecal = ""

                    'BGA
                    If Split(0) = "BGA" Then

                        ModuleBGACalc.BGACalc.txtComponent = ZENVEREXComponent
                        ModuleBGACalc.BGACalc.ExtractBGAComponent()

                        ModuleBGACalc.BGACalc.txtProcess = ZENVEREXProcess
                        ModuleBGACalc.BGACalc.ExtractBGAProcess()
                        ModuleBGACalc.BGACalc.CalculateIPC()
                        ModuleWizard.Wizard.BGAWizard()

                        'CAE
                    ElseIf Split(0) = "CAE" Then

                        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
                        ModuleTwoPinCalc.TwoPinCalc.ExtractCAEComponent()

                        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
                        ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()
                        ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()
                        ModuleWizard.Wizard.CAEWizard()

                        'CHP
                    ElseIf Split(0) = "CHP" Then

                        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
                        ModuleTwoPinCalc.TwoPinCalc.ExtractChipComponent()

                        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
                        ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()
                        ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()
                        ModuleWizard.Wizard.CHPWizard()

                        'CHPA
                    ElseIf Split(0) = "CHPA" Then

                        ModuleCHPACalc.CHPACalc.txtComponent = ZENVEREXComponent
                        ModuleCHPACalc.CHPACalc.ExtractCHPAPart()

                        ModuleCHPACalc.CHPACalc.txtProcess = ZENVEREXProcess
                        ModuleCHPACalc.CHPACalc.ExtractProcess()
                        ModuleCHPACalc.CHPACalc.CalculateIPC()
                        ModuleWizard.Wizard.CHPAWizard()

                        'LCC
                    ElseIf Split(0) = "LCC" Then

                        ModuleQuadCalc.QuadCalc.txtComponent = ZENVEREXComponent
                        ModuleQuadCalc.QuadCalc.ExtractLCCPart()

                        ModuleQuadCalc.QuadCalc.txtProcess = ZENVEREXProcess
                        ModuleQuadCalc.QuadCalc.ExtractProcess()
                        ModuleQuadCalc.QuadCalc.CalculateIPC()
                        ModuleWizard.Wizard.LCCWizard()

                        'LGA
                    ElseIf Split(0) = "LGA" Then

                        ' LGA uses the BGA calculator with its own LGA extract routines and shares
                        ' BGAWizard with the BGA branch.
                        ModuleBGACalc.BGACalc.txtComponent = ZENVEREXComponent
                        ModuleBGACalc.BGACalc.ExtractLGAComponent()

                        ModuleBGACalc.BGACalc.txtProcess = ZENVEREXProcess
                        ModuleBGACalc.BGACalc.ExtractLGAProcess()
                        ModuleBGACalc.BGACalc.CalculateIPC()
                        ModuleWizard.Wizard.BGAWizard()

                        'MELF
                    ElseIf Split(0) = "MELF" Then

                        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
                        ModuleTwoPinCalc.TwoPinCalc.ExtractMELFComponent()

                        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
                        ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()
                        ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()
                        ModuleWizard.Wizard.MLFWizard()

                        'MLD = IPC NS 00003151
                    ElseIf Split(0) = "MLD" Then

                        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
                        ModuleTwoPinCalc.TwoPinCalc.ExtractMLDComponent()

                        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
                        ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()
                        ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()
                        ModuleWizard.Wizard.MLDWizard()

                        'OSC
                    ElseIf Split(0) = "OSC" Then

                        ModuleOSCCalc.OSCCalc.txtComponent = ZENVEREXComponent
                        ModuleOSCCalc.OSCCalc.ExtractOSCComponent()

                        ModuleOSCCalc.OSCCalc.txtProcess = ZENVEREXProcess
                        ModuleOSCCalc.OSCCalc.ExtractProcess()
                        ModuleOSCCalc.OSCCalc.CalculateIPC()
                        ModuleWizard.Wizard.OSCWizard()

                        'PLCC
                    ElseIf Split(0) = "PLCC" Then

                        ModuleQuadCalc.QuadCalc.txtComponent = ZENVEREXComponent
                        ModuleQuadCalc.QuadCalc.ExtractPLCPart()

                        ModuleQuadCalc.QuadCalc.txtProcess = ZENVEREXProcess
                        ModuleQuadCalc.QuadCalc.ExtractProcess()
                        ModuleQuadCalc.QuadCalc.CalculateIPC()
                        ModuleWizard.Wizard.PLCWizard()

                        'CQFP or QFP, when QFP both CQFP and QFP can be created
                    ElseIf Split(0) = "CQFP" Or Split(0) = "QFP" Then

                        ModuleQuadCalc.QuadCalc.txtComponent = ZENVEREXComponent
                        ModuleQuadCalc.QuadCalc.ExtractQFPPart()

                        ModuleQuadCalc.QuadCalc.txtProcess = ZENVEREXProcess
                        ModuleQuadCalc.QuadCalc.ExtractProcess()
                        ModuleQuadCalc.QuadCalc.CalculateIPC()
                        ModuleWizard.Wizard.QFPWizard()

                    ElseIf Split(0) = "QFN" Then

                        ModuleQuadCalc.QuadCalc.txtComponent = ZENVEREXComponent
                        ModuleQuadCalc.QuadCalc.ExtractQFNPart()

                        ModuleQuadCalc.QuadCalc.txtProcess = ZENVEREXProcess
                        ModuleQuadCalc.QuadCalc.ExtractProcess()
                        ModuleQuadCalc.QuadCalc.CalculateIPC()
                        ModuleWizard.Wizard.QFNWizard()

                        'SON
                    ElseIf Split(0) = "SON" Then

                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSONComponent()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SONWizard()

                        'SOD
                    ElseIf Split(0) = "SOD" Then

                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSODComponent()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SODWizard()

                        'SOJ
                    ElseIf Split(0) = "SOJ" Then

                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSOJComponent()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SOJWizard()

                        'SOT23
                    ElseIf Split(0) = "SOT23" Then

                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSOT23Component()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SOTWizard()

                        'SOT223
                    ElseIf Split(0) = "SOT223" Then

                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSOT223Component()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SOT223Wizard()

                        'CFP or SOIC
                    ElseIf Split(0) = "CFP" Or Split(0) = "SOIC" Then

                        ' CFP and SOIC share the generic SO extract routine and SOWizard.
                        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
                        ModuleDualCalc.DualCalc.ExtractSOComponent()

                        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
                        ModuleDualCalc.DualCalc.ExtractProcess()
                        ModuleDualCalc.DualCalc.CalculateIPC()
                        ModuleWizard.Wizard.SOWizard()

                    ElseIf Split(0) = "TO" Then

                        ModuleTOCalc.TOCalc.txtComponent = ZENVEREXComponent
                        ModuleTOCalc.TOCalc.ExtractTOComponent()

                        ModuleTOCalc.TOCalc.txtProcess = ZENVEREXProcess
                        ModuleTOCalc.TOCalc.ExtractProcess()
                        ModuleTOCalc.TOCalc.CalculateIPC()
                        ModuleWizard.Wizard.TOWizard()

                    End If

                End If

                ' A row counts as failed when the calculator sets CalculationFailed or either
                ' system field is empty. Its land pattern name is added to DecalFailed, one per
                ' line, for the report.
                If MainForm1.CalculationFailed = True Or ZENVEREXComponent = "" Or ZENVEREXProcess = "" Then

                    DecalFailed += LItem.SubItems(LandPatternCol).Text & vbNewLine

                    If Not Wiz1_IO.CADFilename = "" Then

                        ' Three leading tabs leave the three system columns blank, so the row's
                        ' user columns still line up under the header written earlier.
                        Line = vbTab & vbTab & vbTab

                        'ADD THE COLUMN DATA
                        For I = 0 To ListView1.Columns.Count - 1

                            ColText = ListView1.Columns(I).Text.Trim

                            'IF NOT A SYSTEM HEADER
                            If Not (ColText.ToUpper = ".COMPONENT") And Not (ColText.ToUpper = ".PROCESS") And Not (ColText.ToUpper = ".LAND") Then

                                ' SubItems is indexed by the list column index, so each value
                                ' comes from the same column whose header was tested.
                                Line &= LItem.SubItems(I).Text & vbTab

                            End If

                        Next


                        ' Removes the final separator. At least three tabs are always present, so
                        ' LastIndexOf never returns -1 here.
                        I = Line.LastIndexOf(ControlChars.Tab)
                        Line = Line.Remove(I, 1)
                        Line &= vbNewLine
                        CADFile.write(Line)

                    End If

                Else

                    ' FailCount counts the rows that reach this built path; the report prints it
                    ' as the number of parts and decals saved.
                    FailCount += 1

                    If Not Wiz1_IO.CADFilename = "" Then

                        'ADD THE FIXED SYSTEM COLUMNS
                        Line = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW) & vbTab & ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab

                        'ADD THE COLUMN DATA
                        For I = 0 To ListView1.Columns.Count - 1

                            ColText = ListView1.Columns(I).Text.Trim

                            'IF NOT A SYSTEM HEADER
                            If Not (ColText.ToUpper = ".COMPONENT") And Not (ColText.ToUpper = ".PROCESS") And Not (ColText.ToUpper = ".LAND") Then

                                Line &= LItem.SubItems(I).Text & vbTab

                            End If

                        Next

                    End If

                    If Not Wiz1_IO.TargetSystem = "" Then

                        ModuleWizard.Wizard.NoAttributes = 1
                        ModuleWizard.Wizard.AsciiPartName = LItem.SubItems(LandPatternCol).Text
                        ' UpdatePart builds this row's part type text from the shared wizard
                        ' fields; AsciiPartName is set from the land pattern column just before
                        ' the call.
                        ModuleWizard.Wizard.UpdatePart()

                        ' Output is written only when UpdatePart reports no FatalError. The row is
                        ' still counted in FailCount, and its CAD line is still written below.
                        If ModuleWizard.Wizard.FatalError = False Then

                            PartFile.write(ModuleWizard.Wizard.txtPartType)
                            DecalFile.write(ModuleWizard.Wizard.txtDecal)

                        End If

                    End If

                    If Not Wiz1_IO.CADFilename = "" Then

                        ' The CAD line is finished and written after the part output, using the
                        ' Line built above.
                        I = Line.LastIndexOf(ControlChars.Tab)
                        Line = Line.Remove(I, 1)
                        Line &= vbNewLine
                        CADFile.write(Line)

                    End If

                End If

            Next


            ProgressBar1.Visible = False

            Refresh()

            If Not Wiz1_IO.TargetSystem = "" Then

                ' "*END*" closes both files after the last row. Both files are closed before
                ' Wiz1_IO.Translate is called.
                DecalFile.write("*END*")
                PartFile.write("*END*")
                DecalFile.close()
                PartFile.close()
                Wiz1_IO.Translate()

            End If

            If Not Wiz1_IO.CADFilename = "" Then

                CADFile.close()

            End If


            Refresh()


            ' The report is written only when Wiz1_IO.FatalError is False. The cursor, progress
            ' bar and BuildBatch cleanup below runs either way.
            If Wiz1_IO.FatalError = False Then

                ' Process here is the local Integer, the count of selected rows, not the
                ' System.Diagnostics type.
                ReportText = System.String.Concat("PrivaRio Power Wizard Report" & vbNewLine & vbNewLine, Process.ToString, " parts were selected.", vbNewLine & vbNewLine)

                'TELL THE USER HOW MANY DECALS WERE STORED
                If FailCount > 0 Then

                    ReportText = System.String.Concat(ReportText, FailText & FailCount, " Parts saved to file:", Wiz1_IO.PartPFile, vbNewLine, FailCount, " Decals saved to file:", Wiz1_IO.DecalDFile)
                    ReportText &= vbNewLine & vbNewLine

                End If

                ' Prints the rows that were not built. For example, 10 selected and 7 built gives
                ' "The following 3 parts could not be built:", followed by the DecalFailed names.
                If Not FailCount = Process Then

                    ReportText &= System.String.Concat("The following " & (Process - FailCount).ToString("0") & " parts could not be built:" & vbNewLine, DecalFailed)

                End If

                ' FileMode.Create replaces any earlier Report.txt in the program folder.
                ReportPath = System.IO.Path.Combine(MainForm1.ProgramPath, "Report.txt")
                FileStream = New FileStream(ReportPath, FileMode.Create)
                StreamWriter = New StreamWriter(FileStream)
                StreamWriter.Write(ReportText)

                ' The writer is closed before Notepad opens the file, so the whole report has been
                ' written to disk.
                StreamWriter.Close()
                FileStream.Close()

                ' The type name is fully qualified because the local Integer named Process hides
                ' System.Diagnostics.Process inside this method.
                System.Diagnostics.Process.Start("notepad.exe", ReportPath)

            End If

            ' Gives focus back to the list and restores the normal cursor once the batch is done.
            ListView1.Select()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar1.Visible = False
            MainForm1.BuildBatch = False

        End If

    End Sub

End Class

' Computes a land pattern for a BGA or LGA grid package, writes it out as semicolon-separated
' component, process and land records, and parses those records back in. All state lives in shared
' fields of BGACalc. The Extract routines fill these fields from the record text in txtComponent,
' txtProcess and txtLand. CalculateIPC derives the pad size, pad coordinates, outline sizes and
' land name from them and hands the results to Wizard. VerifyBGA and VerifyLGA compare the
' settings with reference values and audit a stored land record against the calculated PadX, V1
' and V2, so CalculateIPC must have run before them. ExtractBGAComponent must run before
' ExtractBGAProcess, because the process parser branches on the GetVarFromProcess and BallNom
' values that the component parser sets.
Option Strict Off
Option Explicit On

Module ModuleBGACalc

    Public Class BGACalc
        Public Shared PitchA As Double
        Public Shared PitchB As Double
        ''' <summary>
        ''' Smaller of PitchA and PitchB. It is set by CalculateIPC, or by ExtractBGAComponent for
        ''' 11-field records, and it drives the gap check and the courtyard excess thresholds.
        ''' </summary>
        Public Shared LeastPitch As Double
        Public Shared BallNom As Double
        Public Shared BallVar As Double
        ''' <summary>
        ''' Picks the ball percentage column in VerifyBGA and the "C"/"N" letter in the land name: 0
        ''' selects the first choice, any other value the second.
        ''' </summary>
        Public Shared BallType As Integer
        Public Shared TotalBalls As Integer
        Public Shared ColumnCount As Integer
        Public Shared RowCount As Integer
        Public Shared Aref As Double
        Public Shared Bref As Double
        Public Shared Hmax As Double
        ''' <summary>
        ''' Row labels indexed from 1. Each label is built from two entries of MainForm1.RowNumber,
        ''' so the prefix changes every 20 rows.
        ''' </summary>
        Public Shared RowNumber() As String
        Public Shared MCGoal As Double
        Public Shared LMC As Double
        Public Shared MMC As Double
        Public Shared PadX As Double
        ''' <summary>
        ''' Row 0 holds X and row 1 holds Y. Column n is pad n starting at 1, so column 0 stays
        ''' unused, and the two fiducials, when present, take the last two columns.
        ''' </summary>
        Public Shared PadLocation(,) As Double = New Double(1, 1) {}
        Public Shared C2 As Double
        Public Shared C1 As Double
        Public Shared V1 As Double
        Public Shared V2 As Double
        Public Shared R1 As Double
        Public Shared R2 As Double
        Public Shared CYExcess As Double
        Public Shared Xrnd As Double
        ''' <summary>
        ''' Whole-number percentage of BallNom used as the pad goal. ExtractBGAProcess stores it as
        ''' a negative number when it reads a 6-field process record.
        ''' </summary>
        Public Shared BallPercent As Integer
        Public Shared UseMySettings As String
        Public Shared FabTol As Double
        Public Shared AsyTol As Double
        Public Shared MinGx As Double
        Public Shared GXmin As Double
        ''' <summary>
        ''' Half of the difference between pad and nominal ball diameter, so it is negative when the
        ''' pad is smaller than the ball.
        ''' </summary>
        Public Shared Periphery As Double
        Public Shared ReconciliationError As Boolean
        ''' <summary>
        ''' Period-separated run lengths that alternate between depopulated and populated grid
        ''' positions, counted row by row from the first position.
        ''' </summary>
        Public Shared strBGArray As String
        Public Shared BGArray() As String
        ''' <summary>
        ''' String flag; only the exact value "T" adds fiducials.
        ''' </summary>
        Public Shared HasFiducials As String
        Public Shared HasPolarity As Boolean
        Public Shared PadArray As Integer
        Public Shared LandName As String
        Public Shared IncludeHeight As Boolean
        Public Shared TrimPeriphery As Boolean
        ''' <summary>
        ''' True only when the last component record parsed had 11 fields. ExtractBGAProcess then
        ''' expects the 6-field process layout and fills MinGx and Xrnd with fixed values.
        ''' </summary>
        Public Shared GetVarFromProcess As Boolean
        ''' <summary>
        ''' Result flag shared by every Extract routine; callers test it right after the call
        ''' instead of catching exceptions.
        ''' </summary>
        Public Shared ExtractError As Boolean
        Public Shared txtComponent As String
        Public Shared txtProcess As String
        Public Shared txtLand As String
        Public Shared SWVersion As String
        Public Shared BuildDate As String
        ''' <summary>
        ''' Differences found by ExtractLand, one line per mismatched value. It is valid only when
        ''' ExtractError is False.
        ''' </summary>
        Public Shared txtSelfAudit As String
        ''' <summary>
        ''' Requires the geometry and process fields to be filled already. Runs in this order: pad
        ''' size, outline sizes, pin labels, depopulation mask, pad coordinates, then records and
        ''' names. Stops with a message, leaving Wizard and CalculationFailed untouched, if the mask
        ''' is malformed or its pin count differs from TotalBalls.
        ''' </summary>
        Public Shared Sub CalculateIPC()
            Dim strPitchA, strPitchB, strBallNom, strBallVar, strBallType, strRowCount, strColumnCount, strTotalBalls, strAref, strBref, strHeight As String
            Dim strCourtExcess, strFabHexTol, strAssyHexTol, strMinSoldGap, strGXround, stralt_BodyGoal As String
            Dim PinsX, i1, i2, NumRows, i, bgai, StartPin, VarBodySize As Integer
            Dim TotalArraySize, HeightArray As Integer
            Dim PitchHeight As Double
            Dim BodyLimit As Double
            Dim StrType, strLF, strMaxBody, strMaxBall, strMinBall As String
            LeastPitch = PitchA : If PitchB < PitchA Then LeastPitch = PitchB
            TrimPeriphery = False
            ' Only the BGA calculator sizes the pad from the ball and process tolerances; any
            ' other calculator uses the nominal ball size as the pad.
            If MainForm1.UseCalculator = "BGA" Then
                'COMPONENT SECTION
                Dim Bmin, Bmax, AssyHexTol, XsideTol, MinSoldGap As Double
                'FILL HOLE LESS COMPONENT DATA
                Bmin = BallNom - BallVar
                Bmax = BallNom + BallVar
                'SAME CONSERVATIVE GUARD BAND FOR MMC, FILLED & HOLLOW BGA's
                AssyHexTol = 2 * BallVar
                ' Example: BallNom 0.5 with BallPercent 20 gives a goal of 0.1. A negative
                ' BallPercent gives a negative goal.
                MCGoal = BallNom * (BallPercent * 0.01)
                XsideTol = ModuleUtility.Utilities.CalculateXsideTol(AssyHexTol, FabTol, AsyTol)
                PadX = ModuleUtility.Utilities.CalculateXref(Bmin, MCGoal, Xrnd)
                'NEXT SECTION IS TO PROVIDE MINIMUM REQUIRED GUARDBAND FOR SMALL PITCH PRODUCTS
                MinSoldGap = LeastPitch - PadX
                ' Example: LeastPitch 0.5, PadX 0.35 and MinGx 0.2 leave a gap of 0.15, so PadX is
                ' replaced by 0.3 rounded down on the Xrnd step. TrimPeriphery records that the
                ' pad was clipped.
                If MinSoldGap < MinGx Then
                    GXmin = LeastPitch - MinGx
                    PadX = ModuleUtility.Utilities.RoundDown(GXmin, Xrnd)
                    TrimPeriphery = True
                End If
                MMC = PadX
                ' The least-material pad is the maximum pad less the fabrication tolerance on each
                ' side.
                LMC = MMC - 2 * FabTol
                Periphery = (PadX - BallNom) / 2
            Else
                PadX = BallNom
            End If
            ' Recomputed for both calculators, so GXmin always ends as the gap actually left by
            ' the final PadX.
            GXmin = LeastPitch - PadX

            'WIZARD GURAD BAND
            C2 = PitchB * (RowCount - 1)
            C1 = PitchA * (ColumnCount - 1)
            ' Pad extent plus 0.8 on each axis, never less than the body size, then rounded up on
            ' a 0.1 step. Example: 10 columns at 1.0 pitch with PadX 0.5 give 9 + 0.5 + 0.8 =
            ' 10.3; with Aref 11 the result is 11.
            R1 = C1 + PadX + 0.8
            If R1 < Aref Then
                R1 = Aref
            Else
                R1 = R1
            End If
            R1 = ModuleUtility.Utilities.RoundUp(R1, 0.1)
            R2 = C2 + PadX + 0.8
            If R2 < Bref Then
                R2 = Bref
            Else
                R2 = R2
            End If
            R2 = ModuleUtility.Utilities.RoundUp(R2, 0.1)

            Wizard.W_HasPolarity = True : HasPolarity = True
            ' Polarity is dropped only when the pad extent comes within 1.2 of R1 and of R2 on
            ' both axes at once.
            If C1 + PadX > R1 - 1.2 And C2 + PadX > R2 - 1.2 Then Wizard.W_HasPolarity = False : HasPolarity = False
            ' Body plus courtyard excess on both sides. It is never allowed below R1, and it is
            ' rounded up only when it exceeds R1.
            V1 = Aref + (2 * CYExcess)
            If V1 > R1 Then
                V1 = ModuleUtility.Utilities.RoundUp(V1, 0.1)
            Else
                V1 = R1
            End If
            V2 = Bref + (2 * CYExcess)
            If V2 > R2 Then
                V2 = ModuleUtility.Utilities.RoundUp(V2, 0.1)
            Else
                V2 = R2
            End If

            'CREATE ARRAY STRING
            ReDim RowNumber(RowCount) : i1 = 0 : NumRows = 0
            For i = 1 To RowCount
                i1 = i1 + 1
                If i1 > 20 Then i1 = 1 : NumRows = NumRows + 1
                RowNumber(i) = MainForm1.RowNumber(NumRows) & MainForm1.RowNumber(i1)
            Next i

            TotalArraySize = RowCount * ColumnCount
            ' Labels go row by row from index 1, with the row label followed by the column number.
            ' The array size leaves index 0 spare.
            ReDim BGArray(TotalArraySize + 1)
            bgai = 0
            For NumRows = 1 To RowCount
                For i = 1 To ColumnCount
                    bgai = bgai + 1
                    BGArray(bgai) = RowNumber(NumRows) & i.ToString("0")
                Next i
            Next NumRows

            Dim BGAring() As String, PinRings As String, StrCount, I9, I8, i7 As Integer
            Dim fid_x, fid_y, X_mult, ArrayOdd As Integer
            Dim pos_X, pos_Y As Double

            ' Chr(46) is the period. The runs alternate: the first run blanks that many labels,
            ' the next counts that many pins into I9, and so on. Example: "2.3.1" blanks positions
            ' 1–2, counts 3, 4 and 5 as pins, and blanks position 6. A non-numeric run, or a run
            ' past the end of BGArray, throws into the Catch.
            BGAring = strBGArray.Split(Chr(46))
            X_mult = 0 : StrCount = 0 : I9 = 0
            Try

                For Each PinRings In BGAring
                    I8 = CInt(PinRings)
                    bgai = 0
                    If X_mult = 0 Then
                        Do While bgai < I8
                            StrCount = StrCount + 1 : BGArray(StrCount) = ""
                            bgai = bgai + 1
                        Loop
                        X_mult = 1
                    Else
                        Do While bgai < I8
                            StrCount = StrCount + 1 : I9 = I9 + 1
                            bgai = bgai + 1
                        Loop
                        X_mult = 0
                    End If
                Next
            Catch ex As Exception
                MsgBox("Error in BGA array string", MsgBoxStyle.Critical)
                Exit Sub
            End Try

            ' The mask must yield exactly TotalBalls pins; otherwise nothing after this is set.
            If I9 <> TotalBalls Then
                MsgBox("Pin count reconcilliation error for:" & vbCrLf & Wizard.AsciiDecalName, MsgBoxStyle.Critical)
            Else
                PadArray = I9 'I9 is the pin count
                ' Pins fill indices 1 to I9, so both arrays are sized to I9 and index 0 stays
                ' free.
                ReDim PadLocation(1, PadArray)
                ReDim Wizard.W_BGAPinNumber(I9)
                'INCLUDE FIDUCIALS CALC
                If HasFiducials = "T" Then
                    PadArray = PadArray + 2
                    ReDim PadLocation(1, PadArray)
                    ' The two fiducials sit at opposite corners, 1 unit outside the half-sizes of
                    ' R1 and R2, at indices I9+1 and I9+2.
                    PadLocation(0, PadArray - 1) = -R1 / 2 - 1 : PadLocation(1, PadArray - 1) = -R2 / 2 - 1
                    PadLocation(0, PadArray) = R1 / 2 + 1 : PadLocation(1, PadArray) = R2 / 2 + 1
                End If

                ' Pads are centred on the origin, starting at the top-left and moving right by
                ' PitchA and down by PitchB. Example: 3 columns at pitch 1.0 give X = -1, 0, 1.
                pos_X = -(ColumnCount - 1) * PitchA / 2
                pos_Y = ((RowCount - 1) * PitchB) / 2
                StrCount = 1 : i7 = 0
                For NumRows = 1 To RowCount
                    For i = 1 To ColumnCount
                        i7 = i7 + 1
                        ' A blanked label marks a depopulated position: it gets no pad number, but
                        ' X still advances so the grid stays aligned.
                        If BGArray(i7) <> "" Then
                            ' StrCount counts only populated positions, so pad numbers are dense
                            ' from 1 to I9.
                            Wizard.W_BGAPinNumber(StrCount) = BGArray(i7)
                            PadLocation(0, StrCount) = pos_X
                            PadLocation(1, StrCount) = pos_Y
                            StrCount = StrCount + 1
                        End If
                        pos_X = pos_X + PitchA
                    Next i
                    pos_X = -(ColumnCount - 1) * PitchA / 2
                    pos_Y = pos_Y - PitchB
                Next NumRows

                'Calculate text, Silk Scrn and body coordinates
                Wiz1_IO.dfltAssyTextH = Math.Round(MainForm1.dfltAssyTextH, 3)
                Wiz1_IO.dfltAssyTextW = Math.Round(MainForm1.dfltAssyTextW, 3)
                If Wiz1_IO.UseDfltSettings = True Then
                    Wizard.AssyTextH = Wiz1_IO.dfltAssyTextH
                    Wizard.AssyTextW = Wiz1_IO.dfltAssyTextW
                End If

                '-----------------------------------------------------------------------
                ' ZENVEREX_L Builder
                Dim strPitchX, strPitchY, strX_PADWx, strX_PADWv, strV1, strV2 As String, tempValue As Double
                ' Record fields are the dimensions scaled by ConvFactor_mm2u and written as whole
                ' numbers, because the Extract routines read them back with CInt and
                ' ConvFactor_u2mm.
                tempValue = MainForm1.ConvFactor_mm2u * PitchA : strPitchX = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * PitchB : strPitchY = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * BallNom : strBallNom = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * BallVar : strBallVar = tempValue.ToString("0")
                strBallType = BallType.ToString("0")
                strRowCount = RowCount.ToString("0")
                strColumnCount = ColumnCount.ToString("0")
                strTotalBalls = TotalBalls.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * Aref : strAref = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * Bref : strBref = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * Hmax : strHeight = tempValue.ToString("0")
                ' Name fields are 100 times the value with no decimals. Example: pitch 1.0 gives
                ' "100" and body 17 gives "1700".
                tempValue = 100 * PitchA : strMaxBody = tempValue.ToString("0")
                tempValue = 100 * PitchB : strMaxBall = tempValue.ToString("0")
                tempValue = 100 * Aref : strMinBall = tempValue.ToString("0")
                tempValue = 100 * Bref : stralt_BodyGoal = tempValue.ToString("0")
                Dim straltRefHt As String = "X"
                tempValue = 100 * Hmax : straltRefHt = straltRefHt & tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * CYExcess : strCourtExcess = tempValue.ToString("0")

                If MainForm1.UseCalculator = "BGA" Then
                    ' Example: 256 balls, BallType 0, pitch 1.0 on both axes, a 16 by 16 grid,
                    ' body 17 by 17 and height 1.5 with IncludeHeight give
                    ' "BGA256C100P16X16_1700X1700X150".
                    LandName = ("BGA" & TotalBalls.ToString("0"))
                    If BallType = 0 Then
                        LandName = LandName & "C"
                    Else
                        LandName = LandName & "N"
                    End If
                    LandName = LandName & strMaxBody
                    If PitchA <> PitchB Then LandName = LandName & "X" & strMaxBall
                    LandName = LandName & "P" & ColumnCount.ToString("0") & "X" & RowCount.ToString("0") & "_" & strMinBall & "X" & stralt_BodyGoal
                    If IncludeHeight Then LandName = LandName & straltRefHt
                    ' 14 fields in the order that ExtractBGAComponent reads by position: type,
                    ' mask, fiducials, two pitches, ball nominal and variation, ball type, rows,
                    ' columns, pin total, two body sizes, height.
                    Wizard.ZENVEREXComponent = "BGA;" & strBGArray & ";" & HasFiducials & ";" & strPitchX & ";" & _
                                                    strPitchY & ";" & strBallNom & ";" & strBallVar & ";" & strBallType & _
                                                    ";" & strRowCount & ";" & strColumnCount & ";" & strTotalBalls & ";" & strAref & _
                                                    ";" & strBref & ";" & strHeight

                    '-----------------------------------------------------------------------
                    'ZENVEREXProcess record implementation

                    Dim strMinPitch, strFabTol, strAsyTol, strMinGx, strXground, strDefTxtW, strDefTxtH, strGoalPercent As String
                    tempValue = MainForm1.ConvFactor_mm2u * FabTol : strFabTol = tempValue.ToString("0")
                    tempValue = MainForm1.ConvFactor_mm2u * AsyTol : strAsyTol = tempValue.ToString("0")
                    tempValue = MainForm1.ConvFactor_mm2u * MinGx : strMinGx = tempValue.ToString("0")
                    tempValue = MainForm1.ConvFactor_mm2u * Xrnd : strXground = tempValue.ToString("0")
                    ' Ball percent is scaled by 0.01 before conversion; ExtractBGAProcess
                    ' multiplies by 100 when reading it back.
                    tempValue = MainForm1.ConvFactor_mm2u * (0.01 * BallPercent) : strGoalPercent = tempValue.ToString("0")
                    ' Seven fields matching the 7-field layout of ExtractBGAProcess: settings
                    ' flag, FabTol, AsyTol, MinGx, Xrnd, CYExcess, ball percent.
                    Wizard.ZENVEREXProcess = UseMySettings & ";" & _
                                          strFabTol & ";" & strAsyTol & ";" & strMinGx & ";" & strXground & ";" & _
                                          strCourtExcess & ";" & strGoalPercent
                    Wizard.W_Type = "BGA" : Wizard.W_LogicFamily = "BGA"
                Else
                    LandName = "LGA" & TotalBalls.ToString("0") & "-"
                    LandName = LandName & strMaxBody
                    If PitchA <> PitchB Then LandName = LandName & "X" & strMaxBall
                    LandName = LandName & "P" & ColumnCount.ToString("0") & "X" & RowCount.ToString("0") & "_" & strMinBall & "X" & stralt_BodyGoal
                    If IncludeHeight Then LandName = LandName & straltRefHt
                    ' 12 fields, the BGA layout without ball variation and ball type, matching the
                    ' positions read by ExtractLGAComponent.
                    Wizard.ZENVEREXComponent = "LGA;" & strBGArray & ";" & HasFiducials & ";" & strPitchX & ";" & _
                                                    strPitchY & ";" & strBallNom & ";" & strRowCount & ";" & strColumnCount & ";" & strTotalBalls & ";" & strAref & _
                                                    ";" & strBref & ";" & strHeight

                    ' A single field, the only value ExtractLGAProcess accepts.
                    Wizard.ZENVEREXProcess = strCourtExcess
                    Wizard.W_Type = "LGA" : Wizard.W_LogicFamily = "LGA"
                    Wizard.Description = ColumnCount.ToString("0") & " columns X " & RowCount.ToString("0") & " rows;" & Aref.ToString("0.00") & "mm X " & Bref.ToString("0.00") & "mm X " & Hmax.ToString("0.00") & "mm H"
                    Wizard.Description = Wizard.Description.Replace(",", ".")
                    Wizard.Description = Wizard.Description.Replace(";", ",")
                End If

                '-----------------------------------------------------------------------
                'ZENVEREX_LAND RECORD IMPLEMENTATION
                Wizard.Description = ColumnCount.ToString("0") & " columns X " & RowCount.ToString("0") & " rows;" & Aref.ToString("0.00") & "mm X " & Bref.ToString("0.00") & "mm X " & Hmax.ToString("0.00") & "mm H"
                Wizard.Description = Wizard.Description.Replace(",", ".")
                Wizard.Description = Wizard.Description.Replace(";", ",")
                ' Format "0.00#" keeps a third decimal only when it is nonzero, so 0.65 prints as
                ' "0.65" and 0.635 as "0.635". Example prefix: "BGA,1.00mm pitch,square;", which
                ' becomes "BGA,1.00mm pitch,square,256 pin,16 columns X 16 rows,…" after the
                ' replacement below.
                StrType = Wizard.W_Type & "," & PitchA.ToString("0.00#") & "mm"
                If PitchA <> PitchB Then StrType = StrType & "X" & PitchB.ToString("0.00#") & "mm"
                StrType = StrType & " pitch"
                If Aref = Bref Then
                    StrType = StrType & ",square;"
                Else
                    StrType = StrType & ",rect.;"
                End If
                Wizard.Description = StrType & strTotalBalls & " pin," & Wizard.Description

                Wizard.Hmax = Hmax.ToString("0.00")

                '-----------------------------------------------------------------------
                Dim tstrPitchX, strX_PADV1, strX_PADV2 As String
                tempValue = MainForm1.ConvFactor_mm2u * PadX : tstrPitchX = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * V1 : strX_PADV1 = tempValue.ToString("0")
                tempValue = MainForm1.ConvFactor_mm2u * V2 : strX_PADV2 = tempValue.ToString("0")

                ' Seven fields matching ExtractLand: the version text with "Version " removed plus
                ' build and variation, the date, both pitches, PadX, V1 and V2.
                Wizard.ZENVEREXLand = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & ModuleUtility.Utilities.MakeDate() & ";" & strPitchX & ";" & strPitchY & ";" & _
                                        tstrPitchX & ";" & strX_PADV1 & ";" & strX_PADV2
                ' Wizard takes half-sizes measured from the pattern centre.
                Wizard.W_L = Aref / 2 : Wizard.W_W = Bref / 2
                Wizard.W_V1 = V1 / 2
                Wizard.W_V2 = V2 / 2
                Wizard.W_R1 = R1 / 2
                Wizard.W_R2 = R2 / 2
                Wizard.W_C1 = C1 / 2
                Wizard.W_C2 = C2 / 2
                Wizard.W_PinsTotal = TotalBalls
                If HasFiducials = "T" Then
                    Wizard.W_HasFiducials = True
                Else
                    Wizard.W_HasFiducials = False
                End If
                Wizard.W_PadX = PadX
                Wizard.W_ColumnCount = ColumnCount
                Wizard.W_RowCount = RowCount

                ' Cleared only on the success path; the reconciliation-error path leaves it
                ' unchanged.
                MainForm1.CalculationFailed = False
            End If

        End Sub
        ''' <summary>
        ''' Maps ball diameter to a row of MainForm1.refBGAProc, with larger balls getting lower
        ''' numbers. Example: 0.45 gives 2 and 0.15 gives 5.
        ''' </summary>
        Public Shared Function GetProcess(ByVal Ball As Double) As Integer
            If Ball >= 0.6 Then
                GetProcess = 1
            ElseIf Ball >= 0.4 Then
                GetProcess = 2
            ElseIf Ball >= 0.3 Then
                GetProcess = 3
            ElseIf Ball >= 0.2 Then
                GetProcess = 4
            Else
                GetProcess = 5
            End If
        End Function
        ''' <summary>
        ''' Builds a text report of every setting that differs from the reference row chosen by ball
        ''' size, followed by the land audit or a missing/corrupted land message. Columns 2–7 of the
        ''' reference row apply when UseMySettings is "T", and columns 8–13 otherwise.
        ''' </summary>
        Public Shared Function VerifyBGA() As String
            Dim i, VerifyBGArray As String
            Dim refBallType, refFabTol As Double
            Dim refAsyTol, refXRnd, refCYExcess, refMinGx As Double
            ' Concatenating onto a Nothing string starts the report as an empty string.
            i = Nothing
            Dim j As Integer = GetProcess(BallNom)
            If UseMySettings = "T" Then
                If BallType = 0 Then
                    refBallType = MainForm1.refBGAProc(j, 2)
                Else
                    refBallType = MainForm1.refBGAProc(j, 3)
                End If
                refXRnd = MainForm1.refBGAProc(j, 4)
                refFabTol = MainForm1.refBGAProc(j, 5)
                refAsyTol = MainForm1.refBGAProc(j, 6)
                refMinGx = MainForm1.refBGAProc(j, 7)
            Else
                If BallType = 0 Then
                    refBallType = MainForm1.refBGAProc(j, 8)
                Else
                    refBallType = MainForm1.refBGAProc(j, 9)
                End If
                refXRnd = MainForm1.refBGAProc(j, 10)
                refFabTol = MainForm1.refBGAProc(j, 11)
                refAsyTol = MainForm1.refBGAProc(j, 12)
                refMinGx = MainForm1.refBGAProc(j, 13)
            End If
            ' The courtyard excess depends only on the pitch, whichever columns the settings come from.
            If LeastPitch > 1 Then
                refCYExcess = 2
            ElseIf LeastPitch > 0.5 Then
                refCYExcess = 1
            Else
                refCYExcess = 0.5
            End If
            ' The reference ball figure is a fraction, while BallPercent is a whole percentage, so
            ' the reference is scaled to match.
            refBallType = 100 * refBallType

            i = i & ModuleMessages.Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            i = i & ModuleMessages.Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAsyTol)
            i = i & ModuleMessages.Messages.MessageSetupDiff("Perifery Goal", BallPercent, refBallType)
            i = i & ModuleMessages.Messages.MessageSetupDiff("X Round.", Xrnd, refXRnd)
            i = i & ModuleMessages.Messages.MessageSetupDiff("Courtyard Excess.", CYExcess, refCYExcess)
            i = i & ModuleMessages.Messages.MessageSetupDiff("MinGX", MinGx, refMinGx)

            If MainForm1.ZENVEREXLand <> "" Then
                ' ExtractLand compares the stored land with the current PitchA, PitchB, PadX, V1
                ' and V2 and fills txtSelfAudit.
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    i = i & txtSelfAudit
                Else
                    i = i & ModuleMessages.Messages.MessageVerifyCorruptedLand()
                End If
            Else
                ' Clearing the version fields keeps a previous land record's values from showing
                ' when no land exists.
                SWVersion = "" : BuildDate = "" : i = i & ModuleMessages.Messages.MessageVerifyMissingLand()
            End If

            VerifyBGA = i
        End Function
        ''' <summary>
        ''' LGA check: only the courtyard excess has a reference value, and the land audit works as
        ''' in VerifyBGA.
        ''' </summary>
        Public Shared Function VerifyLGA() As String
            Dim refCYExcess As Double
            Dim i As String
            i = Nothing
            If LeastPitch > 1 Then
                refCYExcess = 2
            ElseIf LeastPitch > 0.5 Then
                refCYExcess = 1
            Else
                refCYExcess = 0.5
            End If

            i = ModuleMessages.Messages.MessageSetupDiff("Courtyard Excess.", CYExcess, refCYExcess)
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    i = i & txtSelfAudit
                Else
                    i = i & ModuleMessages.Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = "" : BuildDate = "" : i = i & ModuleMessages.Messages.MessageVerifyMissingLand()
            End If

            VerifyLGA = i
        End Function
        ''' <summary>
        ''' Decrypts txtComponent and assigns its fields by position. The first field must be "BGA".
        ''' 14 fields give every value. 13 fields omit PitchB, which keeps the copy of PitchA. 11
        ''' fields also omit ball variation and ball type, so ball type and CYExcess are derived
        ''' here and GetVarFromProcess is set.
        ''' </summary>
        Public Shared Sub ExtractBGAComponent()
            Dim i, Num1, Numbers1 As Integer
            Dim StrArray() As String, StrArray1, RecordType As String
            Dim Num As Double
            Num1 = 0 : Numbers1 = 0
            Try
                txtComponent = ModuleUtility.Utilities.DecryptComponent(txtComponent, ModuleUtility.Utilities.ComponentPW)
                StrArray = txtComponent.Split(Char.Parse(";"))
                For Each StrArray1 In StrArray
                    Numbers1 = Numbers1 + 1
                Next
                ' Any other field count is treated as a corrupt record.
                If Numbers1 <> 11 And Numbers1 <> 13 And Numbers1 <> 14 Then Throw New ArgumentOutOfRangeException
                For Each StrArray1 In StrArray
                    Num1 = Num1 + 1
                    GetVarFromProcess = False
                    ' Remapping Num1 shifts the remaining fields onto the 14-field positions. With
                    ' 11 fields, field 5 becomes BallNom and field 6 becomes RowCount, and the
                    ' counter then keeps increasing from there.
                    If Numbers1 = 11 Then
                        GetVarFromProcess = True
                        If Num1 = 5 Then
                            Num1 = 6
                        ElseIf Num1 = 7 Then
                            Num1 = 9
                        End If
                    ElseIf Numbers1 = 13 Then
                        If Num1 = 5 Then Num1 = 6
                    End If
                    If Num1 = 1 Then
                        RecordType = StrArray1.ToString
                        If RecordType <> "BGA" Then Throw New ArgumentOutOfRangeException
                    ElseIf Num1 = 2 Then
                        strBGArray = StrArray1.ToString
                    ElseIf Num1 = 3 Then
                        HasFiducials = StrArray1.ToString
                    Else
                        ' Every field from the fourth on must be an integer; CInt throws otherwise
                        ' and sets ExtractError.
                        i = CInt(StrArray1)
                        Num = Math.Round(MainForm1.ConvFactor_u2mm * i, 3)
                        ' Pitch is snapped to the nearest 0.005 after conversion. Example: 0.798
                        ' gives 159.6 × … → 160 / 200 = 0.8.
                        If Num1 = 4 Then PitchA = Math.Round(Num * 200, 0) / 200 : PitchB = PitchA
                        If Num1 = 5 Then PitchB = Math.Round(Num * 200, 0) / 200
                        If Num1 = 6 Then BallNom = Num
                        If Num1 = 7 Then BallVar = Num
                        If Num1 = 8 Then BallType = i
                        If Num1 = 9 Then RowCount = i
                        If Num1 = 10 Then ColumnCount = i
                        If Num1 = 11 Then TotalBalls = i
                        If Num1 = 12 Then Aref = Num
                        If Num1 = 13 Then Bref = Num
                        If Num1 = 14 Then Hmax = Num
                    End If
                Next
                If GetVarFromProcess = True Then
                    ' Exact comparison works because BallNom was rounded to 3 decimals.
                    If BallNom = 0.17 Then
                        BallType = 1
                    Else
                        BallType = 0
                    End If
                    If PitchA < PitchB Then
                        LeastPitch = PitchA
                    Else
                        LeastPitch = PitchB
                    End If
                    If LeastPitch > 1 Then
                        CYExcess = 2
                    ElseIf LeastPitch > 0.5 Then
                        CYExcess = 1
                    Else
                        CYExcess = 0.5
                    End If
                End If
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' Same positional parse as ExtractBGAComponent, but only the 12-field layout written by
        ''' CalculateIPC for LGA records is accepted, and PitchB is always read from field 5.
        ''' </summary>
        Public Shared Sub ExtractLGAComponent()
            Dim i, Num1, Numbers1 As Integer
            Dim StrArray() As String, StrArray1, RecordType As String
            Dim Num As Double
            Num1 = 0 : Numbers1 = 0
            Try
                txtComponent = ModuleUtility.Utilities.DecryptComponent(txtComponent, ModuleUtility.Utilities.ComponentPW)
                StrArray = txtComponent.Split(Char.Parse(";"))
                For Each StrArray1 In StrArray
                    Numbers1 = Numbers1 + 1
                Next
                If Numbers1 <> 12 Then Throw New ArgumentOutOfRangeException
                For Each StrArray1 In StrArray
                    Num1 = Num1 + 1
                    If Num1 = 1 Then
                        RecordType = StrArray1.ToString
                        If RecordType <> "LGA" Then Throw New ArgumentOutOfRangeException
                    ElseIf Num1 = 2 Then
                        strBGArray = StrArray1.ToString
                    ElseIf Num1 = 3 Then
                        HasFiducials = StrArray1.ToString
                    Else
                        i = CInt(StrArray1)
                        Num = Math.Round(MainForm1.ConvFactor_u2mm * i, 3)
                        If Num1 = 4 Then PitchA = Math.Round(Num * 200, 0) / 200
                        If Num1 = 5 Then PitchB = Math.Round(Num * 200, 0) / 200
                        If Num1 = 6 Then BallNom = Num
                        If Num1 = 7 Then RowCount = i
                        If Num1 = 8 Then ColumnCount = i
                        If Num1 = 9 Then TotalBalls = i
                        If Num1 = 10 Then Aref = Num
                        If Num1 = 11 Then Bref = Num
                        If Num1 = 12 Then Hmax = Num
                    End If
                Next
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' Parses txtProcess in one of two layouts, chosen by GetVarFromProcess from the component
        ''' parse. The 7-field layout gives every tolerance. The 6-field layout sets Xrnd and MinGx
        ''' to fixed values and supplies the ball variation instead.
        ''' </summary>
        Public Shared Sub ExtractBGAProcess()
            ExtractError = False
            Dim i, Num1, Numbers1 As Integer
            Dim StrArray() As String, StrArray1 As String
            Dim Num As Double
            Num1 = 0 : Numbers1 = 0
            Try
                StrArray = txtProcess.Split(Char.Parse(";"))
                For Each StrArray1 In StrArray
                    Numbers1 = Numbers1 + 1
                Next
                If GetVarFromProcess = True Then
                    If Numbers1 <> 6 Then Throw New ArgumentOutOfRangeException
                    ' Example: a 0.3 ball rounds on 0.05, and a 0.25 ball rounds on 0.02.
                    If BallNom > 0.28 Then
                        Xrnd = 0.05
                    Else
                        Xrnd = 0.02
                    End If
                    MinGx = 0.2
                Else
                    If Numbers1 <> 7 Then Throw New ArgumentOutOfRangeException
                End If
                For Each StrArray1 In StrArray
                    Num1 = Num1 + 1
                    If GetVarFromProcess = True Then
                        If Num1 = 1 Then
                            UseMySettings = StrArray1.ToString
                        ElseIf Num1 >= 2 Then
                            Num = Math.Round((MainForm1.ConvFactor_u2mm * CInt(StrArray1)), 3)
                            If Num1 = 2 Then FabTol = Num
                            If Num1 = 3 Then AsyTol = Num
                            ' Field 4 is skipped in this layout. Field 5 is taken as a raw integer
                            ' and always stored as a negative percentage.
                            If Num1 = 5 Then BallPercent = 0 - Math.Abs(CInt(StrArray1))
                            ' Field 6 is halved before use as BallVar.
                            If Num1 = 6 Then BallVar = Num / 2
                        End If
                    Else
                        If Num1 = 1 Then
                            UseMySettings = StrArray1.ToString
                        Else
                            i = CInt(StrArray1)
                            Num = Math.Round((MainForm1.ConvFactor_u2mm * CInt(StrArray1)), 3)
                            If Num1 = 2 Then FabTol = Num
                            If Num1 = 3 Then AsyTol = Num
                            If Num1 = 4 Then MinGx = Num
                            If Num1 = 5 Then Xrnd = Num
                            If Num1 = 6 Then CYExcess = Num
                            ' Undoes the 0.01 scaling applied when CalculateIPC writes this field.
                            ' Example: 0.2 becomes 20.
                            If Num1 = 7 Then BallPercent = CInt(100 * Num)
                        End If
                    End If
                Next
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' Accepts exactly one integer field, which becomes CYExcess after conversion.
        ''' </summary>
        Public Shared Sub ExtractLGAProcess()
            ExtractError = False
            Dim i, Num1, Numbers1 As Integer
            Dim StrArray() As String, StrArray1 As String
            Dim Num As Double
            Num1 = 0 : Numbers1 = 0
            Try
                StrArray = txtProcess.Split(Char.Parse(";"))
                For Each StrArray1 In StrArray
                    Numbers1 = Numbers1 + 1
                Next
                If Numbers1 <> 1 Then Throw New ArgumentOutOfRangeException
                For Each StrArray1 In StrArray
                    Num1 = Num1 + 1
                    StrArray1 = StrArray1.ToString
                    Num = Math.Round(MainForm1.ConvFactor_u2mm * CInt(StrArray1), 3)
                    If Num1 = 1 Then CYExcess = Num
                Next
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' Parses the 7-field land record: version text, date, then five numbers converted and
        ''' rounded to 3 decimals. It lists each number that differs exactly from the current
        ''' PitchA, PitchB, PadX, V1 or V2. Any parse error or wrong field count sets ExtractError.
        ''' </summary>
        Public Shared Sub ExtractLand()
            On Error GoTo bye
            ExtractError = False
            Dim StrArray() As String, StrArray1 As String
            Dim Num As Double
            Dim Num1 As Integer = 0
            Dim PitchX, PitchY, LandPadX, LandV1, LandV2 As Double
            StrArray = txtLand.Split(Char.Parse(";"))
            For Each StrArray1 In StrArray
                Num1 = Num1 + 1
                StrArray1 = StrArray1.ToString
                If Num1 = 1 Then
                    SWVersion = StrArray1
                ElseIf Num1 = 2 Then
                    BuildDate = StrArray1
                Else
                    Num = Math.Round(MainForm1.ConvFactor_u2mm * CInt(StrArray1), 3)
                    If Num1 = 3 Then PitchX = Num
                    If Num1 = 4 Then PitchY = Num
                    If Num1 = 5 Then LandPadX = Num
                    If Num1 = 6 Then LandV1 = Num
                    If Num1 = 7 Then LandV2 = Num
                End If
            Next
            ' The count check comes before txtSelfAudit is cleared, so a wrong count leaves the
            ' previous audit text in place; callers only read it when ExtractError is False.
            If Num1 <> 7 Then GoTo bye
            txtSelfAudit = ""
            If txtLand <> "" Then
                If PitchA <> PitchX Then
                    txtSelfAudit = txtSelfAudit & "Original column pitch = " & PitchX.ToString("0.00") & ControlChars.Tab & _
                                    "Calculated column pitch = " & PitchA.ToString("0.00#") & vbCrLf
                End If
                If PitchB <> PitchY Then
                    txtSelfAudit = txtSelfAudit & "Original row pitch = " & PitchY.ToString("0.00") & ControlChars.Tab & _
                                    "Calculated row pitch = " & PitchB.ToString("0.00#") & vbCrLf
                End If
                If PadX <> LandPadX Then
                    txtSelfAudit = txtSelfAudit & "Original pad diameter = " & LandPadX.ToString("0.00") & ControlChars.Tab & _
                                                "Calculated pad diameter = " & PadX.ToString("0.00") & vbCrLf
                End If
                If V1 <> LandV1 Then
                    txtSelfAudit = txtSelfAudit & "Original V1 = " & LandV1.ToString("0.00") & ControlChars.Tab & _
                                                "Calculated V1 = " & V1.ToString("0.00") & vbCrLf
                End If
                If V2 <> LandV2 Then
                    txtSelfAudit = txtSelfAudit & "Original V2 = " & LandV2.ToString("0.00") & ControlChars.Tab & _
                                                "Calculated V2 = " & V2.ToString("0.00") & vbCrLf
                End If
            End If
            Exit Sub
' Any runtime error in the parse or the comparisons lands here.
bye:        ExtractError = True
            On Error Resume Next
            Exit Sub
        End Sub
    End Class

End Module

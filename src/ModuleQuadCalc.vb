''' <summary>
''' Computes land patterns for packages with pads on four sides (CQFP, LCC, PLCC, QFN and QFP) and
''' keeps every input, intermediate and result in Shared fields of QuadCalc. CalculateIPC reads the
''' loaded dimensions and process settings and derives pad size and centre distances from tolerances
''' and goals. It enforces minimum gaps, including the corner gap, rounds to grid steps, places
''' every pad, and writes names, descriptions and packed strings into Wizard. The Extract routines
''' refill the same fields from semicolon-separated component, process and land strings, in the
''' field order CalculateIPC writes them. The Verify functions compare current settings with
''' reference tables on MainForm1 and, through ExtractLand, compare a stored land record with the
''' values the last CalculateIPC left behind, so that calculation has to run first.
''' </summary>
Module ModuleQuadCalc
    Public Class QuadCalc
        ''' <summary>
        ''' Package inputs in millimetres, the unit the Extract routines convert into with
        ''' ConvFactor_u2mm. Each min/max pair is a tolerance range, and CalculateIPC fills in the
        ''' matching nom value. L1 and L2 are the lead spans across the x and y axes, T1 and W1
        ''' describe the terminations, and T2 and W2 give the thermal tab. PinsA is the pad count of
        ''' each top and bottom row, PinsB that of each left and right column, and PinsTotal is
        ''' recomputed as twice their sum.
        ''' </summary>
        Public Shared CalculateError As Boolean, Pitch As Double, Type As String, LandPrefix As String, LogicFamily As String, PinsA As Integer, PinsB As Integer, _
                      PinsTotal As Integer, PullbackLeads As String, Pullback As Double, L1min As Double, L1nom As Double, L1max As Double, L2min As Double, _
                      L2max As Double, L2nom As Double, S1min As Double, S1nom As Double, S1max As Double, S2min As Double, S2nom As Double, S2max As Double, _
                      T1min As Double, T1nom As Double, T1max As Double, T2min As Double, T2nom As Double, T2max As Double, W1min As Double, W1nom As Double, _
                      W1max As Double, W2min As Double, W2nom As Double, W2max As Double, Amax As Double, Anom As Double, Amin As Double, Bmax As Double, Bnom As Double, _
                      Bmin As Double, Hmax As Double
        ''' <summary>
        ''' Process settings used by CalculateIPC. Xrnd rounds pad sizes and ZGrnd rounds the centre
        ''' distances C1 and C2, while FabTol and AsyTol feed the tolerance helpers. MinG, MinGx and
        ''' MinGy are the floors for the inner gap across the part, the gap between neighbouring
        ''' pads in a row, and the corner gap between adjacent sides. Z1max, Z2max, G1min and G2min
        ''' hold the outer and inner land spans of each axis.
        ''' </summary>
        Public Shared Smin As Double, Smax As Double, SRange As Double, Snom As Double, Xrnd As Double, ZGrnd As Double, Z1max As Double, Z2max As Double, G1min As Double, G2min As Double, _
                      FabTol As Double, AsyTol As Double, MinG As Double, MinGx As Double, MinGy As Double
        ''' <summary>
        ''' PadLocation(0, n) and PadLocation(1, n) are the x and y of pad n, where n is the pin
        ''' number counted from 1 and index 0 stays unused. CalculateIPC resizes it together with
        ''' PadRotation and DrawPinNumber, so all three share one index range. PostAssyDotLocation
        ''' holds an x, y pair in the same order, and CYExcess is the margin added on each side when
        ''' V1 and V2 are derived.
        ''' </summary>
        Public Shared CYExcess As Double, SideAEven As Boolean, PadArray As Integer, Pin1Location As String, PadLocation(1, 1) As Double, PostAssyDotLocation(1) As Double, _
                      CornerPins(3) As Integer, PadRotation() As Integer, DrawPinNumber() As Boolean, txtPadShape As String
        ''' <summary>
        ''' Toe, heel and side goals (OutsideGoal, InsideGoal, SideGoal), with the tolerances and
        ''' achieved Min/Max values derived from them. X1 and Y1 are the pad width and length shared
        ''' by every perimeter pad, C1 and C2 are the centre-to-centre distances of opposite pads,
        ''' and X2 and Y2 are the thermal tab size. V1, V2, R1 and R2 are outer dimensions that
        ''' Wizard receives halved.
        ''' </summary>
        Public Shared OutsideGoal As Double, OutsideMin As Double, OutsideMax As Double, OutsideTol As Double, InsideTol As Double, SideTol As Double, Environment As String, _
                      InsideGoal As Double, InsideMin As Double, InsideMax As Double, SideGoal As Double, SideMin As Double, SideMax As Double, RMSTol As Double, X1 As Double, _
                      X2 As Double, Y1 As Double, Y2 As Double, C1 As Double, C2 As Double, R1 As Double, R2 As Double, V1 As Double, V2 As Double, _
                      strGmin As String, strGXmin As String, strGYmin As String, LandName As String
        ''' <summary>
        ''' TrimInside and TrimSide record that an inner gap or a pad width was forced by a minimum.
        ''' DrawSilk and DrawR1 are reset to True on each run and cleared only in the thermal-tab
        ''' branch for QFP and CQFP, which is also the only branch that sets SSPolarity.
        ''' </summary>
        Public Shared IncludeHeight As Boolean, TrimInside As Boolean, TrimSide As Boolean, DrawSilk As Boolean, DrawR1 As Boolean, SSPolarity As String
        ''' <summary>
        ''' ValueToRound is scratch input for the rounding helpers and is reused many times in one
        ''' calculation. txtComponent, txtProcess and txtLand carry the semicolon-separated strings
        ''' that the Extract routines parse into the shared fields, and ExtractError reports whether
        ''' the last parse failed.
        ''' </summary>
        Public Shared NumberOfSegments As Integer, ValueToRound As Double, UseMySettings As String, OrderError As Boolean, SequentialError As Boolean, ExtractError As Boolean, _
                      txtComponent As String, txtProcess As String, txtLand As String, strFamily As String, SWVersion As String, BuildDate As String, txtSelfAudit As String
        ''' <summary>
        ''' Reference process values that the Verify functions load from MainForm1 tables and
        ''' compare with the current settings; txtDifference accumulates the resulting messages.
        ''' Process is the row index into those tables for QFN and QFP.
        ''' </summary>
        Public Shared refFabTol As Double, refAssyTol As Double, refZGRnd As Double, refMinG As Double, refMinGX As Double, refMinGY As Double, refOutsideGoal As Double, refInsideGoal As Double, _
                      refSideGoal As Double, refCYExcess As Double, refXRnd As Double, txtDifference As String, Process As Integer, HasFiducials As String, ThermalTab As Boolean
        ''' <summary>
        ''' Computes the whole land pattern from the shared input fields, which must already be
        ''' loaded by the user or by the Extract routines. Results go to shared fields, to Wizard
        ''' and to the packed component, process and land strings. The steps run in order: family
        ''' naming, tolerance-based spans, corner clearance, rounding, pad placement, then
        ''' per-family outline and naming. Later steps read values that earlier steps overwrite, so
        ''' the order cannot change.
        ''' </summary>
        Public Shared Sub CalculateIPC()
            Dim CalcDummy As Double, S1record As Double, a As Double, b As Double, c As Double, d As Double, e As Double, ValueSmaller As Boolean, _
                L1range As Double, S2record As Double, L2range As Double, T1range As Double, GYmin As Double, _
                ToePull As Double, HeelPull As Double, W1range As Double, CYYsq As Double, _
                T2range As Double, W2range As Double, Xmaxois As Double, Ymaxois As Double, i As Integer, _
                TopPin As Integer, BottomPin As Integer, LeftPin As Integer, RightPin As Integer, PadCount As Integer, _
                strLdim As String, strWdim As String, strPdim As String, strHdim As String, strXn As String, strYn As String, _
                strComponent As String, strDescription As String, strPinsA As String, strPinsB As String, strPinsTotal As String, strPitch As String, _
                strL1min As String, strL1max As String, strL2min As String, strL2max As String, strT1min As String, strT1max As String, _
                strW1min As String, strW1max As String, strT2min As String, strT2max As String, strW2min As String, strW2max As String, _
                strAmax As String, strBmax As String, strHmax As String, _
                strFabTol As String, strAsyTol As String, strGRND As String, strG2 As String, strMING As String, strMINGX As String, strMINGY As String, _
                strExcess As String, strTOE As String, strHEEL As String, strSIDE As String, _
                strP1X As String, strGP1 As String, strGP2 As String, strP2X As String, strGP9 As String, strGP10 As String, strP1V As String, strP2V As String

            ' Type comes from the calculator selected on the main form and picks the naming
            ' branch. A value other than the five listed leaves LandPrefix, LogicFamily, strFamily
            ' and ThermalTab as they were. Each branch also fixes or forces the pin 1 location and
            ' decides whether a thermal tab exists.
            Type = MainForm1.UseCalculator
            If Type = "CQFP" Then
                LandPrefix = "CQFP"
                LogicFamily = "QFP"
                ' The format shows at least two decimals and a third only when needed: a pitch of
                ' 0.5 becomes 0.50, and 0.635 stays 0.635.
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#") & "mm pitch"
                ThermalTab = False
                Pin1Location = "S"
            ElseIf Type = "LCC" Then
                LandPrefix = "LCC"
                LogicFamily = "LCC"
                ' An LCC with pin 1 on a side (S) gets an S appended, so the prefix becomes LCCS.
                If Pin1Location = "S" Then LandPrefix = LandPrefix & "S"
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#") & "mm pitch"
                ' LCC packages carry no tab, so the T2/W2 inputs are zeroed. The body size is
                ' taken from the lead spans because no separate body is entered for this family.
                T2min = 0 : T2max = 0 : W2min = 0 : W2max = 0
                Amax = L1max : Bmax = L2max
                ThermalTab = False
                HasFiducials = "F"
            ElseIf Type = "PLCC" Then
                LandPrefix = "PLCC"
                LogicFamily = "PLC"
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#") & "mm pitch"
                Pin1Location = "T"
                ' PLCC also has no tab. Pin 1 is forced to the centre of the top row (T), and
                ' fiducials are switched off.
                T2min = 0 : T2max = 0 : W2min = 0 : W2max = 0
                ThermalTab = False
                HasFiducials = "F"
            ElseIf Type = "QFN" Then
                ' A QFN with pullback leads is named PQFN. A thermal tab exists only when all four
                ' tab limits are positive, so a single zero entry drops the tab.
                If PullbackLeads = "T" Then
                    LandPrefix = "PQFN"
                Else
                    LandPrefix = "QFN"
                End If
                LogicFamily = "QFN"
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#") & "mm pitch"
                Pin1Location = "S"
                If T2min > 0 And T2max > 0 And W2min > 0 And W2max > 0 Then
                    ThermalTab = True
                Else
                    ThermalTab = False
                End If
                HasFiducials = "F"
            ElseIf Type = "QFP" Then
                LogicFamily = "QFP"
                ' The name follows pitch and height. Pitch 0.5 with Hmax 1.2 gives TSQFP, and
                ' pitch 0.8 with Hmax 2.0 gives QFP. A pin 1 at the top centre (T) appends C, as
                ' in TSQFPC.
                If Pitch < 0.625 Then
                    If Hmax <= 1.601 Then
                        LandPrefix = "TSQFP"
                    Else
                        LandPrefix = "SQFP"
                    End If
                Else
                    If Hmax <= 1.601 Then
                        LandPrefix = "TQFP"
                    Else
                        LandPrefix = "QFP"
                    End If
                End If
                If Pin1Location = "T" Then LandPrefix = LandPrefix & "C"
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#") & "mm pitch"
                If T2min > 0 And T2max > 0 And W2min > 0 And W2max > 0 Then
                    ThermalTab = True
                Else
                    ThermalTab = False
                End If
            End If

            W1range = W1max - W1min
            W2range = W2max - W2min
            T2range = T2max - T2min
            ' PinsTotal is rebuilt from the side counts, so 10 and 8 pins per side give 36
            ' whatever total an extracted string held.
            PinsTotal = (2 * PinsA) + (2 * PinsB)
            strPinsA = PinsA.ToString("0")
            strPinsB = PinsB.ToString("0")
            strPinsTotal = PinsTotal.ToString("0")
            ' Dimensions go into the component string as whole numbers after ConvFactor_mm2u. The
            ' Extract routines reverse this with CInt and ConvFactor_u2mm, so these fields must
            ' stay integers.
            strPitch = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
            strL1min = (MainForm1.ConvFactor_mm2u * L1min).ToString("0")
            strL1max = (MainForm1.ConvFactor_mm2u * L1max).ToString("0")
            strL2min = (MainForm1.ConvFactor_mm2u * L2min).ToString("0")
            strL2max = (MainForm1.ConvFactor_mm2u * L2max).ToString("0")
            strT1min = (MainForm1.ConvFactor_mm2u * T1min).ToString("0")
            strT1max = (MainForm1.ConvFactor_mm2u * T1max).ToString("0")
            strW1min = (MainForm1.ConvFactor_mm2u * W1min).ToString("0")
            strW1max = (MainForm1.ConvFactor_mm2u * W1max).ToString("0")
            strT2min = (MainForm1.ConvFactor_mm2u * T2min).ToString("0")
            strT2max = (MainForm1.ConvFactor_mm2u * T2max).ToString("0")
            strW2min = (MainForm1.ConvFactor_mm2u * W2min).ToString("0")
            strW2max = (MainForm1.ConvFactor_mm2u * W2max).ToString("0")
            strAmax = (MainForm1.ConvFactor_mm2u * Amax).ToString("0")
            strBmax = (MainForm1.ConvFactor_mm2u * Bmax).ToString("0")
            strHmax = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")

            ' Nominal widths are the midpoint of each range; for example, 0.17 and 0.27 give 0.22.
            W1nom = (W1min + W1max) / 2
            W2nom = (W2min + W2max) / 2

            ' CalculateS publishes its results in shared Utilities fields, and they are copied
            ' right after each call. The second call below overwrites them, so the axis 1 values
            ' and RMSTol must be read before it runs.
            ModuleUtility.Utilities.CalculateS(L1min, L1max, T1min, T1max)
            RMSTol = Utilities.RMSTol
            S1min = Utilities.Smin : S1max = Utilities.Smax : S1record = Utilities.Srange : S1nom = Utilities.Snom : L1nom = Utilities.Lnom : L1range = Utilities.Lrange : T1nom = Utilities.Tnom : T1range = Utilities.Trange

            ' This call supplies the axis 2 span, nominal and range values. The T1 limits are
            ' passed again, and only the S and L results of this call are kept.
            ModuleUtility.Utilities.CalculateS(L2min, L2max, T1min, T1max)
            S2min = Utilities.Smin : S2max = Utilities.Smax : S2record = Utilities.Srange : S2nom = Utilities.Snom : L2nom = Utilities.Lnom : L2range = Utilities.Lrange
            T2nom = (T2min + T2max) / 2

            'Thermal Tab
            T2range = (T2max - T2min)

            ' Axis 1 values: OutsideTol and InsideTol combine each range with FabTol and AsyTol
            ' through CalculateXsideTol. Z1max is derived from L1min and OutsideGoal, and G1min
            ' from S1max and InsideGoal, both by Utilities helpers.
            OutsideTol = ModuleUtility.Utilities.CalculateXsideTol(L1range, FabTol, AsyTol)
            Z1max = ModuleUtility.Utilities.CalculateZmax(L1min, OutsideGoal)
            InsideTol = ModuleUtility.Utilities.CalculateXsideTol(S1record, FabTol, AsyTol)
            G1min = ModuleUtility.Utilities.CalculateGmin(S1max, InsideGoal)
            TrimInside = False
            ' The inner gap is clamped to MinG, and TrimInside records the clamp. For example, a
            ' computed 3.2 with MinG 3.5 becomes 3.5. TrimInside later turns on the overlap
            ' correction that follows rounding.
            If G1min < MinG Then
                G1min = MinG : TrimInside = True
            End If
            ' SideTol comes from the width range, and X1 from W1min, SideGoal and the Xrnd grid
            ' via CalculateXref.
            SideTol = ModuleUtility.Utilities.CalculateXsideTol(W1range, FabTol, AsyTol)
            X1 = ModuleUtility.Utilities.CalculateXref(W1min, SideGoal, Xrnd)
            ' X1 is held below Pitch - MinGx so neighbouring pads keep the minimum gap. With pitch
            ' 0.5 and MinGx 0.2 the limit is 0.3, which is passed to RoundDown with Xrnd. A part
            ' with only one pad on every side has no neighbours and skips the cap.
            TrimSide = False : CalcDummy = Pitch - MinGx
            If (PinsA > 1 Or PinsB > 1) And CalcDummy < X1 Then
                ValueToRound = CalcDummy
                X1 = ModuleUtility.Utilities.RoundDown(ValueToRound, Xrnd)
                TrimSide = True
            End If
            ' The reported neighbour gap is what remains of the pitch: 0.5 - 0.3 gives 0.20.
            strGXmin = (Pitch - X1).ToString("0.00")

            'Set the thermal tab or lack thereof
            If ThermalTab = True Then
                ' The tab length Y2 follows T2max and the width X2 follows W2max, each passed to
                ' RoundDown with Xrnd. Without a tab both are 0, which makes the tab terms below
                ' neutral.
                ValueToRound = T2max
                Y2 = ModuleUtility.Utilities.RoundDown(ValueToRound, Xrnd)
                ValueToRound = W2max
                X2 = ModuleUtility.Utilities.RoundDown(ValueToRound, Xrnd)
            Else
                Y2 = 0
                X2 = 0
            End If

            ' Ymaxois spans the outer edges of a left or right pad column: pitch 0.5, PinsB 8 and
            ' X1 0.3 give 0.5*7 + 0.3 = 3.8.
            Ymaxois = Pitch * (PinsB - 1) + X1

            'Set the Z2max / G2min and Y1 if the component has any PinsA
            If PinsA > 0 Then
                'Z2max
                Z2max = L2min + 2 * OutsideGoal + OutsideTol
                ' Axis 2 spans are computed inline with the axis 1 tolerances, and G2min is
                ' clamped to MinG the same way as G1min.
                G2min = S2max - 2 * InsideGoal - InsideTol
                If G2min < MinG Then
                    G2min = MinG
                    TrimInside = True
                End If

                'GYmin
                Xmaxois = Pitch * (PinsA - 1) + X1
                ' d and e are half the outer spans of the top row and of a side column. a and b
                ' add MinGy to these, so a half inner gap beyond them clears the corner on that
                ' axis alone.
                d = Xmaxois / 2 : e = Ymaxois / 2
                a = d + MinGy
                b = e + MinGy
                ' CalcDummy and CYYsq are reused here as the half inner gaps G1min/2 and G2min/2.
                ' They are the x edge of the side columns and the y edge of the top and bottom
                ' rows.
                CalcDummy = G1min / 2 : CYYsq = G2min / 2
                ' When the side columns already sit MinGy outside the top row, the corner gap is
                ' the x clearance, or the diagonal if the rows also clear in y. Example with d
                ' 2.4, e 1.9 and MinGy 0.2: half gaps of 2.7 and 2.0 give sqrt(0.3^2 + 0.1^2) =
                ' 0.316.
                If CalcDummy > a Then
                    If CYYsq > e Then
                        HeelPull = CalcDummy - d : ToePull = CYYsq - e
                        GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2))
                    Else
                        GYmin = CalcDummy - d
                    End If
                ElseIf CYYsq > b Then
                    ' This is the mirror case: the rows clear the side columns by MinGy in y, so
                    ' GYmin is the y clearance, or the diagonal when x also clears.
                    If CalcDummy > d Then
                        HeelPull = CalcDummy - d : ToePull = CYYsq - e
                        GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2))
                    Else
                        GYmin = CYYsq - e
                    End If
                Else
                    ' Neither axis clears by MinGy alone, so both half gaps grow by Xrnd/2 per
                    ' pass (each full gap by Xrnd) until the corner clearance reaches MinGy. The
                    ' loop needs a positive Xrnd to end, and each extra pass sets TrimInside.
                    ValueSmaller = False
                    ' Shape R measures between pad edges; c and e are half the outer spans of the
                    ' top row and of the side columns.
                    If txtPadShape = "R" Then
                        c = (Pitch * (PinsA - 1) + X1) / 2
                        e = (Pitch * (PinsB - 1) + X1) / 2
                        Do Until ValueSmaller = True
                            b = CYYsq
                            a = CalcDummy
                            HeelPull = a - c
                            ToePull = b - e
                            ' Example with pitch 0.5, PinsA 10, PinsB 8, X1 0.3, MinGy 0.2 and
                            ' Xrnd 0.05, so c is 2.4 and e is 1.9. Half gaps of 2.5 and 2.0 give
                            ' clearances of 0.1 and 0.1 and a diagonal of 0.141. After two passes,
                            ' 2.55 and 2.05 give 0.15 and 0.15, a diagonal of 0.212, which ends
                            ' the loop.
                            If a - c >= MinGy Then
                                GYmin = HeelPull
                                ValueSmaller = True
                            ElseIf b - e >= MinGy Then
                                GYmin = ToePull
                                ValueSmaller = True
                            ElseIf a > c And b > e Then
                                GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2))
                                If GYmin >= MinGy Then
                                    ValueSmaller = True
                                End If
                            End If
                            If ValueSmaller = False Then
                                CalcDummy = CalcDummy + Xrnd / 2
                                CYYsq = CYYsq + Xrnd / 2
                                TrimInside = True
                            End If
                        Loop
                    Else
                        ' Other shapes measure from pad centre lines. c and e are half the spans
                        ' of the outermost pad centres, a and b lie X1/2 beyond the inner gap
                        ' edges, and X1 is taken off the centre distance.
                        c = Pitch * (PinsA - 1) / 2
                        e = Pitch * (PinsB - 1) / 2
                        Do Until ValueSmaller = True
                            b = CYYsq + X1 / 2
                            a = CalcDummy + X1 / 2
                            HeelPull = a - c
                            ToePull = b - e
                            GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2)) - X1
                            ' Each straight clearance also has X1 subtracted, so the same MinGy
                            ' test applies in every case.
                            If a - c - X1 >= MinGy Then
                                ValueSmaller = True
                            ElseIf b - e - X1 >= MinGy Then
                                ValueSmaller = True
                            ElseIf a > c And b > e Then
                                If GYmin >= MinGy Then
                                    ValueSmaller = True
                                End If
                            End If
                            If ValueSmaller = False Then
                                CalcDummy = CalcDummy + Xrnd / 2
                                CYYsq = CYYsq + Xrnd / 2
                                TrimInside = True
                            End If
                        Loop
                    End If

                    ' The loop results become the inner gaps again; the example above gives G1min
                    ' 5.1 and G2min 4.1.
                    G1min = 2 * CalcDummy
                    G2min = 2 * CYYsq
                End If

                ' One pad length serves all sides, so the smaller axis decides. Z1max 6.2 with
                ' G1min 5.1 gives 0.55, and Z2max 5.3 with G2min 4.1 gives 0.6, so Y1 is 0.55.
                If Z1max - G1min < Z2max - G2min Then
                    Y1 = (Z1max - G1min) / 2
                Else
                    Y1 = (Z2max - G2min) / 2
                End If
                strGYmin = GYmin.ToString("0.00")
            Else
                ' Without top and bottom rows, only axis 1 sets Y1 and there is no corner to
                ' check.
                Y1 = (Z1max - G1min) / 2
                strGYmin = "N/A"
            End If

            'Thermal Tab checks
            If ThermalTab Then
                ' With a tab, the inner gaps must leave MinG on both sides of it. X2 3.0 with MinG
                ' 0.2 pushes G1min up to at least 3.4; the reported gap then becomes MinG and the
                ' corner figure is dropped.
                If G1min - X2 - 2 * MinG < 0 Then
                    G1min = X2 + 2 * MinG
                    strGmin = MinG.ToString("0.00")
                    strGYmin = "N/A"
                    TrimInside = True
                End If
                If G2min - Y2 - 2 * MinG < 0 Then
                    G2min = Y2 + 2 * MinG
                    strGmin = MinG.ToString("0.00")
                    strGYmin = "N/A"
                    TrimInside = True
                End If
                ' Without trimming, the reported gap is the smaller of the two pad-to-tab
                ' clearances, each half of an inner gap minus the tab size.
                If Not TrimInside Then
                    strGmin = (0.5 * (G1min - X2)).ToString("0.00")
                    If G2min - Y2 < G1min - X2 Then strGmin = (0.5 * (G2min - Y2)).ToString("0.00")
                End If
                ' Y1 is recomputed because the tab checks may have raised an inner gap.
                If Z1max - G1min < Z2max - G2min Then
                    Y1 = (Z1max - G1min) / 2
                Else
                    Y1 = (Z2max - G2min) / 2
                End If
            End If
            ValueToRound = Y1
            'Y1 is rounded to the nearest goal increment.
            Y1 = ModuleUtility.Utilities.Round(ValueToRound, Xrnd)
            ' C1 and C2 are the midpoints of the outer and inner spans, rounded to ZGrnd; for
            ' example, 6.2 and 5.1 give 5.65.
            ValueToRound = (Z1max + G1min) / 2
            C1 = ModuleUtility.Utilities.Round(ValueToRound, ZGrnd)
            ValueToRound = (Z2max + G2min) / 2
            C2 = ModuleUtility.Utilities.Round(ValueToRound, ZGrnd)

            'If the part is going to be trimmed and the land patterns overlap while using the rounded values, this rounds down by the
            'respective goal increment.
            If TrimInside = True Then
                ' Rounding can pull the inner edge C - Y1 inside the trimmed minimum. One step off
                ' the pad length and one step onto the centre distance restore it. For example, C1
                ' 5.65, Y1 0.6 and G1min 5.1 give 5.05; after the step, Y1 0.55 and C1 5.70 give
                ' 5.15. Only one such step is taken.
                If C1 - Y1 < G1min Or C2 - Y1 < G2min Then
                    Y1 = ModuleUtility.Utilities.Round(Y1 - Xrnd, Xrnd)
                    C1 = ModuleUtility.Utilities.Round(C1 + ZGrnd, ZGrnd)
                    C2 = ModuleUtility.Utilities.Round(C2 + ZGrnd, ZGrnd)
                End If
            End If

            'The coordinates are assigned based upon the rounded values.
            Z1max = C1 + Y1
            ' The spans are rebuilt from the rounded values so every later output, including the
            ' achieved goals and the land string, matches the placed pads.
            G1min = C1 - Y1
            Z2max = C2 + Y1
            G2min = C2 - Y1

            ' GYmin is recomputed from the final spans with the same formulas as the loop above,
            ' unless an earlier step set it to N/A.
            If strGYmin <> "N/A" Then
                'GYmin
                If txtPadShape = "R" Then
                    c = (Pitch * (PinsA - 1) + X1) / 2
                    e = (Pitch * (PinsB - 1) + X1) / 2
                    b = G2min / 2 : a = G1min / 2
                    HeelPull = a - c : ToePull = b - e
                    GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2))
                Else
                    c = Pitch * (PinsA - 1) / 2
                    e = Pitch * (PinsB - 1) / 2
                    b = (G2min + X1) / 2 : a = (G1min + X1) / 2
                    HeelPull = a - c : ToePull = b - e
                    GYmin = Math.Sqrt((HeelPull ^ 2) + (ToePull ^ 2)) - X1
                End If
                strGYmin = GYmin.ToString("0.00")
            End If

            ' V1 is the larger of the body and the outer land span, plus CYExcess on each side,
            ' then passed to RoundUp with 0.1. For example, Z1max 6.2 with CYExcess 0.25 gives
            ' 6.7.
            If Amax > Z1max Then
                ValueToRound = Amax + (2 * CYExcess)
            Else
                ValueToRound = Z1max + (2 * CYExcess)
            End If
            V1 = Utilities.RoundUp(ValueToRound, 0.1)

            If Bmax > Z2max Then
                ValueToRound = Bmax + (2 * CYExcess)
            Else
                ValueToRound = Z2max + (2 * CYExcess)
            End If
            V2 = Utilities.RoundUp(ValueToRound, 0.1)

            ' Achieved goals come from the rounded geometry. Each Min value subtracts the part
            ' limit plus its tolerance from the land span and halves the result per side, and each
            ' Max adds half the tolerance to it.
            OutsideMin = ((C1 + Y1) - (L1min + OutsideTol)) / 2
            OutsideMax = OutsideMin + OutsideTol / 2

            InsideMin = (S1max - InsideTol - (C1 - Y1)) / 2
            InsideMax = InsideMin + InsideTol / 2

            SideMin = (X1 - (W1min + SideTol)) / 2
            SideMax = SideMin + SideTol / 2

            'this section is strictly to rename the land and format digits
            strLdim = System.Math.Round(100 * L1nom).ToString("0")
            ' Name dimensions are in hundredths of a millimetre, rounded; for example, L2nom 9.0
            ' gives 900.
            strWdim = System.Math.Round(100 * L2nom).ToString("0")
            Anom = (Amin + Amax) / 2
            Bnom = (Bmin + Bmax) / 2
            strXn = System.Math.Round(100 * Anom).ToString("0")
            strYn = System.Math.Round(100 * Bnom).ToString("0")
            'Pdim rounded to 0.001 resolution
            Pitch = System.Math.Round(Pitch, 3)
            ' Pitch is rounded to 0.001 and written back. Subtracting 0.001 before rounding to
            ' hundredths pushes half values down: 0.635 gives 63.4 and so 63, while 0.5 gives 49.9
            ' and so 50.
            strPdim = System.Math.Round(100 * (Pitch - 0.001), 0).ToString("0")
            ' The height suffix is in hundredths with a leading X, so Hmax 1.2 gives X120. It is
            ' appended only when IncludeHeight is set.
            strHdim = "X" & System.Math.Round(100 * Hmax, 0).ToString("0")

            ' The arrays are indexed by pin number, so their upper bound is the pad count and
            ' index 0 stays unused. ReDim without Preserve clears them for this run.
            PadArray = (2 * PinsA) + (2 * PinsB)
            ReDim PadLocation(1, PadArray)
            ReDim PadRotation(PadArray)
            ReDim DrawPinNumber(PadArray)
            'Add the Center exposed pad
            If ThermalTab Then
                ' The tab pad takes the next index, PinsTotal + 1, at the origin. Nothing has been
                ' stored yet, so this ReDim loses no data.
                PadArray = PadArray + 1
                ReDim PadLocation(1, PadArray)
                ReDim PadRotation(PadArray)
                ReDim DrawPinNumber(PadArray)
                PadLocation(0, PadArray) = 0
                PadLocation(1, PadArray) = 0
                PadRotation(PadArray) = 0
                DrawPinNumber(PadArray) = True
            End If

            If HasFiducials = "T" Then
                ' Two fiducials are appended with Preserve, so a tab pad survives. They sit at
                ' opposite corners, (-C1/2, -C2/2) and (C1/2, C2/2). With a tab on 36 pins they
                ' take indices 38 and 39.
                PadArray = PadArray + 2
                ReDim Preserve PadLocation(1, PadArray)
                ReDim Preserve PadRotation(PadArray)
                ReDim Preserve DrawPinNumber(PadArray)
                PadLocation(0, PadArray - 1) = -Math.Round(C1 / 2, 3)
                PadLocation(1, PadArray - 1) = -Math.Round(C2 / 2, 3)
                PadLocation(0, PadArray) = Math.Round(C1 / 2, 3)
                PadLocation(1, PadArray) = Math.Round(C2 / 2, 3)
            End If

            ' Pin 1 and the last pin get a number on every run; the corner pins of each side are
            ' marked as they are placed.
            DrawPinNumber(1) = True
            DrawPinNumber(PinsTotal) = True

            ' Top and bottom rows: a starts at the leftmost pad x, -(PinsA-1)*Pitch/2, and b is
            ' the row offset C2/2. Each placed pair steps a right by one pitch, with 3-decimal
            ' rounding that keeps the sum from drifting.
            If PinsA > 0 Then
                a = -Math.Round((PinsA - 1) * Pitch / 2, 3)
                b = Math.Round(C2 / 2, 3)
                If Pin1Location = "T" Then
                    ' Pin 1 sits at the top row centre. d rounds PinsA/2 + 0.1, so it exceeds
                    ' PinsA/2 only for odd counts. Nine pins give 5 against 4.5 (odd, TopPin 5,
                    ' the middle pad), and ten give 5 against 5 (even, TopPin 5).
                    d = Math.Round(PinsA / 2 + 0.1)
                    If d - PinsA / 2 > 0 Then
                        SideAEven = False
                    Else
                        SideAEven = True
                    End If

                    If SideAEven = False Then
                        TopPin = CInt((PinsA + 1) / 2)
                    Else
                        TopPin = CInt(PinsA / 2)
                    End If
                    ' Pins are numbered counterclockwise. TopPin starts at the leftmost top pad
                    ' and counts down to 1 going right. BottomPin, LeftPin and RightPin are the
                    ' first indices of the bottom row, the left column and the top of the right
                    ' column.
                    i = PinsA
                    'This is the index of the matching pin on the opposite side
                    BottomPin = TopPin + PinsB + 1
                    'This is the index of the starting B Pin
                    LeftPin = TopPin + 1
                    RightPin = BottomPin + PinsA + PinsB - 1
                    DrawPinNumber(TopPin) = True
                    DrawPinNumber(BottomPin) = True
                    Do While TopPin > 0
                        PadLocation(0, TopPin) = a
                        PadLocation(1, TopPin) = b
                        PadLocation(0, BottomPin) = a
                        PadLocation(1, BottomPin) = -b
                        PadRotation(TopPin) = 90
                        PadRotation(BottomPin) = 90
                        TopPin = TopPin - 1 : BottomPin = BottomPin + 1 : a = Math.Round(a + Pitch, 3) : i = i - 1
                    Loop
                    ' The rest of the top row continues downward from PinsTotal. With PinsA 10 and
                    ' PinsB 8 the top row reads 5 4 3 2 1 36 35 34 33 32 from the left. The left
                    ' column runs 6 to 13 downward, the bottom row 14 to 23, and the right column
                    ' 24 to 31 upward.
                    TopPin = PinsTotal
                    Do While i > 0
                        PadLocation(0, TopPin) = a
                        PadLocation(1, TopPin) = b
                        PadLocation(0, BottomPin) = a
                        PadLocation(1, BottomPin) = -b
                        PadRotation(TopPin) = 90
                        PadRotation(BottomPin) = 90

                        ' When i is 1 the pads are the rightmost ones, which are corners, so both
                        ' get numbers.
                        If i = 1 Then
                            DrawPinNumber(TopPin) = True
                            DrawPinNumber(BottomPin) = True
                        End If

                        TopPin = TopPin - 1 : BottomPin = BottomPin + 1 : a = Math.Round(a + Pitch, 3) : i = i - 1
                    Loop
                Else
                    ' Pin 1 sits at a corner. The left column carries pins 1 to PinsB from the
                    ' top, and the bottom row continues left to right from PinsB + 1. The top row
                    ' runs downward from PinsTotal at the left, so with 10 and 8 it reads 36 to
                    ' 27, and the right column runs 19 to 26 upward.
                    i = PinsA : TopPin = PinsTotal : BottomPin = PinsB + 1
                    DrawPinNumber(TopPin) = True
                    DrawPinNumber(BottomPin) = True
                    Do While i > 0
                        PadLocation(0, TopPin) = a : PadLocation(1, TopPin) = b : PadLocation(0, BottomPin) = a : PadLocation(1, BottomPin) = -b
                        PadRotation(TopPin) = 90 : PadRotation(BottomPin) = 90
                        TopPin = TopPin - 1 : BottomPin = BottomPin + 1 : a = Math.Round(a + Pitch, 3) : i = i - 1
                    Loop

                    ' After the loop both counters sit one past the last pad, so +1 and -1 mark
                    ' the rightmost corner pads.
                    DrawPinNumber(TopPin + 1) = True : DrawPinNumber(BottomPin - 1) = True
                    LeftPin = 1 : RightPin = PinsTotal - PinsA
                End If
            Else
                ' Without top and bottom rows the columns use every pin: 1 to PinsB down the left
                ' side and the rest up the right.
                LeftPin = 1 : RightPin = PinsTotal
            End If
            'Part 2 assign the side B pads if any
            i = PinsB
            ' Side columns sit at x = ±C1/2, with y starting at the top, (PinsB-1)*Pitch/2, and
            ' stepping down. Their rotation is 0, against 90 for the rows.
            a = Math.Round(C1 / 2, 3)
            b = Math.Round((PinsB - 1) * Pitch / 2, 3)

            DrawPinNumber(LeftPin) = True
            DrawPinNumber(RightPin) = True
            Do While i > 0
                PadLocation(0, LeftPin) = -a
                PadLocation(1, LeftPin) = b
                PadLocation(0, RightPin) = a
                PadLocation(1, RightPin) = b
                PadRotation(LeftPin) = 0
                PadRotation(RightPin) = 0

                LeftPin = LeftPin + 1 : RightPin = RightPin - 1 : b = Math.Round(b - Pitch, 3)
                i = i - 1
            Loop

            ' The counters are again one past the last pad, so these mark the bottom corners of
            ' both columns.
            DrawPinNumber(LeftPin - 1) = True : DrawPinNumber(RightPin + 1) = True
            DrawSilk = True : DrawR1 = True
            'Determine polarity and 3 Step Size.
            If Type = "LCC" Then
                'If L1 equals L2, the family is added "square"
                ' Otherwise the family is "rect."
                If L1min = L2min Then
                    strFamily = strFamily & ",square"
                Else
                    strFamily = strFamily & ",rect."
                End If
                If Pin1Location = "T" Then
                    ' The dot sits 0.55 beyond the pin 1 pad edge in y. A top-centre pin 1 keeps
                    ' its own x. For a corner pin 1, x is whichever lies further left: the body
                    ' edge minus 0.55, or the pad end plus 0.25.
                    PostAssyDotLocation(1) = PadLocation(1, 1) + Y1 / 2 + 0.55
                    PostAssyDotLocation(0) = PadLocation(0, 1)
                Else
                    PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + 0.55
                    a = -(Math.Round(L1max, 1) / 2) - 0.55
                    b = PadLocation(0, 1) - Y1 / 2 + 0.25
                    If a < b Then PostAssyDotLocation(0) = a Else PostAssyDotLocation(0) = b
                    strFamily = strFamily & ",pin 1 corner"
                End If
                If Pin1Location = "T" Then
                    ' A top-centre pin 1 gets a longer pad. Y2 is 1.4 times Y1 rounded to Xrnd,
                    ' and moving pad 1 inward by half the growth keeps its outer edge in place: Y1
                    ' 1.0 gives Y2 1.4 and a shift of 0.2. This Y2 then reaches Wizard and the
                    ' land string in place of the zero tab size.
                    Y2 = Y1 + 0.4 * Y1 : Y2 = ModuleUtility.Utilities.Round(Y2, Xrnd) : PadLocation(1, 1) = PadLocation(1, 1) - (Y2 - Y1) / 2
                End If
                ' The LCC outline is the lead span rounded to 0.1, and Wizard gets half the spans.
                R1 = Math.Round(L1max, 1) : R2 = Math.Round(L2max, 1)
                Wizard.W_L = L1max / 2 : Wizard.W_W = L2max / 2
                ' Sixteen fields in the order ExtractLCCPart reads them; changing the order or the
                ' count breaks re-extraction.
                strComponent = Type & ";" & HasFiducials & ";" & Pin1Location & ";" & strPitch & ";" & strPinsA & ";" & strPinsB & ";" & strPinsTotal & _
                 ";" & strL1min & ";" & strL1max & ";" & strL2min & ";" & strL2max & ";" & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & ";" & strHmax
                strDescription = L1nom.ToString("0.00") & "mm X " & L2nom.ToString("0.00") & "mm X " & Hmax.ToString("0.00") & "mm H"
                ' ToString follows the current culture, so any decimal comma is turned into a
                ' period before the description is stored.
                strDescription = Replace(strDescription, ",", ".")
                strDescription = strPinsA & " pin X " & strPinsB & " pin, " & strDescription
                ' Example name: prefix LCCS, pitch 50 and lead spans 900 by 900 give
                ' LCCS50P900X900, then the optional height, -36 and the Environment code.
                LandName = LandPrefix & strPdim & "P" & strLdim & "X" & strWdim
                If IncludeHeight = True Then LandName = LandName & strHdim
                LandName = LandName & "-" & strPinsTotal & Environment
            ElseIf Type = "QFN" Then
                ' R1 and R2 start at the body size, are raised to the pad span plus 0.8 when
                ' smaller, and are then rounded to 0.1. NumberOfSegments is 8 only when the body
                ' extends less than 0.8 beyond the outer land on both axes.
                R1 = Amax : R2 = Bmax
                If R1 < Xmaxois + 0.8 Then R1 = Xmaxois + 0.8
                If R2 < Ymaxois + 0.8 Then R2 = Ymaxois + 0.8
                R1 = Math.Round(R1, 1)
                R2 = Math.Round(R2, 1)
                If (Amax - (C1 + Y1)) < 0.8 And (Bmax - (C2 + Y1)) < 0.8 Then NumberOfSegments = 8 Else NumberOfSegments = 0
                ' The dot is placed 0.55 above pin 1. Its x is whichever lies further left: the R1
                ' outline edge minus 0.55, or the pad end plus 0.25.
                PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + 0.55
                b = -(R1 / 2) - 0.55
                a = PadLocation(0, 1) - Y1 / 2 + 0.25
                If b < a Then PostAssyDotLocation(0) = b Else PostAssyDotLocation(0) = a
                Wizard.W_L = L1max / 2 : Wizard.W_W = L2max / 2

                If L1min <> L2min Then
                    If L1min > L2min Then
                        'If L1 is longer than L2, the family is added to "rect.,pin 1 on short dimension"
                        strFamily = strFamily & ",rect.,pin 1 on short dimension"
                    Else
                        'If L2 is longer than L1, the family is added to "rect.,pin 1 on short dimension"
                        strFamily = strFamily & ",rect.,pin 1 on short dimension"
                    End If
                Else
                    'If L1 equals L2, the family is added to "square"
                    strFamily = strFamily & ",square"
                End If
                ' Twenty-two fields in the order ExtractQFNPart reads them, including
                ' PullbackLeads and the body size.
                strComponent = Type & ";" & PullbackLeads & ";" & HasFiducials & ";" & strPitch & ";" & strPinsA & ";" & strPinsB & ";" & strPinsTotal & _
                 ";" & strL1min & ";" & strL1max & ";" & strL2min & ";" & strL2max & ";" & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & _
                 ";" & strT2min & ";" & strT2max & ";" & strW2min & ";" & strW2max & ";" & strAmax & ";" & strBmax & ";" & strHmax
                strDescription = Amax.ToString("0.00") & "mm X " & Bmax.ToString("0.00") & "mm X " & Hmax.ToString("0.00") & "mm H body"
                If PullbackLeads = "T" Then strDescription = strDescription & " (pullback leads)"
                strDescription = Replace(strDescription, ",", ".")
                strDescription = strPinsA & " pin X " & strPinsB & " pin, " & strDescription
                ' With a tab, the centre pad counts toward the pin total shown in the name and the
                ' description.
                If Not ThermalTab Then
                    Wizard.W_ThermalTab = False
                Else
                    strDescription = strDescription & " (w/thermal tab)"
                    Wizard.W_ThermalTab = True
                    ' the total number of pads now includes the center exposed pad
                    PadCount = PinsTotal + 1
                    strPinsTotal = PadCount.ToString("0")
                End If
                ' QFN names use the body nominals Anom and Bnom instead of the lead spans used by
                ' the other families.
                LandName = LandPrefix & strPdim & "P" & strXn & "X" & strYn
                If IncludeHeight = True Then LandName = LandName & strHdim
                LandName = LandName & "-" & strPinsTotal & Environment
            ElseIf Type = "PLCC" Then
                ' For PLCC, pin 1 is at the top centre, so the dot goes 0.55 above its pad.
                PostAssyDotLocation(1) = PadLocation(1, 1) + Y1 / 2 + 0.55
                PostAssyDotLocation(0) = PadLocation(0, 1)
                If (L1min = L2min) Then
                    strFamily = strFamily & ",square"
                Else
                    strFamily = strFamily & ",rect."
                End If
                ' Seventeen fields in the order ExtractPLCPart reads them.
                strComponent = Type & ";" & HasFiducials & ";" & strPitch & ";" & strPinsA & ";" & strPinsB & ";" & strPinsTotal & _
                 ";" & strL1min & ";" & strL1max & ";" & strL2min & ";" & strL2max & ";" & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & _
                 ";" & strAmax & ";" & strBmax & ";" & strHmax
                strDescription = Amax.ToString("0.00") & "mm L X " & Bmax.ToString("0.00") & "mm W X " & Hmax.ToString("0.00") & "mm H body"
                strDescription = Replace(strDescription, ",", ".")
                strDescription = strPinsA & " pin X " & strPinsB & " pin, " & strDescription
                ' R1 and R2 sit 0.8 inside the inner land span before RoundDown to 0.1. For
                ' example, C1 5.7 and Y1 0.55 give 4.35.
                ValueToRound = C1 - Y1 - 0.8
                R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                ValueToRound = C2 - Y1 - 0.8
                R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                Wizard.W_L = Amax / 2 : Wizard.W_W = Bmax / 2
                LandName = LandPrefix & strPdim & "P" & strLdim & "X" & strWdim
                If IncludeHeight = True Then LandName = LandName & strHdim
                LandName = LandName & "-" & strPinsTotal & Environment
            Else
                If L1min = L2min Then
                    strFamily = strFamily & ",square"
                Else
                    strFamily = strFamily & ",rect."
                End If
                ' A top-centre pin 1 puts the dot 0.55 above its pad. A corner pin 1 puts it above
                ' the pad and 0.25 in from the pad's outer end.
                If Pin1Location = "T" Then
                    PostAssyDotLocation(1) = PadLocation(1, 1) + Y1 / 2 + 0.55
                    PostAssyDotLocation(0) = PadLocation(0, 1)
                    strFamily = strFamily & ",pin 1 center"
                Else
                    PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + 0.55
                    PostAssyDotLocation(0) = PadLocation(0, 1) - Y1 / 2 + 0.25
                End If
                ' Only this branch passes the fiducial flag on to Wizard.
                If HasFiducials = "T" Then
                    Wizard.W_HasFiducials = True
                Else
                    Wizard.W_HasFiducials = False
                End If
                ' Twenty-two fields in the order ExtractQFPPart reads them.
                strComponent = Type & ";" & HasFiducials & ";" & Pin1Location & ";" & strPitch & ";" & strPinsA & ";" & strPinsB & ";" & strPinsTotal & _
                 ";" & strL1min & ";" & strL1max & ";" & strL2min & ";" & strL2max & ";" & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & _
                 ";" & strT2min & ";" & strT2max & ";" & strW2min & ";" & strW2max & ";" & strAmax & ";" & strBmax & ";" & strHmax
                strDescription = Amax.ToString("0.00") & "mm X " & Bmax.ToString("0.00") & "mm X " & Hmax.ToString("0.00") & "mm H body"
                strDescription = Replace(strDescription, ",", ".")
                strDescription = strPinsA & " pin X " & strPinsB & " pin, " & strDescription
                Wizard.W_L = Amax / 2 : Wizard.W_W = Bmax / 2
                If ThermalTab = True Then
                    Wizard.W_ThermalTab = True
                    ' the total number of pads now includes the center exposed pad
                    PadCount = PinsTotal + 1
                    strPinsTotal = PadCount.ToString("0")
                    strDescription = strDescription & " (w/thermal tab)"
                    ' With a tab, C - Y1 - X2 (or Y2) is the inner span minus the tab size on each
                    ' axis, twice the pad-to-tab clearance; G1min 5.1 with X2 3.0 gives 2.1. When
                    ' both axes fall below 1.2, no silkscreen is drawn. SSPolarity starts at N
                    ' here.
                    SSPolarity = "N"
                    If C1 - Y1 - X2 < 1.2 And C2 - Y1 - Y2 < 1.2 Then
                        DrawSilk = False
                    ElseIf C1 - Y1 - X2 < 1.2 Then
                        ' Axis 1 is too tight, so DrawR1 is cleared. If axis 2 is under 1.6,
                        ' NumberOfSegments is 2 and R2 lies halfway between the inner land span
                        ' and the tab. Otherwise it is 6, with both values 0.8 inside the lands.
                        DrawR1 = False
                        If C2 - Y1 - Y2 < 1.6 Then
                            NumberOfSegments = 2
                            ValueToRound = C1 - Y1 - 0.8
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - (C2 - Y1 - Y2) / 2
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        Else
                            NumberOfSegments = 6
                            ValueToRound = C1 - Y1 - 0.8
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - 0.8
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ' SSPolarity becomes T when R2 exceeds the tab size by more than 2.6.
                            If R2 - Y2 > 2.6 Then SSPolarity = "T"
                        End If
                    ElseIf C2 - Y1 - Y2 < 1.2 Then
                        ' This mirrors the previous case with the axes swapped, and DrawR1 stays
                        ' set.
                        If C1 - Y1 - X2 < 1.6 Then
                            NumberOfSegments = 2
                            ValueToRound = C1 - Y1 - (C1 - Y1 - X2) / 2
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - 0.8
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        Else
                            NumberOfSegments = 6
                            ValueToRound = C1 - Y1 - 0.8
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - 0.8
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            If R1 - X2 > 2.6 Then SSPolarity = "T"
                        End If
                    Else
                        ' Both axes have at least 1.2. Each R value is 0.8 inside the lands where
                        ' its axis has more than 1.6, and halfway between lands and tab otherwise.
                        ' For example, 2.1 on axis 1 gives R1 from 5.1 - 0.8 = 4.3. With G2min 4.4
                        ' and Y2 3.0, axis 2 has 1.4 and gives R2 from 3.7.
                        NumberOfSegments = 0
                        If (C1 - Y1 - X2 > 1.6) And (C2 - Y1 - Y2 > 1.6) Then
                            ValueToRound = C1 - Y1 - 0.8
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - 0.8
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        ElseIf C1 - Y1 - X2 > 1.6 Then
                            ValueToRound = C1 - Y1 - 0.8
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - (C2 - Y1 - Y2) / 2
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        ElseIf C2 - Y1 - Y2 > 1.6 Then
                            ValueToRound = C1 - Y1 - (C1 - Y1 - X2) / 2
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - 0.8
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        Else
                            ValueToRound = C1 - Y1 - (C1 - Y1 - X2) / 2
                            R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                            ValueToRound = C2 - Y1 - (C2 - Y1 - Y2) / 2
                            R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                        End If
                        If R1 - X2 > 2.6 Or R2 - Y2 > 2.6 Then SSPolarity = "T"
                    End If
                Else
                    ValueToRound = C1 - Y1 - 0.8
                    R1 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                    ValueToRound = C2 - Y1 - 0.8
                    R2 = ModuleUtility.Utilities.RoundDown(ValueToRound, 0.1)
                    Wizard.W_ThermalTab = False
                    ' Without a tab, both outlines sit 0.8 inside the lands, and SSPolarity is D
                    ' only when both exceed 3.
                    If R1 > 3 And R2 > 3 Then SSPolarity = "D" Else SSPolarity = "T"
                End If
                LandName = LandPrefix & strPdim & "P"
                LandName = LandName & strLdim & "X" & strWdim
                If IncludeHeight = True Then LandName = LandName & strHdim
                LandName = LandName & "-" & strPinsTotal & Environment
            End If


            ' The default assembly text size is copied from MainForm1, rounded to 3 decimals, and
            ' applied to Wizard only when UseDfltSettings is set.
            Wiz1_IO.dfltAssyTextH = Math.Round(CDbl(MainForm1.dfltAssyTextH), 3) : Wiz1_IO.dfltAssyTextW = Math.Round(CDbl(MainForm1.dfltAssyTextW), 3)
            If Wiz1_IO.UseDfltSettings Then Wizard.AssyTextH = Wiz1_IO.dfltAssyTextH : Wizard.AssyTextW = Wiz1_IO.dfltAssyTextW

            Wizard.Description = strFamily & ";" & strDescription
            ' The process string holds fourteen fields in the order ExtractProcess reads them,
            ' with Xrnd in the seventh place.
            strFabTol = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            strAsyTol = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")
            strGRND = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")
            strG2 = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")
            strMING = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")
            strMINGX = (MainForm1.ConvFactor_mm2u * MinGx).ToString("0")
            strMINGY = (MainForm1.ConvFactor_mm2u * MinGy).ToString("0")
            strExcess = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            strTOE = (MainForm1.ConvFactor_mm2u * OutsideGoal).ToString("0")
            strHEEL = (MainForm1.ConvFactor_mm2u * InsideGoal).ToString("0")
            strSIDE = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")
            txtProcess = UseMySettings & ";" & Environment & ";" & txtPadShape & ";" & strFabTol & ";" & strAsyTol & ";" & strGRND & ";" & strG2 & ";" & strMING & ";" & strMINGX & ";" & strMINGY & ";" & strExcess & ";" & strTOE & ";" & strHEEL & ";" & strSIDE
            ' Commas from culture formatting are replaced so that splitting on semicolons and CInt
            ' can read the strings back.
            Wizard.ZENVEREXComponent = Replace(strComponent, ",", ".")
            Wizard.ZENVEREXProcess = Replace(txtProcess, ",", ".")

            ' The land record holds 11 fields in the order ExtractLand reads them: version, date,
            ' pad shape, then C1, Y1, X1, C2, Y2, X2, V1 and V2 in whole converted units.
            strP1X = (MainForm1.ConvFactor_mm2u * C1).ToString("0")
            strGP1 = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")
            strGP2 = (MainForm1.ConvFactor_mm2u * X1).ToString("0")
            strP2X = (MainForm1.ConvFactor_mm2u * C2).ToString("0")
            strGP9 = (MainForm1.ConvFactor_mm2u * Y2).ToString("0")
            strGP10 = (MainForm1.ConvFactor_mm2u * X2).ToString("0")
            strP1V = (MainForm1.ConvFactor_mm2u * V1).ToString("0")
            strP2V = (MainForm1.ConvFactor_mm2u * V2).ToString("0")
            Wizard.ZENVEREXLand = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & Utilities.MakeDate() & ";" & txtPadShape & ";" & strP1X & ";" & strGP1 & ";" & strGP2 & ";" & strP2X & ";" & strGP9 & ";" & strGP10 & ";" & strP1V & ";" & strP2V

            ' Wizard receives the centre distances and outline sizes halved, because pads sit at
            ' ±C/2, while the pad sizes X1, Y1, X2 and Y2 stay full.
            Wizard.W_Type = Type : Wizard.W_LogicFamily = LogicFamily : Wizard.Hmax = Hmax.ToString("0.00") : Wizard.W_V1 = V1 / 2 : Wizard.W_V2 = V2 / 2 : Wizard.W_R1 = R1 / 2 : Wizard.W_R2 = R2 / 2
            Wizard.W_C1 = C1 / 2 : Wizard.W_C2 = C2 / 2 : Wizard.W_Y1 = Y1 : Wizard.W_X1 = X1 : Wizard.W_Y2 = Y2 : Wizard.W_X2 = X2
            ' The total passed to Wizard counts the tab pad.
            Wizard.W_pitch = Pitch : Wizard.W_pinsA = PinsA : Wizard.W_pinsB = PinsB : If Not ThermalTab Then Wizard.W_PinsTotal = PinsTotal Else Wizard.W_PinsTotal = PinsTotal + 1

            ' Pad shape O maps to OF, and every other value, including R, maps to RF.
            If txtPadShape = "O" Then
                Wizard.W_strPadShape = "OF"
            Else
                Wizard.W_strPadShape = "RF"
            End If

            ' Set only after every step above has run.
            MainForm1.CalculationFailed = False

        End Sub
        ''' <summary>
        ''' Picks the reference-table row for the Verify functions; PLCC is row 5. Otherwise, an
        ''' Smin greater than Amax or a termination range of at least 0.5 gives row 1 above 0.625
        ''' pitch and row 2 at or below it; anything else gives row 3 or 4 the same way. For
        ''' example, pitch 0.8 with range 0.6 gives 1. The CalculateS call overwrites the shared
        ''' Utilities results.
        ''' </summary>
        Public Shared Function GetProcess(ByVal Pitch As Double, ByVal Lmin As Double, ByVal Lmax As Double, ByVal Tmin As Double, ByVal Tmax As Double, ByVal Amax As Double) As Integer
            If MainForm1.UseCalculator = "PLCC" Then Return 5
            Dim Trange As Double, Smin As Double
            Trange = Tmax - Tmin
            Utilities.CalculateS(Lmin, Lmax, Tmin, Tmax)
            Smin = Utilities.Smin
            If Smin > Amax Or Trange >= 0.5 Then
                If Pitch > 0.625 Then
                    Return 1
                Else
                    Return 2
                End If
            Else    'If short, wide terminations
                If Pitch > 0.625 Then
                    Return 3
                Else
                    Return 4
                End If
            End If
        End Function
        ''' <summary>
        ''' Compares the current LCC process values with a row of MainForm1.refLCCProc and appends
        ''' one MessageSetupDiff result per pair, then audits the stored land. UseMySettings T takes
        ''' entries 8 to 14, and any other value 27 to 33. Environment M, N and L pick goal entries
        ''' 15-18, 19-22 and 23-26, and any other code picks 4-7.
        ''' </summary>
        Public Shared Function VerifyLCC() As String

            txtDifference = ""
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refLCCProc(8) : refAssyTol = MainForm1.refLCCProc(9) : refXRnd = MainForm1.refLCCProc(10) : refZGRnd = MainForm1.refLCCProc(11) : refMinG = MainForm1.refLCCProc(12) : refMinGX = MainForm1.refLCCProc(13) : refMinGY = MainForm1.refLCCProc(14)
            Else
                refFabTol = MainForm1.refLCCProc(27) : refAssyTol = MainForm1.refLCCProc(28) : refXRnd = MainForm1.refLCCProc(29) : refZGRnd = MainForm1.refLCCProc(30) : refMinG = MainForm1.refLCCProc(31) : refMinGX = MainForm1.refLCCProc(32) : refMinGY = MainForm1.refLCCProc(33)
            End If

            txtDifference = txtDifference & Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol) : txtDifference = txtDifference & Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference = txtDifference & Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd) : txtDifference = txtDifference & Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            ' MinGX is compared only when a pitch is set.
            If Pitch > 0 Then txtDifference = txtDifference & Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)
            txtDifference = txtDifference & Messages.MessageSetupDiff("MinGY", MinGy, refMinGY)
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refLCCProc(15) : refInsideGoal = MainForm1.refLCCProc(16) : refSideGoal = MainForm1.refLCCProc(17) : refCYExcess = MainForm1.refLCCProc(18)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refLCCProc(19) : refInsideGoal = MainForm1.refLCCProc(20) : refSideGoal = MainForm1.refLCCProc(21) : refCYExcess = MainForm1.refLCCProc(22)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refLCCProc(23) : refInsideGoal = MainForm1.refLCCProc(24) : refSideGoal = MainForm1.refLCCProc(25) : refCYExcess = MainForm1.refLCCProc(26)
            Else
                refOutsideGoal = MainForm1.refLCCProc(4) : refInsideGoal = MainForm1.refLCCProc(5) : refSideGoal = MainForm1.refLCCProc(6) : refCYExcess = MainForm1.refLCCProc(7)
            End If
            txtDifference = txtDifference & Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference = txtDifference & Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            ' A stored land record is parsed by ExtractLand, and its differences from the values
            ' now held are appended. The comparison uses the shared C1, Y1 and the rest, so a
            ' CalculateIPC of the same part must come first. Without a record, the version and
            ' build fields are cleared.
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    txtDifference = txtDifference & txtSelfAudit
                Else
                    txtDifference = txtDifference & Messages.MessageVerifyCorruptedLand
                End If
            Else : SWVersion = "" : BuildDate = ""
                txtDifference = txtDifference & Messages.MessageVerifyMissingLand
            End If

            Return txtDifference

        End Function
        ''' <summary>
        ''' Same check as VerifyLCC, but refQFNProc is indexed by a row: 2 for pullback leads and 1
        ''' otherwise. MinG is compared as well.
        ''' </summary>
        Public Shared Function VerifyQFN() As String

            txtDifference = ""
            If PullbackLeads = "T" Then Process = 2 Else Process = 1
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refQFNProc(Process, 8) : refAssyTol = MainForm1.refQFNProc(Process, 9) : refXRnd = MainForm1.refQFNProc(Process, 10) : refZGRnd = MainForm1.refQFNProc(Process, 11)
                refMinG = MainForm1.refQFNProc(Process, 12) : refMinGX = MainForm1.refQFNProc(Process, 13) : refMinGY = MainForm1.refQFNProc(Process, 14)
            Else
                refFabTol = MainForm1.refQFNProc(Process, 27) : refAssyTol = MainForm1.refQFNProc(Process, 28) : refXRnd = MainForm1.refQFNProc(Process, 29)
                refZGRnd = MainForm1.refQFNProc(Process, 30) : refMinG = MainForm1.refQFNProc(Process, 31) : refMinGX = MainForm1.refQFNProc(Process, 32) : refMinGY = MainForm1.refQFNProc(Process, 33)
            End If

            txtDifference = txtDifference & Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol) : txtDifference = txtDifference & Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference = txtDifference & Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd) : txtDifference = txtDifference & Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference = txtDifference & Messages.MessageSetupDiff("MinG", MinG, refMinG)
            If Pitch > 0 Then txtDifference = txtDifference & Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)
            txtDifference = txtDifference & Messages.MessageSetupDiff("MinGY", MinGy, refMinGY)
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refQFNProc(Process, 15) : refInsideGoal = MainForm1.refQFNProc(Process, 16) : refSideGoal = MainForm1.refQFNProc(Process, 17) : refCYExcess = MainForm1.refQFNProc(Process, 18)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refQFNProc(Process, 19) : refInsideGoal = MainForm1.refQFNProc(Process, 20) : refSideGoal = MainForm1.refQFNProc(Process, 21) : refCYExcess = MainForm1.refQFNProc(Process, 22)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refQFNProc(Process, 23) : refInsideGoal = MainForm1.refQFNProc(Process, 24) : refSideGoal = MainForm1.refQFNProc(Process, 25) : refCYExcess = MainForm1.refQFNProc(Process, 26)
            Else
                refOutsideGoal = MainForm1.refQFNProc(Process, 4) : refInsideGoal = MainForm1.refQFNProc(Process, 5) : refSideGoal = MainForm1.refQFNProc(Process, 6) : refCYExcess = MainForm1.refQFNProc(Process, 7)
            End If
            ' With PullbackLeads F, the toe, heel and side goals are compared; any other value
            ' compares only SideGoal, reported under the Perifery label.
            If PullbackLeads = "F" Then
                txtDifference = txtDifference & Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
                txtDifference = txtDifference & Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
                txtDifference = txtDifference & Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            Else
                txtDifference = txtDifference & Messages.MessageSetupDiff("Perifery", SideGoal, refSideGoal)
            End If

            txtDifference = txtDifference & Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    txtDifference = txtDifference & txtSelfAudit
                Else
                    txtDifference = txtDifference & Messages.MessageVerifyCorruptedLand
                End If
            Else : SWVersion = "" : BuildDate = ""
                txtDifference = txtDifference & Messages.MessageVerifyMissingLand
            End If

            Return txtDifference

        End Function
        Public Shared Function VerifyQFP() As String

            ' Same check for QFP with refQFPProc, whose row GetProcess picks from the current
            ' dimensions. Settings come from 9-14 or 30-35, and the X/Y round reference depends on
            ' Environment, taken from entry 19, 24, 29 or 8.
            txtDifference = "" : Process = GetProcess(Pitch, L1min, L1max, T1min, T1max, Amax)
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refQFPProc(Process, 9) : refAssyTol = MainForm1.refQFPProc(Process, 10) : refZGRnd = MainForm1.refQFPProc(Process, 11)
                refMinG = MainForm1.refQFPProc(Process, 12) : refMinGX = MainForm1.refQFPProc(Process, 13) : refMinGY = MainForm1.refQFPProc(Process, 14)
            Else
                refFabTol = MainForm1.refQFPProc(Process, 30) : refAssyTol = MainForm1.refQFPProc(Process, 31)
                refZGRnd = MainForm1.refQFPProc(Process, 32) : refMinG = MainForm1.refQFPProc(Process, 33) : refMinGX = MainForm1.refQFPProc(Process, 34) : refMinGY = MainForm1.refQFPProc(Process, 35)
            End If
            txtDifference = txtDifference & Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol) : txtDifference = txtDifference & Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference = txtDifference & Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd) : txtDifference = txtDifference & Messages.MessageSetupDiff("MinG", MinG, refMinG)
            If Pitch > 0 Then txtDifference = txtDifference & Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)
            txtDifference = txtDifference & Messages.MessageSetupDiff("MinGY", MinGy, refMinGY)
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refQFPProc(Process, 15) : refInsideGoal = MainForm1.refQFPProc(Process, 16) : refSideGoal = MainForm1.refQFPProc(Process, 17) : refCYExcess = MainForm1.refQFPProc(Process, 18) : refXRnd = MainForm1.refQFPProc(Process, 19)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refQFPProc(Process, 20) : refInsideGoal = MainForm1.refQFPProc(Process, 21) : refSideGoal = MainForm1.refQFPProc(Process, 22) : refCYExcess = MainForm1.refQFPProc(Process, 23) : refXRnd = MainForm1.refQFPProc(Process, 24)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refQFPProc(Process, 25) : refInsideGoal = MainForm1.refQFPProc(Process, 26) : refSideGoal = MainForm1.refQFPProc(Process, 27) : refCYExcess = MainForm1.refQFPProc(Process, 28) : refXRnd = MainForm1.refQFPProc(Process, 29)
            Else
                refOutsideGoal = MainForm1.refQFPProc(Process, 4) : refInsideGoal = MainForm1.refQFPProc(Process, 5) : refSideGoal = MainForm1.refQFPProc(Process, 6) : refCYExcess = MainForm1.refQFPProc(Process, 7) : refXRnd = MainForm1.refQFPProc(Process, 8)
            End If
            txtDifference = txtDifference & Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference = txtDifference & Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)
            txtDifference = txtDifference & Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    txtDifference = txtDifference & txtSelfAudit
                Else
                    txtDifference = txtDifference & Messages.MessageVerifyCorruptedLand
                End If
            Else : SWVersion = "" : BuildDate = ""
                txtDifference = txtDifference & Messages.MessageVerifyMissingLand
            End If

            Return txtDifference

        End Function
        ''' <summary>
        ''' PLCC check against the one-dimensional refPLCProc table, with the same entry layout as
        ''' refQFPProc: settings at 9-14 or 30-35, then goals plus X/Y round per Environment.
        ''' </summary>
        Public Shared Function VerifyPLC() As String
            txtDifference = ""
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refPLCProc(9) : refAssyTol = MainForm1.refPLCProc(10) : refZGRnd = MainForm1.refPLCProc(11) : refMinG = MainForm1.refPLCProc(12)
                refMinGX = MainForm1.refPLCProc(13) : refMinGY = MainForm1.refPLCProc(14)
            Else
                refFabTol = MainForm1.refPLCProc(30) : refAssyTol = MainForm1.refPLCProc(31) : refZGRnd = MainForm1.refPLCProc(32) : refMinG = MainForm1.refPLCProc(33)
                refMinGX = MainForm1.refPLCProc(34) : refMinGY = MainForm1.refPLCProc(35)
            End If
            txtDifference = txtDifference & Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol) : txtDifference = txtDifference & Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference = txtDifference & Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd) : txtDifference = txtDifference & Messages.MessageSetupDiff("MinG", MinG, refMinG)
            If Pitch > 0 Then txtDifference = txtDifference & Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)
            txtDifference = txtDifference & Messages.MessageSetupDiff("MinGY", MinGy, refMinGY)
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refPLCProc(15) : refInsideGoal = MainForm1.refPLCProc(16) : refSideGoal = MainForm1.refPLCProc(17) : refCYExcess = MainForm1.refPLCProc(18) : refXRnd = MainForm1.refPLCProc(19)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refPLCProc(20) : refInsideGoal = MainForm1.refPLCProc(21) : refSideGoal = MainForm1.refPLCProc(22) : refCYExcess = MainForm1.refPLCProc(23) : refXRnd = MainForm1.refPLCProc(24)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refPLCProc(25) : refInsideGoal = MainForm1.refPLCProc(26) : refSideGoal = MainForm1.refPLCProc(27) : refCYExcess = MainForm1.refPLCProc(28) : refXRnd = MainForm1.refPLCProc(29)
            Else
                refOutsideGoal = MainForm1.refPLCProc(4) : refInsideGoal = MainForm1.refPLCProc(5) : refSideGoal = MainForm1.refPLCProc(6) : refCYExcess = MainForm1.refPLCProc(7) : refXRnd = MainForm1.refPLCProc(8)
            End If
            txtDifference = txtDifference & Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference = txtDifference & Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal) : txtDifference = txtDifference & Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)
            txtDifference = txtDifference & Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand : ExtractLand()
                If ExtractError = False Then
                    txtDifference = txtDifference & txtSelfAudit
                Else
                    txtDifference = txtDifference & Messages.MessageVerifyCorruptedLand
                End If
            Else : SWVersion = "" : BuildDate = ""
                txtDifference = txtDifference & Messages.MessageVerifyMissingLand
            End If

            Return txtDifference
        End Function
        ''' <summary>
        ''' Rebuilds the LCC inputs from an encoded component string. The string passes through
        ''' DecryptComponent, is split on semicolons, and its fields are mapped by position in the
        ''' order CalculateIPC writes them. A runtime error, such as CInt on non-numeric text, or a
        ''' first field other than LCC jumps to L1 and sets ExtractError.
        ''' </summary>
        Public Shared Sub ExtractLCCPart()
            Dim CompArrayNum As Integer
            On Error GoTo L1
            ExtractError = False : txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim strLoad As String, txtOut As Double
            Dim s As System.Collections.IEnumerator = txtComponent.Split(";"c).GetEnumerator
            While s.MoveNext
                CompArrayNum += 1 : strLoad = s.Current.ToString
                If CompArrayNum = 1 Then
                    ' Type is set only when the first field matches; otherwise control leaves
                    ' before any later field is read.
                    If strLoad = "LCC" Then Type = "LCC" Else GoTo L1
                ElseIf CompArrayNum = 2 Then
                    HasFiducials = strLoad
                ElseIf CompArrayNum = 3 Then
                    Pin1Location = strLoad
                ElseIf CompArrayNum > 3 Then
                    ' Numeric fields are converted from whole units to millimetres and rounded to
                    ' 3 decimals, while pin counts are read directly as integers. Pitch is snapped
                    ' to the nearest 0.005: 0.499 times 200 gives 99.8, which rounds to 100, so
                    ' 0.5.
                    txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                    If CompArrayNum = 4 Then Pitch = Math.Round(txtOut * 200, 0) / 200
                    If CompArrayNum = 5 Then PinsA = CInt(strLoad)
                    If CompArrayNum = 6 Then PinsB = CInt(strLoad)
                    If CompArrayNum = 7 Then PinsTotal = CInt(strLoad)
                    If CompArrayNum = 8 Then L1min = txtOut
                    If CompArrayNum = 9 Then L1max = txtOut
                    If CompArrayNum = 10 Then L2min = txtOut
                    If CompArrayNum = 11 Then L2max = txtOut
                    If CompArrayNum = 12 Then T1min = txtOut
                    If CompArrayNum = 13 Then T1max = txtOut
                    If CompArrayNum = 14 Then W1min = txtOut
                    If CompArrayNum = 15 Then W1max = txtOut
                    If CompArrayNum = 16 Then Hmax = txtOut
                End If
            End While
            ' Exactly 16 fields count as success and clear the tab size; any other count falls
            ' through into L1.
            If CompArrayNum = 16 Then X2 = 0 : Y2 = 0 : Exit Sub
L1:
            ExtractError = True
            On Error Resume Next
        End Sub
        ''' <summary>
        ''' PLCC version of the same parse. There is no pin 1 field, so numeric fields start at
        ''' position 3, the body sizes are at 16 and 17, and exactly 17 fields are required.
        ''' </summary>
        Public Shared Sub ExtractPLCPart()
            On Error GoTo L1
            ExtractError = False : Dim CompArrayNum As Integer = 0, txtOut As Double
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim s As System.Collections.IEnumerator = txtComponent.Split(";"c).GetEnumerator, strLoad As String

            While s.MoveNext
                CompArrayNum += 1 : strLoad = s.Current.ToString
                If CompArrayNum = 1 Then
                    If strLoad = "PLCC" Then Type = "PLCC" Else GoTo L1
                ElseIf CompArrayNum = 2 Then
                    HasFiducials = strLoad
                ElseIf CompArrayNum > 2 Then
                    txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                    If CompArrayNum = 3 Then Pitch = Math.Round(txtOut * 200, 0) / 200
                    If CompArrayNum = 4 Then PinsA = CInt(strLoad)
                    If CompArrayNum = 5 Then PinsB = CInt(strLoad)
                    If CompArrayNum = 6 Then PinsTotal = CInt(strLoad)
                    If CompArrayNum = 7 Then L1min = txtOut
                    If CompArrayNum = 8 Then L1max = txtOut
                    If CompArrayNum = 9 Then L2min = txtOut
                    If CompArrayNum = 10 Then L2max = txtOut
                    If CompArrayNum = 11 Then T1min = txtOut
                    If CompArrayNum = 12 Then T1max = txtOut
                    If CompArrayNum = 13 Then W1min = txtOut
                    If CompArrayNum = 14 Then W1max = txtOut
                    If CompArrayNum = 15 Then Amax = txtOut
                    If CompArrayNum = 16 Then Bmax = txtOut
                    If CompArrayNum = 17 Then Hmax = txtOut
                End If
            End While
            If CompArrayNum = 17 Then X2 = 0 : Y2 = 0 : Exit Sub
L1:
            ExtractError = True
            On Error Resume Next
        End Sub
        ''' <summary>
        ''' QFP and CQFP version of the parse. The first field sets Type to either, the tab and body
        ''' fields follow the lead fields, and exactly 22 fields are required.
        ''' </summary>
        Public Shared Sub ExtractQFPPart()
            On Error GoTo L1
            ExtractError = False : Dim CompArrayNum As Integer = 0, txtOut As Double, strLoad As String
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim s As System.Collections.IEnumerator = txtComponent.Split(";"c).GetEnumerator

            While s.MoveNext
                CompArrayNum += 1 : strLoad = s.Current.ToString
                If CompArrayNum = 1 Then
                    If strLoad = "CQFP" Then
                        Type = "CQFP"
                    ElseIf strLoad = "QFP" Then
                        Type = "QFP"
                    Else
                        GoTo L1
                    End If
                ElseIf CompArrayNum = 2 Then
                    HasFiducials = strLoad
                ElseIf CompArrayNum = 3 Then
                    Pin1Location = strLoad
                ElseIf CompArrayNum > 3 Then
                    txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                    If CompArrayNum = 4 Then Pitch = Math.Round(txtOut * 200, 0) / 200
                    If CompArrayNum = 5 Then PinsA = CInt(strLoad)
                    If CompArrayNum = 6 Then PinsB = CInt(strLoad)
                    If CompArrayNum = 7 Then PinsTotal = CInt(strLoad)
                    If CompArrayNum = 8 Then L1min = txtOut
                    If CompArrayNum = 9 Then L1max = txtOut
                    If CompArrayNum = 10 Then L2min = txtOut
                    If CompArrayNum = 11 Then L2max = txtOut
                    If CompArrayNum = 12 Then T1min = txtOut
                    If CompArrayNum = 13 Then T1max = txtOut
                    If CompArrayNum = 14 Then W1min = txtOut
                    If CompArrayNum = 15 Then W1max = txtOut
                    If CompArrayNum = 16 Then T2min = txtOut
                    If CompArrayNum = 17 Then T2max = txtOut
                    If CompArrayNum = 18 Then W2min = txtOut
                    If CompArrayNum = 19 Then W2max = txtOut
                    If CompArrayNum = 20 Then Amax = txtOut
                    If CompArrayNum = 21 Then Bmax = txtOut
                    If CompArrayNum = 22 Then Hmax = txtOut
                End If
            End While
            If CompArrayNum = 22 Then Exit Sub
L1:
            ExtractError = True
            On Error Resume Next
        End Sub
        ''' <summary>
        ''' QFN parse using Try/Catch. The fields are counted first, and only 19 or 22 are accepted.
        ''' The 19-field layout lacks the pullback field and both body sizes: position 2 is
        ''' renumbered to 3 with PullbackLeads F, position 20 to 22 for Hmax, and the body sizes
        ''' copy L1max and L2max. Pitch is not snapped here.
        ''' </summary>
        Public Shared Sub ExtractQFNPart()
            Dim s As System.Collections.IEnumerator, CompArrayNum As Integer, CompArrayNumber As Integer, strLoad As String, txtOut As Double
            Try
                txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
                Dim CompArray() As String = txtComponent.Split(";"c)
                s = CompArray.GetEnumerator
                While s.MoveNext
                    CompArrayNumber += 1
                End While
                If CompArrayNumber <> 19 And CompArrayNumber <> 22 Then Throw New ArgumentOutOfRangeException
                s = CompArray.GetEnumerator

                While s.MoveNext
                    CompArrayNum += 1
                    If CompArrayNumber = 19 Then
                        If CompArrayNum = 2 Then PullbackLeads = "F" : CompArrayNum = 3
                        If CompArrayNum = 20 Then CompArrayNum = 22
                    End If
                    strLoad = s.Current.ToString
                    If CompArrayNum = 1 Then
                        If strLoad <> "QFN" Then Throw New ArgumentOutOfRangeException
                    ElseIf CompArrayNum = 2 Then
                        ' The pullback flag must be T or F; anything else throws, and the Catch
                        ' sets ExtractError.
                        If strLoad <> "T" And strLoad <> "F" Then Throw New ArgumentOutOfRangeException
                        PullbackLeads = strLoad
                    ElseIf CompArrayNum = 3 Then
                        'HasFiducials isn't used for this family
                    ElseIf CompArrayNum > 3 Then
                        txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                        If CompArrayNum = 4 Then Pitch = txtOut
                        If CompArrayNum = 5 Then PinsA = CInt(strLoad)
                        If CompArrayNum = 6 Then PinsB = CInt(strLoad)
                        If CompArrayNum = 7 Then PinsTotal = CInt(strLoad)
                        If CompArrayNum = 8 Then L1min = txtOut
                        ' The nested If belongs to the same single-line Then, so Amax is copied
                        ' only at position 9 and only in the 19-field layout.
                        If CompArrayNum = 9 Then L1max = txtOut : If CompArrayNumber = 19 Then Amax = L1max
                        If CompArrayNum = 10 Then L2min = txtOut
                        If CompArrayNum = 11 Then L2max = txtOut : If CompArrayNumber = 19 Then Bmax = L2max
                        If CompArrayNum = 12 Then T1min = txtOut
                        If CompArrayNum = 13 Then T1max = txtOut
                        If CompArrayNum = 14 Then W1min = txtOut
                        If CompArrayNum = 15 Then W1max = txtOut
                        If CompArrayNum = 16 Then T2min = txtOut
                        If CompArrayNum = 17 Then T2max = txtOut
                        If CompArrayNum = 18 Then W2min = txtOut
                        If CompArrayNum = 19 Then W2max = txtOut
                        If CompArrayNum = 20 Then Amax = txtOut
                        If CompArrayNum = 21 Then Bmax = txtOut
                        If CompArrayNum = 22 Then Hmax = txtOut
                    End If
                End While
                ' Pullback is the body size minus the lead span; for example, Amax 5.0 and L1max
                ' 4.9 give 0.1. In the 19-field layout it is 0.
                Pullback = Math.Round(Amax - L1max, 3)
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
            End Try

        End Sub
        ''' <summary>
        ''' Parses the process string written by CalculateIPC back into the settings by position,
        ''' converting numbers to millimetres. It is not passed through DecryptComponent. Exactly 14
        ''' fields succeed; any other count, or a conversion error, sets ExtractError.
        ''' </summary>
        Public Shared Sub ExtractProcess()
            On Error GoTo L0
            ExtractError = False : Dim CompArrayNum As Integer = 0, txtOut As Double
            Dim s As System.Collections.IEnumerator = txtProcess.Split(";"c).GetEnumerator
            Dim strLoad As String
            While s.MoveNext
                CompArrayNum += 1 : strLoad = s.Current.ToString
                If CompArrayNum = 1 Then
                    UseMySettings = strLoad
                ElseIf CompArrayNum = 2 Then
                    Environment = strLoad
                ElseIf CompArrayNum = 3 Then
                    txtPadShape = strLoad
                ElseIf CompArrayNum > 3 Then
                    txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                    If CompArrayNum = 4 Then FabTol = txtOut
                    If CompArrayNum = 5 Then AsyTol = txtOut
                    If CompArrayNum = 6 Then ZGrnd = txtOut
                    If CompArrayNum = 7 Then Xrnd = txtOut
                    If CompArrayNum = 8 Then MinG = txtOut
                    If CompArrayNum = 9 Then MinGx = txtOut
                    If CompArrayNum = 10 Then MinGy = txtOut
                    If CompArrayNum = 11 Then CYExcess = txtOut
                    If CompArrayNum = 12 Then OutsideGoal = txtOut
                    If CompArrayNum = 13 Then InsideGoal = txtOut
                    If CompArrayNum = 14 Then SideGoal = txtOut
                End If
            End While
            If CompArrayNum = 14 Then Exit Sub
L0:
            ExtractError = True
            On Error Resume Next
        End Sub
        ''' <summary>
        ''' Parses a stored land record of 11 fields. On success, it lists each field that differs
        ''' from the value CalculateIPC last left in the shared fields, one Original/Calculated pair
        ''' per line in txtSelfAudit.
        ''' </summary>
        Public Shared Sub ExtractLand()
            Dim strPadType As String
            Dim dblC1 As Double, dblY1 As Double, dblX1 As Double, dblC2 As Double, dblY2 As Double, dblX2 As Double, dblV1 As Double, dblV2 As Double
            On Error GoTo L0
            ExtractError = False : Dim CompArrayNum As Integer = 0, txtOut As Double
            Dim s As System.Collections.IEnumerator = txtLand.Split(";"c).GetEnumerator
            Dim strLoad As String
            While s.MoveNext
                CompArrayNum += 1 : strLoad = s.Current.ToString
                If CompArrayNum = 1 Then
                    SWVersion = strLoad
                ElseIf CompArrayNum = 2 Then
                    BuildDate = strLoad
                ElseIf CompArrayNum = 3 Then
                    strPadType = strLoad
                ElseIf CompArrayNum > 3 Then
                    ' Numeric fields become millimetres rounded to 3 decimals, the same scale as
                    ' the held values they are compared with.
                    txtOut = Math.Round(MainForm1.ConvFactor_u2mm * CInt(strLoad), 3)
                    If CompArrayNum = 4 Then dblC1 = txtOut
                    If CompArrayNum = 5 Then dblY1 = txtOut
                    If CompArrayNum = 6 Then dblX1 = txtOut
                    If CompArrayNum = 7 Then dblC2 = txtOut
                    If CompArrayNum = 8 Then dblY2 = txtOut
                    If CompArrayNum = 9 Then dblX2 = txtOut
                    If CompArrayNum = 10 Then dblV1 = txtOut
                    If CompArrayNum = 11 Then dblV2 = txtOut
                End If
            End While

            ' The stored land needs all 11 fields, in the order of Wizard.ZENVEREXLand. It is
            ' compared with the C1, Y1, X1, C2, Y2, X2, V1 and V2 fields now held, so these
            ' must come from a calculation of the same part.
            If CompArrayNum = 11 Then
                txtSelfAudit = ""
                If txtLand <> "" Then
                    ' Matching fields add nothing, so an empty txtSelfAudit means every field
                    ' agrees.
                    If txtPadShape <> strPadType Then txtSelfAudit = txtSelfAudit & "Original pad shape = " & strPadType & vbTab & "Calculated pad shape = " & txtPadShape & vbCrLf
                    If C1 <> dblC1 Then txtSelfAudit = txtSelfAudit & "Original C1 = " & dblC1.ToString("0.00") & vbTab & "Calculated C1 = " & C1.ToString("0.00") & vbCrLf
                    If Y1 <> dblY1 Then txtSelfAudit = txtSelfAudit & "Original Y1 = " & dblY1.ToString("0.00") & vbTab & "Calculated Y1 = " & Y1.ToString("0.00") & vbCrLf
                    If X1 <> dblX1 Then txtSelfAudit = txtSelfAudit & "Original X1 = " & dblX1.ToString("0.00") & vbTab & "Calculated X1 = " & X1.ToString("0.00") & vbCrLf
                    If C2 <> dblC2 Then txtSelfAudit = txtSelfAudit & "Original C2 = " & dblC2.ToString("0.00") & vbTab & "Calculated C2 = " & C2.ToString("0.00") & vbCrLf
                    If Y2 <> dblY2 Then txtSelfAudit = txtSelfAudit & "Original Y2 = " & dblY2.ToString("0.00") & vbTab & "Calculated Y2 = " & Y2.ToString("0.00") & vbCrLf
                    If X2 <> dblX2 Then txtSelfAudit = txtSelfAudit & "Original X2 = " & dblX2.ToString("0.00") & vbTab & "Calculated X2 = " & X2.ToString("0.00") & vbCrLf
                    If V1 <> dblV1 Then txtSelfAudit = txtSelfAudit & "Original V1 = " & dblV1.ToString("0.00") & vbTab & "Calculated V1 = " & V1.ToString("0.00") & vbCrLf
                    If V2 <> dblV2 Then txtSelfAudit = txtSelfAudit & "Original V2 = " & dblV2.ToString("0.00") & vbTab & "Calculated V2 = " & V2.ToString("0.00") & vbCrLf
                End If
                Exit Sub
            End If
' Reached on a conversion error or on a field count other than 11.
L0:
            ExtractError = True
            On Error Resume Next
        End Sub
    End Class
End Module

' Computes land-pattern geometry, names and descriptive strings for the type strings SOD, SOJ,
' CFP, SOIC, SON, SOT23 and SOT223, and checks stored settings against reference tables. All state
' lives in Shared fields of DualCalc. The Extract*Component routines and ExtractProcess parse
' semicolon-separated strings into those fields. CalculateIPC reads the fields, writes pad
' positions and rounded dimensions, and publishes results on Wizard and Wiz1_IO. The Verify*
' functions compare the process fields with MainForm1 reference tables, then audit a stored land
' string through ExtractLand against whatever C1, Y1, X1, Y2, X2, V1 and V2 the last CalculateIPC
' run left.
Option Explicit On

Imports ELMEDEX.ModuleUtility

Module ModuleDualCalc
    ''' <summary>
    ''' Every field and method is Shared, so there is one set of values per application domain. Each
    ''' Extract call, CalculateIPC and each Verify function read and overwrite the same fields. A
    ''' value left by an earlier call is reused whenever a later call does not set it again.
    ''' </summary>
    Public Class DualCalc
        ''' <summary>
        ''' Pitch is used unrounded for family selection, side trimming and EtoOB. CalculateIPC then
        ''' rounds it to three decimals before placing pads, so after a call the field holds the
        ''' rounded value.
        ''' </summary>
        Public Shared Pitch As Double
        Public Shared Type As String
        Public Shared LandPrefix As String
        Public Shared UseMySettings As String
        Public Shared ThermalTab As Boolean
        Public Shared strFamily As String
        Public Shared LogicFamily As String
        ''' <summary>
        ''' Lead count without any thermal tab pad; CalculateIPC adds one pad slot beyond it when
        ''' ThermalTab is True, and the SOD extractor sets it to 2.
        ''' </summary>
        Public Shared Pins As Integer
        ''' <summary>
        ''' Compared with the exact strings "T" and "F": "T" gives the PSON prefix and Process 2 in
        ''' VerifySON, and only "F" lets VerifySON compare the toe and heel goals.
        ''' </summary>
        Public Shared PullbackLeads As String
        Public Shared Pullback As Double
        Public Shared Lmin As Double
        Public Shared Lnom As Double
        Public Shared Lmax As Double
        Public Shared Smin As Double
        Public Shared Snom As Double
        Public Shared Smax As Double
        Public Shared SRange As Double
        Public Shared T1min As Double
        Public Shared T1nom As Double
        Public Shared T1max As Double
        Public Shared T2min As Double
        Public Shared T2nom As Double
        Public Shared T2max As Double
        Public Shared W1min As Double
        Public Shared W1nom As Double
        Public Shared W1max As Double
        Public Shared W2min As Double
        Public Shared W2nom As Double
        Public Shared W2max As Double
        Public Shared Amax As Double
        Public Shared Anom As Double
        Public Shared Amin As Double
        Public Shared Bmax As Double
        Public Shared Hmax As Double
        Public Shared Xrnd As Double
        Public Shared ZGrnd As Double
        Public Shared Z1max As Double
        Public Shared Z2max As Double
        Public Shared G1min As Double
        Public Shared G2min As Double
        Public Shared FabTol As Double
        Public Shared AsyTol As Double
        Public Shared RMSTol As Double
        Public Shared MinG As Double
        Public Shared MinGx As Double
        Public Shared MinGy As Double
        Public Shared CYExcess As Double
        ''' <summary>
        ''' Highest pad index in PadLocation and DrawPinNumber: Pins, or Pins + 1 when a thermal tab
        ''' is added as the last pad at the origin.
        ''' </summary>
        Public Shared PadArray As Integer
        ''' <summary>
        ''' First index 0 holds the coordinate across the two rows (plus or minus half of C1) and
        ''' index 1 the coordinate along a row. The second index is the pad number starting at 1, so
        ''' CalculateIPC never fills slot 0.
        ''' </summary>
        Public Shared PadLocation(1, 1) As Double
        ''' <summary>
        ''' Uses the same pad numbering as PadLocation. CalculateIPC sets True only for the first
        ''' and last pad of each row and for the thermal tab; every other entry stays False after
        ''' each ReDim.
        ''' </summary>
        Public Shared DrawPinNumber() As Boolean
        Public Shared txtPadShape As String
        Public Shared OutsideGoal As Double
        Public Shared OutsideMin As Double
        Public Shared OutsideMax As Double
        Public Shared OutsideTol As Double
        Public Shared InsideTol As Double
        Public Shared SideTol As Double
        Public Shared InsideGoal As Double
        Public Shared InsideMin As Double
        Public Shared InsideMax As Double
        Public Shared SideGoal As Double
        Public Shared SideMin As Double
        Public Shared SideMax As Double
        Public Shared X1 As Double
        Public Shared X2 As Double
        Public Shared Y1 As Double
        Public Shared Y2 As Double
        Public Shared C1 As Double
        Public Shared R1 As Double
        Public Shared R2 As Double
        Public Shared V1 As Double
        Public Shared V2 As Double
        Public Shared strGmin As String
        Public Shared strGXmin As String
        Public Shared strGYmin As String
        Public Shared LandName As String
        Public Shared IncludeHeight As Boolean
        Public Shared TrimInside As Boolean
        Public Shared TrimSide As Boolean
        Public Shared DrawSilk As Boolean
        Public Shared DrawR1 As Boolean
        Public Shared DrawR2 As Boolean
        Public Shared R1Gap As Double
        Public Shared SSPolarity As String
        Public Shared NumberOfSegments As Integer
        Public Shared Environment As String
        ''' <summary>
        ''' Shared scratch value: each rounding step in CalculateIPC loads it just before a
        ''' Utilities rounding call, so what it holds between steps has no meaning.
        ''' </summary>
        Public Shared ValueToRound As Double
        ''' <summary>
        ''' Each Extract routine sets this False at its start and True when parsing fails or the
        ''' field count is wrong. Check it after every call, because fields assigned before the
        ''' failure keep their new values.
        ''' </summary>
        Public Shared ExtractError As Boolean
        ''' <summary>
        ''' Input to the Extract*Component routines, which overwrite it with the result of
        ''' Utilities.DecryptComponent before splitting it on semicolons.
        ''' </summary>
        Public Shared txtComponent As String
        ''' <summary>
        ''' Semicolon-separated string read by ExtractProcess. It is split without decryption, in
        ''' the field order CalculateIPC uses when it builds strProcess.
        ''' </summary>
        Public Shared txtProcess As String
        ''' <summary>
        ''' The Verify functions copy MainForm1.ZENVEREXLand into this field just before ExtractLand
        ''' splits it.
        ''' </summary>
        Public Shared txtLand As String
        ''' <summary>
        ''' First two fields of the land string. The Verify functions clear both to empty when no
        ''' land string is stored.
        ''' </summary>
        Public Shared SWVersion As String
        Public Shared BuildDate As String
        ''' <summary>
        ''' ExtractLand builds this with one line per value that differs between the stored land and
        ''' the current results.
        ''' </summary>
        Public Shared txtSelfAudit As String
        '
        Public Shared PostAssyDotLocation(1) As Double
        '
        Public Shared aNumberofPads As Integer
        Public Shared aPitch As Double
        Public Shared straPitch As String
        Public Shared straGmin As String
        Public Shared straGXmin As String
        Public Shared aThermalTab As Boolean
        '
        Public Shared refFabTol As Double
        ''' <summary>
        ''' The ref* fields receive the reference values a Verify function reads from a MainForm1
        ''' table for the current Process row. Each is then passed with its working field to
        ''' Messages.MessageSetupDiff.
        ''' </summary>
        Public Shared refAssyTol As Double
        Public Shared refZGRnd As Double
        Public Shared refMinG As Double
        Public Shared refMinGX As Double
        Public Shared refOutsideGoal As Double
        Public Shared refInsideGoal As Double
        Public Shared refSideGoal As Double
        Public Shared refCYExcess As Double
        Public Shared refXRnd As Double
        ''' <summary>
        ''' Accumulates the report of the Verify function now running; each Verify function resets
        ''' it to empty at its start.
        ''' </summary>
        Public Shared txtDifference As String
        ''' <summary>
        ''' Row index into the reference tables: 1 to 5 from GetProcess in VerifySO and VerifySOT,
        ''' and 1 or 2 from PullbackLeads in VerifySON. VerifySOJ leaves it unchanged.
        ''' </summary>
        Public Shared Process As Integer
        '

        Public Shared Sub CalculateIPC()
            ' CalculateIPC works in one pass: family and prefix from Type and Pitch, land extents
            ' from tolerances through Utilities, clamps for minimum gaps, rounding of C1, Y1 and
            ' X1, pad coordinates, drawing and polarity choices, the land name, and three
            ' semicolon strings stored on Wizard. The dimension fields, Pins, Pitch and the
            ' process fields must be set first. Type comes from MainForm1.UseCalculator. A value
            ' no branch matches leaves LandPrefix, LogicFamily, strFamily and ThermalTab as the
            ' previous call set them.
            Type = MainForm1.UseCalculator
            ' Assign landpattern prefix name
            If Type = "SOD" Then
                LandPrefix = "SOD"
                LogicFamily = "DIO"
                strFamily = "SOD Diode"
                ' SOD, SOJ and SOT23 have no second land. Zeroing the T2 and W2 limits makes their
                ' ranges and encoded strings zero. For SOD and SOJ it also sends the later
                ' trimming step down its path without a second land.
                T2min = 0
                T2max = 0
                W2min = 0
                W2max = 0
                ThermalTab = False
            ElseIf Type = "SOJ" Then
                LandPrefix = "SOJ"
                LogicFamily = "SOJ"
                ' Pitch is formatted with InvariantCulture and "0.00#", so 1.27 gives "SO
                ' J-Lead,1.27mm pitch", 0.5 gives "0.50" and 0.635 keeps its third digit.
                strFamily = "SO J-Lead," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                T2min = 0
                T2max = 0
                W2min = 0
                W2max = 0
                ThermalTab = False
            ElseIf Type = "CFP" Then
                LandPrefix = "CFP"
                LogicFamily = "CFP"
                strFamily = "CFP," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                ' A thermal tab is assumed only when all four second-land limits are positive. If
                ' any one is zero, for example T2min = 0 with the others set, ThermalTab stays
                ' False and no extra pad is created.
                If T2min > 0 And T2max > 0 And W2min > 0 And W2max > 0 Then
                    ThermalTab = True
                Else
                    ThermalTab = False
                End If
            ElseIf Type = "SOIC" Then
                ' Pitch below 0.625 selects the shrink families and pitch below 1.2 the SOP
                ' families; each is split at Hmax 1.601 into a thin and a standard prefix. Pitch
                ' 0.5 with Hmax 1.2 gives TSSOP, pitch 0.65 with Hmax 2.0 gives SOP, and pitch
                ' 1.27 gives SOIC at any height.
                If Pitch < 0.625 Then
                    If Hmax <= 1.601 Then
                        LandPrefix = "TSSOP"
                        LogicFamily = "TSS"
                    Else
                        LandPrefix = "SSOP"
                        LogicFamily = "SSO"
                    End If
                ElseIf Pitch < 1.2 Then
                    If Hmax <= 1.601 Then
                        LandPrefix = "TSOP"
                        LogicFamily = "TSO"
                    Else
                        LandPrefix = "SOP"
                        LogicFamily = "SOP"
                    End If
                Else
                    LandPrefix = "SOIC"
                    LogicFamily = "SOI"
                End If
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                If T2min > 0 And T2max > 0 And W2min > 0 And W2max > 0 Then
                    ThermalTab = True
                Else
                    ThermalTab = False
                End If
            ElseIf Type = "SON" Then
                ' Only the exact string "T" selects PSON; any other value gives SON.
                If PullbackLeads = "T" Then
                    LandPrefix = "PSON"
                Else
                    LandPrefix = "SON"
                End If
                strFamily = LandPrefix & "," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                LogicFamily = "SON"
                If T2min > 0 And T2max > 0 And W2min > 0 And W2max > 0 Then
                    ThermalTab = True
                Else
                    ThermalTab = False
                End If
            ElseIf Type = "SOT23" Then
                LandPrefix = "SOT"
                strFamily = "SOT," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                LogicFamily = "SOT"
                T2min = 0
                T2max = 0
                W2min = 0
                W2max = 0
                ThermalTab = False
            ElseIf Type = "SOT223" Then
                ' SOT223 keeps W2min and W2max because its opposite pad width X2 is built from
                ' W2min further down. Only the T2 limits are cleared, and ThermalTab stays False,
                ' so no extra origin pad is added.
                LandPrefix = "SOT"
                strFamily = "SOT," & Pitch.ToString("0.00#", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch"
                LogicFamily = "SOT"
                T2min = 0
                T2max = 0
                ThermalTab = False
            End If

            Dim AssyTextH As Double
            Dim AssyTextW As Double
            Dim TopDotList As Double
            Dim TopDotUL As Double
            Dim CenterRowCount As Integer
            Dim RowSpacingHalf As Double
            Dim CenterLand As Double
            Dim Lrange As Double
            Dim EtoOB As Double
            Dim LeftPin As Integer
            Dim RightPin As Integer
            Dim strAnom As String
            Dim strBmax As String
            Dim strHeight As String
            Dim strLmax As String
            Dim strPitch As String
            Dim T1range As Double
            Dim T2range As Double
            Dim strXsize As String
            Dim strAsyTol As String
            Dim strYsize As String
            Dim strC1 As String
            Dim strEgoal As String
            Dim strFabTol As String
            Dim strCmax As String
            Dim strWgoal As String
            Dim strXmax As String
            Dim strXmin As String
            Dim strMinG As String
            Dim strMinGx As String
            Dim strNgoal As String
            Dim strPins As String
            Dim strPinCount As String
            Dim strCenterLand As String
            Dim strProcess As String
            Dim strSgoal As String
            Dim strT1max As String
            Dim strT1min As String
            Dim strT2max As String
            Dim strT2min As String
            Dim strV1 As String
            Dim strV2 As String
            Dim strW1max As String
            Dim strW1min As String
            Dim strW2max As String
            Dim strW2min As String
            Dim strX1 As String
            Dim strX2 As String
            Dim strY1 As String
            Dim strY2 As String
            Dim strZmax As String
            Dim strUnique As String
            Dim strMetric As String

            ' These ranges are taken before the normalization below and before
            ' Utilities.CalculateS runs. T1range is filled later from Utilities.Trange rather than
            ' computed here.
            Dim W1range As Double = W1max - W1min
            Dim W2range As Double = W2max - W2min
            T2range = T2max - T2min

            strPins = Pins.ToString("0")
            ' Each str* value in this group is scaled by MainForm1.ConvFactor_mm2u and formatted
            ' with "0", giving a whole number. They feed strUnique, whose field order the
            ' Extract*Component routines expect when they convert back with ConvFactor_u2mm.
            strCenterLand = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
            strXmin = (MainForm1.ConvFactor_mm2u * Lmin).ToString("0")
            strXmax = (MainForm1.ConvFactor_mm2u * Lmax).ToString("0")
            strT1min = (MainForm1.ConvFactor_mm2u * T1min).ToString("0")
            strT1max = (MainForm1.ConvFactor_mm2u * T1max).ToString("0")
            strW1min = (MainForm1.ConvFactor_mm2u * W1min).ToString("0")
            strW1max = (MainForm1.ConvFactor_mm2u * W1max).ToString("0")
            strT2min = (MainForm1.ConvFactor_mm2u * T2min).ToString("0")
            strT2max = (MainForm1.ConvFactor_mm2u * T2max).ToString("0")
            strW2min = (MainForm1.ConvFactor_mm2u * W2min).ToString("0")
            strW2max = (MainForm1.ConvFactor_mm2u * W2max).ToString("0")
            strXsize = (MainForm1.ConvFactor_mm2u * Amax).ToString("0")
            strYsize = (MainForm1.ConvFactor_mm2u * Bmax).ToString("0")
            ' strBmax starts as 100 times Bmax with no unit conversion, so 3.0 becomes "300"; the
            ' SOD branch later replaces it with a ten-times form.
            strBmax = System.Math.Round(100 * Bmax).ToString("0")
            strCmax = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")

            ' Normalize calculator parameters for width and thickness so that they don't look odd.
            W1nom = (W1min + W1max) / 2
            W2nom = (W2min + W2max) / 2
            T2nom = (T2min + T2max) / 2

            ' Call Utilities Module to calculate S based on present L and T values
            Call Utilities.CalculateS(Lmin, Lmax, T1min, T1max)
            ' These reads copy results that Utilities holds after the CalculateS call just above.
            ' GetProcess calls the same routine with its own arguments, so these reads must
            ' directly follow CalculateIPC's own call.
            RMSTol = Utilities.RMSTol
            Smin = Utilities.Smin
            Smax = Utilities.Smax
            SRange = Utilities.Srange
            Snom = Utilities.Snom
            Lnom = Utilities.Lnom
            Lrange = Utilities.Lrange

            T1nom = Utilities.Tnom
            T1range = Utilities.Trange

            ' Each tolerance comes from CalculateXsideTol applied to one range with FabTol and
            ' AsyTol: the S range for the inner edge, the L range for the outer edge and the W1
            ' range for land width. G1min starts from Smax and InsideGoal, Z1max from Lmin and
            ' OutsideGoal, and X1 from W1min, SideGoal and Xrnd. The clamps below may still raise
            ' G1min or reduce X1.
            InsideTol = Utilities.CalculateXsideTol(SRange, FabTol, AsyTol)
            G1min = Utilities.CalculateGmin(Smax, InsideGoal)
            OutsideTol = Utilities.CalculateXsideTol(Lrange, FabTol, AsyTol)
            Z1max = Utilities.CalculateZmax(Lmin, OutsideGoal)
            SideTol = Utilities.CalculateXsideTol(W1range, FabTol, AsyTol)
            X1 = Utilities.CalculateXref(W1min, SideGoal, Xrnd)
            ' Pins / 2 is true division, so Pitch 1.27, Pins 8 and X1 0.6 give 1.27 * 3 + 0.6 =
            ' 4.41, while an odd count gives a fractional multiplier. EtoOB is taken before the X1
            ' trims below and keeps the untrimmed X1.
            EtoOB = Pitch * (Pins / 2 - 1) + X1

            ' Both trim flags are reset on every call and set only where a clamp changes G1min or
            ' X1.
            TrimInside = False
            TrimSide = False
            If Type = "SOT223" Then
                ' The SOT223 tab width X2 is W2min widened by two side goals plus the side
                ' tolerance, and Y2 is forced to zero.
                ValueToRound = W2min + 2 * SideGoal + SideTol
                X2 = Utilities.Round(ValueToRound, Xrnd)
                Y2 = 0
                ' When the space between adjacent lands, Pitch - X1, is below MinGx, X1 is
                ' recomputed from Pitch - MinGx through RoundDown. With Pitch 0.95, X1 0.7 and
                ' MinGx 0.3, the space 0.25 is too small, so X1 is rounded down from 0.65.
                If Pitch - X1 < MinGx Then
                    ValueToRound = Pitch - MinGx
                    X1 = Utilities.RoundDown(ValueToRound, Xrnd)
                    TrimSide = True
                End If
            ElseIf Type = "SOT23" Then
                X2 = 0
                Y2 = 0
                ' SOT23 with three pins or fewer skips both clamps, so its X1 and G1min stay as
                ' calculated.
                If Pins > 3 Then
                    If Pitch - X1 < MinGx Then
                        ValueToRound = Pitch - MinGx
                        X1 = Utilities.RoundDown(ValueToRound, Xrnd)
                        TrimSide = True
                    End If
                    If G1min < MinG Then
                        G1min = MinG
                        TrimInside = True
                    End If
                End If
            ElseIf Type <> "SOT23" Then
                ' A positive W2max means a second land is present. Y2 and X2 come from T2max and
                ' W2max through RoundDown, and the inner gap is raised so X2 fits with MinG on
                ' each side.
                If W2max > 0 Then
                    ValueToRound = T2max
                    Y2 = Utilities.RoundDown(ValueToRound, Xrnd)

                    ValueToRound = W2max
                    X2 = Utilities.RoundDown(ValueToRound, Xrnd)
                    Dim MinXbyG As Double
                    ' Math.Round to one decimal is applied after adding 0.05. With X2 2.12 and
                    ' MinG 0.2, the sum 2.12 + 0.4 + 0.05 = 2.57 gives 2.6, so any G1min below 2.6
                    ' is lifted to 2.6.
                    MinXbyG = System.Math.Round(X2 + 2 * MinG + 0.05, 1)
                    If G1min < MinXbyG Then
                        G1min = MinXbyG
                        TrimInside = True
                    End If
                    ' strGmin is the gap on each side between the inner land edge and the second
                    ' land, (G1min - X2) / 2, formatted in the current culture. It is "N/A" when
                    ' no second land exists.
                    strGmin = ((G1min - X2) / 2).ToString("0.00")
                Else
                    If G1min < MinG Then
                        G1min = MinG
                        TrimInside = True
                    End If
                    Y2 = 0
                    X2 = 0
                    strGmin = "N/A"
                End If
                ' For more than two pins the same pitch-minus-MinGx limit as in the SOT branches
                ' applies. The comparison is written the other way round but trims under the same
                ' condition.
                If Pins > 2 Then
                    Dim MinXbyX As Double
                    MinXbyX = Pitch - MinGx
                    If MinXbyX < X1 Then
                        ValueToRound = MinXbyX
                        X1 = Utilities.RoundDown(ValueToRound, Xrnd)
                        TrimSide = True
                    End If
                End If
            End If

            ValueToRound = (Z1max - G1min) / 2
            ' Y1 is rounded with Xrnd and C1 with ZGrnd, then Z1max and G1min are rebuilt from the
            ' rounded pair so every later use matches the pads placed. If rounding yields C1 5.5
            ' and Y1 1.55, Z1max becomes 7.05 and G1min 3.95, whatever the unrounded values were.
            Y1 = Utilities.Round(ValueToRound, Xrnd)

            ValueToRound = (Z1max + G1min) / 2
            C1 = Utilities.Round(ValueToRound, ZGrnd)

            Z1max = C1 + Y1
            G1min = C1 - Y1

            ' V1 takes the wider of Amax and the outer land span Z1max, adds CYExcess on both
            ' sides and goes through RoundUp with 0.1. Amax 6.2, Z1max 7.05 and CYExcess 0.25 give
            ' 7.55 before rounding. V2 uses Bmax alone here; the SON and tab branches raise it
            ' when Y2 exceeds Bmax.
            If Amax > Z1max Then
                ValueToRound = Amax + 2 * CYExcess
            Else
                ValueToRound = Z1max + 2 * CYExcess
            End If
            V1 = Utilities.RoundUp(ValueToRound, 0.1)

            ValueToRound = Bmax + 2 * CYExcess
            V2 = Utilities.RoundUp(ValueToRound, 0.1)

            ' ** Enter tolerance and goal values.

            OutsideMin = (C1 + Y1 - (Lmin + OutsideTol)) / 2
            ' These six values use the final rounded C1, Y1 and X1. Each minimum subtracts the
            ' full tolerance and halves the result; each maximum adds half the tolerance back.
            ' With C1 + Y1 = 7.05, Lmin 5.8 and OutsideTol 0.25, OutsideMin is (7.05 - 6.05) / 2 =
            ' 0.5 and OutsideMax is 0.625.
            OutsideMax = OutsideMin + OutsideTol / 2

            InsideMin = (Smax - InsideTol - (C1 - Y1)) / 2
            InsideMax = InsideMin + InsideTol / 2

            SideMin = (X1 - (W1min + SideTol)) / 2
            SideMax = SideMin + SideTol / 2

            ' strLmax is 100 times Lnom, not Lmax, and strAnom is 100 times the body mean (Amin +
            ' Amax) / 2. Both are whole numbers used in land names.
            strLmax = System.Math.Round(100 * Lnom).ToString("0")
            Anom = (Amin + Amax) / 2
            strAnom = System.Math.Round(100 * Anom).ToString("0")

            Pitch = System.Math.Round(Pitch, 3)
            ' Subtracting 0.001 stops a pitch whose hundredths end in a half from rounding up
            ' under Math.Round's default to-even rule. 0.635 gives 63.4 and then "63", while 1.27
            ' gives 126.9 and then "127".
            strPitch = System.Math.Round(100 * (Pitch - 0.001), 0).ToString("0")

            ' "X" followed by 100 times Hmax, so 1.75 gives "X175"; it is appended to names only
            ' when IncludeHeight is True.
            strHeight = "X" & System.Math.Round(100 * Hmax, 0).ToString("0")

            PadArray = Pins
            strPinCount = Pins.ToString("0")
            ' ReDim without Preserve clears both arrays. The second ReDim for a tab runs before
            ' any pad is placed, so nothing is lost, and the tab takes the last index at the
            ' origin.
            ReDim PadLocation(1, PadArray)
            ReDim DrawPinNumber(PadArray)

            If ThermalTab = True Then
                strPinCount = CInt(Pins + 1).ToString("0")
                PadArray += 1
                ReDim PadLocation(1, PadArray)
                ReDim DrawPinNumber(PadArray)
                PadLocation(0, PadArray) = 0
                PadLocation(1, PadArray) = 0
                DrawPinNumber(PadArray) = True
            End If

            ' With three pins or fewer, pads 1 and 2 go on the negative side at plus and minus
            ' Pitch, and pad 3 sits alone on the positive side at zero.
            If Type = "SOT23" And Pins < 4 Then ' Setup special cases for SOT23-1 & SOT23-2
                RowSpacingHalf = System.Math.Round(C1 / 2, 3)
                DrawPinNumber(1) = True
                PadLocation(0, 1) = -RowSpacingHalf
                PadLocation(1, 1) = System.Math.Round(Pitch, 3)
                DrawPinNumber(3) = True
                PadLocation(0, 3) = RowSpacingHalf
                PadLocation(1, 3) = 0

                DrawPinNumber(2) = True
                PadLocation(0, 2) = -RowSpacingHalf
                PadLocation(1, 2) = System.Math.Round(-Pitch, 3)
            ElseIf Type = "SOT23" And Pins < 6 Then ' Setup special cases for SOT23-5 & SOT23-6
                RowSpacingHalf = System.Math.Round(C1 / 2, 3)

                CenterLand = System.Math.Round(Pitch, 3)
                DrawPinNumber(1) = True
                PadLocation(0, 1) = -RowSpacingHalf
                PadLocation(1, 1) = (CenterLand)
                DrawPinNumber(5) = True
                PadLocation(0, 5) = RowSpacingHalf
                PadLocation(1, 5) = (CenterLand)
                DrawPinNumber(2) = True
                PadLocation(0, 2) = -RowSpacingHalf
                PadLocation(1, 2) = 0
                DrawPinNumber(2) = True
                CenterLand = -System.Math.Round(Pitch, 3)
                DrawPinNumber(3) = True
                PadLocation(0, 3) = -RowSpacingHalf
                PadLocation(1, 3) = (CenterLand)
                DrawPinNumber(4) = True
                PadLocation(0, 4) = RowSpacingHalf
                PadLocation(1, 4) = (CenterLand)

            ElseIf Type = "SOT223" Then
                'SOT223-4 & SOT223-6
                LeftPin = 1
                ' Pins - 1 pads go down the negative side, centred on zero, and the last pad sits
                ' alone on the positive side at zero. With 4 pins and Pitch 2.3, pads 1, 2 and 3
                ' sit at 2.3, 0 and -2.3, and pads 1, 3 and 4 get their numbers drawn.
                RightPin = Pins
                CenterRowCount = Pins - 1
                RowSpacingHalf = System.Math.Round(C1 / 2, 3)
                ' CenterLand starts at half the row length so the row is symmetric about zero.
                ' Each step subtracts Pitch and rounds to three decimals, so repeated subtraction
                ' does not drift.
                CenterLand = System.Math.Round((((CenterRowCount) - 1) * Pitch) / 2, 3)
                DrawPinNumber(LeftPin) = True
                Do While CenterRowCount > 0
                    PadLocation(0, LeftPin) = -RowSpacingHalf
                    PadLocation(1, LeftPin) = CenterLand
                    LeftPin += 1
                    CenterLand = System.Math.Round(CenterLand - Pitch, 3)
                    CenterRowCount = CenterRowCount - 1
                Loop
                DrawPinNumber(LeftPin - 1) = True
                PadLocation(0, Pins) = RowSpacingHalf
                PadLocation(1, Pins) = 0
                DrawPinNumber(Pins) = True

            Else ' (Type <> "SOT23") 
                'All other land families
                LeftPin = 1
                ' Pads run down the negative side from pad 1 and back up the positive side from
                ' the last pad, so each right pad faces a left one. With 8 pins and Pitch 1.27,
                ' pads 1 to 4 sit at 1.905, 0.635, -0.635 and -1.905, and pads 8 to 5 sit at the
                ' same positions opposite them.
                RightPin = Pins
                ' The pair count is CInt(Pins / 2); with an even pin count every pad from 1 to
                ' Pins gets a position.
                CenterRowCount = CInt(Pins / 2)
                RowSpacingHalf = System.Math.Round(C1 / 2, 3)
                CenterLand = System.Math.Round((((CenterRowCount) - 1) * Pitch) / 2, 3)
                DrawPinNumber(LeftPin) = True
                DrawPinNumber(RightPin) = True
                Do While CenterRowCount > 0
                    PadLocation(0, LeftPin) = -RowSpacingHalf
                    PadLocation(1, LeftPin) = CenterLand
                    PadLocation(0, RightPin) = RowSpacingHalf
                    PadLocation(1, RightPin) = CenterLand
                    LeftPin += 1
                    RightPin -= 1
                    CenterLand = System.Math.Round(CenterLand - Pitch, 3)
                    CenterRowCount = CenterRowCount - 1
                Loop
                ' After the loop LeftPin and RightPin have crossed, so LeftPin - 1 and RightPin +
                ' 1 are the two pads at the far end of the rows. With 8 pins, pads 1, 4, 5 and 8
                ' get DrawPinNumber True.
                DrawPinNumber(LeftPin - 1) = True
                DrawPinNumber(RightPin + 1) = True
            End If

            ' The dot is placed from pad 1 after the pad loop: its along-row coordinate is pad 1's
            ' plus half of X1 plus 0.55.
            PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + 0.55

            TopDotUL = -(Amax / 2) - 0.55 'Constants are X and Y distance from pad to dot
            TopDotList = PadLocation(0, 1) - Y1 / 2 + 0.25 'Constants are X and Y distance from pad to dot
            ' The across-row coordinate takes whichever candidate is further negative. With Amax
            ' 4.0 the body option is -2.55; with pad 1 at -2.7 and Y1 1.5 the pad option is -3.2,
            ' so -3.2 is used. Some SOD cases override this with the pad option.
            If TopDotUL < TopDotList Then
                PostAssyDotLocation(0) = TopDotUL
            Else
                PostAssyDotLocation(0) = TopDotList
            End If

            ' Assembly text size starts from MainForm1 defaults; only the SOT23 branch replaces
            ' it, and the result is published after all branches.
            AssyTextH = MainForm1.dfltAssyTextH
            AssyTextW = MainForm1.dfltAssyTextW

            ' R1 and R2 start at the body sizes rounded to one decimal. When R2 - X1 exceeds 0.6,
            ' 6 segments are used above 1.0 and 2 otherwise. Otherwise the inner gap G1min
            ' decides, setting R1 to G1min - 0.8 or 0.2. After that the check falls back to V2 -
            ' X1, and DrawSilk is turned off when that also fails. The inner-gap cases move the
            ' dot to the pad-based position.
            If Type = "SOD" Then
                DrawSilk = True
                R1 = System.Math.Round(Amax, 1)
                R2 = System.Math.Round(Bmax, 1)
                If R2 - X1 > 0.6 Then
                    DrawSilk = True
                    If R2 - X1 > 1 Then
                        NumberOfSegments = 6
                    Else
                        NumberOfSegments = 2
                    End If
                Else
                    If G1min > 0.6 Then
                        DrawSilk = True
                        If G1min > 1.2 Then
                            R1 = G1min - 0.8
                            NumberOfSegments = 0
                            PostAssyDotLocation(0) = TopDotList
                        Else
                            R1 = 0.2
                            NumberOfSegments = 1
                            PostAssyDotLocation(0) = TopDotList
                        End If
                    Else
                        If V2 - X1 > 0.6 Then
                            NumberOfSegments = 2
                            R2 = X1 + 0.6
                        Else
                            DrawSilk = False
                            PostAssyDotLocation(0) = TopDotList
                        End If
                    End If
                End If

                ' The SOD component string has ten fields with no pitch or pin count, in the order
                ' ExtractSODComponent reads; that routine sets Pins = 2 itself.
                strUnique = Type & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                ' Body sizes are formatted in the current culture. Because "0.00" produces no
                ' group separators, replacing commas with periods gives the same text where the
                ' decimal separator is a comma.
                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                strMetric = Replace(strMetric, ",", ".")

                ' SOD names use ten times Lnom and ten times Bmax, zero-padded below 1. Lnom 0.6
                ' gives "06" and Bmax 1.6 gives "16", so the name starts "SOD0616" before the
                ' optional height and the Environment suffix.
                strLmax = System.Math.Round(10 * Lnom, 0).ToString("0")
                If Lnom < 1 Then strLmax = "0" & strLmax
                strBmax = System.Math.Round(10 * Bmax, 0).ToString("0")
                If Bmax < 1 Then strBmax = "0" & strBmax
                LandName = LandPrefix & strLmax & strBmax
                If IncludeHeight Then LandName &= strHeight
                LandName &= Environment

            ElseIf Type = "SOJ" Then
                R2 = System.Math.Round(Bmax, 1)
                ' SOJ, SOT223 and SOT23 share one rule on the inner span C1 - Y1. Below 0.6
                ' DrawSilk is False; below 0.8 (1.0 for SOT23) only R2 is drawn. Otherwise R1 goes
                ' inside the span: 0.8 in through Round when the span exceeds 1.2, and 0.6 in
                ' through RoundDown otherwise. R2 is Bmax rounded to one decimal.
                If C1 - Y1 < 0.6 Then
                    DrawSilk = False
                    DrawR1 = False
                    DrawR2 = False
                ElseIf C1 - Y1 < 0.8 Then
                    DrawSilk = True
                    DrawR1 = False
                    DrawR2 = True
                Else
                    If C1 - Y1 > 1.2 Then
                        ValueToRound = C1 - Y1 - 0.8
                        R1 = Utilities.Round(ValueToRound, 0.1)
                    Else
                        ValueToRound = C1 - Y1 - 0.6
                        R1 = Utilities.RoundDown(ValueToRound, 0.1)
                    End If
                    DrawSilk = True
                    DrawR1 = True
                    DrawR2 = True
                End If

                ' The SOJ component string has twelve fields without the T2 and W2 limits, in the
                ' order ExtractSOJComponent reads.
                strUnique = Type & ";" &
                    strCenterLand & ";" & strPins & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                strMetric = Replace(strMetric, ",", ".")
                strMetric = strPins & " pin," & strMetric

                ' These names are the prefix, the pitch code, "P", 100 times Lnom, the optional
                ' height, "-", the pad count and Environment. Through the default branch, pitch
                ' 1.27, Lnom 6.0, Hmax 1.75 and 8 pins give "SOIC127P600X175-8" before the suffix.
                LandName = LandPrefix & strPitch & "P" & strLmax
                If IncludeHeight Then LandName &= strHeight
                LandName = LandName & "-" & strPinCount & Environment

            ElseIf Type = "SON" Then
                ' The SON component string has seventeen fields with PullbackLeads second;
                ' ExtractSONComponent also accepts a fifteen-field form without it.
                strUnique = Type & ";" &
                    PullbackLeads & ";" &
                    strCenterLand & ";" & strPins & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strT2min & ";" & strT2max & ";" &
                    strW2min & ";" & strW2max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                If PullbackLeads = "T" Then
                    strMetric &= " (pullback leads)"
                End If
                strMetric = Replace(strMetric, ",", ".")
                strMetric = strPins & " pin," & strMetric

                ' Both R1 and R2 start enabled. R1Gap is the land edge plus 0.6, measured from X2
                ' when a tab is present and from the outer span C1 + Y1 otherwise. A tab taller
                ' than the body also raises V2 to Y2 plus CYExcess on both sides.
                DrawSilk = True
                DrawR1 = True
                DrawR2 = True
                If ThermalTab = True Then
                    R1Gap = X2 + 0.6
                    strMetric &= " (w/thermal tab)"
                    If Y2 > Bmax Then
                        ValueToRound = Y2 + 2 * CYExcess
                        V2 = Utilities.RoundUp(ValueToRound, 0.1)
                    End If
                Else
                    R1Gap = C1 + Y1 + 0.6
                End If

                R1 = System.Math.Round(Amax, 1)
                R2 = System.Math.Round(Bmax, 1)
                ' For a tab within 0.6 of the body end, the choice depends first on the room
                ' beyond the lands, R1 - (C1 + Y1) and R2 - EtoOB, tested at 0.8 and then 0.6. It
                ' then falls back to the space between X2 and the inner edge, C1 - Y1 - X2, tested
                ' at 1.2 and 1.6. SSPolarity becomes "T" only when the two measured clearances
                ' both exceed 3, or in the inner-space case when R2 - X2 does.
                If ThermalTab = True And R2 - Y2 < 0.6 Then
                    If R1 - (C1 + Y1) >= 0.8 And R2 - EtoOB >= 0.8 Then
                        NumberOfSegments = 6
                        DrawR1 = False
                        SSPolarity = "N"
                    ElseIf R2 - EtoOB >= 0.8 Then
                        NumberOfSegments = 8
                        If R2 - EtoOB > 3 And R1 - X2 > 3 Then
                            SSPolarity = "T"
                        Else
                            SSPolarity = "N"
                        End If
                    ElseIf R2 - EtoOB >= 0.6 Then
                        '   Draw R2 between thermal tab and E to OB for 4 segments.
                        NumberOfSegments = 4
                        ' (EtoOB) + (Bmax - EtoOB) equals Bmax, so R2 becomes the body length
                        ' rounded to one decimal.
                        R2 = System.Math.Round((EtoOB) + (Bmax - EtoOB), 1)
                        SSPolarity = "N"
                    Else
                        DrawR1 = False
                        If R1 - (C1 + Y1) >= 0.8 Then
                            NumberOfSegments = 2
                            DrawR1 = False
                            R1Gap = C1 + Y1 + 0.6
                            SSPolarity = "N"
                        ElseIf V1 - (C1 + Y1) >= 1 Then
                            NumberOfSegments = 2
                            R1 = System.Math.Round(C1 + Y1 + 0.8, 1)
                            SSPolarity = "N"
                        ElseIf C1 - Y1 - X2 < 1.2 Then
                            DrawSilk = False
                            SSPolarity = "N"
                        ElseIf C1 - Y1 - X2 > 1.6 Then
                            NumberOfSegments = 6
                            R1 = System.Math.Round(C1 - Y1 - 0.6, 1)
                            If R2 - X2 > 3 Then
                                SSPolarity = "T"
                            Else
                                SSPolarity = "N"
                            End If
                        Else
                            NumberOfSegments = 2
                            R1 = C1 - Y1
                            ' R1 is placed halfway between X2 and the inner edge: with X2 2.0 and
                            ' C1 - Y1 3.4, R1 is 2.0 + 0.5 * 1.4 = 2.7.
                            R1 = System.Math.Round(X2 + 0.5 * (R1 - X2), 1)
                            SSPolarity = "N"
                        End If
                    End If
                Else 'no thermal tab or R2 - Y2 >= 0.6
                    ' Outside that tab case R1Gap is reset to the outer land edge plus 0.6, even
                    ' when a tab exists. The same clearances choose 0, 6 or 2 segments; when
                    ' neither end is clear, R1 moves into the space inside the lands or DrawSilk
                    ' is turned off.
                    R1Gap = C1 + Y1 + 0.6
                    If R1 - (C1 + Y1) >= 0.8 And R2 - EtoOB >= 0.8 Then
                        NumberOfSegments = 0
                        If R2 - EtoOB > 3 And R1 - X2 > 3 Then
                            SSPolarity = "T"
                        Else
                            SSPolarity = "N"
                        End If
                    ElseIf R1 - (C1 + Y1) >= 0.8 Then
                        NumberOfSegments = 6
                        DrawR1 = False
                        SSPolarity = "N"
                    ElseIf R2 - EtoOB >= 0.8 Then
                        NumberOfSegments = 6
                        ' Polarity "T" here needs both the unrounded Bmax - EtoOB and Lmax to
                        ' exceed 1.5.
                        If Bmax - EtoOB > 1.5 And Lmax > 1.5 Then
                            SSPolarity = "T"
                        Else
                            SSPolarity = "N"
                        End If
                    ElseIf R2 - EtoOB >= 0.6 Then
                        NumberOfSegments = 2
                        R2 = System.Math.Round((EtoOB) + (Bmax - EtoOB), 1)
                        SSPolarity = "N"
                    ElseIf R2 - Y2 >= 0.6 And C1 - Y1 - X2 > 1.2 Then
                        NumberOfSegments = 0
                        If C1 - Y1 - X2 > 1.6 Then
                            R1 = System.Math.Round(C1 - Y1 - 0.75, 1)
                        Else
                            R1 = C1 - Y1
                            R1 = System.Math.Round(X2 + 0.5 * (R1 - X2), 1)
                        End If
                        If R1 - X2 > 3 Then
                            SSPolarity = "T"
                        Else
                            SSPolarity = "N"
                        End If
                    ElseIf R2 - Y2 >= 0.6 And C1 - Y1 > 1.2 Then
                        NumberOfSegments = 2
                        R1 = System.Math.Round(C1 - Y1 - 1.2, 1)
                        SSPolarity = "N"
                    Else
                        DrawSilk = False
                    End If
                End If
                ' SON names use 100 times Anom and 100 times Bmax instead of Lnom. Pitch 0.5, Anom
                ' 3.0, Bmax 3.0, Hmax 0.8 and 8 pins with a tab give "SON50P300X300X80-9" before
                ' the Environment suffix.
                LandName = LandPrefix & strPitch & "P" & strAnom & "X" & strBmax
                If IncludeHeight Then LandName &= strHeight
                LandName = LandName & "-" & strPinCount & Environment

            ElseIf Type = "TO" Then

            ElseIf Type = "SOT223" Then
                'SOT-223 gullwing
                R2 = System.Math.Round(Bmax, 1)
                If C1 - Y1 < 0.6 Then
                    DrawSilk = False
                    DrawR1 = False
                    DrawR2 = False
                ElseIf C1 - Y1 < 0.8 Then
                    DrawSilk = True
                    DrawR1 = False
                    DrawR2 = True
                Else
                    If C1 - Y1 > 1.2 Then
                        ValueToRound = C1 - Y1 - 0.8
                        R1 = Utilities.Round(ValueToRound, 0.1)
                    Else
                        ValueToRound = C1 - Y1 - 0.6
                        R1 = Utilities.RoundDown(ValueToRound, 0.1)
                    End If
                    DrawSilk = True
                    DrawR1 = True
                    DrawR2 = True
                End If

                strUnique = Type & ";" &
                    strCenterLand & ";" & strPins & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strW2min & ";" & strW2max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                strMetric = Replace(strMetric, ",", ".")
                strMetric = strPins & " pin," & strMetric

                LandName = LandPrefix & strPitch & "P" & strLmax
                If IncludeHeight Then LandName &= strHeight
                LandName = LandName & "-" & strPinCount & Environment

            ElseIf Type = "SOT23" Then
                ' Only this branch replaces the assembly text defaults.
                AssyTextH = 1.2
                AssyTextW = 0.12

                R2 = System.Math.Round(Bmax, 1)
                If C1 - Y1 < 0.6 Then
                    DrawSilk = False
                    DrawR1 = False
                    DrawR2 = False
                ElseIf C1 - Y1 < 1 Then
                    DrawSilk = True
                    DrawR1 = False
                    DrawR2 = True
                Else
                    If C1 - Y1 > 1.2 Then
                        ValueToRound = C1 - Y1 - 0.8
                        R1 = Utilities.Round(ValueToRound, 0.1)
                    Else
                        ValueToRound = C1 - Y1 - 0.6
                        R1 = Utilities.RoundDown(ValueToRound, 0.1)
                    End If
                    DrawSilk = True
                    DrawR1 = True
                    DrawR2 = True
                End If

                strUnique = Type & ";" &
                    strCenterLand & ";" & strPins & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                strMetric = Replace(strMetric, ",", ".")
                strMetric = strPins & " pin," & strMetric

                LandName = LandPrefix & strPitch & "P" & strLmax
                If IncludeHeight Then LandName &= strHeight
                LandName = LandName & "-" & strPinCount & Environment
            Else
                ' Reached by CFP and the SOIC family types. Its component string has sixteen
                ' fields with pitch, pin count and all T2 and W2 limits, in the order
                ' ExtractSOComponent reads.
                strUnique = Type & ";" &
                    strCenterLand & ";" & strPins & ";" &
                    strXmin & ";" & strXmax & ";" &
                    strT1min & ";" & strT1max & ";" &
                    strW1min & ";" & strW1max & ";" &
                    strT2min & ";" & strT2max & ";" &
                    strW2min & ";" & strW2max & ";" &
                    strXsize & ";" & strYsize & ";" &
                    strCmax

                strMetric = Amax.ToString("0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H body"
                strMetric = Replace(strMetric, ",", ".")
                strMetric = strPins & " pin," & strMetric

                ' R1 starts at the rounded body width and DrawSilk at True; the tab and no-tab
                ' cases below then adjust them.
                R1 = System.Math.Round(Amax, 1)
                DrawSilk = True

                If ThermalTab = True Then
                    strMetric &= " (w/thermal tab)"

                    If Y2 > Bmax Then
                        ValueToRound = Y2 + 2 * CYExcess
                        V2 = Utilities.RoundUp(ValueToRound, 0.1)
                    End If

                    ' When the tab leaves less than 0.6 to the body end, R1 is not drawn and the
                    ' space C1 - Y1 - X2 decides. Below 1.2 DrawSilk is off; above 1.6 six
                    ' segments are used with R1 0.6 inside the inner edge; otherwise two segments
                    ' with R1 halfway between X2 and that edge.
                    If Bmax - Y2 < 0.6 Then
                        DrawR1 = False
                        R2 = System.Math.Round(Bmax, 1)

                        If C1 - Y1 - X2 < 1.2 Then
                            DrawSilk = False
                            SSPolarity = "N"
                        ElseIf C1 - Y1 - X2 > 1.6 Then
                            NumberOfSegments = 6
                            R1 = System.Math.Round(C1 - Y1 - 0.6, 1)
                            ' SSPolarity steps from "D" to "T" to "N" at 3 and 1.5 of R1 - X2
                            ' here. The other tab cases use the same two levels on R1 with R2 -
                            ' Y2, on Bmax - Y2 with Amax, or on Bmax - EtoOB with Amax.
                            If R1 - X2 > 3 Then
                                SSPolarity = "D"
                            ElseIf R1 - X2 > 1.5 Then
                                SSPolarity = "T"
                            Else
                                SSPolarity = "N"
                            End If
                        Else
                            NumberOfSegments = 2
                            R1 = C1 - Y1
                            R1 = System.Math.Round(X2 + 0.5 * (R1 - X2), 1)
                            SSPolarity = "N"
                        End If
                    Else
                        R2 = System.Math.Round(Bmax, 1)
                        If C1 - Y1 - X2 >= 1.2 Then
                            NumberOfSegments = 0
                            If C1 - Y1 - X2 > 1.6 Then
                                R1 = System.Math.Round(C1 - Y1 - 0.75, 1)
                            Else
                                R1 = C1 - Y1
                                R1 = System.Math.Round(X2 + 0.5 * (R1 - X2), 1)
                            End If
                            If R1 > 3 And R2 - Y2 > 3 Then
                                SSPolarity = "D"
                            ElseIf R1 > 1.5 And R2 - Y2 > 1.5 Then
                                SSPolarity = "T"
                            Else
                                SSPolarity = "N"
                            End If
                        ElseIf Bmax - Y2 >= 0.9 And C1 - Y1 >= 1.2 Then
                            DrawR1 = True
                            NumberOfSegments = 6
                            R1 = System.Math.Round(C1 - Y1 - 0.75, 1)
                            If Bmax - Y2 > 3 And Amax > 3 Then
                                SSPolarity = "D"
                            ElseIf Bmax - Y2 > 1.5 And Amax > 1.5 Then
                                SSPolarity = "T"
                            Else
                                SSPolarity = "N"
                            End If
                        ElseIf C1 - Y1 >= 1.2 Then
                            DrawR1 = True
                            NumberOfSegments = 2
                            R1 = System.Math.Round(C1 - Y1 - 0.75, 1)
                            If Bmax - EtoOB > 3 And Amax > 3 Then
                                SSPolarity = "D"
                            ElseIf Bmax - EtoOB > 1.5 And Amax > 1.5 Then
                                SSPolarity = "T"
                            Else
                                SSPolarity = "N"
                            End If
                        End If
                    End If
                Else
                    ' Without a tab, R1 sits 0.75 inside the inner edge and the span C1 - Y1
                    ' decides. Below 0.6 DrawSilk is off; from 1.0 up zero segments are used, with
                    ' polarity set by R1 at 3 and 1.5; between the two a single segment is used.
                    R1 = System.Math.Round(C1 - Y1 - 0.75, 1)
                    R2 = System.Math.Round(Bmax, 1)
                    If C1 - Y1 < 0.6 Then
                        DrawSilk = False
                        SSPolarity = "N"
                    ElseIf C1 - Y1 >= 1 Then
                        NumberOfSegments = 0
                        If R1 > 3 Then
                            SSPolarity = "D"
                        ElseIf R1 > 1.5 Then
                            SSPolarity = "T"
                        Else
                            SSPolarity = "N"
                        End If
                    Else
                        NumberOfSegments = 1
                        SSPolarity = "N"
                    End If
                End If
                LandName = LandPrefix & strPitch & "P" & strLmax
                If IncludeHeight Then LandName &= strHeight
                LandName = LandName & "-" & strPinCount & Environment
            End If
            ' Text sizes are rounded to three decimals into the Wiz1_IO defaults and copied to
            ' Wizard only when Wiz1_IO.UseDfltSettings is set; otherwise Wizard keeps its current
            ' sizes.
            Wiz1_IO.dfltAssyTextH = System.Math.Round(AssyTextH, 3)
            Wiz1_IO.dfltAssyTextW = System.Math.Round(AssyTextW, 3)
            If Wiz1_IO.UseDfltSettings Then
                Wizard.AssyTextH = Wiz1_IO.dfltAssyTextH
                Wizard.AssyTextW = Wiz1_IO.dfltAssyTextW
            End If

            Wizard.Description = strFamily & ";" & strMetric

            ' The strProcess fields are scaled whole numbers like those in strUnique, in the order
            ' ExtractProcess reads them: UseMySettings, Environment, pad shape, FabTol, AsyTol,
            ' ZGrnd, Xrnd, MinG, MinGx, CYExcess, then the outside, inside and side goals.
            strFabTol = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            strAsyTol = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")
            strZmax = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")
            ' strXmin is reused here for Xrnd. strUnique was already built from the Lmin value it
            ' held, so moving this line above the type branches would change the component string.
            strXmin = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")
            strMinG = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")
            strMinGx = (MainForm1.ConvFactor_mm2u * MinGx).ToString("0")
            strEgoal = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            strNgoal = (MainForm1.ConvFactor_mm2u * OutsideGoal).ToString("0")
            strWgoal = (MainForm1.ConvFactor_mm2u * InsideGoal).ToString("0")
            strSgoal = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")

            strProcess = UseMySettings & ";" & Environment & ";" & txtPadShape & ";" &
                         strFabTol & ";" & strAsyTol & ";" & strZmax & ";" & strXmin & ";" & strMinG & ";" & strMinGx & ";" & strEgoal & ";" & strNgoal & ";" & strWgoal & ";" & strSgoal
            ' Both strings are stored as built here; the component extractors decrypt their input,
            ' while ExtractProcess splits the process string directly.
            Wizard.ZENVEREXComponent = strUnique
            Wizard.ZENVEREXProcess = strProcess

            strC1 = (MainForm1.ConvFactor_mm2u * C1).ToString("0")
            strY1 = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")
            strX1 = (MainForm1.ConvFactor_mm2u * X1).ToString("0")
            strY2 = (MainForm1.ConvFactor_mm2u * Y2).ToString("0")
            strX2 = (MainForm1.ConvFactor_mm2u * X2).ToString("0")
            strV1 = (MainForm1.ConvFactor_mm2u * V1).ToString("0")
            strV2 = (MainForm1.ConvFactor_mm2u * V2).ToString("0")

            ' The land string has ten fields: the version text without "Version " joined to build
            ' and variation, the date from Utilities.MakeDate, the pad shape, then C1, Y1, X1, Y2,
            ' X2, V1 and V2 as scaled whole numbers. ExtractLand checks this layout.
            Wizard.ZENVEREXLand = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & Utilities.MakeDate() & ";" & txtPadShape & ";" & strC1 & ";" & strY1 & ";" & strX1 & ";" & strY2 & ";" & strX2 & ";" & strV1 & ";" & strV2

            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Wizard.W_Type = Type
            Wizard.W_LogicFamily = LogicFamily
            Wizard.Hmax = Hmax.ToString("0.00")
            ' Amax, Bmax, V1, V2, R1, R2 and C1 are halved for Wizard, while Y1, X1, Y2 and X2 are
            ' passed whole.
            Wizard.W_L = Amax / 2
            Wizard.W_W = Bmax / 2
            Wizard.W_V1 = V1 / 2
            Wizard.W_V2 = V2 / 2
            Wizard.W_R1 = R1 / 2
            Wizard.W_R2 = R2 / 2
            Wizard.W_C1 = C1 / 2
            Wizard.W_Y1 = Y1
            Wizard.W_X1 = X1
            Wizard.W_Y2 = Y2
            Wizard.W_X2 = X2
            Wizard.W_pitch = Pitch
            Wizard.W_PinsTotal = Pins
            Wizard.W_ThermalTab = ThermalTab
            Wizard.W_HasFiducials = False
            ' Only the exact pad shape "O" maps to "OF"; any other value maps to "RF".
            If txtPadShape = "O" Then
                Wizard.W_strPadShape = "OF"
            Else
                Wizard.W_strPadShape = "RF"
            End If

            ' CalculationFailed is cleared only when the whole routine completes; this method
            ' never sets it True.
            MainForm1.CalculationFailed = False

        End Sub

        ''' <summary>
        ''' Chooses a reference-table row from 1 to 5. SOJ always gets 5. Otherwise, Utilities.Smin
        ''' above Amax or a T spread of at least 0.5 picks the pair 1/2, and anything else picks
        ''' 3/4. The higher number of the pair applies at pitch 0.625 or less, except for SOD. A
        ''' SOIC with pitch 0.5 and T from 0.4 to 1.27 has a spread of 0.87 and gets 2.
        ''' </summary>
        Public Shared Function GetProcess(ByVal Pitch As Double, ByVal Lmin As Double, ByVal Lmax As Double, ByVal Tmin As Double, ByVal Tmax As Double, ByVal Amax As Double) As Integer
            '
            'Begin calculate Process parameters
            '
            Dim DeltaTheta As Double
            If MainForm1.UseCalculator = "SOJ" Then
                GetProcess = 5
            Else
                DeltaTheta = Tmax - Tmin
                ' Utilities.Smin is read right after this call. Since CalculateIPC makes its own
                ' CalculateS call before reading Utilities, a GetProcess call in between does not
                ' change CalculateIPC's inputs.
                Call Utilities.CalculateS(Lmin, Lmax, Tmin, Tmax)
                If (Utilities.Smin > Amax) Or (DeltaTheta >= 0.5) Then
                    If MainForm1.UseCalculator = "SOD" Then
                        GetProcess = 1
                    Else
                        If Pitch > 0.625 Then
                            GetProcess = 1 'Standard density
                        Else
                            GetProcess = 2 'Higher density with stencil aperture enhancement
                        End If
                    End If
                Else
                    If MainForm1.UseCalculator = "SOD" Then
                        GetProcess = 3
                    Else
                        If Pitch > 0.625 Then
                            GetProcess = 3 'Standard density
                        Else
                            GetProcess = 4 'Higher density with stencil aperture enhancement
                        End If
                    End If
                End If
            End If
            'End calculate process parameters
        End Function

        ''' <summary>
        ''' Reports differences between the working process fields and the refSOProc row from
        ''' GetProcess, then appends the audit of the stored land. Columns 9 to 13 are used when
        ''' UseMySettings is "T" and 29 to 33 otherwise. Goal and rounding columns are 14-18, 19-23
        ''' or 24-28 for Environment M, N or L, and 4-8 for any other value.
        ''' </summary>
        Public Shared Function VerifySO() As String
            txtDifference = ""
            Process = GetProcess(Pitch, Lmin, Lmax, T1min, T1max, Amax)
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refSOProc(Process, 9)
                refAssyTol = MainForm1.refSOProc(Process, 10)
                refZGRnd = MainForm1.refSOProc(Process, 11)
                refMinG = MainForm1.refSOProc(Process, 12)
                refMinGX = MainForm1.refSOProc(Process, 13)
            Else
                refFabTol = MainForm1.refSOProc(Process, 29)
                refAssyTol = MainForm1.refSOProc(Process, 30)
                refZGRnd = MainForm1.refSOProc(Process, 31)
                refMinG = MainForm1.refSOProc(Process, 32)
                refMinGX = MainForm1.refSOProc(Process, 33)
            End If
            txtDifference &= Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference &= Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference &= Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference &= Messages.MessageSetupDiff("MinG", MinG, refMinG)
            ' MinGX is compared only for a positive pitch.
            If Pitch > 0 Then txtDifference &= Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)

            If Environment = "M" Then
                refOutsideGoal = MainForm1.refSOProc(Process, 14)
                refInsideGoal = MainForm1.refSOProc(Process, 15)
                refSideGoal = MainForm1.refSOProc(Process, 16)
                refCYExcess = MainForm1.refSOProc(Process, 17)
                refXRnd = MainForm1.refSOProc(Process, 18)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refSOProc(Process, 19)
                refInsideGoal = MainForm1.refSOProc(Process, 20)
                refSideGoal = MainForm1.refSOProc(Process, 21)
                refCYExcess = MainForm1.refSOProc(Process, 22)
                refXRnd = MainForm1.refSOProc(Process, 23)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refSOProc(Process, 24)
                refInsideGoal = MainForm1.refSOProc(Process, 25)
                refSideGoal = MainForm1.refSOProc(Process, 26)
                refCYExcess = MainForm1.refSOProc(Process, 27)
                refXRnd = MainForm1.refSOProc(Process, 28)
            Else
                refOutsideGoal = MainForm1.refSOProc(Process, 4)
                refInsideGoal = MainForm1.refSOProc(Process, 5)
                refSideGoal = MainForm1.refSOProc(Process, 6)
                refCYExcess = MainForm1.refSOProc(Process, 7)
                refXRnd = MainForm1.refSOProc(Process, 8)
            End If
            txtDifference &= Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference &= Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)
            txtDifference &= Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)

            ' An empty stored land appends the MessageVerifyMissingLand text and clears SWVersion
            ' and BuildDate. A land that fails to parse appends MessageVerifyCorruptedLand instead
            ' of the audit lines.
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                Call ExtractLand()
                If ExtractError = False Then
                    txtDifference &= txtSelfAudit
                Else
                    txtDifference &= Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference &= Messages.MessageVerifyMissingLand()
            End If

            VerifySO = txtDifference
        End Function

        ''' <summary>
        ''' Makes the same comparisons as VerifySO against the single-row refSOJProc table, so
        ''' GetProcess is not called and Process keeps its earlier value. The labels here pair
        ''' OutsideGoal with "Heel Goal" and InsideGoal with "Toe Goal".
        ''' </summary>
        Public Shared Function VerifySOJ() As String
            txtDifference = ""
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refSOJProc(9)
                refAssyTol = MainForm1.refSOJProc(10)
                refZGRnd = MainForm1.refSOJProc(11)
                refMinG = MainForm1.refSOJProc(12)
                refMinGX = MainForm1.refSOJProc(13)
            Else
                refFabTol = MainForm1.refSOJProc(29)
                refAssyTol = MainForm1.refSOJProc(30)
                refZGRnd = MainForm1.refSOJProc(31)
                refMinG = MainForm1.refSOJProc(32)
                refMinGX = MainForm1.refSOJProc(33)
            End If

            txtDifference &= Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference &= Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference &= Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference &= Messages.MessageSetupDiff("MinG", MinG, refMinG)
            txtDifference &= Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)

            If Environment = "M" Then
                refOutsideGoal = MainForm1.refSOJProc(14)
                refInsideGoal = MainForm1.refSOJProc(15)
                refSideGoal = MainForm1.refSOJProc(16)
                refCYExcess = MainForm1.refSOJProc(17)
                refXRnd = MainForm1.refSOJProc(18)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refSOJProc(19)
                refInsideGoal = MainForm1.refSOJProc(20)
                refSideGoal = MainForm1.refSOJProc(21)
                refCYExcess = MainForm1.refSOJProc(22)
                refXRnd = MainForm1.refSOJProc(23)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refSOJProc(24)
                refInsideGoal = MainForm1.refSOJProc(25)
                refSideGoal = MainForm1.refSOJProc(26)
                refCYExcess = MainForm1.refSOJProc(27)
                refXRnd = MainForm1.refSOJProc(28)
            Else
                refOutsideGoal = MainForm1.refSOJProc(4)
                refInsideGoal = MainForm1.refSOJProc(5)
                refSideGoal = MainForm1.refSOJProc(6)
                refCYExcess = MainForm1.refSOJProc(7)
                refXRnd = MainForm1.refSOJProc(8)
            End If

            txtDifference &= Messages.MessageSetupDiff("Heel Goal", OutsideGoal, refOutsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Toe Goal", InsideGoal, refInsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference &= Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)
            txtDifference &= Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                Call ExtractLand()
                If ExtractError = False Then
                    txtDifference &= txtSelfAudit
                Else
                    txtDifference &= Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference &= Messages.MessageVerifyMissingLand()
            End If

            VerifySOJ = txtDifference
        End Function

        ''' <summary>
        ''' Same column layout as VerifySO using refSOTProc, except that MinGX is compared at every
        ''' pitch.
        ''' </summary>
        Public Shared Function VerifySOT() As String
            txtDifference = ""
            Process = GetProcess(Pitch, Lmin, Lmax, T1min, T1max, Amax)
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refSOTProc(Process, 9)
                refAssyTol = MainForm1.refSOTProc(Process, 10)
                refZGRnd = MainForm1.refSOTProc(Process, 11)
                refMinG = MainForm1.refSOTProc(Process, 12)
                refMinGX = MainForm1.refSOTProc(Process, 13)
            Else
                refFabTol = MainForm1.refSOTProc(Process, 29)
                refAssyTol = MainForm1.refSOTProc(Process, 30)
                refZGRnd = MainForm1.refSOTProc(Process, 31)
                refMinG = MainForm1.refSOTProc(Process, 32)
                refMinGX = MainForm1.refSOTProc(Process, 33)
            End If
            txtDifference &= Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference &= Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference &= Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference &= Messages.MessageSetupDiff("MinG", MinG, refMinG)
            txtDifference &= Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)

            If Environment = "M" Then
                refOutsideGoal = MainForm1.refSOTProc(Process, 14)
                refInsideGoal = MainForm1.refSOTProc(Process, 15)
                refSideGoal = MainForm1.refSOTProc(Process, 16)
                refCYExcess = MainForm1.refSOTProc(Process, 17)
                refXRnd = MainForm1.refSOTProc(Process, 18)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refSOTProc(Process, 19)
                refInsideGoal = MainForm1.refSOTProc(Process, 20)
                refSideGoal = MainForm1.refSOTProc(Process, 21)
                refCYExcess = MainForm1.refSOTProc(Process, 22)
                refXRnd = MainForm1.refSOTProc(Process, 23)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refSOTProc(Process, 24)
                refInsideGoal = MainForm1.refSOTProc(Process, 25)
                refSideGoal = MainForm1.refSOTProc(Process, 26)
                refCYExcess = MainForm1.refSOTProc(Process, 27)
                refXRnd = MainForm1.refSOTProc(Process, 28)
            Else
                refOutsideGoal = MainForm1.refSOTProc(Process, 4)
                refInsideGoal = MainForm1.refSOTProc(Process, 5)
                refSideGoal = MainForm1.refSOTProc(Process, 6)
                refCYExcess = MainForm1.refSOTProc(Process, 7)
                refXRnd = MainForm1.refSOTProc(Process, 8)
            End If
            txtDifference &= Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference &= Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference &= Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)
            txtDifference &= Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                Call ExtractLand()
                If ExtractError = False Then
                    txtDifference &= txtSelfAudit
                Else
                    txtDifference &= Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference &= Messages.MessageVerifyMissingLand()
            End If

            VerifySOT = txtDifference
        End Function

        ''' <summary>
        ''' Process is 2 for PullbackLeads "T" and 1 otherwise. refSONProc has its own layout:
        ''' FabTol, AsyTol, Xrnd, ZGrnd, MinG and MinGx at columns 8-13 or 26-31, and four goal
        ''' columns per Environment (14-17, 18-21, 22-25, else 4-7). Xrnd is therefore compared with
        ''' the tolerances, not with the goals.
        ''' </summary>
        Public Shared Function VerifySON() As String
            txtDifference = ""
            If PullbackLeads = "T" Then
                Process = 2
            Else
                Process = 1
            End If
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refSONProc(Process, 8)
                refAssyTol = MainForm1.refSONProc(Process, 9)
                refXRnd = MainForm1.refSONProc(Process, 10)
                refZGRnd = MainForm1.refSONProc(Process, 11)
                refMinG = MainForm1.refSONProc(Process, 12)
                refMinGX = MainForm1.refSONProc(Process, 13)
            Else
                refFabTol = MainForm1.refSONProc(Process, 26)
                refAssyTol = MainForm1.refSONProc(Process, 27)
                refXRnd = MainForm1.refSONProc(Process, 28)
                refZGRnd = MainForm1.refSONProc(Process, 29)
                refMinG = MainForm1.refSONProc(Process, 30)
                refMinGX = MainForm1.refSONProc(Process, 31)
            End If

            txtDifference &= Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference &= Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference &= Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference &= Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference &= Messages.MessageSetupDiff("MinG", MinG, refMinG)
            txtDifference &= Messages.MessageSetupDiff("MinGX", MinGx, refMinGX)

            If Environment = "M" Then
                refOutsideGoal = MainForm1.refSONProc(Process, 14)
                refInsideGoal = MainForm1.refSONProc(Process, 15)
                refSideGoal = MainForm1.refSONProc(Process, 16)
                refCYExcess = MainForm1.refSONProc(Process, 17)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refSONProc(Process, 18)
                refInsideGoal = MainForm1.refSONProc(Process, 19)
                refSideGoal = MainForm1.refSONProc(Process, 20)
                refCYExcess = MainForm1.refSONProc(Process, 21)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refSONProc(Process, 22)
                refInsideGoal = MainForm1.refSONProc(Process, 23)
                refSideGoal = MainForm1.refSONProc(Process, 24)
                refCYExcess = MainForm1.refSONProc(Process, 25)
            Else
                refOutsideGoal = MainForm1.refSONProc(Process, 4)
                refInsideGoal = MainForm1.refSONProc(Process, 5)
                refSideGoal = MainForm1.refSONProc(Process, 6)
                refCYExcess = MainForm1.refSONProc(Process, 7)
            End If
            ' Toe and heel goals are reported only when PullbackLeads is exactly "F".
            If PullbackLeads = "F" Then
                txtDifference &= Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
                txtDifference &= Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            End If
            txtDifference &= Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference &= Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                Call ExtractLand()
                If ExtractError = False Then
                    txtDifference &= txtSelfAudit
                Else
                    txtDifference &= Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference &= Messages.MessageVerifyMissingLand()
            End If

            VerifySON = txtDifference
        End Function

        ''' <summary>
        ''' Decrypts txtComponent, checks the SOD tag and reads nine dimensions in strUnique order.
        ''' Each is converted from a scaled whole number with ConvFactor_u2mm and rounded to three
        ''' decimals. A non-numeric field raises an error caught by On Error; a count other than ten
        ''' also sets ExtractError.
        ''' </summary>
        Public Shared Sub ExtractSODComponent()
            On Error GoTo ExtractError
            ExtractError = False

            ' For NEW component parameters
            Dim ComponentCounter As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double

            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            For Each ComponentValue In txtComponent.Split(";"c)
                ComponentCounter += 1
                If ComponentCounter = 1 Then
                    If ComponentValue = "SOD" Then
                        Type = "SOD"
                        Pins = 2
                    Else : GoTo ExtractError
                    End If
                ElseIf ComponentCounter > 1 Then
                    ' CInt raises an error for text that is not numeric, which jumps to the
                    ' ExtractError label with earlier fields already assigned.
                    ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                    If ComponentCounter = 2 Then Lmin = ComponentItemValue
                    If ComponentCounter = 3 Then Lmax = ComponentItemValue
                    If ComponentCounter = 4 Then T1min = ComponentItemValue
                    If ComponentCounter = 5 Then T1max = ComponentItemValue
                    If ComponentCounter = 6 Then W1min = ComponentItemValue
                    If ComponentCounter = 7 Then W1max = ComponentItemValue

                    If ComponentCounter = 8 Then Amax = ComponentItemValue

                    If ComponentCounter = 9 Then Bmax = ComponentItemValue
                    If ComponentCounter = 10 Then Hmax = ComponentItemValue

                End If
            Next

            ' The count check runs after all assignments, so a string with extra fields has
            ' already assigned fields 2 to 10 before it is rejected.
            If ComponentCounter <> 10 Then GoTo ExtractError

            ' Only T2min and W2min are cleared here; CalculateIPC zeroes all four second-land
            ' limits for SOD.
            T2min = 0
            W2min = 0

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Reads the sixteen-field CFP or SOIC string in the order of the default branch's
        ''' strUnique. The pin count comes from the raw integer field, not from the converted value.
        ''' </summary>
        Public Shared Sub ExtractSOComponent()
            On Error GoTo ExtractError
            ExtractError = False

            ' For NEW component parameters
            Dim ComponentCounter As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double

            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            For Each ComponentValue In txtComponent.Split(";"c)
                ComponentCounter += 1
                If ComponentCounter = 1 Then
                    If ComponentValue.ToString = "CFP" Then
                        Type = "CFP"
                    ElseIf ComponentValue.ToString = "SOIC" Then
                        Type = "SOIC"
                    Else : GoTo ExtractError
                    End If
                ElseIf ComponentCounter > 1 Then
                    ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                    ' Pitch is snapped to a 0.005 grid: a converted 1.272 gives Round(254.4) =
                    ' 254, and 254 / 200 = 1.27.
                    If ComponentCounter = 2 Then Pitch = System.Math.Round((ComponentItemValue * 200), 0) / 200
                    If ComponentCounter = 3 Then Pins = CInt(ComponentValue)
                    If ComponentCounter = 4 Then Lmin = ComponentItemValue
                    If ComponentCounter = 5 Then Lmax = ComponentItemValue
                    If ComponentCounter = 6 Then T1min = ComponentItemValue
                    If ComponentCounter = 7 Then T1max = ComponentItemValue
                    If ComponentCounter = 8 Then W1min = ComponentItemValue
                    If ComponentCounter = 9 Then W1max = ComponentItemValue
                    If ComponentCounter = 10 Then T2min = ComponentItemValue
                    If ComponentCounter = 11 Then T2max = ComponentItemValue
                    If ComponentCounter = 12 Then W2min = ComponentItemValue
                    If ComponentCounter = 13 Then W2max = ComponentItemValue
                    If ComponentCounter = 14 Then Amax = ComponentItemValue
                    If ComponentCounter = 15 Then Bmax = ComponentItemValue
                    If ComponentCounter = 16 Then Hmax = ComponentItemValue
                End If
            Next

            If ComponentCounter <> 16 Then GoTo ExtractError

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Reads the twelve-field SOJ string with pitch and pins handled as in ExtractSOComponent.
        ''' It has no second-land fields; T2min and W2min are cleared afterwards.
        ''' </summary>
        Public Shared Sub ExtractSOJComponent()
            On Error GoTo ExtractError
            ExtractError = False

            ' For NEW component paramters
            Dim ComponentCounter As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double

            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            For Each ComponentValue In txtComponent.Split(";"c)
                ComponentCounter += 1
                If ComponentCounter = 1 Then
                    If ComponentValue.ToString = "SOJ" Then
                        Type = "SOJ"
                    Else : GoTo ExtractError
                    End If
                ElseIf ComponentCounter > 1 Then
                    ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                    If ComponentCounter = 2 Then Pitch = System.Math.Round((ComponentItemValue * 200), 0) / 200
                    If ComponentCounter = 3 Then Pins = CInt(ComponentValue)
                    If ComponentCounter = 4 Then Lmin = ComponentItemValue
                    If ComponentCounter = 5 Then Lmax = ComponentItemValue
                    If ComponentCounter = 6 Then T1min = ComponentItemValue
                    If ComponentCounter = 7 Then T1max = ComponentItemValue
                    If ComponentCounter = 8 Then W1min = ComponentItemValue
                    If ComponentCounter = 9 Then W1max = ComponentItemValue
                    If ComponentCounter = 10 Then Amax = ComponentItemValue
                    If ComponentCounter = 11 Then Bmax = ComponentItemValue
                    If ComponentCounter = 12 Then Hmax = ComponentItemValue
                End If
            Next

            If ComponentCounter <> 12 Then GoTo ExtractError

            T2min = 0
            W2min = 0

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Accepts either seventeen fields or a fifteen-field form without PullbackLeads and body
        ''' width. It counts the fields first, then remaps positions so both forms reach the same
        ''' assignments. ExtractError is set False only after every field has been read and Pullback
        ''' computed; any exception sets it True.
        ''' </summary>
        Public Shared Sub ExtractSONComponent()
            Dim ComponentCounter As Integer = 0
            Dim LpropertyCount As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double
            Try
                txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
                For Each ComponentValue In txtComponent.Split(";"c)
                    LpropertyCount += 1
                Next
                If LpropertyCount <> 15 And LpropertyCount <> 17 Then Throw New ArgumentOutOfRangeException
                For Each ComponentValue In txtComponent.Split(";"c)
                    ComponentCounter += 1

                    ' In the fifteen-field form the counter skips positions 2 and 15. Field 2 is
                    ' read as pitch with PullbackLeads "F", fields 3 to 13 as pins through W2max,
                    ' field 14 as Bmax and field 15 as Hmax. Amax is copied from Lmax.
                    If LpropertyCount = 15 Then
                        If ComponentCounter = 2 Then
                            PullbackLeads = "F"
                            ComponentCounter = 3
                        End If
                        If ComponentCounter = 15 Then
                            ComponentCounter = 16
                        End If
                    End If

                    If ComponentCounter = 1 Then
                        If ComponentValue.ToString <> "SON" Then Throw New ArgumentOutOfRangeException
                        Type = "SON"
                    ElseIf ComponentCounter = 2 Then
                        If ComponentValue.ToString <> "T" And ComponentValue.ToString <> "F" Then Throw New ArgumentOutOfRangeException
                        PullbackLeads = ComponentValue.ToString
                    ElseIf ComponentCounter > 2 Then
                        ComponentItemValue = CInt(ComponentValue)
                        ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                        If ComponentCounter = 3 Then Pitch = System.Math.Round((ComponentItemValue * 200), 0) / 200
                        If ComponentCounter = 4 Then Pins = CInt(ComponentValue)
                        If ComponentCounter = 5 Then Lmin = ComponentItemValue
                        If ComponentCounter = 6 Then
                            Lmax = ComponentItemValue
                            If LpropertyCount = 15 Then Amax = Lmax
                        End If
                        If ComponentCounter = 7 Then T1min = ComponentItemValue
                        If ComponentCounter = 8 Then T1max = ComponentItemValue
                        If ComponentCounter = 9 Then W1min = ComponentItemValue
                        If ComponentCounter = 10 Then W1max = ComponentItemValue
                        If ComponentCounter = 11 Then T2min = ComponentItemValue
                        If ComponentCounter = 12 Then T2max = ComponentItemValue
                        If ComponentCounter = 13 Then W2min = ComponentItemValue
                        If ComponentCounter = 14 Then W2max = ComponentItemValue
                        If ComponentCounter = 15 Then Amax = ComponentItemValue
                        If ComponentCounter = 16 Then Bmax = ComponentItemValue
                        If ComponentCounter = 17 Then Hmax = ComponentItemValue
                    End If
                Next

                ' Pullback is Amax - Lmax rounded to three decimals, which is 0 in the
                ' fifteen-field form where Amax copies Lmax.
                Pullback = System.Math.Round(Amax - Lmax, 3)

                ExtractError = False

            Catch ex As Exception
                ExtractError = True
            End Try
        End Sub

        ''' <summary>
        ''' Reads the twelve-field SOT23 string, with the same layout as the SOJ reader.
        ''' </summary>
        Public Shared Sub ExtractSOT23Component()
            On Error GoTo ExtractError
            ExtractError = False

            ' For NEW component parameters
            Dim ComponentCounter As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double

            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            For Each ComponentValue In txtComponent.Split(";"c)
                ComponentCounter += 1
                If ComponentCounter = 1 Then
                    If ComponentValue.ToString = "SOT23" Then
                        Type = "SOT23"
                    Else : GoTo ExtractError
                    End If
                ElseIf ComponentCounter > 1 Then
                    ComponentItemValue = CInt(ComponentValue)
                    ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                    If ComponentCounter = 2 Then Pitch = System.Math.Round((ComponentItemValue * 200), 0) / 200
                    If ComponentCounter = 3 Then Pins = CInt(ComponentValue)
                    If ComponentCounter = 4 Then Lmin = ComponentItemValue
                    If ComponentCounter = 5 Then Lmax = ComponentItemValue
                    If ComponentCounter = 6 Then T1min = ComponentItemValue
                    If ComponentCounter = 7 Then T1max = ComponentItemValue
                    If ComponentCounter = 8 Then W1min = ComponentItemValue
                    If ComponentCounter = 9 Then W1max = ComponentItemValue
                    If ComponentCounter = 10 Then Amax = ComponentItemValue
                    If ComponentCounter = 11 Then Bmax = ComponentItemValue
                    If ComponentCounter = 12 Then Hmax = ComponentItemValue
                End If
            Next

            If ComponentCounter <> 12 Then GoTo ExtractError

            T2min = 0
            W2min = 0

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Reads the fourteen-field SOT223 string, which carries W2 limits but no T2 limits, so
        ''' only T2min is cleared afterwards.
        ''' </summary>
        Public Shared Sub ExtractSOT223Component()
            On Error GoTo ExtractError
            ExtractError = False

            ' For NEW paramters
            Dim ComponentCounter As Integer = 0
            Dim ComponentValue As String
            Dim ComponentItemValue As Double

            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            For Each ComponentValue In txtComponent.Split(";"c)
                ComponentCounter += 1
                If ComponentCounter = 1 Then
                    If ComponentValue.ToString = "SOT223" Then
                        Type = "SOT223"
                    Else : GoTo ExtractError
                    End If
                ElseIf ComponentCounter > 1 Then
                    ComponentItemValue = CInt(ComponentValue)
                    ComponentItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ComponentValue)), 3)
                    If ComponentCounter = 2 Then Pitch = System.Math.Round((ComponentItemValue * 200), 0) / 200
                    If ComponentCounter = 3 Then Pins = CInt(ComponentValue)
                    If ComponentCounter = 4 Then Lmin = ComponentItemValue
                    If ComponentCounter = 5 Then Lmax = ComponentItemValue
                    If ComponentCounter = 6 Then T1min = ComponentItemValue
                    If ComponentCounter = 7 Then T1max = ComponentItemValue
                    If ComponentCounter = 8 Then W1min = ComponentItemValue
                    If ComponentCounter = 9 Then W1max = ComponentItemValue
                    If ComponentCounter = 10 Then W2min = ComponentItemValue
                    If ComponentCounter = 11 Then W2max = ComponentItemValue
                    If ComponentCounter = 12 Then Amax = ComponentItemValue
                    If ComponentCounter = 13 Then Bmax = ComponentItemValue
                    If ComponentCounter = 14 Then Hmax = ComponentItemValue
                End If
            Next

            If ComponentCounter <> 14 Then GoTo ExtractError

            T2min = 0

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Parses txtProcess into UseMySettings, Environment, txtPadShape and ten scaled process
        ''' values, in the order CalculateIPC writes strProcess. The three text fields are stored as
        ''' given, so an Environment other than M, N or L selects the fallback reference columns in
        ''' the Verify functions.
        ''' </summary>
        Public Shared Sub ExtractProcess()
            On Error GoTo ExtractError
            ExtractError = False
            Dim ProcessCounter As Integer = 0
            Dim ProcessValue As String
            Dim ProcessItemValue As Double

            For Each ProcessValue In txtProcess.Split(";"c)
                ProcessCounter += 1
                If ProcessCounter = 1 Then UseMySettings = ProcessValue.ToString
                If ProcessCounter = 2 Then Environment = ProcessValue.ToString
                If ProcessCounter = 3 Then txtPadShape = ProcessValue.ToString
                If ProcessCounter > 3 Then
                    ProcessItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(ProcessValue)), 3)
                    If ProcessCounter = 4 Then FabTol = ProcessItemValue
                    If ProcessCounter = 5 Then AsyTol = ProcessItemValue
                    If ProcessCounter = 6 Then ZGrnd = ProcessItemValue
                    If ProcessCounter = 7 Then Xrnd = ProcessItemValue
                    If ProcessCounter = 8 Then MinG = ProcessItemValue
                    If ProcessCounter = 9 Then MinGx = ProcessItemValue
                    If ProcessCounter = 10 Then CYExcess = ProcessItemValue
                    If ProcessCounter = 11 Then OutsideGoal = ProcessItemValue
                    If ProcessCounter = 12 Then InsideGoal = ProcessItemValue
                    If ProcessCounter = 13 Then SideGoal = ProcessItemValue
                End If
            Next
            If ProcessCounter <> 13 Then GoTo ExtractError
            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Parses the stored land string and lists each value that differs from the current
        ''' results. The stored numbers are converted back with ConvFactor_u2mm and rounded to three
        ''' decimals, then compared by exact equality.
        ''' </summary>
        Public Shared Sub ExtractLand()
            ' For NEW parameters
            Dim LandCounter As Integer = 0
            Dim LandValue As String
            Dim LandItemValue As Double
            Dim LandItemString As String
            Dim LPadShape As String
            Dim LC1 As Double
            Dim LV1 As Double
            Dim LV2 As Double
            Dim LY1 As Double
            Dim LY2 As Double
            Dim LX1 As Double
            Dim LX2 As Double

            On Error GoTo ExtractError
            ExtractError = False

            For Each LandValue In txtLand.Split(";"c)
                LandCounter += 1
                LandItemString = LandValue
                If LandCounter = 1 Then
                    SWVersion = LandItemString
                ElseIf LandCounter = 2 Then
                    BuildDate = LandItemString
                ElseIf LandCounter = 3 Then
                    LPadShape = LandItemString
                ElseIf LandCounter > 3 Then
                    LandItemValue = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(LandItemString)), 3)
                    If LandCounter = 4 Then LC1 = LandItemValue
                    If LandCounter = 5 Then LY1 = LandItemValue
                    If LandCounter = 6 Then LX1 = LandItemValue
                    If LandCounter = 7 Then LY2 = LandItemValue
                    If LandCounter = 8 Then LX2 = LandItemValue
                    If LandCounter = 9 Then LV1 = LandItemValue
                    If LandCounter = 10 Then LV2 = LandItemValue
                End If
            Next
            ' A wrong field count jumps to the error label before txtSelfAudit is reset; the
            ' Verify functions then append MessageVerifyCorruptedLand instead of the audit text.
            If LandCounter <> 10 Then GoTo ExtractError

            txtSelfAudit = ""

            If txtLand <> "" Then
                ' The pad shape is compared with the txtPadShape set by ExtractProcess, and each
                ' number with the shared field CalculateIPC last wrote. Each difference adds one
                ' line showing both values to two decimals in the current culture.
                If txtPadShape <> LPadShape Then txtSelfAudit &= "Original pad shape = " & LPadShape & " ; Calculated pad shape = " & txtPadShape & vbNewLine
                If C1 <> LC1 Then txtSelfAudit &= "Original C1 = " & LC1.ToString("0.00") & " ; Calculated C1 = " & C1.ToString("0.00") & vbNewLine
                If Y1 <> LY1 Then txtSelfAudit &= "Original Y1 = " & LY1.ToString("0.00") & " ; Calculated Y1 = " & Y1.ToString("0.00") & vbNewLine
                If X1 <> LX1 Then txtSelfAudit &= "Original X1 = " & LX1.ToString("0.00") & " ; Calculated X1 = " & X1.ToString("0.00") & vbNewLine
                If Y2 <> LY2 Then txtSelfAudit &= "Original Y2 = " & LY2.ToString("0.00") & " ; Calculated Y2 = " & Y2.ToString("0.00") & vbNewLine
                If X2 <> LX2 Then txtSelfAudit &= "Original X2 = " & LX2.ToString("0.00") & " ; Calculated X2 = " & X2.ToString("0.00") & vbNewLine
                If V1 <> LV1 Then txtSelfAudit &= "Original V1 = " & LV1.ToString("0.00") & " ; Calculated V1 = " & V1.ToString("0.00") & vbNewLine
                If V2 <> LV2 Then txtSelfAudit &= "Original V2 = " & LV2.ToString("0.00") & " ; Calculated V2 = " & V2.ToString("0.00") & vbNewLine
            End If

            Exit Sub
ExtractError:
            ExtractError = True
            On Error Resume Next

        End Sub

    End Class
End Module

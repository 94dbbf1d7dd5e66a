''' <summary>
''' Computes the land pattern for a TO-style part, with one column of pads at X = -C1 and a final
''' pad at X = C2, and serializes inputs, settings and results as semicolon-separated strings. All
''' state lives in Shared fields of TOCalc. CalculateIPC reads component dimensions and process
''' settings that ExtractTOComponent and ExtractProcess (or other code) wrote there, then fills pad
''' sizes, positions and Wizard properties. VerifyTO checks the current settings against
''' MainForm1.refTOProc and, through ExtractLand, checks a stored land string against the C1..V2
''' values left by the last CalculateIPC run. The three string layouts CalculateIPC writes match the
''' field orders the Extract methods read back.
''' </summary>
Module ModuleTOCalc
    ''' <summary>
    ''' Every member is Shared, so the whole program works on one set of TO values and each call
    ''' sees what the previous one left.
    ''' </summary>
    Public Class TOCalc


        ''' <summary>
        ''' Shared state for every method here: component inputs in mm (Pitch, Pins, L/T/W min-max,
        ''' T3min, Amax, Bmax, Hmax), process settings (FabTol, AsyTol, ZGrnd, Xrnd, MinG, MinGx,
        ''' CYExcess and the goals), computed pad values (C1, C2, Y1, Y2, X1, X2, V1, V2, R1, R2)
        ''' and the raw strings the Extract methods parse. PadLocation(0, i) is the X and
        ''' PadLocation(1, i) the Y of pad i; CalculateIPC re-dimensions it, so the declared 2 by 2
        ''' size does not hold after a run.
        ''' </summary>
        Public Shared Pitch As Double, LandPrefix As String, UseMySettings As String, _
        strFamily As String, LogicFamily As String, Pins As Integer, _
        Lmin As Double, Lnom As Double, Lmax As Double, _
        S1min As Double, S1nom As Double, S1max As Double, _
        S2min As Double, S2nom As Double, S2max As Double, _
        T1min As Double, T1nom As Double, T1max As Double, _
        T2min As Double, T2nom As Double, T2max As Double, _
        W1min As Double, W1nom As Double, W1max As Double, _
        W2min As Double, W2nom As Double, W2max As Double, _
        T3min As Double, Amax As Double, Bmax As Double, Hmax As Double, _
        DrawPinNumber() As Boolean, PadLocation(1, 1) As Double, ValueToRound As Double, _
        Xrnd As Double, ZGrnd As Double, Z1max As Double, Z2max As Double, _
        G1min As Double, G2min As Double, FabTol As Double, AsyTol As Double, _
        MinG As Double, MinGx As Double, CYExcess As Double, Process() As Double, _
        ToeGoal As Double, ToeMin As Double, ToeMax As Double, ToeTol As Double, _
        HeelTol As Double, SideTol As Double, HeelGoal As Double, HeelMin As Double, _
        HeelMax As Double, SideGoal As Double, SideMin As Double, SideMax As Double, _
        RMSTol As Double, X1 As Double, Y2 As Double, Y1 As Double, X2 As Double, _
        C1 As Double, C2 As Double, R1 As Double, R2 As Double, V1 As Double, _
        V2 As Double, strGmin As String, strGXmin As String, strGYmin As String, _
        LandName As String, IncludeHeight As Boolean, TrimHeel As Boolean, _
        TrimSide As Boolean, DrawSilk As Boolean, DrawR1 As Boolean, _
        DrawR2 As Boolean, Environment As String, ExtractError As Boolean, _
        txtComponent As String, txtProcess As String, txtLand As String, _
        SWVersion As String, BuildDate As String, txtSelfAudit As String

        ''' <summary>
        ''' Side 1 (the pad column, from L, T1 and W1) and side 2 (the single pad, from T2 and W2)
        ''' are each sized from an outer span Z and inner gap G. They are then trimmed to MinG and
        ''' MinGx, and the final rounded values feed recomputed spans, fillets, outlines, pad
        ''' positions and the serialized strings. All inputs and process settings must be set before
        ''' the call.
        ''' </summary>
        Public Shared Sub CalculateIPC()
            Dim dPitch As String, dSuffix As String
            Dim strPins As String, strPitch As String, strLmin As String, strLmax As String
            Dim strT1min As String, strT1max As String, strT2min As String, strT2max As String
            Dim strW1min As String, strW1max As String, strW2min As String, strW2max As String
            Dim strT3min As String, strA As String, strB As String, strH As String
            Dim strWiz As String, strContinue As String, strProcess As String
            Dim strC1 As String, strC2 As String, strX1 As String, strX2 As String
            Dim strY1 As String, strY2 As String, strV1 As String, strV2 As String
            Dim strMinG As String, strMinGX As String, strFabTol As String, strAsyTol As String
            Dim strZgrnd As String, strXgrnd As String, strCYExcess As String
            Dim strToeG As String, strHeelG As String, strSideG As String
            Dim I1 As Integer, I2 As Integer, YPitch As Double, XPitch As Double
            Dim dblTest As Double
            Dim T1Range As Double, T2Range As Double, S1Range As Double, S2Range As Double
            Dim LRange As Double
            Dim W1Range As Double, W2Range As Double


            ' Ranges are taken first because the tolerance calls below need W1Range and W2Range.
            W1Range = W1max - W1min
            W2Range = W2max - W2min

            W1nom = (W1min + W1max) / 2
            W2nom = (W2min + W2max) / 2

            ' CalculateS leaves its results in shared Utilities fields, so they are copied out
            ' here before the second CalculateS call overwrites them.
            Call ModuleUtility.Utilities.CalculateS(Lmin, Lmax, T1min, T1max)   'to get proper C1 first get S from Toe
            RMSTol = ModuleUtility.Utilities.RMSTol
            S1min = ModuleUtility.Utilities.Smin
            S1max = ModuleUtility.Utilities.Smax
            S1Range = ModuleUtility.Utilities.Srange
            S1nom = ModuleUtility.Utilities.Snom
            Lnom = ModuleUtility.Utilities.Lnom
            LRange = ModuleUtility.Utilities.Lrange
            T1nom = ModuleUtility.Utilities.Tnom
            T1Range = ModuleUtility.Utilities.Trange

            ' Only Smin, Tnom and Trange are taken from this call; S2max is rebuilt from S2min
            ' plus the RMSTol read after the first call, rounded to 2 decimals.
            Call ModuleUtility.Utilities.CalculateS(Lmin, Lmax, T2min, T2max)
            S2min = ModuleUtility.Utilities.Smin
            S2max = Math.Round(S2min + RMSTol, 2)
            S2Range = S2max - S2min
            S2nom = (S2min + S2max) / 2
            T2nom = ModuleUtility.Utilities.Tnom
            T2Range = ModuleUtility.Utilities.Trange

            ' HeelTol is reassigned twice more below; the value left when the method returns comes
            ' from S1Range.
            HeelTol = ModuleUtility.Utilities.CalculateXsideTol(S1Range, FabTol, AsyTol)
            G1min = ModuleUtility.Utilities.CalculateGmin(S1max, HeelGoal)
            ToeTol = ModuleUtility.Utilities.CalculateXsideTol(LRange, FabTol, AsyTol)
            Z1max = ModuleUtility.Utilities.CalculateZmax(Lmin, ToeGoal)

            ' Z1max is the outer span and G1min the inner gap, so a pad is (Z - G) / 2 long and
            ' its centre lies (Z + G) / 4 from the origin; e.g. Z1max 10 and G1min 4 give Y1 = 3
            ' and C1 = 3.5 before rounding to Xrnd and ZGrnd.
            ValueToRound = (Z1max - G1min) / 2
            Y1 = ModuleUtility.Utilities.Round(ValueToRound, Xrnd)

            ValueToRound = (Z1max + G1min) / 4
            C1 = ModuleUtility.Utilities.Round(ValueToRound, ZGrnd)

            HeelTol = ModuleUtility.Utilities.CalculateXsideTol(S2Range, FabTol, AsyTol)
            ' Side 2 reuses Z1max from the side 1 toe but takes its own gap from S2max and
            ' SideGoal, so both pads fit inside the same outer span.
            G2min = ModuleUtility.Utilities.CalculateGmin(S2max, SideGoal)
            ValueToRound = (Z1max - G2min) / 2
            Y2 = ModuleUtility.Utilities.Round(ValueToRound, Xrnd)
            ValueToRound = (Z1max + G2min) / 4
            C2 = ModuleUtility.Utilities.Round(ValueToRound, ZGrnd)
            ' G1min becomes the real gap between the inner edges of the rounded pads, C1 - Y1/2
            ' plus C2 - Y2/2; e.g. C1 3.5, Y1 3, C2 3.5, Y2 3 give 4.
            G1min = C1 + C2 - 0.5 * Y1 - 0.5 * Y2

            TrimHeel = False
            ' If the gap is under MinG, pad 1 is shortened so the gap equals MinG and re-centred
            ' so its outer edge stays at Z1max / 2 before rounding; e.g. Z1max 10, Y2 3, MinG 4.5
            ' give Y1 = 2.5 and C1 = 3.75, whose outer edge is 3.75 + 1.25 = 5.
            If G1min < MinG Then
                TrimHeel = True
                G1min = MinG
                ValueToRound = Z1max - Y2 - MinG
                Y1 = ModuleUtility.Utilities.Round(ValueToRound, Xrnd)
                ValueToRound = 0.5 * (Z1max - Y1)
                C1 = ModuleUtility.Utilities.Round(ValueToRound, ZGrnd)
            End If

            ' X1 is the column pad width along the pitch. It is capped at Pitch - MinGx so
            ' neighbours keep at least MinGx between them, and rounded down so rounding cannot
            ' shrink that gap; e.g. Pitch 2.54 and MinGx 0.2 cap X1 at 2.34.
            SideTol = ModuleUtility.Utilities.CalculateXsideTol(W1Range, FabTol, AsyTol)
            X1 = ModuleUtility.Utilities.CalculateXref(W1min, SideGoal, Xrnd)
            TrimSide = False
            dblTest = Pitch - MinGx
            If dblTest < X1 Then
                ValueToRound = dblTest
                X1 = ModuleUtility.Utilities.RoundDown(ValueToRound, Xrnd)
                TrimSide = True
            End If

            ' The single side 2 pad has no neighbour along the pitch, so X2 gets no MinGx cap.
            SideTol = ModuleUtility.Utilities.CalculateXsideTol(W2Range, FabTol, AsyTol)
            ValueToRound = ModuleUtility.Utilities.CalculateXref(W2min, SideGoal, Xrnd)
            X2 = ModuleUtility.Utilities.Round(ValueToRound, Xrnd)

            ' SideTol is recomputed from W1Range because the line above left it at the W2 value;
            ' SideMin and SideMax describe the side fillet of a column pad with the final X1.
            SideTol = ModuleUtility.Utilities.CalculateXsideTol(W1Range, FabTol, AsyTol)
            SideMin = (X1 - (W1min + SideTol)) / 2
            SideMax = SideMin + SideTol / 2

            ' Spans are rebuilt from the final rounded pads, outer edge to outer edge and inner
            ' edge to inner edge; V2, the silk choice and W_T3 below use these values.
            Z1max = C1 + 0.5 * Y1 + C2 + 0.5 * Y2
            G1min = Z1max - Y1 - Y2

            ' V1 takes the wider of body Amax and pad X2, plus CYExcess on each side, rounded up
            ' to 0.1; e.g. Amax 6.6, X2 5.8, CYExcess 0.25 give 7.1.
            If Amax > X2 Then
                ValueToRound = Amax + 2 * CYExcess
            Else
                ValueToRound = X2 + 2 * CYExcess
            End If
            V1 = ModuleUtility.Utilities.RoundUp(ValueToRound, 0.1)
            ' V2 does the same across the pad span Z1max.
            ValueToRound = Z1max + 2 * CYExcess
            V2 = ModuleUtility.Utilities.RoundUp(ValueToRound, 0.1)
            R1 = Math.Round(Amax, 1)

            ' Silk is off when the gap is under 0.6, and then R2 keeps whatever value it held
            ' before this call.
            If G1min < 0.6 Then
                DrawSilk = False
            Else
                DrawSilk = True
                If G1min < 1 Then
                    R2 = 0.2
                Else
                    ' This sum equals G1min as rebuilt above, so R2 is the gap less 0.8, rounded
                    ' to 0.1; e.g. a gap of 4 gives R2 = 3.2.
                    ValueToRound = C2 - Y2 / 2 + (C1 - Y1 / 2) - 0.8
                    R2 = ModuleUtility.Utilities.Round(ValueToRound, 0.1)
                End If
            End If

            ' 2 * C1 + Y1 is the outer span of pad 1 mirrored about the origin, measured against
            ' Lmin with the ToeTol taken from LRange.
            dblTest = 2 * C1 + Y1
            ToeMin = (dblTest - (Lmin + ToeTol)) / 2
            ToeMax = ToeMin + ToeTol / 2

            ' 2 * C1 - Y1 is the matching inner span, set against S1max for the heel fillet once
            ' HeelTol is back to its S1Range value.
            dblTest = 2 * C1 - Y1
            HeelTol = ModuleUtility.Utilities.CalculateXsideTol(S1Range, FabTol, AsyTol)
            HeelMin = (S1max - HeelTol - dblTest) / 2
            HeelMax = HeelMin + HeelTol / 2

            ' Default assembly text size comes from MainForm1, rounded to 3 decimals, and is
            ' pushed to Wizard only when UseDfltSettings is set.
            Wiz1_IO.dfltAssyTextH = Math.Round(CDbl(MainForm1.dfltAssyTextH), 3)
            Wiz1_IO.dfltAssyTextW = Math.Round(CDbl(MainForm1.dfltAssyTextW), 3)
            If Wiz1_IO.UseDfltSettings Then
                Wizard.AssyTextH = Wiz1_IO.dfltAssyTextH
                Wizard.AssyTextW = Wiz1_IO.dfltAssyTextW
            End If

            ' Lengths are converted with ConvFactor_mm2u and written as whole numbers, so anything
            ' under one unit is lost; the Extract methods convert back with ConvFactor_u2mm and
            ' round to 3 decimals.
            strPins = Pins.ToString("0")
            strPitch = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
            strLmin = (MainForm1.ConvFactor_mm2u * Lmin).ToString("0")
            strLmax = (MainForm1.ConvFactor_mm2u * Lmax).ToString("0")
            strT1min = (MainForm1.ConvFactor_mm2u * T1min).ToString("0")
            strT1max = (MainForm1.ConvFactor_mm2u * T1max).ToString("0")
            strW1min = (MainForm1.ConvFactor_mm2u * W1min).ToString("0")
            strW1max = (MainForm1.ConvFactor_mm2u * W1max).ToString("0")
            strT2min = (MainForm1.ConvFactor_mm2u * T2min).ToString("0")
            strT2max = (MainForm1.ConvFactor_mm2u * T2max).ToString("0")
            strW2min = (MainForm1.ConvFactor_mm2u * W2min).ToString("0")
            strW2max = (MainForm1.ConvFactor_mm2u * W2max).ToString("0")
            strT3min = (MainForm1.ConvFactor_mm2u * T3min).ToString("0")
            strA = (MainForm1.ConvFactor_mm2u * Amax).ToString("0")
            strB = (MainForm1.ConvFactor_mm2u * Bmax).ToString("0")
            strH = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")

            ' Name fragments are in hundredths of a mm; e.g. Pitch 2.54 gives "254" and Hmax 4.5
            ' gives "X450".
            dPitch = Math.Round(100 * Pitch, 0).ToString("0")
            dSuffix = "X" & Math.Round(100 * Hmax, 0).ToString("0")

            ' Both arrays are reallocated to 0..Pins; only indices 1..Pins are set below, and
            ' pin-number flags not set stay False.
            ReDim PadLocation(1, Pins)
            ReDim DrawPinNumber(Pins)

            ' I2 holds Pins - 2 for the starting Y of the branch for 4 or more pins, then is
            ' reused as the loop counter.
            I2 = Pins - 2
            I1 = 1

            ' Column pads sit at X = -C1, the single pad at X = +C2.
            XPitch = -Math.Round(C1, 3)
            ' Under 4 pins only pads 1 and 2 go in the column, at Y = +Pitch and -Pitch, so their
            ' spacing is 2 * Pitch, as W_pitch states below.
            If Pins < 4 Then
                YPitch = Math.Round(Pitch, 3)
                For I2 = 1 To 2
                    PadLocation(0, I2) = XPitch
                    PadLocation(1, I2) = YPitch
                    YPitch = Math.Round(-Pitch, 3)
                Next

            Else
                ' Pads 1 to Pins - 1 are centred on Y = 0, starting at (Pins - 2) * Pitch / 2 and
                ' stepping down by Pitch; e.g. Pins 5 and Pitch 1.27 give 1.905, 0.635, -0.635,
                ' -1.905.
                YPitch = Math.Round(I2 * Pitch / 2, 3)
                For I2 = 1 To Pins - 1
                    PadLocation(0, I2) = XPitch
                    PadLocation(1, I2) = YPitch
                    YPitch = Math.Round(YPitch - Pitch, 3)
                Next
            End If
            ' Only the first and last column pads and the single pad get numbers; the single pad
            ' is pad Pins, placed at (C2, 0).
            DrawPinNumber(1) = True              'Draw pin number
            DrawPinNumber(Pins - 1) = True       'Draw pin number
            PadLocation(0, Pins) = Math.Round(C2, 3)
            PadLocation(1, Pins) = 0
            DrawPinNumber(Pins) = True
            ' "TO" then 16 values, 17 fields in the exact order ExtractTOComponent reads them
            ' after DecryptComponent.
            strWiz = "TO" & ";" & strPitch & ";" & strPins & ";" & strLmin & ";" & strLmax & ";" & strT1min & ";" _
            & strT1max & ";" & strW1min & ";" & strW1max & ";" & strT2min & ";" & strT2max & ";" _
            & strW2min & ";" & strW2max & ";" & strT3min & ";" & strA & ";" & strB & ";" & strH
            ' Amax is written as W and Bmax as L; commas become dots so a culture that writes
            ' decimals with a comma still gives dots.
            strContinue = Amax.ToString(
                 "0.00") & "mm W X " & Bmax.ToString("0.00") & "mm L X " & Hmax.ToString("0.00") & "mm H Body"

            strContinue = Replace(strContinue, ",", ".", 1, -1, CompareMethod.Binary)
            strContinue = strPins & " pin," & strContinue
            ' e.g. Pitch 2.54, Lnom 10 and 3 pins give "TO254P1000-3" plus Environment, with
            ' "X450" before the dash when IncludeHeight is set and Hmax is 4.5.
            LandName = "TO" & dPitch & "P" & Math.Round(100 * Lnom).ToString("0")

            If IncludeHeight Then LandName = LandName & dSuffix
            LandName = LandName & "-" & strPins & Environment

            strFabTol = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            strAsyTol = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")
            strZgrnd = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")
            strXgrnd = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")
            strMinG = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")
            strMinGX = (MainForm1.ConvFactor_mm2u * MinGx).ToString("0")
            strCYExcess = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            strToeG = (MainForm1.ConvFactor_mm2u * ToeGoal).ToString("0")
            strHeelG = (MainForm1.ConvFactor_mm2u * HeelGoal).ToString("0")
            strSideG = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")

            ' UseMySettings, Environment and ten converted settings, matching fields 1 to 12 as
            ' ExtractProcess reads them.
            strProcess = UseMySettings & ";" & Environment & ";" & strFabTol & ";" & strAsyTol & ";" & strZgrnd & ";" _
                        & strXgrnd & ";" & strMinG & ";" & strMinGX & ";" & strCYExcess & ";" & strToeG _
                        & ";" & strHeelG & ";" & strSideG

            Wizard.ZENVEREXComponent = strWiz
            Wizard.ZENVEREXProcess = strProcess

            strC1 = (MainForm1.ConvFactor_mm2u * C1).ToString("0")
            strY1 = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")
            strX1 = (MainForm1.ConvFactor_mm2u * X1).ToString("0")
            strC2 = (MainForm1.ConvFactor_mm2u * C2).ToString("0")
            strY2 = (MainForm1.ConvFactor_mm2u * Y2).ToString("0")
            strX2 = (MainForm1.ConvFactor_mm2u * X2).ToString("0")
            strV1 = (MainForm1.ConvFactor_mm2u * V1).ToString("0")
            strV2 = (MainForm1.ConvFactor_mm2u * V2).ToString("0")


            ' strPins is reused for the land string: version text without "Version ", build and
            ' variation, then MakeDate, then C1, Y1, X1, C2, Y2, X2, V1, V2, the 10 fields
            ' ExtractLand requires.
            strPins = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & ModuleUtility.Utilities.MakeDate() & ";" _
            & strC1 & ";" & strY1 & ";" & strX1 & ";" & strC2 & ";" & strY2 & ";" & strX2 & ";" & strV1 & ";" & strV2

            Wizard.ZENVEREXLand = strPins


            Wizard.Description = "TO" & "," & Pitch.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture) & "mm pitch;" & strContinue
            Wizard.W_Type = "TO"
            Wizard.W_LogicFamily = "TRX"
            Wizard.Hmax = Hmax.ToString("0.00")
            ' Body and outline sizes go to Wizard halved, while pad centres and sizes C, X and Y
            ' go whole.
            Wizard.W_L = Amax / 2
            Wizard.W_W = Bmax / 2
            Wizard.W_V1 = V1 / 2
            Wizard.W_V2 = V2 / 2
            Wizard.W_R1 = R1 / 2
            Wizard.W_R2 = R2 / 2
            Wizard.W_C1 = C1
            Wizard.W_C2 = C2
            Wizard.W_Y1 = Y1
            Wizard.W_X2 = X2
            Wizard.W_X1 = X1
            Wizard.W_Y2 = Y2
            ' Outer edge of the single pad, C2 + Y2 / 2, less half of Z1max - Lmax and less T3min;
            ' e.g. C2 3.5, Y2 3, Z1max 10, Lmax 9.6, T3min 1 give 3.8.
            Wizard.W_T3 = Math.Round(C2 + Y2 / 2 - (Z1max - Lmax) / 2 - T3min, 3)
            If Pins < 4 Then
                Wizard.W_pitch = 2 * Pitch
            Else
                Wizard.W_pitch = Pitch
            End If
            Wizard.W_PinsTotal = Pins
            Wizard.W_strPadShape = "RF"

            ' Reached only when nothing above threw; this is the one place here that sets
            ' CalculationFailed.
            MainForm1.CalculationFailed = False


        End Sub
        ''' <summary>
        ''' Each setting is passed with its reference value to MessageSetupDiff and the texts are
        ''' joined. The stored land in MainForm1.ZENVEREXLand is then parsed by ExtractLand, which
        ''' audits it against C1..V2 as they stand, so the audit reflects the last CalculateIPC run.
        ''' </summary>
        Public Shared Function VerifyTO() As String
            Dim MessageTO As String
            Dim I1 As Integer = 1
            Dim refMinG As Double, refFabTol As Double, refAsyTol As Double, refZGrnd As Double
            Dim refXrnd As Double, refMinGx As Double, refToeGoal As Double, refHeelGoal As Double
            Dim refSideGoal As Double, refCYExcess As Double

            ' UseMySettings = "T" picks reference entries 7 to 12; any other value picks 25 to 30.
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refTOProc(7)
                refAsyTol = MainForm1.refTOProc(8)
                refXrnd = MainForm1.refTOProc(9)
                refZGrnd = MainForm1.refTOProc(10)
                refMinG = MainForm1.refTOProc(11)
                refMinGx = MainForm1.refTOProc(12)
            Else
                refFabTol = MainForm1.refTOProc(25)
                refAsyTol = MainForm1.refTOProc(26)
                refXrnd = MainForm1.refTOProc(27)
                refZGrnd = MainForm1.refTOProc(28)
                refMinG = MainForm1.refTOProc(29)
                refMinGx = MainForm1.refTOProc(30)
            End If

            MessageTO = ModuleMessages.Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAsyTol)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("C round", ZGrnd, refZGrnd)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("X/Y round", Xrnd, refXrnd)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("MinG", MinG, refMinG)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("MinGX", MinGx, refMinGx)

            ' "M", "N" and "L" pick goal groups 13-16, 17-20 and 21-24; any other Environment
            ' falls back to 3-6.
            If Environment = "M" Then
                refToeGoal = MainForm1.refTOProc(13)
                refHeelGoal = MainForm1.refTOProc(14)
                refSideGoal = MainForm1.refTOProc(15)
                refCYExcess = MainForm1.refTOProc(16)
            ElseIf Environment = "N" Then
                refToeGoal = MainForm1.refTOProc(17)
                refHeelGoal = MainForm1.refTOProc(18)
                refSideGoal = MainForm1.refTOProc(19)
                refCYExcess = MainForm1.refTOProc(20)
            ElseIf Environment = "L" Then
                refToeGoal = MainForm1.refTOProc(21)
                refHeelGoal = MainForm1.refTOProc(22)
                refSideGoal = MainForm1.refTOProc(23)
                refCYExcess = MainForm1.refTOProc(24)
            Else
                refToeGoal = MainForm1.refTOProc(3)
                refHeelGoal = MainForm1.refTOProc(4)
                refSideGoal = MainForm1.refTOProc(5)
                refCYExcess = MainForm1.refTOProc(6)
            End If


            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("Toe Goal", ToeGoal, refToeGoal)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("Heel Goal", HeelGoal, refHeelGoal)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            MessageTO = MessageTO & ModuleMessages.Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            ' An empty land clears SWVersion and BuildDate so no stale values from an earlier
            ' parse remain. A parse failure reports corruption instead of txtSelfAudit, which
            ' ExtractLand does not reset on failure.
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                Call ExtractLand()
                If ExtractError = False Then
                    MessageTO = MessageTO & txtSelfAudit
                Else
                    MessageTO = MessageTO & ModuleMessages.Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                MessageTO = MessageTO & ModuleMessages.Messages.MessageVerifyMissingLand()

            End If
            VerifyTO = MessageTO

        End Function

        ''' <summary>
        ''' Any exception from decryption or a non-numeric or overflowing field jumps to
        ''' BadComponent and sets ExtractError instead of propagating. The first field must be "TO",
        ''' each later field must convert to a value above zero, and there must be exactly 17
        ''' fields. Fields are stored as they are read, so on failure the inputs parsed before the
        ''' bad field keep their new values.
        ''' </summary>
        Public Shared Sub ExtractTOComponent()
            Dim txtComponentData As String
            Dim delimiter(0) As Char
            Dim Pelem As Object
            Dim intCount As Integer
            delimiter(0) = CType(";", Char)
            On Error GoTo BadComponent
            ExtractError = False

            txtComponentData = ModuleUtility.Utilities.DecryptComponent(txtComponent, ModuleUtility.Utilities.ComponentPW)
            Dim intmpValue As Double
            For Each Pelem In txtComponentData.Split(delimiter)
                intCount = intCount + 1

                txtComponentData = Pelem.ToString
                If intCount = 1 Then
                    If txtComponentData <> "TO" Then GoTo BadComponent
                ElseIf intCount > 1 Then
                    ' Pins is also converted as a length for the positive test, but the value
                    ' stored is the raw integer.
                    intmpValue = Math.Round(MainForm1.ConvFactor_u2mm * CInt(txtComponentData), 3)

                    If intmpValue <= 0 Then GoTo BadComponent
                    If intCount = 2 Then Pitch = intmpValue
                    If intCount = 3 Then Pins = CInt(txtComponentData)
                    If intCount = 4 Then Lmin = intmpValue
                    If intCount = 5 Then Lmax = intmpValue
                    If intCount = 6 Then T1min = intmpValue
                    If intCount = 7 Then T1max = intmpValue
                    If intCount = 8 Then W1min = intmpValue
                    If intCount = 9 Then W1max = intmpValue
                    If intCount = 10 Then T2min = intmpValue
                    If intCount = 11 Then T2max = intmpValue
                    If intCount = 12 Then W2min = intmpValue
                    If intCount = 13 Then W2max = intmpValue
                    If intCount = 14 Then T3min = intmpValue
                    If intCount = 15 Then Amax = intmpValue
                    If intCount = 16 Then Bmax = intmpValue
                    If intCount = 17 Then Hmax = intmpValue
                End If
            Next
            ' Extra fields pass through the loop unstored, so this check rejects too many as well
            ' as too few.
            If intCount <> 17 Then GoTo BadComponent
            Exit Sub
BadComponent:
            ExtractError = True
            ' Turning the handler off does not rethrow; callers learn of failure only through
            ' ExtractError.
            On Error GoTo 0
        End Sub
        ''' <summary>
        ''' Unlike ExtractTOComponent, no field count or sign is checked, so a short string leaves
        ''' later settings unchanged and zero or negative values are kept. A non-numeric field from
        ''' the third on jumps to SetupDefault and sets ExtractError, with earlier settings already
        ''' written.
        ''' </summary>
        Public Shared Sub ExtractProcess()
            Dim txtProcessData As String
            Dim delimiter(0) As Char
            Dim Pelem As Object
            Dim intCount As Integer
            Dim intmpValue As Double

            delimiter(0) = CType(";", Char)
            On Error GoTo SetupDefault

            ExtractError = False

            txtProcessData = txtProcess
            ' The first two fields stay text; from the third on each is converted from whole units
            ' to mm.
            For Each Pelem In txtProcessData.Split(delimiter)
                intCount = intCount + 1
                txtProcessData = Pelem.ToString
                If intCount = 1 Then
                    UseMySettings = txtProcessData
                ElseIf intCount = 2 Then
                    Environment = txtProcessData
                Else
                    intmpValue = Math.Round(MainForm1.ConvFactor_u2mm * CInt(txtProcessData), 3)


                    If intCount = 3 Then FabTol = intmpValue
                    If intCount = 4 Then AsyTol = intmpValue
                    If intCount = 5 Then ZGrnd = intmpValue
                    If intCount = 6 Then Xrnd = intmpValue
                    If intCount = 7 Then MinG = intmpValue
                    If intCount = 8 Then MinGx = intmpValue
                    If intCount = 9 Then CYExcess = intmpValue
                    If intCount = 10 Then ToeGoal = intmpValue
                    If intCount = 11 Then HeelGoal = intmpValue
                    If intCount = 12 Then SideGoal = intmpValue

                End If
            Next
            Exit Sub
SetupDefault:
            ExtractError = True
            On Error GoTo 0
        End Sub

        ''' <summary>
        ''' Values are parsed into locals, so a bad string never touches C1..V2, though SWVersion
        ''' and BuildDate are written at once. Exactly 10 fields are needed; then each of the eight
        ''' values that differs from the shared one adds a line with both numbers to two decimals,
        ''' and an empty txtSelfAudit means all matched.
        ''' </summary>
        Public Shared Sub ExtractLand()
            Dim txtLandData As String
            Dim delimiter(0) As Char
            Dim Pelem As Object
            Dim intCount As Integer
            delimiter(0) = CType(";", Char)
            Dim tmpC1 As Double, tmpC2 As Double, tmpX1 As Double, tmpX2 As Double
            Dim tmpY1 As Double, tmpY2 As Double, tmpV1 As Double, tmpV2 As Double
            Dim intmpValue As Double

            On Error GoTo BadLand
            ExtractError = False

            txtLandData = txtLand
            For Each Pelem In txtLandData.Split(delimiter)
                intCount = intCount + 1
                txtLandData = Pelem.ToString
                If intCount = 1 Then
                    SWVersion = txtLandData
                ElseIf intCount = 2 Then
                    BuildDate = txtLandData
                Else
                    intmpValue = Math.Round(MainForm1.ConvFactor_u2mm * CInt(txtLandData), 3)

                    If intCount = 3 Then tmpC1 = intmpValue
                    If intCount = 4 Then tmpY1 = intmpValue
                    If intCount = 5 Then tmpX1 = intmpValue
                    If intCount = 6 Then tmpC2 = intmpValue
                    If intCount = 7 Then tmpY2 = intmpValue
                    If intCount = 8 Then tmpX2 = intmpValue
                    If intCount = 9 Then tmpV1 = intmpValue
                    If intCount = 10 Then tmpV2 = intmpValue
                End If
            Next
            If intCount <> 10 Then GoTo BadLand

            ' Comparisons are exact Double equality, with the stored side already rounded to 3
            ' decimals after unit conversion.
            txtSelfAudit = ""
            If txtLand <> "" Then
                If C1 <> tmpC1 Then
                    txtSelfAudit = txtSelfAudit & "Original C1 = " & tmpC1.ToString("0.00") & vbTab & _
                    "Calculated C1 = " & C1.ToString("0.00") & vbCrLf
                End If

                If Y1 <> tmpY1 Then
                    txtSelfAudit = txtSelfAudit & "Original Y1 = " & tmpY1.ToString("0.00") & vbTab & _
                    "Calculated Y1 = " & Y1.ToString("0.00") & vbCrLf
                End If

                If X1 <> tmpX1 Then
                    txtSelfAudit = txtSelfAudit & "Original X1 = " & tmpX1.ToString("0.00") & vbTab & _
                    "Calculated X1 = " & X1.ToString("0.00") & vbCrLf
                End If

                If C2 <> tmpC2 Then
                    txtSelfAudit = txtSelfAudit & "Original C2 = " & tmpC2.ToString("0.00") & vbTab & _
                    "Calculated C2 = " & C2.ToString("0.00") & vbCrLf
                End If

                If Y2 <> tmpY2 Then
                    txtSelfAudit = txtSelfAudit & "Original Y2 = " & tmpY2.ToString("0.00") & vbTab & _
                    "Calculated Y2 = " & Y2.ToString("0.00") & vbCrLf
                End If

                If X2 <> tmpX2 Then
                    txtSelfAudit = txtSelfAudit & "Original X2 = " & tmpX2.ToString("0.00") & vbTab & _
                    "Calculated X2 = " & X2.ToString("0.00") & vbCrLf
                End If

                If V1 <> tmpV1 Then
                    txtSelfAudit = txtSelfAudit & "Original V1 = " & tmpV1.ToString("0.00") & vbTab & _
                    "Calculated V1 = " & V1.ToString("0.00") & vbCrLf
                End If

                If V2 <> tmpV2 Then
                    txtSelfAudit = txtSelfAudit & "Original V2 = " & tmpV2.ToString("0.00") & vbTab & _
                    "Calculated V2 = " & V2.ToString("0.00") & vbCrLf
                End If
            End If
            Exit Sub
' Reached from any exception or the count check; the locals are dropped, so only SWVersion,
' BuildDate and ExtractError may have changed.
BadLand:
            ExtractError = True
            On Error GoTo 0
        End Sub


    End Class
End Module

' Computes oscillator land-pattern geometry (pad length, spacing, width, pitch, courtyard, outline
' radii and pad positions) from package and process dimensions. It also packs the inputs and
' results into semicolon-separated strings, and can parse those strings back and compare them. The
' extract routines fill the shared fields from txtComponent and txtProcess. CalculateIPC turns
' those fields into C1, Y1, X1, V1, V2, PadLocation and the Wizard values. VerifyOSC checks the
' process fields against rows of MainForm1.refOSCProc and calls ExtractLand, which compares a
' stored land string with the fields CalculateIPC last set. All state is Public Shared, so each
' step reads whatever the previous call left behind.
Option Strict Off
Option Explicit On

Imports System.Math

Module ModuleOSCCalc

    ''' <summary>
    ''' Holds every input, intermediate and result as shared fields, so the methods communicate
    ''' through these fields rather than through parameters.
    ''' </summary>
    Public Class OSCCalc

        ''' <summary>
        ''' Row 0 holds X and row 1 holds Y, both in mm. CalculateIPC re-dimensions the columns to
        ''' 0..Pins so that a column number equals a pin number; column 0 is never written.
        ''' </summary>
        Public Shared PadLocation(,) As Double = New Double(1, 1) {}
        ''' <summary>
        ''' Index 0 is X and index 1 is Y of the pin-one marker. CalculateIPC sets it per layout
        ''' from pin 1's pad position.
        ''' </summary>
        Public Shared PostAssyDotLocation() As Double = New Double(1) {}
        Public Shared CalculateError As Boolean
        Public Shared Pitch As Double
        Public Shared Pins As Integer
        Public Shared L1Tolerance As Double
        Public Shared L2Tolerance As Double
        Public Shared S1Tolerance As Double
        Public Shared S2Tolerance As Double
        Public Shared TTolerance As Double
        Public Shared WTolerance As Double
        ''' <summary>
        ''' Each min and max is nom minus or plus the matching Tolerance, so a Tolerance field is
        ''' the plus/minus half-range, not the full spread.
        ''' </summary>
        Public Shared L1min, L1nom, L1max, L2min, L2max, L2nom As Double
        Public Shared S1min, S1nom, S1max As Double
        Public Shared S2min, S2nom, S2max As Double
        Public Shared TCnom As Double
        Public Shared Tmin, Tnom, Tmax As Double
        Public Shared Wmin, Wnom, Wmax As Double
        ''' <summary>
        ''' In the CV and 2V layouts Amax and Bmax are copied from L1max and L2max. In lead layouts
        ''' they are read from the component string and drive the outline and the land name.
        ''' </summary>
        Public Shared Amax, Anom, Bmax, Hmax As Double
        ''' <summary>
        ''' Rounding steps passed to Utilities.Round. Xrnd rounds Y1, X1 and the derived CV pitch;
        ''' ZGrnd rounds C1.
        ''' </summary>
        Public Shared Xrnd, ZGrnd As Double
        Public Shared Z1max, Z2max, G1min, G2min As Double
        Public Shared FabTol, AsyTol As Double
        Public Shared MinG, MinGx As Double
        ''' <summary>
        ''' Chamfer size in mm used by the toe and heel chamfer arithmetic in CalculateIPC and
        ''' CalcCVToe. With 0.3, TChamferRadians = 2*PI*0.3 ≈ 1.885.
        ''' </summary>
        Public Shared Chamfer As Double = 0.3
        Public Shared CYExcess As Double
        Public Shared Process() As Double
        Public Shared UseMySettings As String
        Public Shared PinLayoutType As String
        Public Shared PadRotation() As String 'R=Right, L=Left, U=Up, D=Down, DR=Diagonal Right, DL=Diagonal Left 
        ''' <summary>
        ''' Sized 0..Pins by CalculateIPC, which sets it for pin 1, the last pin and the two pins of
        ''' the bottom row.
        ''' </summary>
        Public Shared DrawPinNumber() As Boolean
        Public Shared OutsideGoal, OutsideMin, OutsideMax As Double
        ''' <summary>
        ''' Single-letter selector. "M", "N" and "L" pick different reference columns in VerifyOSC;
        ''' any other value uses the default columns. It is also appended to LandName and written as
        ''' field 2 of the process string.
        ''' </summary>
        Public Shared Environment As String
        Public Shared InsideGoal, InsideMin, InsideMax As Double
        Public Shared SideGoal, SideMin, SideMax As Double
        ''' <summary>
        ''' After CalculateIPC, C1 is the centre-to-centre span of opposite pads, Y1 is the pad
        ''' length across that span, and X1 is the pad width along the pitch direction, all in mm.
        ''' </summary>
        Public Shared X1, Y1, C1 As Double
        Public Shared R1, R2, V1, V2 As Double
        Public Shared strGmin, strGXmin, LandName As String
        Public Shared TrimHeel, TrimSide As Boolean
        Public Shared DrawR1, DrawR2 As Boolean
        Public Shared SSPolarity As String
        ''' <summary>
        ''' 0 top radius, 1 all radius, 2 convex, 3 top radius with diamond pad, 4 diamond pad only.
        ''' These follow the inline comments where the value is assigned.
        ''' </summary>
        Public Shared ShapeType As Integer
        ''' <summary>
        ''' Shared scratch value holding the number about to be rounded; it is overwritten before
        ''' each rounding.
        ''' </summary>
        Public Shared ValueToRound As Double
        Public Shared FatalError As Boolean
        Public Shared ExtractError As Boolean
        ''' <summary>
        ''' Encoded input strings consumed by ExtractOSCComponent, ExtractProcess and ExtractLand
        ''' respectively.
        ''' </summary>
        Public Shared txtComponent, txtProcess, txtLand As String

        Public Shared SWVersion, BuildDate As String
        Public Shared txtSelfAudit As String

        ''' <summary>
        ''' Expects the package fields for the current PinLayoutType and the process fields (FabTol,
        ''' AsyTol, goals, rounding steps, MinG, MinGx, CYExcess) to be set in mm. Each layout
        ''' branch finds an outer extent Z and an inner gap G, raises G to MinG if needed, and
        ''' rounds the result into Y1 and C1. It then rebuilds Z and G from the rounded values,
        ''' places pads in two columns, and picks outline radii and shape. Finally it writes the
        ''' Wizard fields and encoded strings.
        ''' </summary>
        Public Shared Sub CalculateIPC()

            'Given: L1nom, L1Tolerance, L2nom, L2Tolerance, S1nom, S1Tolerance, S2nom, S2Tolerance
            'Optional: Environment

            Dim I, Index, HalfPins As Integer
            Dim Beta, BetaLead, EPad, TempThreshold, X, Y As Double
            Dim InnerTolerance, SideTolerance As Double
            Dim S1TotalTolerance, S2TotalTolerance, TTotalTolerance, WTotalTolerance, ChipTolerance As Double
            Dim OuterPadTolerance, InnerPadTolerance, HeelTolerance, SideTotalTolerance, MaxX1 As Double
            Dim DotX1, DotX2 As Double
            Dim ComponentString, txtFabTol, txtAsyTol As String
            Dim ProcessString, PinsString, txtZGrnd, txtXrnd, txtMinG, txtMinGx, txtCYExcess As String
            Dim txtOutsideGoal, txtInsideGoal, txtSideGoal As String
            Dim ComponentWTolerance As String
            Dim txtPitch, txtL1nom, txtL1Tolerance, txtL2nom1, txtL2Tolerance As String
            Dim txtS1nom, txtS1Tolerance, txtS2nom, txtS2Tolerance As String
            Dim txtTnom, txtTTolerance, txtWnom, txtWTolerance, txtTCnom, txtAmax, txtBmax As String
            Dim txtC1, txtY1, txtX1, txtV1, txtV2 As String
            Dim strGminLand, strOALand, txtGminLand, txtOALand As String
            Dim ComponentSeatingPlaneHeight As String
            Dim TChamferRadians, TChamferLength As Double
            Dim TChamferSign As Integer

            PinsString = Pins.ToString("0")
            ' Values written to the encoded strings are converted to user units and formatted with
            ' no decimals, so they are whole numbers. The extract routines reverse this with
            ' ConvFactor_u2mm.
            ComponentSeatingPlaneHeight = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")
            'Calculate all dimensions in mm for drawing and round at the very end

            If PinLayoutType = "CV" Then
                'L1=L1nom-L1Tolerance TO L1nom+L1Tolerance
                'L2=L2nom-L2Tolerance TO L2nom+L2Tolerance
                'S1=S1nom-S1Tolerance TO S1nom+S1Tolerance
                'S2=S2nom-S2Tolerance TO S2nom+S2Tolerance
                'Tnom=(L1nom-S1nom)/2
                'Wnom=(L2nom-S2nom)/2

                'tolerance calculations
                L1min = L1nom - L1Tolerance
                L1max = L1nom + L1Tolerance
                ' InnerTolerance and the other Total values are full spreads, twice the plus/minus
                ' tolerance; L1Tolerance 0.1 gives InnerTolerance 0.2.
                InnerTolerance = 2 * L1Tolerance
                L2min = L2nom - L2Tolerance
                L2max = L2nom + L2Tolerance
                SideTolerance = 2 * L2Tolerance
                S1min = S1nom - S1Tolerance
                S1max = S1nom + S1Tolerance
                S1TotalTolerance = 2 * S1Tolerance
                S2min = S2nom - S2Tolerance
                S2max = S2nom + S2Tolerance
                S2TotalTolerance = 2 * S2Tolerance
                ' Terminal length is half the difference between the outer and inner spans: L1nom
                ' 5.0 and S1nom 3.0 give Tnom 1.0. TTolerance is likewise derived here, so any
                ' stored value is replaced.
                Tnom = (L1nom - S1nom) / 2
                TTolerance = L1Tolerance / 2
                Tmin = Tnom - TTolerance
                Tmax = Tnom + TTolerance
                TTotalTolerance = 2 * TTolerance
                Wnom = (L2nom - S2nom) / 2
                WTolerance = L2Tolerance / 2
                Wmin = Wnom - WTolerance
                Wmax = Wnom + WTolerance
                WTotalTolerance = 2 * WTolerance
                Amax = L1max
                Anom = L1nom
                Bmax = L2max

                txtL1nom = (MainForm1.ConvFactor_mm2u * L1nom).ToString("0")
                txtL1Tolerance = (MainForm1.ConvFactor_mm2u * L1Tolerance).ToString("0")
                txtL2nom1 = (MainForm1.ConvFactor_mm2u * L2nom).ToString("0")
                txtL2Tolerance = (MainForm1.ConvFactor_mm2u * L2Tolerance).ToString("0")
                txtS1nom = (MainForm1.ConvFactor_mm2u * S1nom).ToString("0")
                txtS1Tolerance = (MainForm1.ConvFactor_mm2u * S1Tolerance).ToString("0")
                txtS2nom = (MainForm1.ConvFactor_mm2u * S2nom).ToString("0")
                txtS2Tolerance = (MainForm1.ConvFactor_mm2u * S2Tolerance).ToString("0")

                ' Land-name parts are hundredths of a millimetre, rounded: L1nom 5.0 gives "500".
                strGminLand = Math.Round(100 * L1nom, 0).ToString("0")
                strOALand = Math.Round(100 * L2nom, 0).ToString("0")

                ' Root-sum-square of the component spread with doubled fabrication and assembly
                ' tolerances. InnerTolerance 0.2, FabTol 0.05 and AsyTol 0.05 give
                ' sqrt(0.04+0.01+0.01) ≈ 0.245.
                OuterPadTolerance = Math.Sqrt((InnerTolerance ^ 2) + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)
                InnerPadTolerance = Math.Sqrt((S1TotalTolerance ^ 2) + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)
                ' In this layout the outer extent adds SideGoal on both sides, while the inner gap
                ' subtracts InsideGoal on both sides. VerifyOSC labels these goals as periphery
                ' goals for CV.
                Z1max = L1min + 2 * SideGoal + OuterPadTolerance
                G1min = S1max - (2 * InsideGoal) - InnerPadTolerance
                TrimHeel = False
                ' A gap below MinG is raised to MinG and TrimHeel records it. TrimHeel was cleared
                ' just above, and either axis can set it.
                If G1min < MinG Then
                    G1min = MinG
                    TrimHeel = True
                End If

                'calculate Y1 and C1
                ValueToRound = (Z1max - G1min) / 2
                ' Y1 is half of Z minus G and C1 is their midpoint. Z1max 6.0 and G1min 2.0 give
                ' Y1 2.0 and C1 4.0 before rounding.
                Y1 = Utilities.Round(ValueToRound, Xrnd)
                ValueToRound = (Z1max + G1min) / 2
                C1 = Utilities.Round(ValueToRound, ZGrnd)

                ' The second axis reuses OuterPadTolerance and InnerPadTolerance, which were
                ' computed from the L1 and S1 tolerances, not the L2 and S2 ones.
                Z2max = L2min + 2 * SideGoal + OuterPadTolerance
                G2min = S2max - (2 * InsideGoal) - InnerPadTolerance
                If G2min < MinG Then
                    G2min = MinG
                    TrimHeel = True
                End If

                'calculate X1 and Pitch
                ValueToRound = (Z2max - G2min) / 2
                ' In this layout pitch is derived from the second axis, like C1, rather than taken
                ' as input; later code uses this value for pad placement and gaps.
                X1 = Utilities.Round(ValueToRound, Xrnd)
                ValueToRound = (Z2max + G2min) / 2
                Pitch = Utilities.Round(ValueToRound, Xrnd)

                ' Z and G are rebuilt from the rounded results so that the courtyard and fillet
                ' figures below describe the pads actually drawn. C1 4.0 and Y1 2.0 give Z 6.0 and
                ' G 2.0.
                Z1max = C1 + Y1
                G1min = C1 - Y1
                Z2max = Pitch + X1
                G2min = Pitch - X1

                'calculate V1 and V2
                ValueToRound = Z1max + 2 * CYExcess
                ' Courtyard spans add CYExcess on both sides of the outer extent before rounding
                ' up to a 0.1 step: Z1max 6.0 with CYExcess 0.25 gives 6.5 to round.
                V1 = Utilities.RoundUp(ValueToRound, 0.1)
                ValueToRound = Z2max + 2 * CYExcess
                V2 = Utilities.RoundUp(ValueToRound, 0.1)

                'calculate inside min and max
                InsideMin = (S1max - InnerPadTolerance - (C1 - Y1)) / 2
                ' Achieved fillets after rounding: InsideMin is half of what remains of S1max
                ' minus its tolerance beyond the pad gap, and the max adds half the tolerance.
                ' SideMin and SideMax do the same at the outer edge.
                InsideMax = InsideMin + InnerPadTolerance / 2
                SideMin = (C1 + Y1 - (L1min + OuterPadTolerance)) / 2
                SideMax = SideMin + OuterPadTolerance / 2

                ' TempThreshold equals 2*PI*OutsideMin, so the test below is the same as
                ' OutsideMin < Chamfer. When it holds, OutsideMin is scaled to OutsideMin squared
                ' divided by Chamfer.
                TChamferRadians = 2 * PI * Chamfer
                'calculate chamfer at toes
                If SideMin < 0 Then
                    TChamferSign = -1
                Else
                    TChamferSign = 1
                End If
                ' The square root times the sign reduces to SideMin*sqrt(2). SideMin 0.1 gives
                ' 0.3+0.1414 = 0.4414, which is kept. SideMin -0.1 gives 0.1586, which is scaled
                ' to 0.1586*0.1586/0.3 ≈ 0.0838. A negative result squares to a positive one.
                TChamferLength = Math.Sqrt(2 * SideMin ^ 2) * TChamferSign
                OutsideMin = Chamfer + TChamferLength
                TempThreshold = PI * (2 * OutsideMin)
                If TempThreshold < TChamferRadians Then OutsideMin *= TempThreshold / TChamferRadians
                'calculate chamfer at heel
                If SideMax < 0 Then
                    TChamferSign = -1
                Else
                    TChamferSign = 1
                End If
                ' Heel side uses the same chamfer arithmetic as the toe, with SideMax in place of
                ' SideMin.
                TChamferLength = Math.Sqrt(2 * SideMax ^ 2) * TChamferSign
                OutsideMax = Chamfer + TChamferLength
                TempThreshold = PI * (2 * OutsideMax)
                If TempThreshold < TChamferRadians Then OutsideMax *= TempThreshold / TChamferRadians
            Else
                ' Unlike CV, the 2V layout takes Pitch, Tnom, TTolerance, Wnom and WTolerance as
                ' inputs and only derives their limits.
                If PinLayoutType = "2V" Then
                    'L1=L1nom-L1Tolerance TO L1nom+L1Tolerance
                    'L2=L2nom-L2Tolerance TO L2nom+L2Tolerance

                    'tolerance calculations
                    L1min = L1nom - L1Tolerance
                    L1max = L1nom + L1Tolerance
                    InnerTolerance = 2 * L1Tolerance
                    L2min = L2nom - L2Tolerance
                    L2max = L2nom + L2Tolerance
                    Tmin = Tnom - TTolerance
                    Tmax = Tnom + TTolerance
                    TTotalTolerance = 2 * TTolerance
                    Wmin = Wnom - WTolerance
                    Wmax = Wnom + WTolerance
                    WTotalTolerance = 2 * WTolerance
                    Amax = L1max
                    Bmax = L2max

                    ' 2V and lead layouts write the input pitch into the component string; CV
                    ' writes no pitch field.
                    txtPitch = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
                    txtL1nom = (MainForm1.ConvFactor_mm2u * L1nom).ToString("0")
                    txtL1Tolerance = (MainForm1.ConvFactor_mm2u * L1Tolerance).ToString("0")
                    txtL2nom1 = (MainForm1.ConvFactor_mm2u * L2nom).ToString("0")
                    txtL2Tolerance = (MainForm1.ConvFactor_mm2u * L2Tolerance).ToString("0")
                    txtTnom = (MainForm1.ConvFactor_mm2u * Tnom).ToString("0")
                    txtTTolerance = (MainForm1.ConvFactor_mm2u * TTolerance).ToString("0")
                    txtWnom = (MainForm1.ConvFactor_mm2u * Wnom).ToString("0")
                    txtWTolerance = (MainForm1.ConvFactor_mm2u * WTolerance).ToString("0")
                    ComponentSeatingPlaneHeight = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")

                    strGminLand = Math.Round(100 * L1nom, 0).ToString("0")
                    strOALand = Math.Round(100 * L2nom, 0).ToString("0")
                Else
                    '2 rows off package 
                    'L1=L1nom-L1Tolerance TO L1nom+L1Tolerance
                    'W=Wnom-WTolerance to Wnom+WTolerance
                    'T=L1nom-TCnom

                    L1min = L1nom - L1Tolerance
                    L1max = L1nom + L1Tolerance
                    InnerTolerance = 2 * L1Tolerance
                    Wmin = Wnom - WTolerance
                    Wmax = Wnom + WTolerance
                    WTotalTolerance = 2 * WTolerance
                    ' Lead layouts take terminal length as body-to-toe difference: L1nom 7.0 and
                    ' TCnom 5.6 give Tnom 1.4. TTolerance is again derived from L1Tolerance.
                    Tnom = L1nom - TCnom
                    TTolerance = L1Tolerance / 2
                    Tmin = Tnom - TTolerance
                    Tmax = Tnom + TTolerance
                    TTotalTolerance = 2 * TTolerance
                    txtPitch = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
                    txtL1nom = (MainForm1.ConvFactor_mm2u * L1nom).ToString("0")
                    txtL1Tolerance = (MainForm1.ConvFactor_mm2u * L1Tolerance).ToString("0")
                    txtTCnom = (MainForm1.ConvFactor_mm2u * TCnom).ToString("0")
                    txtWnom = (MainForm1.ConvFactor_mm2u * Wnom).ToString("0")
                    txtWTolerance = (MainForm1.ConvFactor_mm2u * WTolerance).ToString("0")
                    txtAmax = (MainForm1.ConvFactor_mm2u * Amax).ToString("0")
                    txtBmax = (MainForm1.ConvFactor_mm2u * Bmax).ToString("0")
                    ComponentSeatingPlaneHeight = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")

                    ' Lead layouts name the land from the Amax and Bmax inputs instead of L1nom
                    ' and L2nom.
                    strGminLand = Math.Round(100 * Amax, 0).ToString("0")
                    strOALand = Math.Round(100 * Bmax, 0).ToString("0")
                End If

                'CalculateSideTotalTolerance
                ChipTolerance = Math.Sqrt((InnerTolerance ^ 2) + 2 * TTotalTolerance ^ 2)

                'calculate tolerance of Chip with added tolerance of Pitch and inside lead
                S1min = Math.Round(L1min - (2 * Tmax), 2)
                ' The inner span is smallest when the outer span is smallest and both terminals
                ' are longest. L1min 6.9 and Tmax 1.45 give S1min 4.0, and with a ChipTolerance of
                ' 0.346 S1max becomes 4.35.
                S1nom = S1min + (ChipTolerance / 2)
                S1max = Math.Round(S1min + ChipTolerance, 2)
                S1TotalTolerance = S1max - S1min
                ' EPad sets toe tolerance from the outer span, HeelTolerance from the derived
                ' inner span, and SideTotalTolerance from the terminal width.
                EPad = Math.Sqrt((InnerTolerance ^ 2) + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)
                HeelTolerance = Math.Sqrt((S1TotalTolerance ^ 2) + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)
                SideTotalTolerance = Math.Sqrt((WTotalTolerance ^ 2) + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)

                'calculate min and max of distance between pads
                Z1max = L1min + 2 * OutsideGoal + EPad
                ' These layouts use OutsideGoal for the outer extent where CV uses SideGoal; the
                ' MinG clamp and rounding follow the same pattern as CV.
                G1min = S1max - (2 * InsideGoal) - HeelTolerance
                TrimHeel = False
                If G1min < MinG Then
                    G1min = MinG
                    TrimHeel = True
                End If

                'calculate Y1
                ValueToRound = (Z1max - G1min) / 2
                Y1 = Utilities.Round(ValueToRound, Xrnd)

                ValueToRound = (Z1max + G1min) / 2
                C1 = Utilities.Round(ValueToRound, ZGrnd)

                'calculate X1
                ValueToRound = Wmin + 2 * SideGoal + SideTotalTolerance
                ' Pad width is minimum terminal width plus SideGoal on both sides plus tolerance.
                ' It is then capped at Pitch minus MinGx: Pitch 1.27 and MinGx 0.2 give a cap of
                ' 1.07, and TrimSide records the cap.
                X1 = Utilities.Round(ValueToRound, Xrnd)
                TrimSide = False
                MaxX1 = Pitch - MinGx
                If MaxX1 < X1 Then
                    ValueToRound = MaxX1
                    X1 = Utilities.Round(ValueToRound, Xrnd)
                    TrimSide = True
                End If

                ' Rebuilt from the rounded values, as in the CV branch, so V1 and the fillets
                ' below use the drawn pads.
                Z1max = C1 + Y1
                G1min = C1 - Y1

                'calculate V1 and V2
                ValueToRound = Z1max + 2 * CYExcess
                V1 = Utilities.RoundUp(ValueToRound, 0.1)
                ' Across the pitch direction the courtyard is based on the body width Bmax, not on
                ' the pad column.
                ValueToRound = Bmax + 2 * CYExcess
                V2 = Utilities.RoundUp(ValueToRound, 0.1)

                ' Pitch is rounded to three decimals only after it served as the X1 cap; pad
                ' placement and the land name use the rounded value.
                Pitch = Math.Round(Pitch, 3)

                ' Achieved toe, heel and side fillets, each as a minimum plus half the matching
                ' tolerance for the maximum.
                OutsideMin = (C1 + Y1 - (L1min + EPad)) / 2
                OutsideMax = OutsideMin + EPad / 2
                InsideMin = (S1max - HeelTolerance - (C1 - Y1)) / 2
                InsideMax = InsideMin + HeelTolerance / 2
                ' Side fillet is half of what the pad width exceeds the minimum terminal width
                ' plus its tolerance.
                SideMin = (X1 - (Wmin + SideTotalTolerance)) / 2
                SideMax = SideMin + SideTotalTolerance / 2
            End If

            ' Subtracting 0.001 sends a pitch ending in exactly half a hundredth downward: 1.275
            ' gives 127.4 and so "127P", while 1.27 still gives "127P".
            txtGminLand = Math.Round(100 * (Pitch - 0.001), 0).ToString("0") & "P" ' PUT THE P THERE AND THIS IS WHERE IT SHOULD BE THE TO BE SORTED PROPERLY
            txtOALand = Math.Round(100 * Hmax, 0).ToString("0")

            'Begin Loop

            '    dimension (#ofLeads, #ofPads,); where Pad=1 is If pin 1 on left side of component
            '    dimension (,Pad); where Pad is the pad of the opposite pin 

            Wizard.W_strPadShape = "RF"
            ' ReDim without Preserve discards earlier contents and sizes each array 0..Pins so pin
            ' numbers index directly.
            ReDim PadLocation(1, Pins)
            ReDim PadRotation(Pins)
            ReDim DrawPinNumber(Pins)
            DrawPinNumber(1) = True
            DrawPinNumber(Pins) = True

            'initialize
            Index = 1
            I = Pins
            ' Pins/2 is floating division, and assigning it to an Integer under Option Strict Off
            ' rounds; an even count divides exactly, so 6 pins give 3.
            HalfPins = Pins / 2
            ' Opposite pads sit at X = ±C1/2. Y starts so that the rows centre on zero: 6 pins at
            ' pitch 1.27 give rows at 1.27, 0 and -1.27.
            X = Math.Round(C1 / 2, 3)
            Y = Math.Round(((HalfPins - 1) * Pitch) / 2, 3)

            'If left over 1 then leave center pin with pin one, otherwise leave center pin with last pin
            DrawPinNumber(Index) = True
            DrawPinNumber(I) = True

            Do Until HalfPins <= 0
                'place pad for pin # Index and I
                PadLocation(0, Index) = -X
                PadLocation(0, I) = X
                PadLocation(1, Index) = Y
                PadLocation(1, I) = Y
                PadRotation(Index) = "0"
                PadRotation(I) = "0"

                'increment
                Index = Index + 1
                I = I - 1
                Y = Math.Round(Y - Pitch, 3)
                HalfPins = HalfPins - 1
            Loop

            'If center pad number was Not drawn then draw it
            DrawPinNumber(Index - 1) = True
            DrawPinNumber(I + 1) = True

            'End Loop
            strGXmin = (Pitch - X1).ToString("0.00")
            LandName = "OSC"

            If PinLayoutType = "CV" Then

                'Concave package
                Wizard.W_L = L1max / 2
                Wizard.W_W = L2max / 2
                ' The marker sits left of pin 1 by half a pad length plus 0.55 mm, at pin 1's
                ' height.
                PostAssyDotLocation(0) = PadLocation(0, 1) - Y1 / 2 - (0.05 + 0.5)
                PostAssyDotLocation(1) = PadLocation(1, 1)
                R1 = Math.Round(L1max, 1)
                R2 = Math.Round(L2max, 1)
                DrawR1 = False
                DrawR2 = False
                ShapeType = 3
                ' Radii are drawn only when a gap exceeds 0.8 mm: C1-Y1 is the inner gap between
                ' opposite pads, and Pitch-X1 is the gap between neighbours.
                If C1 - Y1 > 0.8 Then DrawR2 = True
                If Pitch - X1 > 0.8 Then DrawR1 = True

                ' Field order must match the CV case of ExtractOSCComponent: OSC, layout, pins,
                ' then eight values and height, 12 fields in all.
                ComponentString = "OSC;" & PinLayoutType & ";" & _
                PinsString & ";" & txtL1nom & ";" & txtL1Tolerance & ";" & _
                txtL2nom1 & ";" & txtL2Tolerance & ";" & txtS1nom & ";" & _
                txtS1Tolerance & ";" & txtS2nom & ";" & txtS2Tolerance & ";" & _
                ComponentSeatingPlaneHeight

                ComponentWTolerance = L1nom.ToString("0.00") & "mm L X " & _
                L2nom.ToString("0.00") & "mm W X " & _
                Hmax.ToString("0.00") & "mm H"
                ' Replacing commas with dots makes culture decimal commas come out as dots in the
                ' description.
                ComponentWTolerance = Replace(ComponentWTolerance, ",", ".")
                Wizard.Description = "Oscillator,corner,concave;" & ComponentWTolerance

                LandName = LandName & "CC"

            ElseIf PinLayoutType = "2V" Then

                'two row side concave and convex gull-wing crystal applies to both L and I gullwings
                Wizard.W_L = L1max / 2
                Wizard.W_W = L2max / 2
                PostAssyDotLocation(0) = PadLocation(0, 1) - Y1 / 2 - (0.05 + 0.5)
                PostAssyDotLocation(1) = PadLocation(1, 1)
                R1 = Math.Round(L1max, 1)
                R2 = Math.Round(L2max, 1)
                DrawR1 = False
                DrawR2 = False
                'R1 desired = 0.8mm
                If Pitch - X1 > 0.8 Then DrawR1 = True
                'R2 desired = 0.8mm
                Beta = (Pins / 2 - 1) * Pitch + X1
                If R2 - Beta > 1.2 Then
                    DrawR2 = True
                    ShapeType = 1 'allRadius
                ElseIf R2 - Beta > 0.8 Then
                    DrawR2 = True
                    ShapeType = 2 'Convex
                ElseIf G1min > 1 Then
                    DrawR2 = True
                    If DrawR1 Then
                        ShapeType = 3 'Top Radius and diamond pad
                    Else
                        ShapeType = 0 'Top Radius
                        ' Without a pitch-gap radius, R1 is set to 0.8 mm less than the inner pad
                        ' gap.
                        R1 = G1min - 0.8
                    End If
                ElseIf G1min > 0.6 Then
                    ShapeType = 4 'diamond pad only 
                Else
                    DrawR2 = False
                End If

                ' 13 fields with pitch third; ExtractOSCComponent recognises this layout by the
                ' "2V" type and this count.
                ComponentString = "OSC;" & PinLayoutType & ";" & txtPitch & ";" & PinsString & ";" & txtL1nom & ";" & txtL1Tolerance & ";" & txtL2nom1 & ";" & txtL2Tolerance & ";" & txtTnom & ";" & txtTTolerance & ";" & txtWnom & ";" & txtWTolerance & ";" & ComponentSeatingPlaneHeight

                ComponentWTolerance = L1nom.ToString("0.00") & "mm L X " & _
                L2nom.ToString("0.00") & "mm W X " & _
                Hmax.ToString("0.00") & "mm H"
                ComponentWTolerance = Replace(ComponentWTolerance, ",", ".")
                ComponentWTolerance = PinsString & " pin," & ComponentWTolerance
                Wizard.Description = "Oscillator,side,concave;" & ComponentWTolerance

                LandName = LandName & "SC"
            Else

                'two rows I or L gullwings
                Wizard.W_L = Amax / 2
                ' For lead layouts the outline comes from the body limits Amax and Bmax; the shape
                ' choice below mirrors the 2V rules with BetaLead.
                Wizard.W_W = Bmax / 2
                R1 = Math.Round(Amax, 1)
                R2 = Math.Round(Bmax, 1)
                DrawR1 = False
                DrawR2 = False
                'R1 desired = 0.8mm
                If Pitch - X1 > 0.8 Then DrawR1 = True
                'R2 desired = 0.8mm
                BetaLead = (Pins / 2 - 1) * Pitch + X1
                If R2 - BetaLead > 1.2 Then
                    DrawR2 = True
                    ShapeType = 1 'allRadius
                ElseIf R2 - BetaLead > 0.8 Then
                    DrawR2 = True
                    ShapeType = 2 'Convex
                ElseIf G1min > 1 Then
                    DrawR2 = True
                    If DrawR1 Then
                        ShapeType = 3 'Top Radius and diamond pad
                    Else
                        R1 = Math.Round(G1min - 0.8, 1)
                        ShapeType = 0 'Top Radius and center pad
                    End If
                ElseIf G1min > 0.6 Then
                    ShapeType = 4 'diamond pad only 
                Else
                    DrawR2 = False
                End If

                ' The marker goes above pin 1 by half a pad width plus 0.55 mm. For X, the smaller
                ' of the outline-based and pad-based candidates is used, which keeps it at the
                ' farther-left position.
                PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + (0.05 + 0.5)
                DotX1 = -R1 / 2 - (0.05 + 0.5)
                DotX2 = PadLocation(0, 1) - Y1 / 2 + 0.25
                If DotX1 < DotX2 Then
                    PostAssyDotLocation(0) = DotX1
                Else
                    PostAssyDotLocation(0) = DotX2
                End If

                ' 12 fields with pitch third, matching the lead case of ExtractOSCComponent.
                ComponentString = "OSC;" & PinLayoutType & ";" & txtPitch & ";" & PinsString & ";" & txtL1nom & ";" & txtL1Tolerance & ";" & _
                txtTCnom & ";" & txtWnom & ";" & txtWTolerance & ";" & txtAmax & ";" & txtBmax & ";" & ComponentSeatingPlaneHeight

                ComponentWTolerance = Amax.ToString("0.00") & "mm L X " & _
                Bmax.ToString("0.00") & "mm W X " & _
                Hmax.ToString("0.00") & "mm H"
                ComponentWTolerance = Replace(ComponentWTolerance, ",", ".")
                ComponentWTolerance = PinsString & " pin," & ComponentWTolerance
                'modif 9/25/2008-begin
                If PinLayoutType = "SOJ" Then
                    Wizard.Description = "Oscillator,J-lead;" & ComponentWTolerance
                    LandName = LandName & "J"
                Else
                    Wizard.Description = "Oscillator,L-lead;" & ComponentWTolerance
                    LandName = LandName & "L"
                End If
                'modif 9/25/2008-end
            End If

            ' The name joins the layout suffix, pitch part with "P", the two span parts, height,
            ' pin count and Environment, for example OSCL127P500X300X120-8 followed by the
            ' environment letter.
            LandName = LandName & txtGminLand & strGminLand & "X" & strOALand & "X" & txtOALand & "-" & Pins.ToString("0") & Environment

            'assembly silkscreen
            Wiz1_IO.dfltAssyTextH = MainForm1.dfltAssyTextH
            ' The defaults are always copied to Wiz1_IO, but the Wizard text size is overwritten
            ' only when UseDfltSettings is set.
            Wiz1_IO.dfltAssyTextW = MainForm1.dfltAssyTextW
            If Wiz1_IO.UseDfltSettings Then
                'set the assembly silkscreen dimensions to the default value
                Wizard.AssyTextH = Math.Round(MainForm1.dfltAssyTextH, 3)
                Wizard.AssyTextW = Math.Round(MainForm1.dfltAssyTextW, 3)
            End If

            'Began New Text
            txtFabTol = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            ' Field order of ProcessString must match the index checks 3 to 12 in ExtractProcess.
            txtAsyTol = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")
            txtZGrnd = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")
            txtXrnd = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")
            txtMinG = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")
            txtMinGx = (MainForm1.ConvFactor_mm2u * MinGx).ToString("0")
            txtCYExcess = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            txtOutsideGoal = (MainForm1.ConvFactor_mm2u * OutsideGoal).ToString("0")
            txtInsideGoal = (MainForm1.ConvFactor_mm2u * InsideGoal).ToString("0")
            txtSideGoal = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")

            ProcessString = UseMySettings + ";" + Environment + ";" + txtFabTol + ";" + txtAsyTol + ";" + txtZGrnd + ";" + txtXrnd + ";" + txtMinG + ";" + txtMinGx + ";" + txtCYExcess + ";" + txtOutsideGoal + ";" + txtInsideGoal + ";" + txtSideGoal

            'end new text
            Wizard.ZENVEREXComponent = Replace(ComponentString, ",", ".")
            ' Commas are replaced by dots in both strings so that decimal commas cannot be mixed
            ' up with separators in the stored text.
            Wizard.ZENVEREXProcess = Replace(ProcessString, ",", ".")

            txtC1 = (MainForm1.ConvFactor_mm2u * C1).ToString("0")
            txtY1 = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")
            txtX1 = (MainForm1.ConvFactor_mm2u * X1).ToString("0")
            txtV1 = (MainForm1.ConvFactor_mm2u * V1).ToString("0")
            txtV2 = (MainForm1.ConvFactor_mm2u * V2).ToString("0")

            ' Field 1 joins version (with the "Version " prefix removed), build and variation;
            ' field 2 is the date; five values follow. ExtractLand accepts only this count of
            ' seven fields.
            Wizard.ZENVEREXLand = MainForm1.Version.Replace("Version ", "") + MainForm1.Build + MainForm1.Variation + ";" + Utilities.MakeDate() + ";" + txtC1 + ";" + txtY1 + ";" + txtX1 + ";" + txtV1 + ";" + txtV2

            'these are needed for the listing form
            Wizard.W_Type = "OSC"
            Wizard.W_LogicFamily = "OSC"
            Wizard.Hmax = Hmax.ToString("0.00")
            Wizard.W_PinsTotal = Pins
            ' The listing values are halves for V1, V2, R1, R2 and C1, but full values for Y1, X1
            ' and pitch.
            Wizard.W_V1 = V1 / 2
            Wizard.W_V2 = V2 / 2

            'these are needed for listing and hybrid_component form
            Wizard.W_R1 = R1 / 2
            Wizard.W_R2 = R2 / 2
            Wizard.W_C1 = C1 / 2
            Wizard.W_Y1 = Y1
            Wizard.W_X1 = X1
            Wizard.W_pitch = Pitch
            Wizard.W_PinsTotal = Pins

            ' Reached only if nothing above threw, so CalculationFailed stays unchanged when an
            ' exception leaves the routine.
            MainForm1.CalculationFailed = False

        End Sub

        ''' <summary>
        ''' Repeats the CV toe chamfer arithmetic of CalculateIPC with the given goal in place of
        ''' SideMin, rounded to two decimals. SideGoal 0.1 gives 0.3+0.1414 = 0.4414, returned as
        ''' 0.44. The parameter hides the shared SideGoal field.
        ''' </summary>
        Public Shared Function CalcCVToe(ByVal SideGoal As Double) As Double

            Dim TempThreshold As Double
            Dim TChamferRadians, TChamferLength, TMaterialAddDifference As Double
            Dim TChamferSign As Integer

            TChamferRadians = 2 * PI * Chamfer
            If SideGoal < 0 Then
                TChamferSign = -1
            Else
                TChamferSign = 1
            End If
            TChamferLength = Math.Sqrt(2 * SideGoal ^ 2) * TChamferSign
            TMaterialAddDifference = Chamfer + TChamferLength
            TempThreshold = PI * (2 * TMaterialAddDifference)
            If TempThreshold < TChamferRadians Then TMaterialAddDifference *= TempThreshold / TChamferRadians
            CalcCVToe = Math.Round(TMaterialAddDifference, 2)

        End Function

        ''' <summary>
        ''' Returns the concatenated Messages.MessageSetupDiff output for every process setting,
        ''' then the land audit or a land message. The return variable starts as Nothing, which VB
        ''' string concatenation treats as empty.
        ''' </summary>
        Public Shared Function VerifyOSC() As String

            Dim SideBack, ToeBack, OutsideBack As String
            Dim IPCIndex As Integer
            Dim ipcToeGoal, ipcHeelGoal, ipcSideGoal, ipcCYExcess, ipcMinG, ipcMinGX, ipcFabTol, ipcAsyTol, ipcRnd, ipcXYRnd As Double

            ' Selects the reference row: CV 1, 2V 2, SOJ 3, and any other layout 4.
            If PinLayoutType = "CV" Then
                IPCIndex = 1
            ElseIf PinLayoutType = "2V" Then
                IPCIndex = 2
            ElseIf PinLayoutType = "SOJ" Then
                IPCIndex = 3
            Else
                'L-gull
                IPCIndex = 4
            End If

            'assign ipc values to variables defined above
            If UseMySettings = "T" Then
                ' With UseMySettings "T" the reference values come from columns 7 to 12; otherwise
                ' from columns 25 to 30.
                ipcFabTol = MainForm1.refOSCProc(IPCIndex, 7)
                ipcAsyTol = MainForm1.refOSCProc(IPCIndex, 8)
                ipcXYRnd = MainForm1.refOSCProc(IPCIndex, 9)
                ipcRnd = MainForm1.refOSCProc(IPCIndex, 10)
                ipcMinG = MainForm1.refOSCProc(IPCIndex, 11)
                ipcMinGX = MainForm1.refOSCProc(IPCIndex, 12)
            Else
                ipcFabTol = MainForm1.refOSCProc(IPCIndex, 25)
                ipcAsyTol = MainForm1.refOSCProc(IPCIndex, 26)
                ipcXYRnd = MainForm1.refOSCProc(IPCIndex, 27)
                ipcRnd = MainForm1.refOSCProc(IPCIndex, 28)
                ipcMinG = MainForm1.refOSCProc(IPCIndex, 29)
                ipcMinGX = MainForm1.refOSCProc(IPCIndex, 30)
            End If
            'verify process data
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("Fab Tol.", FabTol, ipcFabTol)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("Asy Tol.", AsyTol, ipcAsyTol)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("C round", ZGrnd, ipcRnd)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("X/Y round", Xrnd, ipcXYRnd)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("MinG", MinG, ipcMinG)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("MinGX", MinGx, ipcMinGX)

            'verify process data
            If Environment = "M" Then
                ' Environment selects one of four column groups for the goals and courtyard
                ' excess; any value other than M, N or L falls back to columns 3 to 6.
                ipcToeGoal = MainForm1.refOSCProc(IPCIndex, 13)
                ipcHeelGoal = MainForm1.refOSCProc(IPCIndex, 14)
                ipcSideGoal = MainForm1.refOSCProc(IPCIndex, 15)
                ipcCYExcess = MainForm1.refOSCProc(IPCIndex, 16)
            ElseIf Environment = "N" Then
                ipcToeGoal = MainForm1.refOSCProc(IPCIndex, 17)
                ipcHeelGoal = MainForm1.refOSCProc(IPCIndex, 18)
                ipcSideGoal = MainForm1.refOSCProc(IPCIndex, 19)
                ipcCYExcess = MainForm1.refOSCProc(IPCIndex, 20)
            ElseIf Environment = "L" Then
                ipcToeGoal = MainForm1.refOSCProc(IPCIndex, 21)
                ipcHeelGoal = MainForm1.refOSCProc(IPCIndex, 22)
                ipcSideGoal = MainForm1.refOSCProc(IPCIndex, 23)
                ipcCYExcess = MainForm1.refOSCProc(IPCIndex, 24)
            Else
                ipcToeGoal = MainForm1.refOSCProc(IPCIndex, 3)
                ipcHeelGoal = MainForm1.refOSCProc(IPCIndex, 4)
                ipcSideGoal = MainForm1.refOSCProc(IPCIndex, 5)
                ipcCYExcess = MainForm1.refOSCProc(IPCIndex, 6)
            End If
            ' For CV the expected toe value is derived from the reference side goal by the chamfer
            ' arithmetic, not read from the table; it is then unused because CV skips that
            ' comparison.
            If PinLayoutType = "CV" Then
                ipcToeGoal = CalcCVToe(ipcSideGoal)
            End If
            SideBack = "Side Goal"
            If IPCIndex = 1 Then
                'CV
                ToeBack = "Inner Perifery"
                ' The labels are display text only. CV compares InsideGoal and SideGoal under
                ' periphery labels and leaves OutsideBack unset.
                SideBack = "Outer Perifery"
            ElseIf IPCIndex = 2 Then
                '2V
                OutsideBack = "Toe Goal"
                ToeBack = "Heel Goal"
            Else
                'leads
                OutsideBack = "Heel Goal"
                ToeBack = "Toe Goal"
            End If
            ' The OutsideGoal comparison runs only for layouts other than CV.
            If IPCIndex > 1 Then VerifyOSC = VerifyOSC + Messages.MessageSetupDiff(OutsideBack, OutsideGoal, ipcToeGoal)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff(ToeBack, InsideGoal, ipcHeelGoal)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff(SideBack, SideGoal, ipcSideGoal)
            VerifyOSC = VerifyOSC + Messages.MessageSetupDiff("CY Excess", CYExcess, ipcCYExcess)

            ' ExtractLand compares against C1, Y1, X1, V1 and V2 as they stand, so the audit is
            ' meaningful only after CalculateIPC has run on the same inputs.
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                ExtractLand()
                If Not ExtractError Then
                    'verify Land data
                    VerifyOSC = VerifyOSC & txtSelfAudit
                Else
                    VerifyOSC = VerifyOSC & Messages.MessageVerifyCorruptedLand()
                End If
            Else
                ' With no land string, the version fields are cleared so no stale values remain
                ' from an earlier land.
                SWVersion = ""
                BuildDate = ""
                VerifyOSC = VerifyOSC & Messages.MessageVerifyMissingLand()
            End If
        End Function


        ''' <summary>
        ''' Decrypts txtComponent in place, so it holds plain text afterwards. Any parse failure or
        ''' a wrong first field sets ExtractError.
        ''' </summary>
        Public Shared Sub ExtractOSCComponent()

            ' Index is not set before the second pass and starts at 0 as a VB local.
            Dim Index, Count As Integer
            Dim scratch As String
            Dim scratchArray() As String
            Dim enumScratchArray As IEnumerator
            Dim Temp As Double
            Dim ClassError As Exception

            Try
                txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
                scratchArray = txtComponent.Split(";")
                enumScratchArray = scratchArray.GetEnumerator
                ' First pass only counts fields; the count decides below whether field 3 is
                ' shifted.
                Count = 0
                Do While enumScratchArray.MoveNext
                    Count = Count + 1
                Loop

                enumScratchArray = scratchArray.GetEnumerator
                Do While enumScratchArray.MoveNext

                    'initialize
                    Index = Index + 1
                    scratch = enumScratchArray.Current.ToString

                    ' At field 3 the index jumps to 4 for a 13-field 2V string or any 12-field
                    ' string, which covers every format CalculateIPC writes, so pitch or pins land
                    ' on index 4. Without the shift, field 3 falls under no branch and is dropped.
                    ' PinLayoutType was already set from field 2.
                    If Index = 3 And PinLayoutType = "2V" And Count = 13 Then
                        Index = Index + 1
                    ElseIf Index = 3 And Count = 12 Then
                        Index = Index + 1
                    Else
                        'if we got here then the component string must be good
                    End If
                    If Index = 1 Then
                        If scratch <> "OSC" Then Throw New System.ArgumentOutOfRangeException()
                    ElseIf Index = 2 Then
                        PinLayoutType = scratch
                    ElseIf Index > 3 Then
                        '10/10/2008
                        Temp = Math.Round(MainForm1.ConvFactor_u2mm * CInt(scratch), 3)
                        ' Every field from index 4 goes through CInt and the unit conversion
                        ' before the layout check, so a non-integer field throws and sets
                        ' ExtractError.
                        If PinLayoutType = "CV" Then
                            'OSC;CV;Pins;L1nom;L1Tolerance;L2nom;L2Tolerance;S1nom;S1Tolerance;S2nom;S2Tolerance;Hmax
                            If Index = 4 Then Pins = scratch
                            If Index = 5 Then L1nom = Temp
                            If Index = 6 Then L1Tolerance = Temp
                            If Index = 7 Then L2nom = Temp
                            If Index = 8 Then L2Tolerance = Temp
                            If Index = 9 Then S1nom = Temp
                            If Index = 10 Then S1Tolerance = Temp
                            If Index = 11 Then S2nom = Temp
                            If Index = 12 Then S2Tolerance = Temp
                            If Index = 13 Then Hmax = Temp
                        ElseIf PinLayoutType = "2V" Then
                            If Index = 4 Then Pitch = Temp
                            If Index = 5 Then Pins = scratch
                            If Index = 6 Then L1nom = Temp
                            If Index = 7 Then L1Tolerance = Temp
                            If Index = 8 Then L2nom = Temp
                            If Index = 9 Then L2Tolerance = Temp
                            If Index = 10 Then Tnom = Temp
                            If Index = 11 Then TTolerance = Temp
                            If Index = 12 Then Wnom = Temp
                            If Index = 13 Then WTolerance = Temp
                            If Index = 14 Then Hmax = Temp
                        Else
                            'OSC;PinLayoutType;Pitch;Number Of Pins;L1nom;L1Tolerance;TC;Wnom;WTolerance;A;B;H
                            If Index = 4 Then Pitch = Temp
                            ' Pins is assigned from the raw field text, relying on implicit
                            ' conversion under Option Strict Off.
                            If Index = 5 Then Pins = enumScratchArray.Current
                            If Index = 6 Then L1nom = Temp
                            If Index = 7 Then L1Tolerance = Temp
                            If Index = 8 Then TCnom = Temp
                            If Index = 9 Then Wnom = Temp
                            If Index = 10 Then WTolerance = Temp
                            If Index = 11 Then Amax = Temp
                            If Index = 12 Then Bmax = Temp
                            If Index = 13 Then Hmax = Temp
                        End If
                    End If
                Loop
                ExtractError = False
            Catch ClassError
                ' Earlier assignments remain in the shared fields when a later field fails, and
                ' txtComponent may already hold the decrypted text.
                ExtractError = True
            End Try
        End Sub

        ''' <summary>
        ''' Reads the process string written by CalculateIPC. A parse failure sets ExtractError.
        ''' Missing trailing fields keep their prior values, and extra fields are
        ''' ignored.
        ''' </summary>
        Public Shared Sub ExtractProcess()

            ' Any runtime error from here on jumps to the handler, including a Nothing txtProcess
            ' at Split.
            On Error GoTo ProcessExtractError
            ExtractError = False

            Dim enumScratchArray As IEnumerator
            Dim scratchArray() As String
            Dim scratch As String
            Dim ProcessString As String
            Dim Index As Integer
            Dim Temp As Double

            'Find Process from Process string
            ProcessString = txtProcess
            scratchArray = ProcessString.Split(";")
            enumScratchArray = scratchArray.GetEnumerator
            Index = 0
            Do While enumScratchArray.MoveNext
                Index = Index + 1
                scratch = enumScratchArray.Current.ToString
                If Index = 1 Then
                    UseMySettings = scratch
                ElseIf Index = 2 Then
                    Environment = scratch
                Else
                    ' Every field from the third onward goes through this conversion whether or
                    ' not an index below assigns it, so a non-numeric field at any later position
                    ' jumps to the handler.
                    Temp = Math.Round(MainForm1.ConvFactor_u2mm * scratch, 3)
                    If Index = 3 Then FabTol = Temp
                    If Index = 4 Then AsyTol = Temp
                    If Index = 5 Then ZGrnd = Temp
                    If Index = 6 Then Xrnd = Temp
                    If Index = 7 Then MinG = Temp
                    If Index = 8 Then MinGx = Temp
                    If Index = 9 Then CYExcess = Temp
                    If Index = 10 Then OutsideGoal = Temp
                    If Index = 11 Then InsideGoal = Temp
                    If Index = 12 Then SideGoal = Temp
                End If
            Loop
            Exit Sub

ProcessExtractError:
            ' The handler sets the flag and the routine then ends; fields already assigned keep
            ' their new values.
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Reads the land string and writes differences to txtSelfAudit. Only a string of exactly
        ''' seven fields is compared; any other field count and parse errors set ExtractError.
        ''' </summary>
        Public Shared Sub ExtractLand()

            Dim Temp As Double
            Dim V2p As Double
            Dim V1p As Double
            Dim Xp As Double
            Dim Y1p As Double
            Dim C1p As Double

            ' Conversion errors and a wrong field count both reach the same handler.
            On Error GoTo LandExtractError
            ExtractError = False

            Dim scratch As String
            Dim LandString As String
            Dim Index As Integer
            Dim enumScratchArray As IEnumerator
            Dim scratchArray() As String

            'Find land from Land string
            LandString = txtLand
            scratchArray = LandString.Split(";")
            enumScratchArray = scratchArray.GetEnumerator
            Index = 0
            Do While enumScratchArray.MoveNext
                Index = Index + 1
                scratch = enumScratchArray.Current.ToString
                If Index = 1 Then
                    SWVersion = scratch
                ElseIf Index = 2 Then
                    BuildDate = scratch
                Else
                    ' Stored values are whole user units, so each one here is a round trip of the
                    ' calculated value through ConvFactor_mm2u, integer formatting and
                    ' ConvFactor_u2mm with three-decimal rounding.
                    Temp = Math.Round(MainForm1.ConvFactor_u2mm * scratch, 3)
                    If Index = 3 Then
                        C1p = Temp
                    End If
                    If Index = 4 Then
                        Y1p = Temp
                    End If
                    If Index = 5 Then
                        Xp = Temp
                    End If
                    If Index = 6 Then
                        V1p = Temp
                    End If
                    If Index = 7 Then
                        V2p = Temp
                    End If
                End If
            Loop
            txtSelfAudit = ""
            ' txtSelfAudit is cleared first, so a string without exactly seven fields leaves it
            ' empty as well as setting ExtractError.
            If Index <> 7 Then GoTo LandExtractError
            ' Comparisons use exact Double equality, and each mismatch adds one line showing both
            ' values with two decimals.
            If C1 <> C1p Then _
            txtSelfAudit = txtSelfAudit & "Original C1 = " & C1p.ToString("0.00") & vbTab & "Calculated C1 = " & C1.ToString("0.00") & vbCrLf
            If Y1 <> Y1p Then _
            txtSelfAudit = txtSelfAudit & "Original Y1 = " & Y1p.ToString("0.00") & vbTab & "Calculated Y1 = " & Y1.ToString("0.00") & vbCrLf
            If X1 <> Xp Then _
            txtSelfAudit = txtSelfAudit & "Original X1 = " & Xp.ToString("0.00") & vbTab & "Calculated X1 = " & X1.ToString("0.00") & vbCrLf
            If V1 <> V1p Then _
            txtSelfAudit = txtSelfAudit & "Original V1 = " & V1p.ToString("0.00") & vbTab & "Calculated V1 = " & V1.ToString("0.00") & vbCrLf
            If V2 <> V2p Then _
            txtSelfAudit = txtSelfAudit & "Original V2 = " & V2p.ToString("0.00") & vbTab & "Calculated V2 = " & V2.ToString("0.00") & vbCrLf
            Exit Sub

LandExtractError:
            ExtractError = True
            On Error Resume Next
        End Sub
    End Class
End Module

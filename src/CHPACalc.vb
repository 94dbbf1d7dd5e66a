' Computes a land pattern for a chip array component from shared dimension and process fields,
' lays out its pad coordinates, and serializes inputs and results into semicolon strings for the
' wizard. Companion routines parse those strings back and audit them. Callers fill the shared
' fields, either directly or through ExtractCHPAPart and ExtractProcess, and then call
' CalculateIPC. CalculateIPC writes land sizes, pad arrays, outline choices and the land name into
' the same shared fields and into Wizard. VerifyCHPA compares the process fields with a reference
' table on MainForm1 and, through ExtractLand, compares stored C1, V1 and V2 with the values from
' the last CalculateIPC run. Every member is Shared, so all callers work on one set of state.
Option Strict Off
Option Explicit On
Module ModuleCHPACalc

    Public Class CHPACalc

        '********************  PROPERTY VARIABLES  ********************
        Public Shared CalculateError As Boolean

        ' LandPrefix is used as the prefix to the land name
        Public Shared Pitch As Double
        ''' <summary>
        ''' Set from MainForm1.UseCalculator at the start of CalculateIPC and written as the first
        ''' field of the component string; ExtractCHPAPart accepts a string only when that first
        ''' field reads "CHPA".
        ''' </summary>
        Public Shared Type As String
        ''' <summary>
        ''' CalculateIPC rewrites this from its first three letters (CAP, IND or RES become CAPCA,
        ''' INDCA or RESCA) and later appends a layout suffix, so after a run it holds the full
        ''' prefix that starts LandName; a prefix with none of those starts is kept and suffixed as
        ''' is.
        ''' </summary>
        Public Shared LandPrefix As String
        ''' <summary>
        ''' A value of "T" makes VerifyCHPA read reference columns 7 to 13, and any other value
        ''' reads columns 26 to 32; it is also the first field of the process string.
        ''' </summary>
        Public Shared UseMySettings As String
        Public Shared strFamily As String
        ''' <summary>
        ''' Set together with LandPrefix and strFamily from the prefix and passed on as
        ''' Wizard.W_LogicFamily.
        ''' </summary>
        Public Shared LogicFamily As String

        ''' <summary>
        ''' PinsA counts pads in each of the top and bottom rows and may be zero, which selects the
        ''' two-column layout; PinsB counts pads in each of the left and right columns.
        ''' </summary>
        Public Shared PinsA As Integer
        Public Shared PinsB As Integer
        ''' <summary>
        ''' CalculateIPC recomputes this as 2 * PinsA + 2 * PinsB, replacing any value read by
        ''' ExtractCHPAPart.
        ''' </summary>
        Public Shared PinsTotal As Integer
        Public Shared pin1A As Integer = 1

        ''' <summary>
        ''' Component dimensions in millimetres: the 1 set sizes the left and right columns along x,
        ''' the 2 set sizes the top and bottom rows along y. For L, T and W only min and max are
        ''' inputs; CalculateIPC derives the nom values and overwrites all S values from
        ''' Utilities.CalculateS.
        ''' </summary>
        Public Shared L1min As Double, L1nom As Double, L1max As Double
        Public Shared L2min As Double, L2max As Double, L2nom As Double
        Public Shared S1min As Double, S1nom As Double, S1max As Double
        Public Shared S2min As Double, S2nom As Double, S2max As Double
        Public Shared T1min As Double, T1nom As Double, T1max As Double
        Public Shared T2min As Double, T2nom As Double, T2max As Double
        Public Shared W1min As Double, W1nom As Double, W1max As Double
        Public Shared W2min As Double, W2nom As Double, W2max As Double
        Public Shared Hmax As Double

        ''' <summary>
        ''' Rounding grids: Xrnd for pad widths X and lengths Y, ZGrnd for the centre distances C
        ''' and for each step of the corner clearance loop.
        ''' </summary>
        Public Shared Xrnd As Double
        Public Shared ZGrnd As Double
        ''' <summary>
        ''' Outer span Z and inner gap G of the opposing pad pairs; after rounding, CalculateIPC
        ''' resets them to C + Y and C - Y.
        ''' </summary>
        Public Shared Z1max As Double, Z2max As Double
        Public Shared G1min As Double, G2min As Double
        ''' <summary>
        ''' Fabrication and assembly tolerances; CalculateIPC doubles each and combines them with a
        ''' dimension range by root sum of squares.
        ''' </summary>
        Public Shared FabTol As Double, AsyTol As Double
        ''' <summary>
        ''' MinG is the floor for G1min and G2min, MinGx caps X1 at Pitch - MinGx, and MinGy is the
        ''' least corner clearance between a column and a row in the quad layout.
        ''' </summary>
        Public Shared MinG As Double, MinGx As Double, MinGy As Double
        ''' <summary>
        ''' Added on both sides of an extent before rounding up to 0.1 to give V1 and V2.
        ''' </summary>
        Public Shared CYExcess As Double
        Public Shared Process() As Double
        Public Shared SideEven As Boolean

        ''' <summary>
        ''' Edge-to-edge span of a top row (A) and a left column (B) along the pitch direction:
        ''' Pitch * (pins - 1) plus one pad width, with 2 * Extra added in the 2X dual case.
        ''' </summary>
        Public Shared PadExtentsA As Double
        Public Shared PadExtentsB As Double
        ''' <summary>
        ''' Pad count that sizes PadLocation, PadRotation and DrawPinNumber; indices run from 1 to
        ''' PadArray and element 0 is never set.
        ''' </summary>
        Public Shared PadArray As Integer

        ''' <summary>
        ''' CalculateIPC branches on "4V" and "2X"; the land suffix is F for "2F", V for "2V" or
        ''' "4V", and X followed by E or S for "2X".
        ''' </summary>
        Public Shared PinLayoutType As String

        'PadLocation:    First index = x (0) and y (1)
        '                Second index = pad number starting at 1
        Public Shared PadLocation(,) As Double = New Double(1, 1) {}
        ''' <summary>
        ''' Index 0 is x and index 1 is y of the assembly dot that CalculateIPC places next to pad
        ''' 1.
        ''' </summary>
        Public Shared PostAssyDotLocation() As Double = New Double(1) {}
        ''' <summary>
        ''' Per-pad rotation in degrees: 90 for pads in the top and bottom rows, 0 for pads in the
        ''' side columns.
        ''' </summary>
        Public Shared PadRotation() As Integer
        ''' <summary>
        ''' Marks which pads get a number drawn: pin 1, the last pin, and the pads at the ends of
        ''' each row or column as set in CalculateIPC.
        ''' </summary>
        Public Shared DrawPinNumber() As Boolean
        ''' <summary>
        ''' ToeGoal, HeelGoal and SideGoal are process inputs read from the process string; the Min
        ''' and Max values are results CalculateIPC derives from the rounded land.
        ''' </summary>
        Public Shared ToeGoal As Double, toeMin As Double, toeMax As Double, toeol As Double
        ''' <summary>
        ''' "M", "N" or "L" chooses the reference goal columns in VerifyCHPA, and any other value
        ''' uses columns 3 to 6; it also ends LandName.
        ''' </summary>
        Public Shared Environment As String
        Public Shared HeelGoal As Double, HeelMin As Double, HeelMax As Double, HeelTol As Double
        Public Shared SideGoal As Double, SideMin As Double, SideMax As Double, SideTol As Double
        Public Shared RMSTol As Double
        ''' <summary>
        ''' X is the pad width across the pitch, Y the pad length, and C the centre-to-centre
        ''' distance between opposing pads; 1 refers to the left and right columns and 2 to the top
        ''' and bottom rows.
        ''' </summary>
        Public Shared X1 As Double, X2 As Double, Y1 As Double, Y2 As Double, C1 As Double, C2 As Double
        ''' <summary>
        ''' Silkscreen outline sizes, which CalculateIPC picks case by case, sometimes from the body
        ''' size and sometimes from the inner pad gap.
        ''' </summary>
        Public Shared R1 As Double, R2 As Double

        ''' <summary>
        ''' Courtyard sizes, each rounded up to 0.1.
        ''' </summary>
        Public Shared V1 As Double, V2 As Double

        ''' <summary>
        ''' Equals Pitch, except in the 2X layout with fewer than four column pads, where it becomes
        ''' the centre distance between pin 1 and pin PinsB.
        ''' </summary>
        Public Shared pitchE As Double
        ''' <summary>
        ''' Gap figures formatted to two decimals; strGYmin is "N/A" when PinsA is zero.
        ''' </summary>
        Public Shared strGmin As String, strGXmin As String, strGYmin As String
        Public Shared LandName As String
        ''' <summary>
        ''' Set when CalculateIPC overrode a goal: TrimHeel when a G value was raised to MinG or
        ''' widened by the clearance loop, and TrimSide when X1 was cut to Pitch - MinGx.
        ''' </summary>
        Public Shared TrimHeel As Boolean, TrimSide As Boolean
        Public Shared DrawSilk As Boolean, DrawR1 As Boolean
        Public Shared SSPolarity As String
        ''' <summary>
        ''' Count of silkscreen segments chosen by the outline cases; the paths that clear DrawSilk
        ''' leave it unchanged.
        ''' </summary>
        Public Shared NumberOfSegments As Integer
        ''' <summary>
        ''' Shared scratch value fed to the Utilities rounding calls; it keeps only the last value
        ''' rounded.
        ''' </summary>
        Public Shared ValueToRound As Double

        Public Shared OrderError As Boolean
        Public Shared SequentialError As Boolean
        Public Shared FatalError As Boolean
        ''' <summary>
        ''' Each Extract routine sets this to report its own outcome, so it must be read right after
        ''' the call.
        ''' </summary>
        Public Shared ExtractError As Boolean

        ''' <summary>
        ''' Serialized strings: ExtractCHPAPart decrypts txtComponent in place, ExtractProcess
        ''' parses txtProcess, and ExtractLand parses txtLand.
        ''' </summary>
        Public Shared txtComponent As String, txtProcess As String, txtLand As String
        Public Shared SWVersion As String, BuildDate As String
        ''' <summary>
        ''' Lines describing C1, V1 and V2 mismatches, built by ExtractLand and empty when all three
        ''' match.
        ''' </summary>
        Public Shared txtSelfAudit As String

        '********************  END PROPERTY VARIABLES  ********************

        '********************  PUBLIC SHARED METHOD  ********************
        Public Shared Sub CalculateIPC()

            Dim TypeA As String, TypeB As String, TypeC As String, TypeD As String
            Dim Px1min, Py1min As Double
            Dim rangeL1, rangeL2, rangeT1, rangeT2, rangeS1, rangeS2 As Double
            Dim PropA As String
            ' The Type and Prop strings hold values scaled by MainForm1.ConvFactor_mm2u and
            ' formatted as whole numbers; several Prop variables are reused later for process and
            ' land fields.
            Dim PropO As String, PropP As String, PropQ As String, PropR As String
            Dim PropS As String, PropT As String, PropU As String, PropV As String, PropW As String, PropX As String
            Dim PropY As String, PropZ As String, PropAE As String
            Dim PropAF As String, PropAG As String, PropAH As String, PropAI As String
            Dim ComponentParm As String
            Dim Description As String
            Dim sideA As Double, sideB As Double, sideX As Double, sideY As Double
            Dim sideA2 As Double, sideB2 As Double
            Dim W1Extra As Double, W2Extra As Double, Extra As Double, XLimit As Double
            Dim strSB As String, strTA As String, strTB As String, strHM As String
            Dim topPin As Integer, bottomPin As Integer, pinCount As Integer
            Dim leftPin As Integer, rightPin As Integer
            Dim ZextentC2 As Double

            Type = MainForm1.UseCalculator
            TypeA = PinsA.ToString("0")
            TypeB = PinsB.ToString("0")
            PinsTotal = 2 * PinsA + 2 * PinsB
            TypeC = PinsTotal.ToString("0")
            ' Inputs are scaled before any of them is changed below, so the component string
            ' records W1min and W1max as given, not as the 2X rule rewrites them.
            TypeD = (MainForm1.ConvFactor_mm2u * Pitch).ToString("0")
            PropQ = (MainForm1.ConvFactor_mm2u * L1min).ToString("0")
            PropP = (MainForm1.ConvFactor_mm2u * L1max).ToString("0")
            PropS = (MainForm1.ConvFactor_mm2u * L2min).ToString("0")
            PropR = (MainForm1.ConvFactor_mm2u * L2max).ToString("0")
            PropT = (MainForm1.ConvFactor_mm2u * S1min).ToString("0")
            PropU = (MainForm1.ConvFactor_mm2u * S1max).ToString("0")
            PropV = (MainForm1.ConvFactor_mm2u * S2min).ToString("0")
            PropW = (MainForm1.ConvFactor_mm2u * S2max).ToString("0")
            PropX = (MainForm1.ConvFactor_mm2u * T1min).ToString("0")
            PropY = (MainForm1.ConvFactor_mm2u * T1max).ToString("0")
            PropZ = (MainForm1.ConvFactor_mm2u * W1min).ToString("0")
            PropAE = (MainForm1.ConvFactor_mm2u * W1max).ToString("0")
            PropAF = (MainForm1.ConvFactor_mm2u * T2min).ToString("0")
            PropAG = (MainForm1.ConvFactor_mm2u * T2max).ToString("0")
            PropAH = (MainForm1.ConvFactor_mm2u * W2min).ToString("0")
            PropAI = (MainForm1.ConvFactor_mm2u * W2max).ToString("0")
            PropO = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")
            ' The width spreads are taken before the 2X rule can overwrite W1min and W1max, so
            ' W1nom and sideY still use the original W1 spread.
            W1Extra = W1max - W1min
            W2Extra = W2max - W2min

            W2nom = (W2min + W2max) / 2

            ' Utilities.CalculateS reports through shared fields, so each result is copied right
            ' away, before the second call for the 2 dimensions overwrites them.
            Utilities.CalculateS(L1min, L1max, T1min, T1max)
            S1min = Utilities.Smin
            S1max = Utilities.Smax
            rangeS1 = Utilities.Srange
            S1nom = Utilities.Snom
            L1nom = Utilities.Lnom
            rangeL1 = Utilities.Lrange
            T1nom = Utilities.Tnom
            rangeT1 = Utilities.Trange
            Utilities.CalculateS(L2min, L2max, T2min, T2max)
            S2min = Utilities.Smin
            S2max = Utilities.Smax
            rangeS2 = Utilities.Srange
            S2nom = Utilities.Snom
            L2nom = Utilities.Lnom
            rangeL2 = Utilities.Lrange
            T2nom = Utilities.Tnom
            rangeT2 = Utilities.Trange

            ' In the 2X layout with two pads per column, W1 is derived from W2. For example, Pitch
            ' 0.5 with W2min 0.4 and W2max 0.5 gives W2nom 0.45, above 0.33, so L1min 1.0 yields
            ' W1min = 0.5 - (1.0 - 0.8) = 0.3; otherwise W1 simply copies W2.
            If PinLayoutType = "2X" And PinsB = 2 Then
                If W2nom > 0.66 * Pitch Then
                    W1min = Pitch - (L1min - 2 * W2min)
                    W1max = Pitch - (L1max - 2 * W2max)
                Else
                    W1min = W2min
                    W1max = W2max
                End If
            End If
            ' Uses the spread saved before the 2X rule, so after that rule W1nom need not lie
            ' midway between the new W1min and W1max.
            W1nom = W1min + 0.5 * W1Extra

            ' Calculate the land width and length dimensions
            If LandPrefix.StartsWith("CAP") Then
                LogicFamily = "CAP"
                LandPrefix = "CAPCA"
                strFamily = "Capacitor,Chip Array"
            ElseIf LandPrefix.StartsWith("IND") Then
                LogicFamily = "IND"
                LandPrefix = "INDCA"
                strFamily = "Inductor,Chip Array"
            ElseIf LandPrefix.StartsWith("RES") Then
                LogicFamily = "RES"
                LandPrefix = "RESCA"
                strFamily = "Resistor,Chip Array"
            End If
            ' For example, "Resistor,Chip Array" with Pitch 0.5 becomes "Resistor,Chip Array,0.5mm
            ' pitch".
            strFamily = strFamily & "," & Pitch & "mm pitch"

            Wizard.W_strPadShape = "RF"

            ' Calculate the land length and width dimensions
            sideA = Math.Sqrt(Math.Pow(rangeL1, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
            sideB = Math.Sqrt(Math.Pow(rangeS1, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
            sideY = Math.Sqrt(Math.Pow(W1Extra, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
            ' The outer span grows by both toe goals plus its tolerance term, and the inner gap
            ' shrinks by both heel goals and its term but is never left below MinG.
            Z1max = L1min + 2 * ToeGoal + sideA
            G1min = S1max - 2 * HeelGoal - sideB
            TrimHeel = False
            If G1min < MinG Then
                G1min = MinG
                TrimHeel = True
            End If
            ' The width adds both side goals and the width tolerance term, then snaps to the Xrnd
            ' grid.
            ValueToRound = W1min + 2 * SideGoal + sideY
            X1 = Utilities.Round(ValueToRound, Xrnd)
            TrimSide = False
            ' With Pitch 0.5 and MinGx 0.1, XLimit is 0.4, so an X1 of 0.42 is replaced by 0.4
            ' passed through RoundDown on the Xrnd grid; a single pad per column is never trimmed.
            XLimit = Pitch - MinGx
            If PinsB > 1 And XLimit < X1 Then    'MinGx is a minimum distance between any pair of pads
                'that are "Pitch" apart.  If X1 > Pitch - MinGx then trim X1 to minimize encroachment
                ValueToRound = XLimit
                X1 = Utilities.RoundDown(ValueToRound, Xrnd)
                TrimSide = True
            End If
            ' For example, PinsB 4, Pitch 0.5 and X1 0.3 give 1.8, the distance from the outer
            ' edge of the first pad to that of the last.
            PadExtentsB = Pitch * (PinsB - 1) + X1

            ' Quad layout: the rows get their own Z, G and X from the 2 dimensions in the same way
            ' as the columns above, except that X2 is not capped by MinGx.
            If PinsA > 0 Then
                sideA2 = Math.Sqrt(Math.Pow(rangeL2, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
                sideB2 = Math.Sqrt(Math.Pow(rangeS2, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
                sideX = Math.Sqrt(Math.Pow(W2Extra, 2) + Math.Pow(2 * FabTol, 2) + Math.Pow(2 * AsyTol, 2))
                Z2max = L2min + 2 * ToeGoal + sideA2
                G2min = S2max - 2 * HeelGoal - sideB2
                If G2min < MinG Then
                    G2min = MinG
                    TrimHeel = True
                End If
                ValueToRound = W2min + 2 * SideGoal + sideX
                X2 = Utilities.Round(ValueToRound, Xrnd)
                PadExtentsA = Pitch * (PinsA - 1) + X2

                '    Check to see if C2 needs to be pushed back for space between pads

                Dim xx1, xx2, zz1, zz2, dXX, dZZ, ClearY As Double
                Dim Xnull As Boolean

                ' The xx values are the row and column half spans plus MinGy, and the zz values
                ' are the inner half gaps. A column edge at x = zz1 clears the rows when zz1
                ' exceeds xx1; when both zz values pass the half spans, the clearance is the
                ' diagonal corner-to-corner distance.
                xx1 = PadExtentsA / 2 + MinGy
                xx2 = PadExtentsB / 2 + MinGy

                zz1 = G1min / 2
                zz2 = G2min / 2

                ' If one side already sits beyond the other's ends by MinGy, the clearance is read
                ' off directly: diagonal when the other side also clears, otherwise the straight
                ' distance. The ElseIf runs the same test with the roles swapped.
                If zz1 > xx1 Then
                    If zz2 > (PadExtentsB / 2) Then
                        dXX = zz1 - (PadExtentsA / 2)
                        dZZ = zz2 - (PadExtentsB / 2)
                        ClearY = Math.Sqrt(Math.Pow(dXX, 2) + Math.Pow(dZZ, 2))
                    Else
                        ClearY = zz1 - (PadExtentsA / 2)
                    End If
                ElseIf zz2 > xx2 Then
                    If zz1 > (PadExtentsA / 2) Then
                        dXX = zz1 - (PadExtentsA / 2)
                        dZZ = zz2 - (PadExtentsB / 2)
                        ClearY = Math.Sqrt(Math.Pow(dXX, 2) + Math.Pow(dZZ, 2))
                    Else
                        ClearY = zz2 - (PadExtentsB / 2)
                    End If
                Else
                    ' Otherwise both half gaps grow by ZGrnd/2 per pass until a case gives enough
                    ' room, so progress relies on ZGrnd being positive. Example: both PadExtents
                    ' 1.8, MinGy 0.2, both G values 1.0 and ZGrnd 0.1. zz starts at 0.5; the
                    ' diagonal case first applies near 0.95 with ClearY ≈ 0.07, and the loop ends
                    ' near 1.05 with ClearY ≈ 0.21, giving G about 2.1.
                    Xnull = False
                    Do Until Xnull = True
                        If zz1 > xx1 And Not (zz2 > (PadExtentsB / 2)) Then
                            ClearY = zz1 - (PadExtentsA / 2)
                            Xnull = True
                        ElseIf zz2 > xx2 And Not (zz1 > (PadExtentsA / 2)) Then
                            ClearY = zz2 - (PadExtentsB / 2)
                            Xnull = True
                        ElseIf zz1 > (PadExtentsA / 2) And zz2 > (PadExtentsB / 2) Then
                            dXX = zz1 - (PadExtentsA / 2)
                            dZZ = zz2 - (PadExtentsB / 2)
                            ClearY = Math.Sqrt(Math.Pow(dXX, 2) + Math.Pow(dZZ, 2))
                            ' Diagonal room below MinGy keeps the loop going.
                            If ClearY < MinGy Then
                            Else
                                Xnull = True
                            End If
                        End If
                        If Xnull = False Then
                            zz1 = zz1 + ZGrnd / 2
                            zz2 = zz2 + ZGrnd / 2
                            TrimHeel = True
                        End If
                    Loop
                    ' The grown half gaps are written back only on this path; the two direct paths
                    ' keep G1min and G2min as computed.
                    G1min = zz1 * 2
                    G2min = zz2 * 2
                End If
                strGYmin = ClearY.ToString("0.00")

                ' Y2 and C2 are rounded on separate grids, and Z2max and G2min are then rebuilt so
                ' that Z = C + Y and G = C - Y hold for the rounded pad; for example, Z2max 2.6
                ' and G2min 1.0 give Y2 0.8 and C2 1.8 before rounding.
                ValueToRound = (Z2max - G2min) / 2
                Y2 = Utilities.Round(ValueToRound, Xrnd)

                ValueToRound = (Z2max + G2min) / 2
                C2 = Utilities.Round(ValueToRound, ZGrnd)
                Z2max = C2 + Y2
                G2min = C2 - Y2
                ' Courtyard: the outer span plus CYExcess on each side, rounded up to 0.1.
                ValueToRound = Z2max + 2 * CYExcess
                V2 = Utilities.RoundUp(ValueToRound, 0.1)
            Else    '  Do PinsA = 0
                ' Dual layout: there are no rows, so the row sizes are zero and V2 is taken from
                ' the column length instead.
                strGYmin = "N/A"
                X2 = 0
                Y2 = 0
                C2 = 0
                ' In 2X the end pads of each column are sized by X2 from W2, while the inner pads
                ' keep X1; Extra is half the width difference and pushes the end pads outward.
                ' Example: X1 0.3, X2 0.5, Pitch 0.5 and PinsB 4 give Extra 0.1 and PadExtentsB =
                ' 1.5 + 0.2 + 0.5 = 2.2, matching end pads centred at ±0.85.
                If PinLayoutType = "2X" Then
                    ValueToRound = W2min + 2 * SideGoal + sideY
                    X2 = Utilities.Round(ValueToRound, Xrnd)
                    ' With two pads per column, Extra is kept only when W2nom exceeds 0.66 *
                    ' Pitch, the same test that derived W1 from W2 above; otherwise W1 already
                    ' equals W2.
                    If PinsB = 2 Then
                        If W2nom > 0.66 * Pitch Then
                            ValueToRound = (X2 - X1) / 2
                            Extra = Utilities.Round(ValueToRound, 0.005)
                        Else
                            Extra = 0
                        End If
                    Else
                        ValueToRound = (X2 - X1) / 2
                        Extra = Utilities.Round(ValueToRound, 0.005)
                    End If
                    PadExtentsB = Pitch * (PinsB - 1) + 2 * Extra + X2
                Else
                    Extra = 0
                End If
                ' V2 spans the longer of the body length L2max and the pad column, plus CYExcess
                ' on each side, rounded up to 0.1.
                If L2max > PadExtentsB Then
                    ValueToRound = L2max + 2 * CYExcess
                Else
                    ValueToRound = PadExtentsB + 2 * CYExcess
                End If
                V2 = Utilities.RoundUp(ValueToRound, 0.1)
            End If

            ' Same rounding and rebuild as for C2 and Y2, applied to the columns.
            ValueToRound = (Z1max - G1min) / 2
            Y1 = Utilities.Round(ValueToRound, Xrnd)
            ValueToRound = (Z1max + G1min) / 2
            C1 = Utilities.Round(ValueToRound, ZGrnd)
            Z1max = C1 + Y1
            G1min = C1 - Y1
            ValueToRound = Z1max + 2 * CYExcess
            V1 = Utilities.RoundUp(ValueToRound, 0.1)

            ' Achieved fillets from the rounded land. If rounding left Z1max unchanged, toeMin
            ' equals ToeGoal; HeelMin equals HeelGoal unless G1min was raised or widened; SideMin
            ' equals SideGoal unless X1 moved. Each Max adds half the matching tolerance term.
            toeMin = (C1 + Y1 - (L1min + sideA)) / 2
            toeMax = toeMin + sideA / 2
            HeelMin = (S1max - sideB - ((C1 - Y1))) / 2
            HeelMax = HeelMin + sideB / 2
            SideMin = (X1 - (W1min + sideY)) / 2
            SideMax = SideMin + sideY / 2

            ' Begin naming of the land
            Pitch = System.Math.Round(Pitch, 3)
            ' Subtracting 0.001 before rounding moves exact halfway cases down, so Pitch 0.635
            ' gives 63.4 and "63P" rather than 64. The other parts are in hundredths of a
            ' millimetre; for example, L1nom 3.2 gives "320".
            strTA = Math.Round(100 * (Pitch - 0.001), 0).ToString("0") & "P"
            strTB = Math.Round(100 * L1nom, 0).ToString("0")
            strSB = Math.Round(100 * L2nom, 0).ToString("0")
            strHM = Math.Round(100 * (Hmax), 0).ToString("0")

            '    Precalculate all the land pad locations and rotations for later use in graphics, Gerber, and dxf outputs
            '    If PinsA and PinsB are both greater than zero, then we have a quad output
            '    If PinsA is 0, then we have a dual output.
            PadArray = 2 * PinsA + 2 * PinsB
            ' ReDim discards earlier contents, so each run starts with all locations zero, all
            ' rotations zero and all DrawPinNumber flags False.
            ReDim PadLocation(1, PadArray)
            ReDim PadRotation(PadArray)
            ReDim DrawPinNumber(PadArray)
            'For a 1 or 2 row array we only draw the pin number for the first and last land
            DrawPinNumber(1) = True
            DrawPinNumber(PinsTotal) = True
            ' Pins are numbered counter-clockwise. In the quad layouts pin 1 starts either the
            ' left column (non-4V) or the top row near its middle (4V).
            If PinsA > 0 Then
                Px1min = -Math.Round(((PinsA - 1) * Pitch / 2), 3)
                Py1min = Math.Round(C2 / 2, 3)

                ' Parity test: PinsA 3 gives Round(1.6) = 2 > 1.5, so odd; PinsA 4 gives
                ' Round(2.1) = 2, so even. For PinsA 4 and PinsB 2 (12 pads), the top row reads 2,
                ' 1, 12, 11 from the left, the left column 3, 4, the bottom row 5 to 8, and the
                ' right column 10, 9 from the top.
                If PinLayoutType = "4V" Then
                    ZextentC2 = Math.Round(PinsA / 2 + 0.1)
                    If ZextentC2 - (PinsA / 2) > 0 Then
                        SideEven = False
                    Else
                        SideEven = True
                    End If

                    If SideEven = False Then
                        topPin = CInt((PinsA + 1) / 2)
                    Else
                        topPin = CInt(PinsA / 2)
                    End If
                    pinCount = PinsA
                    bottomPin = topPin + PinsB + 1
                    leftPin = topPin + 1
                    rightPin = bottomPin + PinsA + PinsB - 1
                    DrawPinNumber(topPin) = True
                    DrawPinNumber(bottomPin) = True
                    ' The first pass walks the top row from its left end to pin 1 while the bottom
                    ' row counts up from bottomPin; each pair shares an x.
                    Do While topPin > 0
                        PadLocation(0, topPin) = Px1min
                        PadLocation(1, topPin) = Py1min
                        PadLocation(0, bottomPin) = Px1min
                        PadLocation(1, bottomPin) = -Py1min
                        PadRotation(topPin) = 90
                        PadRotation(bottomPin) = 90
                        topPin = topPin - 1
                        bottomPin = bottomPin + 1
                        Px1min = Math.Round(Px1min + Pitch, 3)
                        pinCount = pinCount - 1
                    Loop
                    ' The rest of the top row continues from the highest pin number downward.
                    topPin = PinsTotal
                    Do While pinCount > 0
                        PadLocation(0, topPin) = Px1min
                        PadLocation(1, topPin) = Py1min
                        PadLocation(0, bottomPin) = Px1min
                        PadLocation(1, bottomPin) = -Py1min
                        PadRotation(topPin) = 90
                        PadRotation(bottomPin) = 90
                        If pinCount = 1 Then
                            DrawPinNumber(topPin) = True
                            DrawPinNumber(bottomPin) = True
                        End If
                        topPin = topPin - 1
                        bottomPin = bottomPin + 1
                        Px1min = Math.Round(Px1min + Pitch, 3)
                        pinCount = pinCount - 1
                    Loop
                Else
                    ' Non-4V quad: the top row is numbered from PinsTotal down and the bottom row
                    ' from PinsB + 1 up, both left to right, leaving pins 1 to PinsB for the left
                    ' column. Example: PinsA 2 and PinsB 2 give top 8, 7, bottom 3, 4, left 1, 2
                    ' and right 6, 5 from the top.
                    pinCount = PinsA
                    topPin = PinsTotal
                    bottomPin = PinsB + 1
                    DrawPinNumber(topPin) = True
                    DrawPinNumber(bottomPin) = True

                    Do While pinCount > 0
                        PadLocation(0, topPin) = Px1min
                        PadLocation(1, topPin) = Py1min
                        PadLocation(0, bottomPin) = Px1min
                        PadLocation(1, bottomPin) = -Py1min
                        PadRotation(topPin) = 90
                        PadRotation(bottomPin) = 90
                        topPin = topPin - 1
                        bottomPin = bottomPin + 1
                        Px1min = Math.Round(Px1min + Pitch, 3)
                        pinCount = pinCount - 1
                    Loop
                    DrawPinNumber(topPin + 1) = True
                    DrawPinNumber(bottomPin - 1) = True
                    leftPin = 1
                    rightPin = PinsTotal - PinsA
                End If
            Else
                ' Dual layout: the left column runs from 1 to PinsB and the right column from
                ' PinsTotal downward, both top to bottom.
                leftPin = 1
                rightPin = PinsTotal
            End If

            '    leftPin is used to specify the pin counter going from left to right start = 1
            '    rightPin is used to specify the pin counter going from right to left - starts at the last pad for the quad component
            ZextentC2 = Math.Round(PinsB / 2 + 0.1)
            If ZextentC2 - (PinsB / 2) > 0 Then
                SideEven = False
            Else
                SideEven = True
            End If
            pinCount = PinsB
            ' Columns sit at x = ±C1/2 and start at y = (PinsB - 1) * Pitch / 2, stepping down by
            ' Pitch; each step is rounded to 3 decimals so positions stay on a 0.001 grid.
            Px1min = Math.Round(C1 / 2, 3)
            Py1min = Math.Round((PinsB - 1) * Pitch / 2, 3)
            DrawPinNumber(leftPin) = True
            DrawPinNumber(rightPin) = True
            Do While pinCount > 0
                PadLocation(0, leftPin) = -Px1min
                PadLocation(0, rightPin) = Px1min
                PadLocation(1, leftPin) = Py1min
                PadLocation(1, rightPin) = Py1min
                ' In 2X the first and last pads of each column move outward by Extra; with a
                ' single pad per column, only the upward shift applies.
                If pinCount = PinsB And PinLayoutType = "2X" Then
                    PadLocation(1, leftPin) = Py1min + Extra
                    PadLocation(1, rightPin) = Py1min + Extra
                ElseIf pinCount = 1 And PinLayoutType = "2X" Then
                    PadLocation(1, leftPin) = Py1min - Extra
                    PadLocation(1, rightPin) = Py1min - Extra
                End If

                PadRotation(leftPin) = 0
                PadRotation(rightPin) = 0
                leftPin = leftPin + 1
                rightPin = rightPin - 1
                Py1min = Math.Round(Py1min - Pitch, 3)
                pinCount = pinCount - 1
            Loop
            ' After the loop, leftPin and rightPin have stepped past the column ends, so the last
            ' pads written are marked by stepping back one.
            DrawPinNumber(leftPin - 1) = True
            DrawPinNumber(rightPin + 1) = True
            ' pitchE and strGXmin start as the plain pitch and gap. In 2X with two pads per column
            ' they are replaced using the shifted end pads: Pitch 0.5, Extra 0.1 and X2 0.5 give
            ' pitchE 0.7 and a gap of 0.2.
            pitchE = Pitch
            strGXmin = (Pitch - X1).ToString("0.00")
            If PinLayoutType = "2X" Then
                If PinsB < 4 Then
                    pitchE = Math.Abs(PadLocation(1, 1)) + Math.Abs(PadLocation(1, PinsB))
                    If PinsB = 2 Then
                        strGXmin = (pitchE - X2).ToString("0.00")
                    ElseIf PinsB = 3 Then
                        strGXmin = ((pitchE - X2 - X1) / 2).ToString("0.00")
                    End If
                End If
            End If

            ' 09/13/2005 - Determine the starting items for the component drawing,
            ' determine the outline box
            R1 = Math.Round(L1max, 1)
            R2 = Math.Round(L2max, 1)
            Wizard.W_L = L1max / 2
            Wizard.W_W = L2max / 2
            ' The default assembly text sizes are set unconditionally; the Wizard values follow
            ' them only when Wiz1_IO.UseDfltSettings is set.
            Wiz1_IO.dfltAssyTextH = 1.2
            Wiz1_IO.dfltAssyTextW = 0.12
            If Wiz1_IO.UseDfltSettings Then
                Wizard.AssyTextH = 1.2
                Wizard.AssyTextW = 0.12
            End If
            '    ZENVEREXComponent parameter
            ComponentParm = Type & ";" & LandPrefix & ";" & PinLayoutType & ";" & TypeD & ";" & TypeA & ";" & TypeB & ";" & TypeC & ";" &
                    PropQ & ";" & PropP & ";" & PropS & ";" & PropR & ";" & PropX & ";" & PropY & ";" &
                    PropZ & ";" & PropAE & ";" & PropAF & ";" & PropAG & ";" & PropAH & ";" & PropAI & ";" & PropO
            ' End ZENVEREXComponent parameter

            ' Description parameter
            Description = L1nom.ToString("0.00") & "mm L X " & L2nom.ToString("0.00") & "mm W X " & Hmax.ToString("0.00") & "mm H"
            ' Commas are replaced only in the size part, so a culture that writes 3,20 still
            ' yields 3.20, while the commas added with the pin counts stay.
            Description = Replace(Description, ",", ".")
            If PinsA > 0 Then
                Description = TypeC & " pin," & TypeA & " pin X " & TypeB & " pin, " & Description
            Else
                Description = TypeC & " pin," & Description
            End If
            'End Description parameter
            R1 = Math.Round(L1max, 1)

            ' Silkscreen outline: the first case whose margins fit wins. Each margin is a body
            ' size minus the pad span along the same axis, and C1 - Y1 is the inner gap G1min
            ' between the columns.
            DrawSilk = True
            If PinsA > 0 Then
                ' data sheet style outline
                If ((L1max - PadExtentsA) >= 0.9) And ((L2max - PadExtentsB) >= 0.9) Then
                    ' Case one
                    ' Draw 4 segments between land pattern and body outline
                    NumberOfSegments = 8
                    R1 = Math.Round(L1max, 1)
                    R2 = Math.Round(L2max, 1)
                ElseIf ((L1max - PadExtentsA) >= 1.2) And ((L2max - PadExtentsB) >= 0.6) Then
                    ' Case two
                    ' Draw 2 segments between land pattern and body outline
                    NumberOfSegments = 4
                    R1 = Math.Round(L1max, 1)
                    R2 = Math.Round(L2max, 1)
                Else
                    ' When the body margins are too small, the outline is taken from the inner gap
                    ' instead, or dropped when that gap is 0.6 or less.
                    If (C1 - Y1) > 0.6 Then
                        If ((C1 - Y1) > 1.2) And ((C2 - Y1) > 1.6) Then
                            ' Case four
                            ' Do not draw a segment between land pattern and body outline
                            R1 = Math.Round(C1 - Y1 - 0.9, 1)
                            R2 = Math.Round(C2 - Y1 - 0.9, 1)
                            NumberOfSegments = 0
                        Else
                            ' case five
                            ' Do not draw a segment between land pattern and body outline
                            DrawR1 = False
                            R2 = Math.Round(C2 - Y1 - 0.6, 1)
                            NumberOfSegments = 1
                        End If
                    Else
                        DrawSilk = False
                    End If
                End If
            Else
                'Do PinsA = 0
                DrawR1 = True
                R1 = Math.Round(L1max, 1)
                If ((L2max - PadExtentsB) >= 0.9) And (L1max > (C1 - Y1 - 0.8)) Then    ' Case three
                    NumberOfSegments = 6
                    R2 = Math.Round(L2max, 1)
                ElseIf ((L2max - PadExtentsB) >= 0.6) And (L1max > (C1 - Y1 - 0.8)) Then
                    ' Case six
                    NumberOfSegments = 2
                    ' This works out to L2max, unrounded unlike case three.
                    R2 = PadExtentsB + (L2max - PadExtentsB)
                ElseIf ((V2 - PadExtentsB) >= 0.6) And (L1max > (C1 - Y1 - 0.8)) Then
                    ' Case seven
                    NumberOfSegments = 2
                    R2 = PadExtentsB + 0.6
                Else
                    ' Case eight
                    ' Do not draw a segment between land pattern and body outline
                    DrawR1 = False
                    R2 = Math.Round(L2max, 1)
                    If (C1 - Y1) < 0.6 Then
                        DrawSilk = False
                    ElseIf (C1 - Y1) >= 1.2 Then
                        R1 = Math.Round(C1 - Y1 - 0.8, 1)
                        NumberOfSegments = 0
                    Else
                        NumberOfSegments = 1
                    End If
                End If
            End If

            ' In 4V the dot's x lies X1/2 + 0.55 left of pad 1, and its y is the larger of R2/2 +
            ' 0.55 and pin 2's y plus X1/2 + 0.55. In other layouts y is taken from pad 1, and x
            ' is whichever of -(R1/2) - 0.55 and pad 1's x - Y1/2 + 0.25 lies further left.
            If PinLayoutType = "4V" Then
                PostAssyDotLocation(0) = PadLocation(0, 1) - (X1 / 2) - 0.55
                Dim R2Length As Double = (R2 / 2) + 0.55
                Dim LandLength As Double = PadLocation(1, 2) + (X1 / 2) + 0.55
                If R2Length < LandLength Then
                    PostAssyDotLocation(1) = LandLength
                Else
                    PostAssyDotLocation(1) = R2Length
                End If
            Else
                If PinLayoutType = "2X" Then
                    PostAssyDotLocation(1) = PadLocation(1, 1) + X2 / 2 + 0.55
                Else
                    PostAssyDotLocation(1) = PadLocation(1, 1) + X1 / 2 + 0.55
                End If
                Dim R1Length As Double = -(R1 / 2) - 0.55
                Dim LandLength As Double = PadLocation(0, 1) - (Y1 / 2) + 0.25
                If R1Length < LandLength Then
                    PostAssyDotLocation(0) = R1Length
                Else
                    PostAssyDotLocation(0) = LandLength
                End If
            End If
            ' The suffix follows the layout; 2X adds E when both pad widths came out equal and S
            ' otherwise.
            If PinLayoutType = "2F" Then
                LandPrefix = LandPrefix & "F"
            ElseIf PinLayoutType = "2V" Or PinLayoutType = "4V" Then
                LandPrefix = LandPrefix & "V"
            ElseIf PinLayoutType = "2X" Then
                LandPrefix = LandPrefix & "X"
                If X1 = X2 Then LandPrefix &= "E" Else LandPrefix &= "S"
            End If
            ' For example, RESCA with layout 2V, Pitch 0.5, L1nom 3.2, L2nom 1.6, Hmax 0.6, 8 pins
            ' and Environment N gives RESCAV50P320X160X60-8N.
            LandName = LandPrefix & strTA & strTB & "X" & strSB & "X" & strHM & "-" & TypeC & Environment

            'Part two
            Wizard.Description = strFamily & ";" & Description
            ' Process settings are scaled to whole units and joined in the order ExtractProcess
            ' reads them: UseMySettings, Environment, FabTol, AsyTol, ZGrnd, Xrnd, MinG, MinGx,
            ' MinGy, CYExcess, ToeGoal, HeelGoal, SideGoal. The Prop variables lose their earlier
            ' component meanings here.
            PropA = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            PropS = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")                                    ' Asy Tol
            PropZ = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")                                                ' C Round
            PropY = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")                                               ' X Round
            PropT = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")                                   ' Min G
            PropU = (MainForm1.ConvFactor_mm2u * MinGx).ToString("0")
            PropV = (MainForm1.ConvFactor_mm2u * MinGy).ToString("0")
            PropX = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            PropQ = (MainForm1.ConvFactor_mm2u * ToeGoal).ToString("0")
            PropR = (MainForm1.ConvFactor_mm2u * HeelGoal).ToString("0")
            PropW = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")
            ' ZENVEREXProcess parameter
            PropP = UseMySettings & ";" & Environment & ";" & PropA & ";" & PropS & ";" & PropZ & ";" &
                    PropY & ";" & PropT & ";" & PropU & ";" & PropV & ";" & PropX & ";" & PropQ & ";" & PropR & ";" & PropW
            Wizard.ZENVEREXComponent = Replace(ComponentParm, ",", ".")
            Wizard.ZENVEREXProcess = Replace(PropP, ",", ".")

            ' Land results in whole units, joined after a version string and a date in the order
            ' ExtractLand reads them: C1, Y1, X1, C2, Y2, X2, V1, V2.
            PropR = (MainForm1.ConvFactor_mm2u * C1).ToString("0")                                      ' C1
            PropU = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")                                      ' Y1
            PropT = (MainForm1.ConvFactor_mm2u * X1).ToString("0")                                      ' X1
            PropS = (MainForm1.ConvFactor_mm2u * C2).ToString("0")                                      ' C2
            PropV = (MainForm1.ConvFactor_mm2u * Y2).ToString("0")                                      ' Y2
            PropW = (MainForm1.ConvFactor_mm2u * X2).ToString("0")                                      ' X2
            PropY = (MainForm1.ConvFactor_mm2u * V1).ToString("0")                                      ' V1
            PropZ = (MainForm1.ConvFactor_mm2u * V2).ToString("0")                                      ' V2

            ' ZENVEREX Land parameter
            PropO = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & Utilities.MakeDate() & ";" & PropR & ";" & PropU & ";" & PropT & ";" & PropS & ";" &
                      PropV & ";" & PropW & ";" & PropY & ";" & PropZ
            Wizard.ZENVEREXLand = PropO
            '  End ZENVEREX Land parameter

            ' Begin cell name parameter
            Wizard.W_Type = Type
            Wizard.W_LogicFamily = LogicFamily

            Wizard.Hmax = Hmax.ToString("0.00")
            ' Wizard takes half sizes for V, R and C, measured from the origin, and full sizes for
            ' the pad X and Y.
            Wizard.W_V1 = V1 / 2
            Wizard.W_V2 = V2 / 2
            Wizard.W_R1 = R1 / 2
            Wizard.W_R2 = R2 / 2

            Wizard.W_C1 = C1 / 2
            Wizard.W_C2 = C2 / 2
            Wizard.W_Y1 = Y1
            Wizard.W_X1 = X1
            Wizard.W_Y2 = Y2
            Wizard.W_X2 = X2
            Wizard.W_Pitch = Pitch
            Wizard.W_PinsA = PinsA
            Wizard.W_PinsB = PinsB
            Wizard.W_PinsTotal = PinsTotal

            ' Reached only when nothing above raised an exception.
            MainForm1.CalculationFailed = False
        End Sub

        ''' <summary>
        ''' Builds a report of differences between the current process settings and
        ''' MainForm1.refCHPAProc, then appends the land audit. The audit compares against C1, V1
        ''' and V2 as last set by CalculateIPC, so that call must come first for the audit to mean
        ''' anything.
        ''' </summary>
        Public Shared Function VerifyCHPA() As String
            Dim row As Integer
            row = 1
            ' Row 1 of the reference table applies to Pitch 0.8 and above, row 2 to smaller
            ' pitches.
            If Pitch < 0.8 Then row = 2

            Dim refFabTol As Double, refAsyTol As Double, refXrnd As Double, refZGrnd As Double
            Dim refMinG As Double, refMinGx As Double, refMinGy As Double
            ' These seven columns hold the tolerances, rounding grids and gaps in the order
            ' fetched; the two blocks differ only by UseMySettings.
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refCHPAProc(row, 7)
                refAsyTol = MainForm1.refCHPAProc(row, 8)
                refXrnd = MainForm1.refCHPAProc(row, 9)
                refZGrnd = MainForm1.refCHPAProc(row, 10)
                refMinG = MainForm1.refCHPAProc(row, 11)
                refMinGx = MainForm1.refCHPAProc(row, 12)
                refMinGy = MainForm1.refCHPAProc(row, 13)
            Else
                refFabTol = MainForm1.refCHPAProc(row, 26)
                refAsyTol = MainForm1.refCHPAProc(row, 27)
                refXrnd = MainForm1.refCHPAProc(row, 28)
                refZGrnd = MainForm1.refCHPAProc(row, 29)
                refMinG = MainForm1.refCHPAProc(row, 30)
                refMinGx = MainForm1.refCHPAProc(row, 31)
                refMinGy = MainForm1.refCHPAProc(row, 32)
            End If

            Dim sMessage As String
            ' Each MessageSetupDiff result is appended, so the report lists settings in this fixed
            ' order.
            sMessage = Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            sMessage &= Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAsyTol)
            sMessage &= Messages.MessageSetupDiff("C round", ZGrnd, refZGrnd)
            sMessage &= Messages.MessageSetupDiff("X/Y round", Xrnd, refXrnd)
            sMessage &= Messages.MessageSetupDiff("MinG", MinG, refMinG)
            sMessage &= Messages.MessageSetupDiff("MinGX", MinGx, refMinGx)
            sMessage &= Messages.MessageSetupDiff("MinGY", MinGy, refMinGy)

            Dim refToeGoal As Double, refHeelGoal As Double, refSideGoal As Double, refCYExcess As Double
            ' Currently, the code allows for either Nominal, Most or Least settings for ToeGoal, HeelGoal and SideGoal
            If Environment = "M" Then
                refToeGoal = MainForm1.refCHPAProc(row, 14)
                refHeelGoal = MainForm1.refCHPAProc(row, 15)
                refSideGoal = MainForm1.refCHPAProc(row, 16)
                refCYExcess = MainForm1.refCHPAProc(row, 17)
            ElseIf Environment = "N" Then
                refToeGoal = MainForm1.refCHPAProc(row, 18)
                refHeelGoal = MainForm1.refCHPAProc(row, 19)
                refSideGoal = MainForm1.refCHPAProc(row, 20)
                refCYExcess = MainForm1.refCHPAProc(row, 21)
            ElseIf Environment = "L" Then
                refToeGoal = MainForm1.refCHPAProc(row, 22)
                refHeelGoal = MainForm1.refCHPAProc(row, 23)
                refSideGoal = MainForm1.refCHPAProc(row, 24)
                refCYExcess = MainForm1.refCHPAProc(row, 25)
            Else
                refToeGoal = MainForm1.refCHPAProc(row, 3)
                refHeelGoal = MainForm1.refCHPAProc(row, 4)
                refSideGoal = MainForm1.refCHPAProc(row, 5)
                refCYExcess = MainForm1.refCHPAProc(row, 6)
            End If
            sMessage &= Messages.MessageSetupDiff("Toe Goal", ToeGoal, refToeGoal)
            sMessage &= Messages.MessageSetupDiff("Heel Goal", HeelGoal, refHeelGoal)
            sMessage &= Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            sMessage &= Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            ' A present land string is parsed and its mismatches appended; a parse failure or an
            ' empty string adds a fixed message instead, and the empty case also clears the
            ' version and date.
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand
                ExtractLand()
                If Not ExtractError Then
                    sMessage &= txtSelfAudit
                Else
                    sMessage &= Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                sMessage &= Messages.MessageVerifyMissingLand()
            End If
            Return sMessage
        End Function

        ''' <summary>
        ''' Decrypts txtComponent in place and loads the part fields. Any failure, including a wrong
        ''' field count or a first field other than "CHPA", sets ExtractError; a success clears it.
        ''' </summary>
        Public Shared Sub ExtractCHPAPart()
            Dim index As Integer = 0
            Dim total As Integer = 0
            Dim e1 As IEnumerator
            Dim strParms() As String
            Dim str1 As String
            Dim d1 As Double
            Try
                ' txtComponent is overwritten with the decrypted text, so its encrypted form is
                ' gone after this call.
                txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
                strParms = txtComponent.Split(";")
                ' The first pass only counts fields, so a wrong count is rejected before any
                ' shared field is touched.
                e1 = strParms.GetEnumerator
                While e1.MoveNext
                    total += 1
                End While
                If Not (total = 20 Or total = 21) Then Throw New ArgumentOutOfRangeException
                e1 = strParms.GetEnumerator
                While e1.MoveNext
                    index += 1
                    str1 = e1.Current.ToString
                    ' A 20-field string has no slot 4, so its fields from the fourth on shift up
                    ' by one: field 4 becomes index 5 (Pitch) and field 20 becomes index 21
                    ' (Hmax). In a 21-field string, slot 4 is read and ignored.
                    If index = 4 And total = 20 Then
                        index += 1
                    End If
                    If index = 1 Then
                        If Not str1 = "CHPA" Then Throw New ArgumentOutOfRangeException
                    ElseIf index = 2 Then
                        LandPrefix = str1
                    ElseIf index = 3 Then
                        PinLayoutType = str1
                    ElseIf index > 4 Then
                        ' All other parameters are dimensions
                        d1 = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(str1)), 3)
                        If index = 5 Then
                            Pitch = d1
                        ElseIf index = 6 Then
                            PinsA = CInt(str1)
                        ElseIf index = 7 Then
                            PinsB = CInt(str1)
                        ElseIf index = 8 Then
                            PinsTotal = CInt(str1)
                        ElseIf index = 9 Then
                            L1min = d1
                        ElseIf index = 10 Then
                            L1max = d1
                        ElseIf index = 11 Then
                            L2min = d1
                        ElseIf index = 12 Then
                            L2max = d1
                        ElseIf index = 13 Then
                            T1min = d1
                        ElseIf index = 14 Then
                            T1max = d1
                        ElseIf index = 15 Then
                            W1min = d1
                        ElseIf index = 16 Then
                            W1max = d1
                        ElseIf index = 17 Then
                            T2min = d1
                        ElseIf index = 18 Then
                            T2max = d1
                        ElseIf index = 19 Then
                            W2min = d1
                        ElseIf index = 20 Then
                            W2max = d1
                        ElseIf index = 21 Then
                            Hmax = d1
                        End If
                    End If
                End While
                ExtractError = False
            Catch ex As Exception
                ExtractError = True
            End Try
        End Sub

        ''' <summary>
        ''' Parses txtProcess, in the order CalculateIPC writes it, into the shared process
        ''' settings.
        ''' </summary>
        Public Shared Sub ExtractProcess()
            On Error GoTo FatalErrorHandler

            ' Fields past 13 are converted but ignored, and a short string leaves the later
            ' settings unchanged. On a conversion error the settings read so far stay set and
            ' ExtractError is raised.
            ExtractError = False

            Dim strParameters() As String
            strParameters = txtProcess.Split(";")
            Dim e1 As IEnumerator
            e1 = strParameters.GetEnumerator
            Dim k1 As String
            Dim d1 As Double
            Dim y As Integer = 0
            While e1.MoveNext
                y = y + 1
                k1 = e1.Current.ToString
                If y = 1 Then
                    UseMySettings = k1
                ElseIf y = 2 Then
                    Environment = k1
                Else
                    ' Each numeric field is a whole number of units, turned back into millimetres
                    ' with ConvFactor_u2mm and rounded to 3 decimals.
                    d1 = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(k1)), 3)
                    If (y = 3) Then FabTol = d1
                    If (y = 4) Then AsyTol = d1
                    If (y = 5) Then ZGrnd = d1
                    If (y = 6) Then Xrnd = d1
                    If (y = 7) Then MinG = d1
                    If (y = 8) Then MinGx = d1
                    If (y = 9) Then MinGy = d1
                    If (y = 10) Then CYExcess = d1
                    If (y = 11) Then ToeGoal = d1
                    If (y = 12) Then HeelGoal = d1
                    If (y = 13) Then SideGoal = d1
                End If
            End While
            Exit Sub

FatalErrorHandler:
            ExtractError = True
            On Error Resume Next
        End Sub

        ''' <summary>
        ''' Parses txtLand into a version, a date and eight land values, then compares only C1, V1
        ''' and V2 with the shared values from the last CalculateIPC run.
        ''' </summary>
        Public Shared Sub ExtractLand()
            Dim origC1 As Double, origV1 As Double, origV2 As Double

            On Error GoTo ErrorRtn

            ExtractError = False

            Dim strParameters() As String
            strParameters = txtLand.Split(";")
            Dim e1 As IEnumerator
            e1 = strParameters.GetEnumerator
            Dim k1 As String
            Dim d1 As Double
            Dim origY1 As Double, origX1 As Double, origC2 As Double, origY2 As Double, origX2 As Double
            Dim n As Integer = 0
            While e1.MoveNext
                n += 1
                k1 = e1.Current.ToString
                If n = 1 Then
                    SWVersion = k1
                ElseIf n = 2 Then
                    BuildDate = k1
                Else
                    ' A non-numeric field makes CInt fail and jumps to ErrorRtn.
                    d1 = Math.Round(CDbl(MainForm1.ConvFactor_u2mm * CInt(k1)), 3)
                    If n = 3 Then origC1 = d1
                    If n = 4 Then origY1 = d1
                    If n = 5 Then origX1 = d1
                    If n = 6 Then origC2 = d1
                    If n = 7 Then origY2 = d1
                    If n = 8 Then origX2 = d1
                    If n = 9 Then origV1 = d1
                    If n = 10 Then origV2 = d1
                End If
            End While

            'Check for consistency
            If n = 10 Then
                txtSelfAudit = ""
                ' Each mismatch adds a line with both values to two decimals; equal values add
                ' nothing.
                If Not C1 = origC1 Then txtSelfAudit &= "Original C1 = " & origC1.ToString("0.00") & vbTab & "Calculated C1 = " & (C1).ToString("0.00") & vbCrLf
                If Not V1 = origV1 Then txtSelfAudit &= "Original V1 = " & origV1.ToString("0.00") & vbTab & "Calculated V1 = " & (V1).ToString("0.00") & vbCrLf
                If Not V2 = origV2 Then txtSelfAudit &= "Original V2 = " & origV2.ToString("0.00") & vbTab & "Calculated V2 = " & (V2).ToString("0.00") & vbCrLf
                Exit Sub
            End If

ErrorRtn:
            ExtractError = True
            On Error Resume Next
        End Sub

    End Class
End Module

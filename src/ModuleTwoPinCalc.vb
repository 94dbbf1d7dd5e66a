''' <summary>
''' Computes land (pad) geometry for two-pin parts from component dimensions and process settings,
''' and turns saved setting strings back into numbers so they can be checked. Every value lives in
''' shared fields of TwoPinCalc, so the methods pass data to each other through those fields and not
''' through arguments. The Extract component routines and ExtractProcess parse semicolon strings
''' into the dimension and setting fields. CalculateIPC then derives ranges, gaps, land sizes,
''' silkscreen extents, the land name and three output strings, and writes them into Wizard. The
''' Verify routines compare the settings with MainForm1 reference tables and call ExtractLand, which
''' audits C1, Y1, X1, V1 and V2; those values come from the last CalculateIPC run, so that run must
''' happen first for the audit to mean anything.
''' </summary>
Module ModuleTwoPinCalc

    ' This class provides the calculation functions for two pin
    ' components.
    ' Families included:
    ' CAPAE, CAPC, DIOMELF, RESMELF, CAPM, CAPMP, DIOM, INDM, RESM

    'Variables used for IPC analysis of two pin components.
    ''' <summary>
    ''' TwoPinCalc class holds all the properties and methods required
    ''' to compute the chip land dimensions given the range of component
    ''' dimensions and design and process tolerances and goals.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TwoPinCalc
        '-----------------------------------------------
        '---------*** CALCULATION PROPERTIES ***-------
        '-----------------------------------------------
        '----CAE component variables----
        Public Shared strEncrypt As String 'encrypted component data from the clipboard
        'Variables used to calculate the land dimensions.
        Public Shared Pitch As Double 'should be in mm
        ''' <summary>
        ''' Set by CalculateIPC from MainForm1.UseCalculator, or by the Extract component routines;
        ''' the code tests for "CAE", "CHP", "MELF" and "MLD", and any other value matches no type
        ''' branch in CalculateIPC.
        ''' </summary>
        Public Shared [Type] As String 'CAE, CHP
        ''' <summary>
        ''' Selects the family branch inside each type and forms the start of LandName; all Extract
        ''' component routines except the CAE one read it from the second field.
        ''' </summary>
        Public Shared LandPrefix As String 'For internal use ONLY!
        ''' <summary>
        ''' CalculateIPC sets it to CAP, IND, LED, DIO or RES from LandPrefix and copies it to
        ''' Wizard.W_LogicFamily.
        ''' </summary>
        Public Shared LogicFamily As String 'should be mapped from landprefix
        ''' <summary>
        ''' First field of the process string; the value "T" makes the Verify routines read
        ''' reference columns 7 to 11 instead of 24 to 28.
        ''' </summary>
        Public Shared UseMySettings As String
        ''' <summary>
        ''' Built as family text, a comma and a body word (for example "Resistor,Chip"), then
        ''' written ahead of the size text in Wizard.Description.
        ''' </summary>
        Public Shared strFamily As String 'used to write the description

        'Component dimensions entered by the user [mm].
        Public Shared L1min As Double, L1nom As Double, L1max As Double
        ''' <summary>
        ''' The code treats these as linked by L = S + 2T: CalculateIPC derives T as (L - S)/2 or L
        ''' as S + 2T when one of the three is given as zero.
        ''' </summary>
        Public Shared S1min As Double, S1nom As Double, S1max As Double
        Public Shared T1min As Double, T1nom As Double, T1max As Double
        Public Shared W1min As Double, W1nom As Double, W1max As Double
        ''' <summary>
        ''' For CHP, MELF and MLD, CalculateIPC overwrites this with L1max; for CAE it is the body
        ''' size copied into both Bmin and Bmax.
        ''' </summary>
        Public Shared Amax As Double 'used to calculate c-chamfer
        ''' <summary>
        ''' Bnom is always recomputed as the midpoint of Bmin and Bmax; CHP and MELF copy Bmin and
        ''' Bmax from W1min and W1max, while MLD keeps the values parsed from its own fields.
        ''' </summary>
        Public Shared Bmin As Double, Bnom As Double, Bmax As Double
        ''' <summary>
        ''' Used in hundredths of a mm for the height code in the land name, in the description, and
        ''' against the threshold of 10 in GetCAEProcess.
        ''' </summary>
        Public Shared Hmax As Double

        ''' <summary>
        ''' These constants are compared with LandPrefix to choose the family; a prefix that matches
        ''' none of them leaves LogicFamily and the family text as they were before the call.
        ''' </summary>
        Public Shared CapCFamily As String = "CAPC"
        Public Shared CapCPFamily As String = "CAPCP"
        Public Shared CapCWRFamily As String = "CAPCWR"
        Public Shared IndCFamily As String = "INDC"
        Public Shared LEDCFamily As String = "LEDC"
        Public Shared ResCFamily As String = "RESC"
        Public Shared CAPAEFamily As String = "CAPAE"
        Public Shared DioMELFFamily As String = "DIOMELF"
        Public Shared ResMELFFamily As String = "RESMELF"
        Public Shared CapMFamily As String = "CAPM"
        Public Shared CapMPFamily As String = "CAPMP"
        Public Shared DioMFamily As String = "DIOM"
        Public Shared IndMFamily As String = "INDM"
        Public Shared IndPFamily As String = "INDP"
        Public Shared ResMFamily As String = "RESM"

        'Design/process input variables entered by the user: [mm].
        Public Shared Xrnd As Double
        ''' <summary>
        ''' Rounding step for the land center distance C1; Xrnd is the step for Y1 and is also
        ''' passed to CalculateXref for X1.
        ''' </summary>
        Public Shared ZGrnd As Double
        ''' <summary>
        ''' Starts as the value from CalculateZmax and is reset to C1 + Y1 after rounding, so after
        ''' CalculateIPC it equals the outer edge-to-edge extent of the two lands.
        ''' </summary>
        Public Shared Z1max As Double
        ''' <summary>
        ''' Comes from CalculateGmin, is raised to MinG if it falls below it, and is finally reset
        ''' to C1 - Y1 after rounding.
        ''' </summary>
        Public Shared G1min As Double
        ''' <summary>
        ''' FabTol and AsyTol are passed together into each CalculateXsideTol call, one call per
        ''' dimension range (S, L and W).
        ''' </summary>
        Public Shared FabTol As Double
        Public Shared AsyTol As Double
        ''' <summary>
        ''' Floor for the inner gap G1min; when the computed gap is lower, CalculateIPC uses MinG in
        ''' its place and sets TrimHeel.
        ''' </summary>
        Public Shared MinG As Double
        ''' <summary>
        ''' Added once on each side (twice in total) to the larger of body size and land extent
        ''' before V1 and V2 are rounded up.
        ''' </summary>
        Public Shared CYExcess As Double
        ''' <summary>
        ''' The Goal value is an input; Min, Max and Tol are results written by CalculateIPC.
        ''' </summary>
        Public Shared OutsideGoal As Double, OutsideMin As Double, OutsideMax As Double, OutsideTol As Double
        ''' <summary>
        ''' InsideTol comes from the S range, SideTol from the W range.
        ''' </summary>
        Public Shared InsideTol As Double
        Public Shared SideTol As Double
        Public Shared InsideGoal As Double, InsideMin As Double, InsideMax As Double
        Public Shared SideGoal As Double, SideMin As Double, SideMax As Double

        'Top tooling elements:
        Public Shared X1 As Double 'reference dimension for component side to side
        Public Shared Y1 As Double 'x-x location of C-bar wrt to origin
        ''' <summary>
        ''' Because CalculateIPC ends with Z1max = C1 + Y1 and G1min = C1 - Y1, C1 is the distance
        ''' between the two land centers and Y1 is each land's length along that axis; X1 is the
        ''' land size across it.
        ''' </summary>
        Public Shared C1 As Double 'y-y location of C-bar wrt to origin
        ''' <summary>
        ''' R1 and R2 depend on the type: CAE uses Amax and Bmax, CHP and MELF use C1 - Y1 - 0.8 and
        ''' W1max, MLD uses L1max and Bmax, each rounded to 0.1 and halved into Wizard.W_R1 and
        ''' W_R2.
        ''' </summary>
        Public Shared R1 As Double 'width of C-bar
        Public Shared R2 As Double 'Height of X-bar
        ''' <summary>
        ''' Rounded up to a 0.1 step, then halved into Wizard.W_V1 and W_V2.
        ''' </summary>
        Public Shared V1 As Double 'silk screen outline height
        Public Shared V2 As Double 'silk screen outline length
        'Bottom tooooling elements:
        Public Shared Gmin As Double 'dimension from component to inside land edge
        '-----------------------------------------------


        '-------------------------------------------------
        '----------*** DATABASE ELEMENTS ***--------------
        '-------------------------------------------------
        Public Shared LandName As String 'component land name
        ''' <summary>
        ''' When true, strBcode ("X" followed by the height in hundredths of a mm) is appended to
        ''' LandName before the environment letter.
        ''' </summary>
        Public Shared IncludeHeight As Boolean
        ''' <summary>
        ''' Reset to False at each CalculateIPC run and set to True only when the inner gap had to
        ''' be raised to MinG.
        ''' </summary>
        Public Shared TrimHeel As Boolean  'True if trim pad heel in Mentor contour

        'Decompiled land information
        Public Shared Environment As String 'processing environment: M, H, etc.
        ''' <summary>
        ''' Scratch value holding the last unrounded number handed to a rounding helper; after
        ''' CalculateIPC it holds the input used for V2.
        ''' </summary>
        Public Shared ValueToRound As Double 'to be checked for self audit purposes
        ''' <summary>
        ''' Each Extract routine clears this at its start and sets it on any runtime error, a wrong
        ''' leading tag, a non-positive value (in the CHP, MELF and MLD parsers) or a wrong field
        ''' count, so callers must read it right after the call they care about.
        ''' </summary>
        Public Shared ExtractError As Boolean
        ''' <summary>
        ''' Inputs for the Extract component routines and ExtractProcess; the component routines
        ''' replace txtComponent with its decrypted text.
        ''' </summary>
        Public Shared txtComponent As String, txtProcess As String
        ''' <summary>
        ''' Expected as seven semicolon fields: version, date, then C1, Y1, X1, V1 and V2 in whole
        ''' user units, which is the layout CalculateIPC writes to Wizard.ZENVEREXLand.
        ''' </summary>
        Public Shared txtLand As String
        Public Shared SWVersion As String 'version that generated the land
        Public Shared BuildDate As String 'date when the land was generated
        ''' <summary>
        ''' Holds one line per audited dimension that differs from the current calculation, and
        ''' stays empty when all five match.
        ''' </summary>
        Public Shared txtSelfAudit As String 'self audit results
        '-------------------------------------------


        '-------------------------------------------------
        '-----------*** SETUP COMPARISON ***-------------
        '-------------------------------------------------
        Public Shared refFabTol As Double, refAssyTol As Double, refZGRnd As Double
        ''' <summary>
        ''' Filled by the Verify routines from MainForm1 reference tables and compared one by one
        ''' with the current settings.
        ''' </summary>
        Public Shared refMinG As Double, refOutsideGoal As Double, refInsideGoal As Double
        Public Shared refSideGoal As Double, refCYExcess As Double, refXRnd As Double
        ''' <summary>
        ''' Cleared at the start of each Verify routine and built up from message text, then
        ''' returned.
        ''' </summary>
        Public Shared txtDifference As String 'dispaly difference between components
        ''' <summary>
        ''' Set to 1 or 2 by GetCAEProcess or GetChipProcess and used as the row into refCAEProc or
        ''' refChipProc; the MELF and MLD tables are read without a row.
        ''' </summary>
        Public Shared Process As Integer
        '------------------------------------------------

    #Region "NEW CALCULATION CODE"

        ''' <summary>
        ''' Compute IPC calculations from the component/process data.
        ''' </summary>
        ''' <remarks>
        ''' This method creates the ZENVEREXLand string which can be written to
        ''' the clipboard for land verification with the Land Wizard.
        ''' </remarks>
        Public Shared Sub CalculateIPC()

            'Map the component type.
            Wizard.W_HasPolarity = False 'initialize
            ' The calculator type decides which dimension fields are copied or zeroed below,
            ' before any range is computed.
            [Type] = MainForm1.UseCalculator
            If [Type] = "CAE" Then
                ' A CAE body is treated as square: both width limits take Amax, so Bnom equals
                ' Amax and the B range is zero.
                Bmin = Amax
                Bmax = Amax
                strFamily = "Capacitor,Aluminum Electrolytic"
                LogicFamily = "CAP"
                ' W_HasPolarity was cleared at the top, so it stays false unless a branch for a
                ' polarized family sets it.
                Wizard.W_HasPolarity = True
            ElseIf [Type] = "CHP" Then
                ' Zeroing S makes the S = 0 branch below derive S from L and T, as long as T1min
                ' is nonzero.
                S1min = 0 : S1max = 0 '2010-10-28
                ' Body length and width come straight from the terminal-body L and W limits for
                ' chips.
                Amax = L1max
                Bmin = W1min
                Bmax = W1max
                'Category
                If LandPrefix = CapCFamily Then
                    LogicFamily = "CAP"
                    strFamily = "Capacitor,non-polarized"
                ElseIf LandPrefix = CapCPFamily Then 'Added 2010-11-07
                    LogicFamily = "CAP"
                    strFamily = "Capacitor,polarized"
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = CapCWRFamily Then 'Added 2010-12-29
                    LogicFamily = "CAP"
                    strFamily = "Capacitor,wire-rect."
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = IndCFamily Then
                    LogicFamily = "IND"
                    strFamily = "Inductor"
                ElseIf LandPrefix = LEDCFamily Then
                    LogicFamily = "LED"
                    strFamily = "LED"
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = ResCFamily Then
                    LogicFamily = "RES"
                    strFamily = "Resistor"
                End If
                ' The body word is always appended after the family, for example
                ' "Capacitor,polarized,Chip".
                strFamily = strFamily & ",Chip"
            ElseIf [Type] = "MELF" Then
                ' As with chips, S is cleared so it is derived from L and T below.
                S1min = 0 : S1max = 0
                Amax = L1max
                Bmin = W1min
                Bmax = W1max
                'Category
                If LandPrefix = DioMELFFamily Then
                    LogicFamily = "DIO"
                    strFamily = "Diode"
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = ResMELFFamily Then
                    LogicFamily = "RES"
                    strFamily = "Resistor"
                End If
                strFamily = strFamily & ",MELF"
            ElseIf [Type] = "MLD" Then
                S1min = 0 : S1max = 0
                Amax = L1max
                'Category
                If LandPrefix = CapMFamily Then
                    LogicFamily = "CAP"
                    strFamily = "Capacitor,non-polarized"
                ElseIf LandPrefix = CapMPFamily Then
                    LogicFamily = "CAP"
                    strFamily = "Capacitor,polarized"
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = DioMFamily Then
                    LogicFamily = "DIO"
                    strFamily = "Diode"
                    Wizard.W_HasPolarity = True
                ElseIf LandPrefix = IndMFamily Then
                    LogicFamily = "IND"
                    strFamily = "Inductor"
                ElseIf LandPrefix = IndPFamily Then
                    strFamily = "Precision inductor"
                    LogicFamily = "IND"
                ElseIf LandPrefix = ResMFamily Then
                    strFamily = "Resistor"
                    LogicFamily = "RES"
                End If
                ' Applied even when no prefix matched, after whatever family text was already
                ' there.
                strFamily = strFamily & ",Molded Body"
            End If
            ' Pad shape code shared by all four types.
            Wizard.W_strPadShape = "RF" 'used commenly by all landtypes

            'Calculate the size of the large land after the component is placed on the small land.
            Dim AssyH As Double, AssyW As Double
            ' Nominal W and B are midpoints of their limits, for example W1min 1.2 and W1max 1.4
            ' give W1nom 1.3; any stored nominal is overwritten.
            Dim W1range As Double = W1max - W1min
            W1nom = W1min + 0.5 * W1range
            Dim Brange As Double = Bmax - Bmin
            Bnom = Bmin + 0.5 * Brange
            Dim Srange As Double, Lrange As Double, Trange As Double
            Dim strHmax As String 'create string for land height
            Dim strBnom As String, strLnom As String, strBcode As String
            Dim Csep As Double
            'Output variables
            Dim strParam As String, strDescr As String, strComponent As String
            Dim strL1min As String, strL1max As String
            Dim strS1min As String, strS1max As String
            Dim strT1min As String, strT1max As String
            Dim strW1min As String, strW1max As String
            Dim strAmax As String, strBmin As String, strBmax As String, strHmax2 As String
            Dim strFtol As String, strAtol As String, strZrnd As String
            Dim strXrnd As String, strMinG As String
            Dim strCYExcess As String
            Dim strOutside As String, strInside As String, strSide As String
            Dim strC1 As String, strY1 As String, strX1 As String, strV1 As String
            Dim strV2 As String

            'Start: convert to user units and create string with row data
            '------------------------------------------------------------
            strL1min = (MainForm1.ConvFactor_mm2u * L1min).ToString("0")
            strL1max = (MainForm1.ConvFactor_mm2u * L1max).ToString("0")
            strS1min = (MainForm1.ConvFactor_mm2u * S1min).ToString("0")
            strS1max = (MainForm1.ConvFactor_mm2u * S1max).ToString("0")
            strT1min = (MainForm1.ConvFactor_mm2u * T1min).ToString("0")
            strT1max = (MainForm1.ConvFactor_mm2u * T1max).ToString("0")
            strW1min = (MainForm1.ConvFactor_mm2u * W1min).ToString("0")
            strW1max = (MainForm1.ConvFactor_mm2u * W1max).ToString("0")
            strAmax = (MainForm1.ConvFactor_mm2u * Amax).ToString("0")
            strBmin = (MainForm1.ConvFactor_mm2u * Bmin).ToString("0")
            strBmax = (MainForm1.ConvFactor_mm2u * Bmax).ToString("0")
            strHmax2 = (MainForm1.ConvFactor_mm2u * Hmax).ToString("0")
            ' Height code for the land name, for example Hmax 0.55 gives "X55".
            strBcode = "X" & System.Math.Round(100 * Hmax, 0).ToString("0")

            'Calculate large land dimensions.
            '--------------------------------
            If T1min = 0 Then
                Lrange = L1max - L1min
                L1nom = L1min + 0.5 * Lrange
                Srange = S1max - S1min
                S1nom = S1min + 0.5 * Srange
                ' T comes from the L and S limits: T1nom = ((L1max - S1min) + (L1min - S1max))/4,
                ' with the ranges combined root-sum-square. Example: L 3.0 to 3.2 and S 1.8 to 2.2
                ' give Csep = sqrt(0.04 + 0.16)/4 = 0.1118 and T1nom = 0.55, so T1min = 0.44 and
                ' T1max = 0.66.
                Csep = Math.Sqrt(Lrange ^ 2 + Srange ^ 2) / 4
                T1nom = (L1max - S1min + (L1min - S1max)) / 4
                T1min = System.Math.Round(T1nom - Csep, 2)
                T1max = System.Math.Round(T1nom + Csep, 2)
                Trange = T1max - T1min
            ElseIf S1min = 0 Then 'determine S1min, S1max:
                ' CalculateS leaves its results in shared Utilities fields, which must be read
                ' right after the call and before any other Utilities call changes them.
                Utilities.CalculateS(L1min, L1max, T1min, T1max)
                S1min = Utilities.Smin : S1max = Utilities.Smax
                Srange = Utilities.Srange
                S1nom = Utilities.Snom
                Lrange = Utilities.Lrange
                L1nom = Utilities.Lnom
                Trange = Utilities.Trange
                T1nom = Utilities.Tnom
            ElseIf L1min = 0 Then 'Determined L1min, L1max:
                Srange = S1max - S1min
                S1nom = S1min + 0.5 * Srange
                Trange = T1max - T1min
                T1nom = T1min + 0.5 * Trange
                ' L = S + 2T. Example: S 1.8 to 2.2 and T 0.4 to 0.6 give Csep = sqrt(0.16 +
                ' 0.16)/2 = 0.2828 and L1nom = 3.0, so L1min = 2.72 and L1max = 3.28.
                Csep = Math.Sqrt(Srange ^ 2 + (2 * Trange) ^ 2) / 2
                L1nom = (S1min + 2 * T1min + (S1max + 2 * T1max)) / 2
                L1min = System.Math.Round(L1nom - Csep, 2)
                L1max = System.Math.Round(L1nom + Csep, 2)
                Lrange = L1max - L1min
            Else
                ' With all three given, ranges and midpoints are taken as entered and L = S + 2T
                ' is not enforced.
                Lrange = L1max - L1min 'use user input
                L1nom = (L1max + L1min) / 2
                Srange = S1max - S1min
                S1nom = (S1max + S1min) / 2
                Trange = T1max - T1min
                T1nom = (T1max + T1min) / 2
            End If

            'Determine the component heel gap.
            InsideTol = Utilities.CalculateXsideTol(Srange, FabTol, AsyTol)
            G1min = Utilities.CalculateGmin(S1max, InsideGoal)

            'the heel goal shall not be violated so G1min is placed at:
            TrimHeel = False 'initialize
            ' The minimum gap overrides the goal-based gap; TrimHeel records that this happened.
            If G1min < MinG Then
                G1min = MinG
                TrimHeel = True
            End If

            'Calculate the outside dimension required to meet the user goal.
            OutsideTol = Utilities.CalculateXsideTol(Lrange, FabTol, AsyTol)
            Z1max = Utilities.CalculateZmax(L1min, OutsideGoal)

            '----------------------------------------------------------
            'NEW CALCULATION BEGIN: calculate the y1 and c1 dimensions:
            '----------------------------------------------------------
            'Always start with the inside edge of the small land which is defined
            'by the inside heel gap:
            'Determine y1 based on fabrication tolerance and round it up.
            ValueToRound = (Z1max - G1min) / 2 'I know y1 must be less than this
            Y1 = Utilities.Round(ValueToRound, Xrnd)

            'Begin with the large land calculation. The center must be at
            'the midpoint between the inside and outside land edge.
            ValueToRound = (Z1max + G1min) / 2
            C1 = Utilities.Round(ValueToRound, ZGrnd)

            'To prevent a library part failure, perform a final adjustment based
            'on the rounding values used.
            Z1max = C1 + Y1
            G1min = C1 - Y1

            'For silkscreen rectangle drawing, determine the centers/center offsets.
            OutsideMin = ((C1 + Y1) - (L1min + OutsideTol)) / 2
            OutsideMax = OutsideMin + (OutsideTol / 2)
            ' Measured from the other side: S1max less tolerance less the gap, halved, so it can
            ' be negative. Example: S1max 2.2, InsideTol 0.1 and gap 2.3 give InsideMin -0.1 and
            ' InsideMax -0.05.
            InsideMin = (S1max - InsideTol - (C1 - Y1)) / 2
            InsideMax = (InsideMin + InsideTol / 2)

            'Prepare the tooling values for side to side as well.
            SideTol = Utilities.CalculateXsideTol(W1range, FabTol, AsyTol)
            X1 = Utilities.CalculateXref(W1min, SideGoal, Xrnd)
            SideMin = (X1 - (W1min + SideTol)) / 2
            SideMax = SideMin + (SideTol / 2)

            'Create the strings used in the land name.
            strLnom = System.Math.Round(10 * L1nom, 0).ToString("0")
            If L1nom < 1 Then strLnom = "0" & strLnom
            strBnom = System.Math.Round(10 * Bnom, 0).ToString("0")
            If Bnom < 1 Then strBnom = "0" & strBnom
            strHmax = System.Math.Round(100 * Hmax, 0).ToString("0")
            If Hmax < 1 Then strHmax = "0" & strHmax

            'Silk screen outline dimensions.
            If Amax > Z1max Then
                ValueToRound = Amax + 2 * CYExcess
            Else
                ValueToRound = Z1max + 2 * CYExcess
            End If
            V1 = Utilities.RoundUp(ValueToRound, 0.1)
            ' The same rule across the part, comparing body width Bmax with land size X1.
            If Bmax > X1 Then
                ValueToRound = Bmax + 2 * CYExcess
            Else
                ValueToRound = X1 + 2 * CYExcess
            End If
            V2 = Utilities.RoundUp(ValueToRound, 0.1)

            'Save the land geometry in Wizard.
            Wizard.W_L = Amax / 2
            Wizard.W_W = Bmax / 2
            Wizard.Hmax = Hmax.ToString("0.00")
            Wizard.W_C1 = C1 / 2
            Wizard.W_Y1 = Y1
            Wizard.W_X1 = X1
            Wizard.W_V1 = V1 / 2
            Wizard.W_V2 = V2 / 2
            Wizard.W_PinsTotal = 2
            Wizard.RotateText = False
            ' Default assembly text size, which the CHP and MLD branches below can replace.
            AssyH = MainForm1.dfltAssyTextH
            AssyW = MainForm1.dfltAssyTextW

            'Calculate the landname based on the component dimensions.
            If [Type] = "CAE" Then
                ' The CAE name uses Bnom in hundredths of a mm with no length code, replacing the
                ' tenths code built above.
                strBnom = System.Math.Round(100 * Bnom, 0).ToString("0")
                R1 = System.Math.Round(Amax, 1)
                R2 = System.Math.Round(Bmax, 1)
                ' Eleven fields in the order ExtractCAEComponent reads them: type, L, S, T and W
                ' min and max, Amax and Hmax.
                strComponent = [Type] & ";" & strL1min & ";" & strL1max & ";" _
                & strS1min & ";" & strS1max & ";" & strT1min & ";" & strT1max & ";" _
                & strW1min & ";" & strW1max & ";" & strAmax & ";" & strHmax2
                ' Amax is used for both L and W, matching the square body set at the start.
                strDescr = Amax.ToString("0.00") & "mm L X " & Amax.ToString("0.00") & "mm W X " & Hmax.ToString("0.00") & "mm H"
                ' ToString follows the current culture, so a comma decimal separator is turned
                ' into a dot to keep the text uniform.
                strDescr = Replace(strDescr, ",", ".")
                Wizard.Description = strFamily & ";" & strDescr
                LandName = LandPrefix & strBnom
                If IncludeHeight Then LandName += strBcode
                LandName += Environment
            ElseIf [Type] = "CHP" Then
                ' The sizing reference is the nominal length, or W1min with rotated text when a
                ' chip shorter than 3.2 mm is wider than it is long.
                Wizard.Reference = L1nom
                Wizard.RotateText = False
                If L1nom < 3.2 AndAlso W1nom > L1nom Then
                    Wizard.Reference = W1min
                    Wizard.RotateText = True
                End If
                ' Text size steps down with the reference: 3.2 and above keeps the defaults, then
                ' [1.6, 3.2) gives 1.2/0.12, [1, 1.6) 1/0.1, [0.75, 1) 0.75/0.075 and below 0.75
                ' gives 0.5/0.05; each width is a tenth of its height.
                If Not (Wizard.Reference < 3.2) Then
                    AssyH = MainForm1.dfltAssyTextH
                    AssyW = MainForm1.dfltAssyTextW
                ElseIf Wizard.Reference < 3.2 And Not (Wizard.Reference < 1.6) Then
                    AssyH = 1.2
                    AssyW = 0.12
                ElseIf Wizard.Reference < 1.6 And Not (Wizard.Reference < 1) Then
                    AssyH = 1
                    AssyW = 0.1
                ElseIf Wizard.Reference < 1 And Not (Wizard.Reference < 0.75) Then
                    AssyH = 0.75
                    AssyW = 0.075
                Else
                    AssyH = 0.5
                    AssyW = 0.05
                End If
                ' R1 is the inner gap less 0.8, rounded to 0.1; R2 is the maximum width.
                R1 = System.Math.Round(C1 - Y1 - 0.8, 1)
                R2 = System.Math.Round(W1max, 1)
                ' Field order must match ExtractChipComponent: type, prefix, L, T and W min and
                ' max, then height; S is left out because it is derived.
                strComponent = [Type] & ";" & LandPrefix & ";" & strL1min & ";" & strL1max & ";" _
                & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & ";" & strHmax2
                strDescr = L1nom.ToString("0.00") & "mm L X " & W1nom.ToString("0.00") & "mm W X " & Hmax.ToString("0.00") & "mm H"
                strDescr = Replace(strDescr, ",", ".")
                Wizard.Description = strFamily & ";" & strDescr
                LandName = LandPrefix & strLnom & strBnom
                If IncludeHeight Then LandName += strBcode
                LandName += Environment
                ' CHP stores body half-extents from L1max and W1max, the same values as Amax and
                ' Bmax for this type.
                Wizard.W_L = L1max / 2
                Wizard.W_W = W1max / 2
            ElseIf [Type] = "MELF" Then
                R1 = System.Math.Round(C1 - Y1 - 0.8, 1)
                R2 = System.Math.Round(W1max, 1)
                ' Eight fields with no height, matching the count ExtractMELFComponent requires.
                strComponent = [Type] & ";" & LandPrefix & ";" & strL1min & ";" & strL1max & ";" _
                & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max
                ' The W value is reported as the diameter.
                strDescr = L1nom.ToString("0.00") & "mm L X " & W1nom.ToString("0.00") & "mm Dia"
                strDescr = Replace(strDescr, ",", ".")
                Wizard.Description = strFamily & ";" & strDescr
                LandName = LandPrefix & strLnom & strBnom
                If IncludeHeight Then LandName += strBcode
                LandName += Environment
            ElseIf [Type] = "MLD" Then
                ' Text size for molded parts steps on Amax, which equals L1max for this type.
                If Amax > 2 Then
                    AssyH = 1.5
                    AssyW = 0.15
                Else
                    AssyH = 1
                    AssyW = 0.1
                End If
                R1 = System.Math.Round(L1max, 1)
                R2 = System.Math.Round(Bmax, 1)
                ' Eleven fields, with B min and max after W, matching ExtractMLDComponent.
                strComponent = [Type] & ";" & LandPrefix & ";" & strL1min & ";" & strL1max & ";" _
                & strT1min & ";" & strT1max & ";" & strW1min & ";" & strW1max & ";" _
                & strBmin & ";" & strBmax & ";" & strHmax2
                strDescr = L1nom.ToString("0.00") & "mm L X " & Bnom.ToString("0.00") & "mm W X " & Hmax.ToString("0.00") & "mm H"
                strDescr = Replace(strDescr, ",", ".")
                Wizard.Description = strFamily & ";" & strDescr
                LandName = LandPrefix & strLnom & strBnom
                If IncludeHeight Then LandName += strBcode
                LandName += Environment
            End If

            ' The computed text size always becomes the new default in Wiz1_IO, but it reaches
            ' Wizard only when default settings are in use.
            Wiz1_IO.dfltAssyTextH = Math.Round(AssyH, 3)
            Wiz1_IO.dfltAssyTextW = Math.Round(AssyW, 3)

            If Wiz1_IO.UseDfltSettings Then
                Wizard.AssyTextH = Math.Round(AssyH, 3)
                Wizard.AssyTextW = Math.Round(AssyW, 3)
            End If

            '2010-10-04
            Wizard.W_R1 = R1 / 2 'consider W padstyle change later
            Wizard.W_R2 = R2 / 2 'consider W padstyle change later

            'Start: convert to user units and create other strings for PCBLtoMentor
            '----------------------------------------------------------------
            strFtol = (MainForm1.ConvFactor_mm2u * FabTol).ToString("0")
            strAtol = (MainForm1.ConvFactor_mm2u * AsyTol).ToString("0")
            strZrnd = (MainForm1.ConvFactor_mm2u * ZGrnd).ToString("0")
            strXrnd = (MainForm1.ConvFactor_mm2u * Xrnd).ToString("0")
            strMinG = (MainForm1.ConvFactor_mm2u * MinG).ToString("0")
            strCYExcess = (MainForm1.ConvFactor_mm2u * CYExcess).ToString("0")
            strOutside = (MainForm1.ConvFactor_mm2u * OutsideGoal).ToString("0")
            strInside = (MainForm1.ConvFactor_mm2u * InsideGoal).ToString("0")
            strSide = (MainForm1.ConvFactor_mm2u * SideGoal).ToString("0")

            '---------------------------------------------------------------------------
            'Write ZENVEREXComponent and ZENVEREXProcess string for user cut and paste in Make.
            '---------------------------------------------------------------------------

            strParam = UseMySettings & ";" & Environment & ";" & strFtol & ";" _
            & strAtol & ";" & strZrnd & ";" & strXrnd & ";" & strMinG & ";" _
            & strCYExcess & ";" & strOutside & ";" & strInside & ";" & strSide
            ' Commas are replaced in both strings because a comma decimal separator could
            ' otherwise appear inside the fields.
            Wizard.ZENVEREXComponent = Replace(strComponent, ",", ".")
            Wizard.ZENVEREXProcess = Replace(strParam, ",", ".")

            '---------------------------------------------------------------------------
            'Write ZENVEREXLand string for the land verification.
            '---------------------------------------------------------------------------
            strC1 = (MainForm1.ConvFactor_mm2u * C1).ToString("0")
            strY1 = (MainForm1.ConvFactor_mm2u * Y1).ToString("0")
            strX1 = (MainForm1.ConvFactor_mm2u * X1).ToString("0")
            strV1 = (MainForm1.ConvFactor_mm2u * V1).ToString("0")
            strV2 = (MainForm1.ConvFactor_mm2u * V2).ToString("0")
            ' Seven fields: the version text with "Version " removed and joined to build and
            ' variation, the date from MakeDate, then C1, Y1, X1, V1 and V2; ExtractLand needs
            ' exactly this count, so none of these parts may contain a semicolon.
            Wizard.ZENVEREXLand = MainForm1.Version.Replace("Version ", "") & MainForm1.Build & MainForm1.Variation & ";" & Utilities.MakeDate() & ";" _
                    & strC1 & ";" & strY1 & ";" & strX1 & ";" & strV1 & ";" _
                    & strV2

            'Save component information in Wizard.
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Wizard.W_Type = [Type]
            Wizard.W_LogicFamily = LogicFamily

            ' The flag is cleared only when the whole calculation reaches this point; a run that
            ' throws earlier leaves it as it was.
            MainForm1.CalculationFailed = False

        End Sub
    #End Region

    #Region "PROCESS AND VERIFICATION FUNCTIONS"

        ''' <summary>
        ''' Set the calculator process number to be used from the
        ''' component height. Other options will be needed for asymmetric parts.
        ''' </summary>
        ''' <param name="strHmax"></param>
        ''' <returns></returns>
        ''' <remarks>
        '''	TwoPinCalc.Process = GetCAEProcess(TwoPinCalc.Hmax.ToString())
        ''' </remarks>
        Public Shared Function GetCAEProcess(ByVal strHmax As String) As Integer

            ' The height arrives as text and is parsed with CDbl in the current culture, so it
            ' round-trips the Hmax.ToString() call shown in the remarks.
            Dim Process As Integer
            Dim Hmax As Double = CDbl(strHmax)
            ' Heights under 10 use process row 1, for example 9.99 gives 1 and 10 gives 2.
            If Hmax < 10 Then
                Process = 1
            Else
                Process = 2
            End If
            Return Process

        End Function

        ''' <summary>
        ''' Set the calculator process number to be used from the
        ''' component length. Other options will be needed for asymmetric parts.
        ''' </summary>
        ''' <param name="strLmin"></param>
        ''' <param name="strLmax"></param>
        ''' <returns></returns>
        ''' <remarks>
        '''	TwoPinCalc.Process = GetChipProcess(TwoPinCalc.L1min.ToString(), TwoPinCalc.L1max.ToString())
        ''' </remarks>
        Public Shared Function GetChipProcess(ByVal strLmin As String, ByVal strLmax As String) As Integer

            Dim Process As Integer
            Dim Lmin As Double = CDbl(strLmin)
            Dim Lmax As Double = CDbl(strLmax)
            ' Nominal length in tenths of a mm, rounded, for example limits 1.4 and 1.6 give 15
            ' and limits 1.5 and 1.7 give 16.
            Dim Lnom As Double = System.Math.Round(10 * ((Lmin + Lmax) / 2), 0)
            ' Nominal lengths under 1.6 mm use process row 1, all others row 2.
            If Lnom < 16 Then
                Process = 1
            Else
                Process = 2
            End If
            Return Process

        End Function

        ''' <summary>
        ''' Compare the current setup to the calculator setup. 
        ''' This function only verifies - It is unconcerned with the actual component.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' Code to run in a Try-Catch block.
        ''' 
        ''' </remarks>
        Public Shared Function VerifyCAE() As String

            ' Cleared first so text from an earlier check is not carried over.
            txtDifference = "" 'initialize
            ' The process row chosen from height picks the reference row; UseMySettings "T" picks
            ' columns 7 to 11 for the tolerance and rounding values, anything else picks 24 to 28.
            Process = GetCAEProcess(TwoPinCalc.Hmax.ToString())
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refCAEProc(Process, 7)
                refAssyTol = MainForm1.refCAEProc(Process, 8)
                refXRnd = MainForm1.refCAEProc(Process, 9)
                refZGRnd = MainForm1.refCAEProc(Process, 10)
                refMinG = MainForm1.refCAEProc(Process, 11)
            Else
                refFabTol = MainForm1.refCAEProc(Process, 24)
                refAssyTol = MainForm1.refCAEProc(Process, 25)
                refXRnd = MainForm1.refCAEProc(Process, 26)
                refZGRnd = MainForm1.refCAEProc(Process, 27)
                refMinG = MainForm1.refCAEProc(Process, 28)
            End If
            ' Each call adds the message text MessageSetupDiff returns for one setting against its
            ' reference.
            txtDifference += Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference += Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference += Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference += Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference += Messages.MessageSetupDiff("MinG", MinG, refMinG)
            ' The environment letter picks the goal columns: M uses 12 to 15, N 16 to 19, L 20 to
            ' 23, and any other value 3 to 6.
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refCAEProc(Process, 12)
                refInsideGoal = MainForm1.refCAEProc(Process, 13)
                refSideGoal = MainForm1.refCAEProc(Process, 14)
                refCYExcess = MainForm1.refCAEProc(Process, 15)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refCAEProc(Process, 16)
                refInsideGoal = MainForm1.refCAEProc(Process, 17)
                refSideGoal = MainForm1.refCAEProc(Process, 18)
                refCYExcess = MainForm1.refCAEProc(Process, 19)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refCAEProc(Process, 20)
                refInsideGoal = MainForm1.refCAEProc(Process, 21)
                refSideGoal = MainForm1.refCAEProc(Process, 22)
                refCYExcess = MainForm1.refCAEProc(Process, 23)
            Else
                refOutsideGoal = MainForm1.refCAEProc(Process, 3)
                refInsideGoal = MainForm1.refCAEProc(Process, 4)
                refSideGoal = MainForm1.refCAEProc(Process, 5)
                refCYExcess = MainForm1.refCAEProc(Process, 6)
            End If
            txtDifference += Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
            txtDifference += Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference += Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference += Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            'Call Decompiler and Self Audit routines here
            '------------------------------------------------
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand 'to pass through to ExtractLand
                ExtractLand()
                ' ExtractLand sets ExtractError on a parse failure, in which case the corruption
                ' message is added instead of the audit lines.
                If Not (ExtractError) Then
                    txtDifference += txtSelfAudit
                Else
                    txtDifference += Messages.MessageVerifyCorruptedLand()
                End If
            Else
                ' Version and date are cleared so values from an earlier land are not shown.
                SWVersion = ""
                BuildDate = ""
                txtDifference += Messages.MessageVerifyMissingLand()
            End If

            Return txtDifference

        End Function

        ''' <summary>
        ''' Compare the current setup to the calculator setup. 
        ''' This function only verifies - It is unconcerned with the actual component.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' Code to run in a Try-Catch block.
        ''' 
        ''' </remarks>
        Public Shared Function VerifyChip() As String

            txtDifference = "" 'initialize
            ' Same comparison as the CAE check, but the process row comes from the nominal length
            ' through GetChipProcess.
            Process = GetChipProcess(TwoPinCalc.L1min.ToString(), TwoPinCalc.L1max.ToString())
            If UseMySettings = "T" Then
                ' Tolerance and rounding columns follow the same 7 to 11 or 24 to 28 split as the
                ' CAE table.
                refFabTol = MainForm1.refChipProc(Process, 7)
                refAssyTol = MainForm1.refChipProc(Process, 8)
                refXRnd = MainForm1.refChipProc(Process, 9)
                refZGRnd = MainForm1.refChipProc(Process, 10)
                refMinG = MainForm1.refChipProc(Process, 11)
            Else
                refFabTol = MainForm1.refChipProc(Process, 24)
                refAssyTol = MainForm1.refChipProc(Process, 25)
                refXRnd = MainForm1.refChipProc(Process, 26)
                refZGRnd = MainForm1.refChipProc(Process, 27)
                refMinG = MainForm1.refChipProc(Process, 28)
            End If
            txtDifference += Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference += Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference += Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference += Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference += Messages.MessageSetupDiff("MinG", MinG, refMinG)
            ' Goal columns by environment letter follow the same layout as the CAE table.
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refChipProc(Process, 12)
                refInsideGoal = MainForm1.refChipProc(Process, 13)
                refSideGoal = MainForm1.refChipProc(Process, 14)
                refCYExcess = MainForm1.refChipProc(Process, 15)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refChipProc(Process, 16)
                refInsideGoal = MainForm1.refChipProc(Process, 17)
                refSideGoal = MainForm1.refChipProc(Process, 18)
                refCYExcess = MainForm1.refChipProc(Process, 19)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refChipProc(Process, 20)
                refInsideGoal = MainForm1.refChipProc(Process, 21)
                refSideGoal = MainForm1.refChipProc(Process, 22)
                refCYExcess = MainForm1.refChipProc(Process, 23)
            Else
                refOutsideGoal = MainForm1.refChipProc(Process, 3)
                refInsideGoal = MainForm1.refChipProc(Process, 4)
                refSideGoal = MainForm1.refChipProc(Process, 5)
                refCYExcess = MainForm1.refChipProc(Process, 6)
            End If
            txtDifference += Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
            txtDifference += Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference += Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference += Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            'Call Decompiler and Self Audit routines here
            '------------------------------------------------
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand 'to pass through to ExtractLand
                ExtractLand()
                If Not (ExtractError) Then
                    txtDifference += txtSelfAudit
                Else
                    txtDifference += Messages.MessageVerifyCorruptedLand()
                End If
            Else
                ' Version and date are cleared when there is no land string to read.
                SWVersion = ""
                BuildDate = ""
                txtDifference += Messages.MessageVerifyMissingLand()
            End If

            Return txtDifference

        End Function

        ''' <summary>
        ''' Compare the current setup to the calculator setup. 
        ''' This function only verifies - It is unconcerned with the actual component.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' Code to run in a Try-Catch block.
        ''' 
        ''' </remarks>
        Public Shared Function VerifyMLF() As String

            txtDifference = "" 'initialize
            ' The MELF reference table is one-dimensional, so no process row is chosen and Process
            ' is left unchanged.
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refMELFProc(7)
                refAssyTol = MainForm1.refMELFProc(8)
                refXRnd = MainForm1.refMELFProc(9)
                refZGRnd = MainForm1.refMELFProc(10)
                refMinG = MainForm1.refMELFProc(11)
            Else
                refFabTol = MainForm1.refMELFProc(24)
                refAssyTol = MainForm1.refMELFProc(25)
                refXRnd = MainForm1.refMELFProc(26)
                refZGRnd = MainForm1.refMELFProc(27)
                refMinG = MainForm1.refMELFProc(28)
            End If
            txtDifference += Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference += Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference += Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference += Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference += Messages.MessageSetupDiff("MinG", MinG, refMinG)
            ' Goal columns by environment letter use the same numbering as the other tables.
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refMELFProc(12)
                refInsideGoal = MainForm1.refMELFProc(13)
                refSideGoal = MainForm1.refMELFProc(14)
                refCYExcess = MainForm1.refMELFProc(15)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refMELFProc(16)
                refInsideGoal = MainForm1.refMELFProc(17)
                refSideGoal = MainForm1.refMELFProc(18)
                refCYExcess = MainForm1.refMELFProc(19)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refMELFProc(20)
                refInsideGoal = MainForm1.refMELFProc(21)
                refSideGoal = MainForm1.refMELFProc(22)
                refCYExcess = MainForm1.refMELFProc(23)
            Else
                refOutsideGoal = MainForm1.refMELFProc(3)
                refInsideGoal = MainForm1.refMELFProc(4)
                refSideGoal = MainForm1.refMELFProc(5)
                refCYExcess = MainForm1.refMELFProc(6)
            End If
            txtDifference += Messages.MessageSetupDiff("Toe Goal", OutsideGoal, refOutsideGoal)
            txtDifference += Messages.MessageSetupDiff("Heel Goal", InsideGoal, refInsideGoal)
            txtDifference += Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference += Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            'Call Decompiler and Self Audit routines here
            '------------------------------------------------
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand 'to pass through to ExtractLand
                ExtractLand()
                If Not (ExtractError) Then
                    txtDifference += txtSelfAudit
                Else
                    txtDifference += Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference += Messages.MessageVerifyMissingLand()
            End If

            Return txtDifference

        End Function

        ''' <summary>
        ''' Compare the current setup to the calculator setup. 
        ''' This function only verifies - It is unconcerned with the actual component.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' Code to run in a Try-Catch block.
        ''' </remarks>
        Public Shared Function VerifyMLD() As String

            txtDifference = "" 'initialize
            ' The MLD reference table is also read without a process row.
            If UseMySettings = "T" Then
                refFabTol = MainForm1.refMLDProc(7)
                refAssyTol = MainForm1.refMLDProc(8)
                refXRnd = MainForm1.refMLDProc(9)
                refZGRnd = MainForm1.refMLDProc(10)
                refMinG = MainForm1.refMLDProc(11)
            Else
                refFabTol = MainForm1.refMLDProc(24)
                refAssyTol = MainForm1.refMLDProc(25)
                refXRnd = MainForm1.refMLDProc(26)
                refZGRnd = MainForm1.refMLDProc(27)
                refMinG = MainForm1.refMLDProc(28)
            End If
            txtDifference += Messages.MessageSetupDiff("Fab Tol.", FabTol, refFabTol)
            txtDifference += Messages.MessageSetupDiff("Asy Tol.", AsyTol, refAssyTol)
            txtDifference += Messages.MessageSetupDiff("C round", ZGrnd, refZGRnd)
            txtDifference += Messages.MessageSetupDiff("X/Y round", Xrnd, refXRnd)
            txtDifference += Messages.MessageSetupDiff("MinG", MinG, refMinG)
            ' The environment letter picks goal columns with the same numbering as the other
            ' tables.
            If Environment = "M" Then
                refOutsideGoal = MainForm1.refMLDProc(12)
                refInsideGoal = MainForm1.refMLDProc(13)
                refSideGoal = MainForm1.refMLDProc(14)
                refCYExcess = MainForm1.refMLDProc(15)
            ElseIf Environment = "N" Then
                refOutsideGoal = MainForm1.refMLDProc(16)
                refInsideGoal = MainForm1.refMLDProc(17)
                refSideGoal = MainForm1.refMLDProc(18)
                refCYExcess = MainForm1.refMLDProc(19)
            ElseIf Environment = "L" Then
                refOutsideGoal = MainForm1.refMLDProc(20)
                refInsideGoal = MainForm1.refMLDProc(21)
                refSideGoal = MainForm1.refMLDProc(22)
                refCYExcess = MainForm1.refMLDProc(23)
            Else
                refOutsideGoal = MainForm1.refMLDProc(3)
                refInsideGoal = MainForm1.refMLDProc(4)
                refSideGoal = MainForm1.refMLDProc(5)
                refCYExcess = MainForm1.refMLDProc(6)
            End If
            ' Each goal is compared with the reference value read above for its column.
            txtDifference += Messages.MessageSetupDiff("Heel Goal", OutsideGoal, refOutsideGoal)
            txtDifference += Messages.MessageSetupDiff("Toe Goal", InsideGoal, refInsideGoal)
            txtDifference += Messages.MessageSetupDiff("Side Goal", SideGoal, refSideGoal)
            txtDifference += Messages.MessageSetupDiff("CY Excess", CYExcess, refCYExcess)

            'Call Decompiler and Self Audit routines here
            '------------------------------------------------
            If MainForm1.ZENVEREXLand <> "" Then
                txtLand = MainForm1.ZENVEREXLand 'to pass through to ExtractLand
                ExtractLand()
                If Not (ExtractError) Then
                    txtDifference += txtSelfAudit
                Else
                    txtDifference += Messages.MessageVerifyCorruptedLand()
                End If
            Else
                SWVersion = ""
                BuildDate = ""
                txtDifference += Messages.MessageVerifyMissingLand()
            End If

            Return txtDifference

        End Function

    #End Region

    #Region "DECOMPILER FUNCTIONS"

        ''' <summary>
        ''' Decompile the component data into global variables.
        ''' </summary>
        ''' <remarks>
        ''' This is the same encryption that works for two pin components only.
        ''' </remarks>
        Public Shared Sub ExtractCAEComponent()

            'Decrypt the component string.
            On Error GoTo errTag
            ' Cleared first; any runtime error in the parsing, such as a field CInt cannot
            ' convert, jumps to errTag.
            ExtractError = False
            Dim i As Integer = 0
            Dim d As Double
            ' The component text is decrypted with Utilities.ComponentPW and replaces the stored
            ' text.
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim words() As String = txtComponent.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                If i = 1 Then
                    ' The first field must be the type tag, otherwise the whole string is
                    ' rejected.
                    If word <> "CAE" Then GoTo errTag
                    [Type] = "CAE"
                Else
                    If i > 1 Then
                        ' CInt turns each field into a whole number of user units, then it is
                        ' converted to mm and rounded to 0.01 mm.
                        d = CInt(word)
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 2)
                        ' Positions 2 to 11 map to the L, S, T and W limits, Amax and Hmax; this
                        ' layout has no LandPrefix field and no check for non-positive values.
                        If i = 2 Then L1min = d
                        If i = 3 Then L1max = d
                        If i = 4 Then S1min = d
                        If i = 5 Then S1max = d
                        If i = 6 Then T1min = d
                        If i = 7 Then T1max = d
                        If i = 8 Then W1min = d
                        If i = 9 Then W1max = d
                        If i = 10 Then Amax = d
                        If i = 11 Then Hmax = d
                    End If
                End If
            Next
            ' Exactly 11 fields are required; fields assigned before a failure keep their new
            ' values.
            If i <> 11 Then GoTo errTag

            Exit Sub
' On error the flag is set and the routine falls through to its end without raising the error.
errTag:
            ExtractError = True
            On Error Resume Next

        End Sub

        ''' <summary>
        ''' Decompile the component data into global variables.
        ''' </summary>
        ''' <remarks>
        ''' This is the same encryption that works for two pin components only.
        ''' </remarks>
        Public Shared Sub ExtractChipComponent()

            'Decrypt the component string.
            On Error GoTo errTag
            ExtractError = False
            Dim i As Integer = 0
            Dim d As Double
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim words() As String = txtComponent.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                If i = 1 Then
                    ' The first field must be "CHP"; the second is stored as the land prefix.
                    If word <> "CHP" Then GoTo errTag
                    [Type] = "CHP"
                Else
                    If i = 2 Then
                        LandPrefix = word
                    Else
                        ' Whole user units converted to mm and rounded to 0.01 mm.
                        d = CInt(word)
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 2)
                        ' A zero or negative dimension rejects the whole string.
                        If d <= 0 Then GoTo errTag
                        ' Positions 3 to 9 map to the L, T and W limits and Hmax; S is not carried
                        ' and is derived later in CalculateIPC.
                        If i = 3 Then L1min = d
                        If i = 4 Then L1max = d
                        If i = 5 Then T1min = d
                        If i = 6 Then T1max = d
                        If i = 7 Then W1min = d
                        If i = 8 Then W1max = d
                        If i = 9 Then Hmax = d
                    End If
                End If
            Next
            ' Exactly 9 fields are required.
            If i <> 9 Then GoTo errTag

            Exit Sub
errTag:
            ExtractError = True
            On Error Resume Next

        End Sub

        ''' <summary>
        ''' Decompile the component data into global variables.
        ''' </summary>
        ''' <remarks>
        ''' This is the same encryption that works for two pin components only.
        ''' </remarks>
        Public Shared Sub ExtractMELFComponent()

            'Decrypt the component string.
            On Error GoTo errTag
            ExtractError = False
            Dim i As Integer = 0
            Dim d As Double
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim words() As String = txtComponent.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                If i = 1 Then
                    ' The first field must be "MELF"; the second is the land prefix.
                    If word <> "MELF" Then GoTo errTag
                    [Type] = "MELF"
                Else
                    If i = 2 Then
                        LandPrefix = word
                    Else
                        d = CInt(word)
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 2)
                        If d <= 0 Then GoTo errTag
                        If i = 3 Then L1min = d
                        If i = 4 Then L1max = d
                        ' S is cleared at each numeric field so CalculateIPC derives it from L and
                        ' T; this layout carries no height field.
                        S1min = 0 : S1max = 0
                        If i = 5 Then T1min = d
                        If i = 6 Then T1max = d
                        If i = 7 Then W1min = d
                        If i = 8 Then W1max = d
                    End If
                End If
            Next
            ' Exactly 8 fields are required.
            If i <> 8 Then GoTo errTag

            Exit Sub
errTag:
            ExtractError = True
            On Error Resume Next

        End Sub

        ''' <summary>
        ''' Decompile the component data into global variables.
        ''' </summary>
        ''' <remarks>
        ''' This is the same encryption that works for two pin components only.
        ''' </remarks>
        Public Shared Sub ExtractMLDComponent()

            'Decrypt the component string.
            On Error GoTo errTag
            ExtractError = False
            Dim i As Integer = 0
            Dim d As Double
            txtComponent = Utilities.DecryptComponent(txtComponent, Utilities.ComponentPW)
            Dim words() As String = txtComponent.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                If i = 1 Then
                    ' The first field must be "MLD"; the second is the land prefix.
                    If word <> "MLD" Then GoTo errTag
                    [Type] = "MLD"
                Else
                    If i = 2 Then
                        LandPrefix = word
                    Else
                        d = CInt(word)
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 2)
                        ' As in the other parsers, a zero or negative dimension rejects the
                        ' string.
                        If d <= 0 Then GoTo errTag
                        If i = 3 Then L1min = d
                        If i = 4 Then L1max = d
                        If i = 5 Then T1min = d
                        If i = 6 Then T1max = d
                        If i = 7 Then W1min = d
                        If i = 8 Then W1max = d
                        ' MLD alone carries its own body width limits, at positions 9 and 10.
                        If i = 9 Then Bmin = d
                        If i = 10 Then Bmax = d
                        If i = 11 Then Hmax = d
                    End If
                End If
            Next
            ' Exactly 11 fields are required.
            If i <> 11 Then GoTo errTag

            Exit Sub
errTag:
            ExtractError = True
            On Error Resume Next

        End Sub

        ''' <summary>
        ''' decompile the process data into global variables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub ExtractProcess()

            'Extract the global process data into process variables.
            '--------------------------------------------------------
            On Error GoTo errTag
            ExtractError = False
            Dim d As Double
            Dim i As Integer = 0
            ' Unlike the component strings, the process string is split without being decrypted.
            Dim words() As String = txtProcess.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                If i = 1 Then
                    ' The first two fields are text: the settings flag and the environment letter.
                    UseMySettings = word
                Else
                    If i = 2 Then
                        Environment = word
                    Else
                        ' Whole user units are converted to mm and rounded to 0.01 mm, in the
                        ' field order CalculateIPC writes.
                        d = CInt(word) 'for subsequent index see ExtractLand below
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 2)
                        If i = 3 Then FabTol = d
                        If i = 4 Then AsyTol = d
                        If i = 5 Then ZGrnd = d
                        If i = 6 Then Xrnd = d
                        If i = 7 Then MinG = d
                        If i = 8 Then CYExcess = d
                        If i = 9 Then OutsideGoal = d
                        If i = 10 Then InsideGoal = d
                        If i = 11 Then SideGoal = d
                    End If
                End If
            Next
            ' Exactly 11 fields are required; settings assigned before a failure keep their new
            ' values.
            If i <> 11 Then GoTo errTag

            Exit Sub
errTag:
            ExtractError = True
            On Error Resume Next

        End Sub

        ''' <summary>
        ''' Decompile the land data into global variables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub ExtractLand()

            'Extract the global process data into process variables.
            '--------------------------------------------------------
            On Error GoTo errTag
            ExtractError = False
            ' Local Integer values start at zero, so the first field counts as 1.
            Dim i As Integer 'No need to initialize assigned to zero
            Dim d As Double
            Dim w As String
            Dim origX1 As Double, origY1 As Double, origC1 As Double
            Dim origV1 As Double, origV2 As Double
            Dim words() As String = txtLand.Split(New Char() {";"c})
            For Each word As String In words
                i = i + 1
                w = word
                If i = 1 Then
                    ' Version and build date are kept as text and not checked.
                    SWVersion = w
                Else
                    If i = 2 Then
                        BuildDate = w
                    Else
                        d = CInt(w) 'for subsequent index see ExtractProcess above
                        ' Land values are rounded to 0.001 mm, finer than the 0.01 mm used for
                        ' component and process fields.
                        d = Math.Round(MainForm1.ConvFactor_u2mm * d, 3) 'round up to 1um
                        If i = 3 Then origC1 = d
                        If i = 4 Then origY1 = d
                        If i = 5 Then origX1 = d
                        If i = 6 Then origV1 = d
                        If i = 7 Then origV2 = d
                    End If
                End If
            Next
            ' Exactly 7 fields are required before any audit is done.
            If i <> 7 Then GoTo errTag

            'Self Audit
            '------------------------------------------------
            txtSelfAudit = ""
            If txtLand <> "" Then
                If C1 <> origC1 Then txtSelfAudit += "Original C1 = " & origC1.ToString("0.00") & vbTab & "Calculated C1 = " & C1.ToString("0.00") & vbCr & vbLf
                If Y1 <> origY1 Then txtSelfAudit += "Original Y1 = " & origY1.ToString("0.00") & vbTab & "Calculated Y1 = " & Y1.ToString("0.00") & vbCr & vbLf
                If X1 <> origX1 Then txtSelfAudit += "Original X1 = " & origX1.ToString("0.00") & vbTab & "Calculated X1 = " & X1.ToString("0.00") & vbCr & vbLf
                If V1 <> origV1 Then txtSelfAudit += "Original V1 = " & origV1.ToString("0.00") & vbTab & "Calculated V1 = " & V1.ToString("0.00") & vbCr & vbLf
                If V2 <> origV2 Then txtSelfAudit += "Original V2 = " & origV2.ToString("0.00") & vbTab & "Calculated V2 = " & V2.ToString("0.00") & vbCr & vbLf
            End If

            Exit Sub
errTag:
            ' On a parse failure the audit text keeps whatever it held before this call.
            ExtractError = True
            On Error Resume Next

        End Sub

    #End Region

    End Class
End Module

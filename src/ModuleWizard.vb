' Builds the text records of a parts library for one part. The whole wizard works through shared
' fields rather than parameters. UpdatePart assembles a part-type record in txtPartType from the
' W_* settings, the names, Hmax and the attribute arrays. BGAWizard appends a ball-grid decal
' record to txtDecal from pad positions held by BGACalc. That decal is drawn by helper routines
' that read DimensX and DimensY, so each pair of assignments must come just before the helper that
' uses it. Both routines signal success only by setting FatalError to False.
Option Strict Off
Option Explicit On

Imports ELMEDEX.ModuleBGACalc

Partial Module ModuleWizard

    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Designer components are released only when disposing is True, that is, on an explicit
        ''' Dispose rather than from the finalizer.
        ''' </summary>
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'Required by the Windows Form Designer
        'Do not modify the following code using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Wizard))
            Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
            Me.ToolBarButton3.ToolTipText = "Export ASCII"
            Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.ClientSize = New System.Drawing.Size(312, 205)
            Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Name = "Wizard"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Wizard"

        End Sub


#End Region

        Public Shared W_Text As String = "Construction Wizard"
        ''' <summary>
        ''' BGAWizard writes this prefix, then "30" and two coordinate lines, to make a keepout
        ''' segment around each fiducial.
        ''' </summary>
        Public Shared txtKeepout As String = "KPTCIR 2 0 1 "
        Public Shared RotateText As Boolean
        Public Shared Reference As Double
        Public Shared CADDataFileHeader3 As String = "PrivaRio V3 text Libfile"
        Public Shared CADDataFileHeader4 As String = "PrivaRio V4 text Libfile"
        Public Shared DecalFileHeader As String = "*PADS-LIBRARY-PCB-DECALS-V4*" & vbCrLf & vbCrLf
        Public Shared PartTypeFileHeader As String = "*PADS-LIBRARY-PART-TYPES-V4*" & vbCrLf & vbCrLf
        Public Shared txtPartType As String
        Public Shared PinCount As Integer
        Public Shared HalfPadX As Double
        Public Shared W_Type As String, W_LogicFamily As String
        Public Shared PartName As String, DecalName As String
        Public Shared AsciiPartName As String, AsciiDecalName As String
        Public Shared Space As String = " "
        Public Shared Description As String
        Public Shared c As Double, y As Double, x As Double, rowx As Double, rowy As Double, Circle_x As Double, Circle_y As Double
        Public Shared pinsA As Integer, pinsB As Integer
        Public Shared Hmax As String
        Public Shared ZENVEREXComponent As String
        Public Shared ZENVEREXProcess As String
        Public Shared ZENVEREXLand As String

        Public Shared W_ColumnCount As Integer
        Public Shared W_RowCount As Integer
        ''' <summary>
        ''' UpdatePart reads entries 1 through W_PinsTotal, so element 0 is never written out.
        ''' </summary>
        Public Shared W_BGAPinNumber() As String
        Public Shared W_PadX As Double, W_L As Double, W_W As Double, W_V1 As Double, W_V2 As Double, W_R1 As Double, W_R2 As Double
        Public Shared W_C1 As Double, W_C2 As Double, W_Y1 As Double, W_X1 As Double, W_Y2 As Double, W_X2 As Double
        Public Shared W_T3 As Double, W_pitch As Double, W_pinsA As Integer, W_pinsB As Integer, W_PinsTotal As Integer
        Public Shared FamilyName As String
        Public Shared W_ThermalTab As Boolean, W_HasFiducials As Boolean
        Public Shared W_HasPolarity As Boolean, W_HasPolarity2 As Boolean
        Public Shared W_strPadShape As String

        Public Shared MyTxtFile, txtfile
        Public Shared PartType As String
        Public Shared DontSave As Boolean
        Public Shared SaveDataTo As String
        Public Shared PartFileName As String
        ''' <summary>
        ''' Attributes and Values are parallel arrays. UpdatePart writes only indices 2 to
        ''' NoAttributes but puts NoAttributes itself in the header as the count.
        ''' </summary>
        Public Shared Attributes() As String, Values() As String, NoAttributes As Integer

        Public Shared Sub UpdatePart()
            Dim j As Integer, PinsTotal As Integer
            Dim strPinNo As String, W_PinNumber As String
            Try


                PinsTotal = W_PinsTotal
                ' A thermal tab adds one pin (except on a BGA, whose decal has no tab terminal) and
                ' fiducials add two, so the header's pin total matches the pin-name list written below.
                If W_ThermalTab = True And W_Type <> "BGA" Then PinsTotal += 1
                If W_HasFiducials = True Then PinsTotal += 2

                ' BGA parts list every pin name, so their pin count is the adjusted total; for
                ' example 100 balls plus fiducials gives "102". The DIO, LED and SOD families are
                ' fixed two-pin parts, and every other family writes "0" with no pin list.
                If W_Type = "BGA" Then
                    strPinNo = PinsTotal.ToString("#")
                ElseIf W_LogicFamily = "DIO" Then
                    strPinNo = "2"
                ElseIf W_LogicFamily = "LED" Then
                    strPinNo = "2"
                ElseIf W_LogicFamily = "SOD" Then
                    strPinNo = "2"

                Else
                    strPinNo = "0"
                End If

                ' Attribute lines are built first and the header is prepended afterwards, so the
                ' header still ends up first. With NoAttributes = 3, the lines for Attributes(2)
                ' and Attributes(3) follow, each as a quoted name, a space and its value.
                txtPartType = ""
                If NoAttributes > 1 Then

                    For j = 2 To NoAttributes
                        txtPartType = txtPartType & """" & Attributes(j) & """" & " " & Values(j) & vbCrLf
                    Next
                End If

                ' Hmax may be typed with a decimal comma; switching it to a point makes the height
                ' line read the same in any locale.
                Hmax = Replace(Hmax, ",", ".")
                ' The header carries the part name, decal name, family, attribute count, strPinNo
                ' and the pin total, followed by a height line in millimetres.
                txtPartType = AsciiPartName & " " & AsciiDecalName & " M " & W_LogicFamily & " " & NoAttributes & " 0 0 " & strPinNo & " 0 " & PinsTotal & vbCrLf & """Geometry.Height"" " & Hmax & "mm" & vbCrLf & txtPartType
                If strPinNo <> "0" Then

                    If W_Type = "BGA" Then
                        W_PinNumber = W_BGAPinNumber(1)
                        ' Count tracks the characters on the current output line; each further
                        ' name adds its length plus one separator. For example, at Count 78 a
                        ' three-character name gives 82, which is over 80, so that name starts a
                        ' new line.
                        Dim Count As Integer = Len(W_PinNumber)
                        For j = 2 To W_PinsTotal
                            Count += 1 + Len(W_BGAPinNumber(j))
                            If Count > 80 Then
                                W_PinNumber = W_PinNumber & vbCrLf & W_BGAPinNumber(j)
                                Count = 0
                            Else
                                W_PinNumber = W_PinNumber & " " & W_BGAPinNumber(j)
                            End If
                        Next
                        ' FID1 and FID2 follow the ball names, each counted as five characters: a
                        ' four-character name plus its separator.
                        If W_HasFiducials = True Then
                            For j = 1 To 2
                                Count += 5
                                If Count > 80 Then
                                    W_PinNumber = W_PinNumber & vbCrLf & "FID" & j
                                    Count = 0
                                Else
                                    W_PinNumber = W_PinNumber & " " & "FID" & j
                                End If
                            Next
                        End If
                        txtPartType = txtPartType & W_PinNumber & vbCrLf
                    ElseIf W_LogicFamily = "DIO" Then
                        ' The two-terminal families get the pin names C and A.
                        txtPartType &= "C A" & vbCrLf
                    ElseIf W_LogicFamily = "LED" Then
                        txtPartType &= "C A" & vbCrLf
                    ElseIf W_LogicFamily = "SOD" Then
                        txtPartType &= "C A" & vbCrLf
                    End If
                End If

                ' A blank line ends the record.
                txtPartType &= vbCrLf

                FatalError = False

            Catch exc As Exception
                ' Any exception is swallowed and only reported through FatalError, so txtPartType
                ' may be left partly built.
                FatalError = True
            End Try
        End Sub


        Public Shared Sub BGAWizard()

            ' On any runtime error, control jumps to BuildErr, which calls BuildError and then
            ' ends the routine without resuming.
            On Error GoTo BuildErr

            Dim i As Integer, DimensX2 As Double, rw As Double
            ' Shapecount goes into the decal header below; it starts at 13 and grows by 4 for
            ' polarity marks and by 2 for fiducials.
            Shapecount = 13
            If W_HasPolarity = True Then
                Shapecount += 4
            End If
            ' Fiducials add two terminals, each with its own padstack, which gives the three PAD
            ' blocks written at the end.
            If W_HasFiducials = True Then
                TotalPincount = W_PinsTotal + 2
                TotalPadstackCount = 3
                Shapecount += 2
            Else
                TotalPincount = W_PinsTotal
                TotalPadstackCount = 1
            End If

            ' The header line is followed by three labels: reference designator and part type on
            ' silkscreen, and reference designator on the assembly layer.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount & " 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            If W_HasFiducials = True Then
                ' The fiducials sit in the last two PadLocation columns, PadArray-1 and PadArray,
                ' where row 0 holds X and row 1 holds Y. Each keepout runs from X-1 to X+1 at the
                ' pad's Y.
                i = BGACalc.PadArray - 1
                DimensX = BGACalc.PadLocation(0, i)
                DimensY = BGACalc.PadLocation(1, i)
                DimensY = Math.Round(DimensY, 3)
                txtDecal &= txtKeepout
                txtDecal &= "30"
                txtDecal = txtDecal & vbCrLf & Math.Round(DimensX - 1, 3) & " " & DimensY & vbCrLf & Math.Round(DimensX + 1, 3) & " " & DimensY & vbCrLf
                i += 1
                DimensX = BGACalc.PadLocation(0, i)
                DimensY = BGACalc.PadLocation(1, i)
                DimensY = Math.Round(DimensY, 3)
                txtDecal &= txtKeepout
                txtDecal &= "30"
                txtDecal = txtDecal & vbCrLf & Math.Round(DimensX - 1, 3) & " " & DimensY & vbCrLf & Math.Round(DimensX + 1, 3) & " " & DimensY & vbCrLf
            End If

            ' The helpers read DimensX and DimensY. Here they are set to W_L and W_W for the
            ' assembly outline and the 3D shape, to W_V1 and W_V2 for the courtyard, and to W_R1
            ' and W_R2 for the silkscreen.
            DimensX = W_L
            DimensY = W_W

            SimpleAssembly()

            ' Six short diagonals hatch the top-left corner. Line i runs from (-DimensX, DimensY -
            ' i*w) to (-DimensX + i*w, DimensY), so with w = 0.1 the first line spans 0.1 along
            ' each edge.
            For i = 1 To 6
                txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - AsyLineWidth * i, 5) & vbCrLf & Math.Round(-DimensX + AsyLineWidth * i, 5) & " " & Math.Round(DimensY, 5) & vbCrLf
            Next
            ' The inspection dot is placed 0.65 beyond the left silk edge, at height W_C2.
            DimensX = -W_R1 - 0.65
            DimensY = W_C2

            InspectionDot()

            DimensX = W_L
            DimensY = W_W

            Simple3D()

            DimensX = W_V1
            DimensY = W_V2

            CourtYard()

            DimensX = W_R1
            DimensY = W_R2

            SimpleSilk()

            ' The polarity mark repeats the corner hatching on silkscreen, using SilkLineWidth and
            ' the current DimensX and DimensY.
            If W_HasPolarity = True Then
                Shapecount += 4
                For i = 1 To 4
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - SilkLineWidth * i, 5) & vbCrLf & Math.Round(-DimensX + SilkLineWidth * i, 5) & " " & Math.Round(DimensY, 5) & vbCrLf
                Next
            End If

            ' One terminal line is written per ball, with coordinates rounded to three decimals
            ' and repeated twice.
            For i = 1 To BGACalc.TotalBalls
                DimensX = Math.Round(BGACalc.PadLocation(0, i), 3)
                DimensY = Math.Round(BGACalc.PadLocation(1, i), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next
            ' Fiducial terminals are written after every ball, which gives them the last two
            ' terminal numbers.
            If BGACalc.HasFiducials = "T" Then
                i = BGACalc.PadArray - 1
                DimensX = Math.Round(BGACalc.PadLocation(0, i), 3)
                DimensY = Math.Round(BGACalc.PadLocation(1, i), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
                i += 1
                DimensX = Math.Round(BGACalc.PadLocation(0, i), 3)
                DimensY = Math.Round(BGACalc.PadLocation(1, i), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            End If

            ' PAD 0 is the default padstack for every terminal. The soldermask grows by
            ' SMaskOverUnder and the paste by PMaskOverUnder; for example, 0.35 + 0.1 gives a 0.45
            ' mask.
            W_PadX = Math.Round(W_PadX, 3)
            txtDecal = txtDecal & "PAD 0 6"
            txtDecal &= " N 0"
            txtDecal = txtDecal & vbCrLf & "-2 " & W_PadX & " R"
            rw = Math.Round(W_PadX + SMaskOverUnder, 3)
            DimensX2 = Math.Round(W_PadX + PMaskOverUnder, 3)
            txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & rw & " R " & vbCrLf & PastemaskLayer & " " & DimensX2 & " R " & vbCrLf & AssemblyLayer & " " & W_PadX & " R " & vbCrLf
            If W_HasFiducials = True Then
                ' Fiducial padstacks are numbered after the balls, so with 100 pins they become
                ' PAD 101 and PAD 102, each with a size-2 soldermask entry.
                PinCount = W_PinsTotal + 1
                txtDecal = txtDecal & "PAD " & PinCount & " 5"
                txtDecal &= " N 0"
                txtDecal = txtDecal & vbCrLf & "-2 1 R"
                txtDecal = txtDecal & vbCrLf & "-1 0 R" & vbCrLf & "0 0 R" & vbCrLf & SoldermaskLayer & " 2 R" & vbCrLf & AssemblyLayer & " 1 R" & vbCrLf
                PinCount += 1
                txtDecal = txtDecal & "PAD " & PinCount & " 5 N 0"
                txtDecal = txtDecal & vbCrLf & "-2 1 R"
                txtDecal = txtDecal & vbCrLf & "-1 0 R" & vbCrLf & "0 0 R" & vbCrLf & SoldermaskLayer & " 2 R" & vbCrLf & AssemblyLayer & " 1 R" & vbCrLf
            End If
            txtDecal = txtDecal & vbCrLf

            ' This converts every comma in the decal text to a point, names included, so that
            ' numbers formatted under a comma-decimal locale read correctly.
            txtDecal = Replace(txtDecal, ",", ".")

            ' This line is reached only when no error jumped to BuildErr.
            FatalError = False
            Exit Sub
BuildErr:
            BuildError()
        End Sub

    End Class

End Module

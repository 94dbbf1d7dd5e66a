''' <summary>
''' Sizes a plated or non-plated through-hole pad for a round, rectangular or slotted insert and
''' draws a scaled preview of it. Every input handler funnels into Calculate, which validates
''' through CheckInputs and derives hole, pad, antipad, thermal and solder mask sizes plus a name
''' string. It then calls GetSpokeWidth, CalculateCurrent, Plot, InitView and DrawObject in that
''' order. Each step reads form-level fields written by the one before. The EnableCalc flag acts as
''' a gate: while it is False, any Calculate triggered by a text or check change returns at once, so
''' handlers and Calculate can rewrite text boxes without nested recalculation.
''' </summary>
Public Class PTH_PAD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Global Variables For Mapping Window "
    Dim InsertX, InsertY As Double
    Dim X, Y, HoleX, HoleY, PadX, PadY As Double
    Dim AntiPadX, AntiPadY As Double
    ''' <summary>
    ''' Derived sizes in input units: X values come from TextBoxX and Y values from TextBoxY, or are
    ''' copies of the X values for the symmetric shapes.
    ''' </summary>
    Dim ThermalIDX, ThermalIDY, ThermalODX, ThermalODY, SpokeWidth As Double
    ''' <summary>
    ''' EnableCalc is the recalculation gate and EnableStatus is the slot the handlers use to save
    ''' and restore it around their own text edits.
    ''' </summary>
    Dim EnableCalc As Boolean, InputOK As Boolean, Draw As Boolean, EnableStatus As Boolean
    ''' <summary>
    ''' Integer sizes in hundredths of an input unit, filled by Plot: each W size comes from a Y
    ''' value and each H size from an X value.
    ''' </summary>
    Dim InsertW, InsertH, PadW, PadH, HoleW, HoleH, AntiPadW As Integer, AntiPadH, ThermalIDW, ThermalIDH As Integer
    Dim SpokeW As Integer
    Dim ThermalW, ThermalH As Integer
    ''' <summary>
    ''' Shared drawing objects: DrawPTH creates Pn and B, and DrawObject disposes them after DrawPTH
    ''' returns.
    ''' </summary>
    Dim Gr As Graphics, Pn As Pen, B As Brush
    Dim DrawScale As Single
    Dim WindowW As Integer, WindowH As Integer
    Dim MaxW As Integer, MaxH As Integer
    ''' <summary>
    ''' View centre in scaled coordinates, set by InitView so that shapes drawn around it land
    ''' mid-window after the scale transform.
    ''' </summary>
    Dim OriginW, OriginH As Integer
    Dim OffsetW As Integer, OffsetH As Integer
    ''' <summary>
    ''' The home offsets stay zero here and are copied into OffsetW/OffsetH on every Plot, so the
    ''' view is recentred on each recalculation.
    ''' </summary>
    Dim OffsetWHome As Integer = 0, OffsetHHome As Integer = 0
#End Region

    ''' <summary>
    ''' The defaults are set with the gate closed, so the change events these assignments fire do no
    ''' work; a single Calculate then runs at the end.
    ''' </summary>
    Private Sub PTH_PAD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        EnableCalc = False

        RadioButtonRound.Checked = True

        TextBoxX.Text = 2.5.ToString("0.00")
        TextBoxY.Text = 2.5.ToString("0.00")

        TextBoxExcess.Text = 0.3.ToString("0.00")

        EnableCalc = True
        Calculate()

    End Sub

    ''' <summary>
    ''' Rounded-rectangle handling is shared with this shape's layout: one diameter box, and the Y
    ''' column of the pad stack hidden.
    ''' </summary>
    Private Sub RadioButtonRound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonRound.CheckedChanged

        EnableStatus = EnableCalc

        If RadioButtonRound.Checked Then
            EnableCalc = False
            LabelX.Text = "Diameter"
            ' Copying X into Y fires TextBoxY_TextChanged, whose Calculate returns at once because
            ' the gate was just closed.
            TextBoxY.Text = TextBoxX.Text
            LabelY.Visible = False
            TextBoxY.Visible = False

            LabelPadStackX.Visible = False
            LabelPadStackY.Visible = False
            txtHoleY.Visible = False
            txtPadY.Visible = False
            txtAntiPadY.Visible = False
            txtThermalIDY.Visible = False
            txtThermalODY.Visible = False
            txtSoldermaskY.Visible = False

            TextBoxX.SelectAll()
            TextBoxX.Select()
            ' Restores the caller's gate rather than forcing True, so during Load the gate stays
            ' closed until Load opens it.
            EnableCalc = EnableStatus
        End If

        Calculate()

    End Sub

    ''' <summary>
    ''' A rectangular insert still gets a circular hole in Calculate, so the pad stack's Y column
    ''' stays hidden as for the round shape.
    ''' </summary>
    Private Sub RadioButtonRectRnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonrectRnd.CheckedChanged

        EnableStatus = EnableCalc

        If RadioButtonrectRnd.Checked Then
            EnableCalc = False
            LabelX.Text = "Y"
            LabelY.Visible = True
            TextBoxY.Visible = True
            TextBoxY.Enabled = True

            LabelPadStackX.Visible = False
            LabelPadStackY.Visible = False
            txtHoleY.Visible = False
            txtPadY.Visible = False
            txtAntiPadY.Visible = False
            txtThermalIDY.Visible = False
            txtThermalODY.Visible = False
            txtSoldermaskY.Visible = False

            TextBoxX.SelectAll()
            TextBoxX.Select()
            EnableCalc = EnableStatus
        End If

        Calculate()

    End Sub

    ''' <summary>
    ''' The slot is the only shape whose hole and pad differ in X and Y, so it shows the whole Y
    ''' column of the pad stack.
    ''' </summary>
    Private Sub RadioButtonRectSlot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonRectSlot.CheckedChanged

        EnableStatus = EnableCalc
        If RadioButtonRectSlot.Checked Then
            EnableCalc = False
            LabelX.Text = "Y"
            LabelY.Visible = True
            TextBoxY.Visible = True
            TextBoxY.Enabled = True


            LabelPadStackX.Visible = True
            LabelPadStackY.Visible = True
            txtHoleY.Visible = True
            txtPadY.Visible = True
            txtAntiPadY.Visible = True
            txtThermalIDY.Visible = True
            txtThermalODY.Visible = True
            txtSoldermaskY.Visible = True

            TextBoxX.Select()
            EnableCalc = EnableStatus

        End If

        Calculate()

    End Sub

    Private Sub TextBoxX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxX.TextChanged

        EnableStatus = EnableCalc
        EnableCalc = False
        ' Mirrors X into the hidden Y box only for the round shape, so TextBoxY always holds the
        ' diameter that Plot reads for the insert width.
        If Not RadioButtonrectRnd.Checked And Not RadioButtonRectSlot.Checked Then
            TextBoxY.Text = TextBoxX.Text
        End If
        EnableCalc = EnableStatus

        Calculate()
    End Sub

    Private Sub TextBoxY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxY.TextChanged
        Calculate()
    End Sub

    Private Sub TextBoxExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExcess.TextChanged
        Calculate()
    End Sub

    Private Sub CheckBoxPlated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPlated.CheckedChanged
        Calculate()
    End Sub

    ''' <summary>
    ''' Recomputes every output from the text boxes. It returns early, leaving earlier outputs
    ''' untouched, when the gate is closed or the inputs fail CheckInputs.
    ''' </summary>
    Sub Calculate()

        Dim TempStr As String

        If Not EnableCalc Then Exit Sub

        CheckInputs()
        If Not InputOK Then Exit Sub

        ' Closing the gate here stops the text writes below from starting another Calculate; it is
        ' reopened only at the very end.
        EnableCalc = False
        TempStr = "MTG"
        InsertX = CDbl(TextBoxX.Text)
        Dim Excess As Double
        Excess = CDbl(TextBoxExcess.Text)

        If Not RadioButtonRound.Checked Then
            If RadioButtonRectSlot.Checked Then
                'width and length are diff.
                InsertX = CDbl(TextBoxX.Text)
                ' The slot length is taken as the entered Y plus the width. For example, X=1 and
                ' Y=2 give InsertY=3.
                InsertY = CDbl(TextBoxY.Text) + InsertX
                ' Doubling, rounding to 0.1 and halving gives a 0.05 step, and the +0.04 pushes
                ' most values up to the next step. With X=1 and excess 0.3: 2*1.3+0.04=2.64, which
                ' rounds to 2.6, so HoleX is 1.3.
                HoleX = 0.5 * Math.Round(2 * (InsertX + Excess) + 0.04, 1)
                PadX = 0.5 * Math.Round(3.28 * HoleX + 0.04, 1)
                AntiPadX = 0.5 * Math.Round(2 * (0.7 + 1.1 * HoleX) + 0.04, 1)
                ThermalIDX = HoleX + 0.5
                ThermalODX = AntiPadX

                HoleY = 0.5 * Math.Round(2 * (InsertY + Excess) + 0.04, 1)
                ' Adding the X-axis pad margin to HoleY gives the same margin along Y. From the
                ' example, PadX=0.5*Round(4.304,1)=2.15 and HoleY=3.3, so PadY=3.3-1.3+2.15=4.15.
                PadY = HoleY - HoleX + PadX
                AntiPadY = HoleY - HoleX + AntiPadX
                ThermalIDY = HoleY + 0.5
                ThermalODY = AntiPadY
                txtHoleX.Text = HoleX.ToString("#.00")
                txtAntiPadX.Text = AntiPadX.ToString("#.00")
                txtHoleY.Text = HoleY.ToString("#.00")
                txtAntiPadY.Text = AntiPadY.ToString("#.00")

                ' Appends hole size in hundredths, e.g. "MTG130X330" for the slot example; the
                ' plated branch then adds "H215X415".
                TempStr = TempStr & (100 * txtHoleX.Text).ToString("0") & "X" & _
                (100 * CDbl(txtHoleY.Text)).ToString("0")

                If CheckBoxPlated.Checked Then
                    txtPadX.Text = PadX.ToString("#.00")
                    txtThermalIDX.Text = ThermalIDX.ToString("#.00")
                    txtThermalODX.Text = ThermalODX.ToString("#.00")
                    txtSoldermaskX.Text = txtPadX.Text

                    txtPadY.Text = PadY.ToString("#.00")
                    txtThermalIDY.Text = ThermalIDY.ToString("#.00")
                    txtThermalODY.Text = ThermalODY.ToString("#.00")
                    txtSoldermaskY.Text = txtPadY.Text

                    TempStr = TempStr + "H" & (100 * CDbl(txtPadX.Text)).ToString("0") + _
                    "X" + (100 * CDbl(txtPadY.Text)).ToString("0")
                Else
                    txtPadX.Text = "N/A"
                    txtThermalIDX.Text = "N/A"
                    txtThermalODX.Text = "N/A"
                    txtSoldermaskX.Text = "N/A"

                    txtPadY.Text = "N/A"
                    txtThermalIDY.Text = "N/A"
                    txtThermalODY.Text = "N/A"
                    txtSoldermaskY.Text = "N/A"

                    ' Without plating, the solder mask equals the hole below 0.4 and otherwise the
                    ' hole plus 0.15. For example, HoleX 1.3 gives 1.45.
                    If HoleX < 0.4 Then
                        txtSoldermaskX.Text = txtHoleX.Text
                        txtSoldermaskY.Text = txtHoleY.Text
                    Else
                        txtSoldermaskX.Text = (HoleX + 0.15).ToString("#.00")
                        txtSoldermaskY.Text = (HoleY + 0.15).ToString("#.00")
                    End If
                End If
            Else
                'Width & length are same
                InsertY = CDbl(TextBoxY.Text)
                ' The hole must clear the rectangle's diagonal. For example, X=2 and Y=1.5 give
                ' 2.5, and with excess 0.3 that makes a 2.8 hole.
                InsertX = Math.Sqrt(InsertX ^ 2 + InsertY ^ 2)
                HoleX = 0.5 * Math.Round(2 * (InsertX + Excess) + 0.04, 1)
                PadX = 0.5 * Math.Round(3.28 * HoleX + 0.04, 1)
                AntiPadX = 0.5 * Math.Round(2 * (0.7 + 1.1 * HoleX) + 0.04, 1)
                ThermalIDX = HoleX + 0.5
                ThermalODX = AntiPadX

                HoleY = HoleX
                PadY = PadX
                AntiPadY = AntiPadX
                ThermalIDY = HoleX + 0.5
                ThermalODY = AntiPadY

                txtHoleX.Text = HoleX.ToString("#.00")
                txtAntiPadX.Text = AntiPadX.ToString("#.00")
                TempStr = TempStr & (100 * txtHoleX.Text).ToString("0")

                If CheckBoxPlated.Checked Then
                    txtPadX.Text = PadX.ToString("#.00")
                    txtSoldermaskX.Text = txtPadX.Text

                    txtThermalIDX.Text = ThermalIDX.ToString("#.00")
                    txtThermalODX.Text = ThermalODX.ToString("#.00")

                    TempStr = TempStr + "H" & (100 * CDbl(txtPadX.Text)).ToString("0")
                Else
                    txtPadX.Text = "N/A"
                    txtSoldermaskX.Text = "N/A"
                    txtThermalIDX.Text = "N/A"
                    txtThermalODX.Text = "N/A"

                    If HoleX < 0.4 Then
                        txtSoldermaskX.Text = txtHoleX.Text
                    Else
                        txtSoldermaskX.Text = (HoleX + 0.15).ToString("#.00")
                    End If
                End If
            End If
        Else
            ' With the defaults, diameter 2.5 and excess 0.3: HoleX=0.5*Round(5.64,1)=2.8,
            ' PadX=0.5*Round(9.224,1)=4.6, AntiPadX=0.5*Round(7.6,1)=3.8 and ThermalIDX=3.3.
            HoleX = 0.5 * Math.Round(2 * (InsertX + Excess) + 0.04, 1)
            PadX = 0.5 * Math.Round(3.28 * HoleX + 0.04, 1)
            AntiPadX = 0.5 * Math.Round(2 * (0.7 + 1.1 * HoleX) + 0.04, 1)
            ThermalIDX = HoleX + 0.5
            ThermalODX = AntiPadX
            InsertY = InsertX
            HoleY = HoleX
            PadY = PadX
            AntiPadY = AntiPadX
            ThermalIDY = HoleX + 0.5
            ThermalODY = AntiPadY
            txtHoleX.Text = HoleX.ToString("#.00")
            txtAntiPadX.Text = AntiPadX.ToString("#.00")
            ' The string is multiplied by 100 through implicit conversion. The defaults give
            ' "MTG280", then "MTG280H460" when plated.
            TempStr = TempStr & (100 * txtHoleX.Text).ToString("0")

            If CheckBoxPlated.Checked Then
                txtPadX.Text = PadX.ToString("#.00")
                txtSoldermaskX.Text = txtPadX.Text

                txtThermalIDX.Text = ThermalIDX.ToString("#.00")
                txtThermalODX.Text = ThermalODX.ToString("#.00")

                TempStr = TempStr + "H" & (100 * CDbl(txtPadX.Text)).ToString("0")
            Else
                txtPadX.Text = "N/A"
                txtSoldermaskX.Text = "N/A"
                txtThermalIDX.Text = "N/A"
                txtThermalODX.Text = "N/A"

                If HoleX < 0.4 Then
                    txtSoldermaskX.Text = txtHoleX.Text
                Else
                    txtSoldermaskX.Text = (HoleX + 0.15).ToString("#.00")
                End If
            End If
        End If

        ' The order matters: CalculateCurrent reads SpokeWidth from GetSpokeWidth, and InitView
        ' reads the extents that Plot computes.
        GetSpokeWidth()
        txtName.Text = TempStr
        CalculateCurrent()

        Plot()
        InitView()
        DrawObject()


        EnableCalc = True

    End Sub

    ''' <summary>
    ''' Sets InputOK only after every check passes; any failed check leaves it False, and Calculate
    ''' then stops.
    ''' </summary>
    Sub CheckInputs()

        InputOK = False

        If IsNumeric(TextBoxX.Text) Then
            ' Zero or negative values just reselect the box without a message, while values above
            ' 6 also show a message box.
            If CDbl(TextBoxX.Text) <= 0 Then
                TextBoxX.SelectAll()
                TextBoxX.Select()
                Exit Sub
            ElseIf CDbl(TextBoxX.Text) > 6 Then
                MsgBox("Limits Exceeded", MsgBoxStyle.Critical)
                TextBoxX.SelectAll()
                TextBoxX.Select()
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' The excess only has to be numeric, so zero or negative values are accepted.
        If Not IsNumeric(TextBoxExcess.Text) Then
            Exit Sub
        End If

        ' Y is validated only when it is visible; for the round shape it is a copy of X.
        If Not RadioButtonRound.Checked Then

            If IsNumeric(TextBoxY.Text) Then
                If CDbl(TextBoxY.Text) <= 0 Then
                    TextBoxY.SelectAll()
                    TextBoxY.Select()
                    Exit Sub
                ElseIf CDbl(TextBoxY.Text) > 6 Then
                    MsgBox("Limits Exceeded", MsgBoxStyle.Critical)
                    TextBoxY.SelectAll()
                    TextBoxY.Select()
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        End If

        InputOK = True

    End Sub

    ''' <summary>
    ''' Maps HoleX onto banded spoke widths with upper bounds 0.25, 1, 2, 3 and 4. For example, 2.8
    ''' gives 0.5. Without plating, SpokeWidth keeps its previous value (0 before any plated run),
    ''' and DrawPTH still reads it.
    ''' </summary>
    Sub GetSpokeWidth()

        If Not CheckBoxPlated.Checked Then
            txtSpokeWidth.Text = "N/A"
            Exit Sub
        End If

        If HoleX <= 0.25 Then
            SpokeWidth = 0.35
        ElseIf HoleX <= 1 Then
            SpokeWidth = 0.4
        ElseIf HoleX <= 2 Then
            SpokeWidth = 0.45
        ElseIf HoleX <= 3 Then
            SpokeWidth = 0.5
        ElseIf HoleX <= 4 Then
            SpokeWidth = 0.55
        Else
            SpokeWidth = 0.6
        End If

        txtSpokeWidth.Text = SpokeWidth.ToString("#.00")

    End Sub

    ''' <summary>
    ''' Estimates a current from the smaller of the copper area around the hole and the area of four
    ''' spokes. The result is written in thousandths after rounding to two decimals.
    ''' </summary>
    Sub CalculateCurrent()

        Dim TempDbl As Double, CompAreaDbl As Double, PourAreaDbl As Double, CircumLengthDbl As Double, SpokeAreaDbl As Double
        Dim TempAreaDbl As Double
        Dim EnableStatusBuffer As Boolean
        Dim ThicknessInch As Double

        If Not CheckBoxPlated.Checked Then
            txtPower.Text = "N/A"
            Exit Sub
        End If

        ' Saves and restores the caller's gate, which is closed while Calculate runs.
        EnableStatusBuffer = EnableCalc
        EnableCalc = False

        ThicknessInch = 9.921259842519683

        'comp pad lead area
        TempDbl = (CDbl(txtHoleX.Text) - 0.0504) * 0.03937007874015748 / 0.002
        CompAreaDbl = Math.PI * TempDbl ^ 2

        TempDbl = CDbl(txtHoleX.Text) * 0.03937007874015748 / 0.002
        PourAreaDbl = Math.PI * TempDbl ^ 2

        ' The difference of the two circle terms. With hole 2.8 it comes to about 340.
        TempAreaDbl = PourAreaDbl - CompAreaDbl

        ' The slot adds a term for its two straight sides, based on the antipad length beyond its
        ' width.
        If RadioButtonRectSlot.Checked Then
            CircumLengthDbl = (AntiPadY - AntiPadX) * 0.03937007874015748 / 0.002
            SpokeAreaDbl = 2 * CircumLengthDbl * ThicknessInch
            TempAreaDbl = TempAreaDbl + SpokeAreaDbl
        End If

        TempDbl = 4 * SpokeWidth * 0.03937007874015748 / 0.002
        SpokeAreaDbl = TempDbl * ThicknessInch
        ' Takes the smaller area. For the default round pad, the spoke term
        ' 4*0.5*0.03937/0.002*9.92 is about 391, so the ring value of about 340 is used.
        If TempAreaDbl < SpokeAreaDbl Then
            SpokeAreaDbl = TempAreaDbl
        End If

        Dim Current As Double
        ' An area of about 340 gives about 4.53 here, so txtPower shows about 4530.
        Current = 0.066101488880116 * SpokeAreaDbl ^ 0.725
        Current = Math.Round(Current, 2)
        txtPower.Text = (1000 * Current).ToString("0")
        EnableCalc = EnableStatusBuffer

    End Sub

    ''' <summary>
    ''' Draws onto a fresh bitmap. The pixel-sized axis marker is drawn first, then the scale
    ''' transform is applied so DrawPTH works in hundredths.
    ''' </summary>
    Sub DrawObject()

        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        ' The X/Y axis marker is drawn in the bottom-left corner only for the non-round shapes.
        If Not RadioButtonRound.Checked Then

            Pn = New Pen(Color.DarkGray)
            Pn.Width = 1
            Dim Font1 As New Font("System", 10, FontStyle.Regular)
            Dim p(2) As Point
            p(0) = New Point(10, PictureBoxViewer.Height - 40)
            p(1) = New Point(10, PictureBoxViewer.Height - 10)
            p(2) = New Point(40, PictureBoxViewer.Height - 10)
            Gr.DrawLines(Pn, p)
            Pn.Dispose()
            Using TextBrush As New SolidBrush(Color.DarkGray)
                Gr.DrawString("Y", Font1, TextBrush, 4, PictureBoxViewer.Height - 57)
                Gr.DrawString("X", Font1, TextBrush, 42, PictureBoxViewer.Height - 18)
            End Using
            Font1.Dispose()
        End If

        Gr.ScaleTransform(DrawScale, DrawScale)
        DrawPTH()
        ' These disposals cover the pen and brush that DrawPTH left in the shared fields.
        Pn.Dispose()
        B.Dispose()
        Gr.Dispose()

        ' Invalidate repaints the form; the picture box already shows the new bitmap set by
        ' GetGraphicsObject.
        Invalidate()

    End Sub

    ''' <summary>
    ''' Converts the sizes into integer hundredths for drawing and sets the view extents. W sizes
    ''' come from Y values and H sizes from X values, so a slot lies along the screen's horizontal.
    ''' </summary>
    Sub Plot()

        PadW = CInt(100 * PadY)
        PadH = CInt(100 * PadX)
        ThermalIDW = CInt(100 * ThermalIDY)
        ThermalIDH = CInt(100 * ThermalIDX)
        AntiPadW = CInt(100 * AntiPadY)
        AntiPadH = CInt(100 * AntiPadX)
        HoleW = CInt(100 * HoleY)
        HoleH = CInt(100 * HoleX)

        ' The insert is taken straight from the boxes, not from InsertX/InsertY, so the drawn
        ' rectangle shows the entered size, not the slot length or the diagonal.
        InsertW = CInt(100 * CDbl(TextBoxY.Text))
        InsertH = CInt(100 * CDbl(TextBoxX.Text))
        SpokeW = CInt(100 * SpokeWidth)

        'smaller than D3 to have a 45 degree angle
        ThermalW = CInt(100 * (AntiPadY - 0.5 * (AntiPadY - ThermalIDY)))
        ThermalH = CInt(100 * (AntiPadX - 0.5 * (AntiPadX - ThermalIDX)))

        'Centers
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        ' The larger of pad and antipad sets the extents, plus 10 percent. With the defaults, PadW
        ' 460 beats 380, so MaxW=MaxH=506.
        If PadW > AntiPadW Then
            MaxW = PadW + CInt(0.1 * PadW)
            MaxH = PadH + CInt(0.1 * PadH)
        Else
            MaxW = AntiPadW + CInt(0.1 * AntiPadW)
            MaxH = AntiPadH + CInt(0.1 * AntiPadW)
        End If


    End Sub

    ''' <summary>
    ''' Fits the larger extent to the picture box height and places the origin so that (OriginW,
    ''' OriginH) maps to the window centre.
    ''' </summary>
    Sub InitView()

        WindowW = PictureBoxViewer.Width
        WindowH = PictureBoxViewer.Height

        If MaxW > MaxH Then
            ' For example, a 300-pixel-high window and extent 506 give a scale of about 0.593.
            DrawScale = CSng(WindowH / MaxW)
        Else
            DrawScale = CSng(WindowH / MaxH)
        End If

        'scaled origin coordinates to put 0,0 at center
        OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)
        OriginH = CInt(0.5 * WindowH / DrawScale + OffsetH)

    End Sub

    ''' <summary>
    ''' Swaps a new bitmap of the viewer's size into the picture box before disposing the old image,
    ''' so the box never holds a disposed image. The caller owns the returned Graphics.
    ''' </summary>
    Function GetGraphicsObject() As Graphics

        Dim BM As Bitmap

        BM = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
        Dim OldImage As Image = PictureBoxViewer.Image
        PictureBoxViewer.Image = BM
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Return Graphics.FromImage(BM)

    End Function

    ''' <summary>
    ''' Draws pad, hole, thermal ring and insert around the origin in hundredths, on the scaled
    ''' Graphics prepared by DrawObject.
    ''' </summary>
    Sub DrawPTH()

        Dim TempDbl As Double, CircumODDbl As Double, CircumIDDbl As Double
        Dim Inc As Integer, Remain As Integer, X As Single, Y As Single
        Dim CopperArea As Double

        ' Splits 360 degrees into spoke gaps and copper arcs. With the defaults: ring length about
        ' 11.15, Inc=CInt(2)=2, 2/11.15 of 360 is 65, Remain 295, then per eighth Inc=8 and
        ' Remain=37.
        CircumODDbl = Math.PI * AntiPadY
        CircumIDDbl = Math.PI * ThermalIDY
        CopperArea = CircumODDbl - 0.5 * (CircumODDbl - CircumIDDbl)

        Inc = CInt(SpokeWidth * 4)
        TempDbl = Inc / CopperArea
        Inc = CInt(360 * TempDbl)
        Remain = 360 - Inc
        Inc = CInt(Inc / 8)
        Remain = CInt(Remain / 8)

        If Not RadioButtonRectSlot.Checked Then

            If CheckBoxPlated.Checked Then

                B = New SolidBrush(Color.Blue)
                ' Round and rectangular shapes get a circular pad of diameter PadW, centred on the
                ' origin.
                X = CSng(OriginW - CInt(0.5 * PadW))
                Y = CSng(OriginH - CInt(0.5 * PadW))
                Gr.FillEllipse(B, X, Y, PadW, PadW)

                B.Dispose()
                B = New SolidBrush(Color.Black)
                X = CSng(OriginW - CInt(0.5 * HoleW))
                Y = CSng(OriginH - CInt(0.5 * HoleW))
                Gr.FillEllipse(B, X, Y, HoleW, HoleW)

                ' Overwrites Plot's value; for the round shapes X and Y sizes are equal, so the
                ' result is the same.
                ThermalW = 100 * (AntiPadX - 0.5 * (AntiPadY - ThermalIDY))
                Pn = New Pen(Color.DarkGray)
                X = CSng(OriginW - CInt(0.5 * ThermalW))
                Y = CSng(OriginH - CInt(0.5 * ThermalH))
                ' Half the ring width, e.g. (380-330)/2=25, so the stroke covers diameters 330 to
                ' 380.
                Pn.Width = CInt(0.5 * (AntiPadW - ThermalIDW))
                ' Six arcs whose start angles and sweeps are offset by Inc and Remain; the
                ' unstroked angles between them leave copper spokes in the ring.
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 225 + Inc, Remain + 1)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 135 + Inc, Remain * 2)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 89, Remain)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 45 + Inc, Remain + 1)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 315 + Inc, Remain * 2)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 269, Remain)
                B.Dispose()

            Else
                ''hole
                Pn = New Pen(Color.White)
                ' Without plating, only the hole outline is drawn, with a pen width of ten times
                ' the excess (0.3 gives 3 scaled units).
                Pn.Width = CInt(10 * CDbl(TextBoxExcess.Text))
                X = CSng(OriginW - CInt(0.5 * HoleW))
                Y = CSng(OriginH - CInt(0.5 * HoleW))
                Gr.DrawEllipse(Pn, X, Y, HoleW, HoleW)

            End If

            'insertion
            B = New SolidBrush(Color.LightGray)
            ' The insert is drawn last so it sits on top; the round shape uses InsertW for both
            ' sides.
            X = CSng(OriginW - CInt(0.5 * InsertW))
            Y = CSng(OriginH - CInt(0.5 * InsertH))
            If RadioButtonRound.Checked Then
                Gr.FillEllipse(B, X, Y, InsertW, InsertW)
            Else
                Gr.FillRectangle(B, X, Y, InsertW, InsertH)
            End If
        Else

            'code for sq. rect slotted pad
            'pad
            If CheckBoxPlated.Checked Then
                ' Builds the slot pad as a stadium: two circles of diameter PadH at the ends and a
                ' rectangle of length PadW-PadH between their centres.
                Pn = New Pen(Color.Blue)
                Pn.Width = PadH
                B = New SolidBrush(Color.Blue)
                X = CSng(OriginW - CInt(0.5 * PadW))
                Y = CSng(OriginH - CInt(0.5 * PadH))
                Gr.FillEllipse(B, X, Y, PadH, PadH)
                X = CSng(OriginW - CInt(0.5 * PadW) + CInt(0.5 * PadH))
                Gr.FillRectangle(B, X, Y, PadW - PadH, PadH)
                X = CSng(OriginW + CInt(0.5 * PadW) - PadH)
                Gr.FillEllipse(B, X, Y, PadH, PadH)

                ''hole
                Pn.Dispose()
                Pn = New Pen(Color.Black)
                Pn.Width = HoleH
                B.Dispose()
                B = New SolidBrush(Color.Black)
                ' The slot hole uses the same stadium construction in black, so it cuts the pad.
                X = CSng(OriginW - CInt(0.5 * HoleW))
                Y = CSng(OriginH - CInt(0.5 * HoleH))
                Gr.FillEllipse(B, X, Y, HoleH, HoleH)
                X = CSng(OriginW - CInt(0.5 * HoleW) + CInt(0.5 * HoleH))
                Gr.FillRectangle(B, X, Y, HoleW - HoleH, HoleH)
                X = CSng(OriginW + CInt(0.5 * HoleW) - HoleH)
                Gr.FillEllipse(B, X, Y, HoleH, HoleH)

                ThermalW = 100 * (AntiPadX - 0.5 * (AntiPadY - ThermalIDY))
                Pn.Dispose()
                Pn = New Pen(Color.DarkGray)
                ' The ring is split into three arcs at each end of the slot, each on a circle of
                ' ThermalH.
                X = CSng(OriginW - CInt(0.5 * AntiPadW))
                Y = CSng(OriginH - CInt(0.5 * ThermalH))
                Pn.Width = CInt(0.5 * (AntiPadW - ThermalIDW))
                Gr.DrawArc(Pn, X, Y, ThermalH, ThermalH, 225 + Inc, Remain + 1)
                Gr.DrawArc(Pn, X, Y, ThermalH, ThermalH, 135 + Inc, Remain * 2)
                Gr.DrawArc(Pn, X, Y, ThermalH, ThermalH, 89, Remain)
                X = CSng(OriginW + CInt(0.5 * AntiPadW) - ThermalW)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 45 + Inc, Remain + 1)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 315 + Inc, Remain * 2)
                Gr.DrawArc(Pn, X, Y, ThermalW, ThermalH, 269, Remain)

                B.Dispose()
                B = New SolidBrush(Color.DarkGray)
                ' Two rectangles, as thick as the ring pen, join the end arcs along the top and
                ' bottom straight edges.
                X = CSng(OriginW - CInt(0.5 * AntiPadW) + CInt(0.5 * ThermalW))
                Y = CSng(OriginH - CInt(0.5 * ThermalH) - CInt(0.5 * Pn.Width))
                Gr.FillRectangle(B, X, Y, AntiPadW - ThermalW, Pn.Width)
                Y = CSng(OriginH + CInt(0.5 * ThermalH) - CInt(0.5 * Pn.Width))
                Gr.FillRectangle(B, X, Y, AntiPadW - ThermalW, Pn.Width)
                B.Dispose()
            Else
                ''hole
                Pn = New Pen(Color.White)
                ' Without plating, the slot outline is drawn as two half-circle arcs joined by two
                ' straight lines.
                Pn.Width = CInt(10 * CDbl(TextBoxExcess.Text))
                X = CSng(OriginW - CInt(0.5 * HoleW))
                Y = CSng(OriginH - CInt(0.5 * HoleH))
                Gr.DrawArc(Pn, X, Y, HoleH, HoleH, 90, 180)
                X = CSng(OriginW + CInt(0.5 * HoleW) - HoleH)
                Gr.DrawArc(Pn, X, Y, HoleH, HoleH, 270, 180)
                X = CSng(OriginW - CInt(0.5 * HoleW) + CInt(0.5 * HoleH))
                Gr.DrawLine(Pn, X, Y, X + HoleW - HoleH, Y)
                Y = CSng(OriginH + CInt(0.5 * HoleH))
                Gr.DrawLine(Pn, X, Y, X + HoleW - HoleH, Y)

            End If
            'insertion
            B = New SolidBrush(Color.LightGray)
            ' The insert is drawn as a plain rectangle on top, using the entered X and Y.
            X = CSng(OriginW - CInt(0.5 * InsertW))
            Y = CSng(OriginH - CInt(0.5 * InsertH))
            Gr.FillRectangle(B, X, Y, InsertW, InsertH)

        End If

    End Sub

End Class

' Checks the dimension and setting entries, copies them into the shared TwoPinCalc fields, runs
' CalculateIPC and shows its results, then turns those results into integer drawing geometry and
' draws it on a picture box. The steps depend on order. Validation sets EntryOK. Calculate fills
' the TwoPinCalc outputs that Plot reads. Plot sets MaxW and MaxH, which InitView needs. InitView
' sets WindowW, WindowH and DrawScale, which ResetOrigin uses. The origins from ResetOrigin feed
' SetObjectOrigins inside DrawObject. EnablePreview, set by SetUpForSearch and SetUpForView,
' decides whether measuring and drawing use the preview box or the viewer box.
Partial Public Class MELF
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Turns the settings groups and the Calculate button off first, so any failed check leaves
	''' them off. Each dimension box must hold a number greater than zero. The first bad box shows a
	''' message, gets its text selected and focused, and the sub returns with EntryOK still False.
	''' </summary>
	Public Sub CheckInputs()

		GroupBoxSettings.Enabled = False
		GroupBoxEnvironment.Enabled = False
		ComboBoxEnvironment.Enabled = False
		ButtonCalculate.Enabled = False
		EntryOK = False
		Polarity = False

		' Index 0 or -1 counts as no family chosen. EntryOK stays False, with no field focused.
		If ComboBoxFamily.SelectedIndex < 1 Then
			Call ModuleMessages.Messages.MessageInvalidInput("Family")
			ComboBoxFamily.Select()
		Else
			txtMsg = "Lmin"
			If IsNumeric(TextBoxLmin.Text) Then
				If CDbl(TextBoxLmin.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxLmin.SelectAll()
					TextBoxLmin.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxLmin.SelectAll()
				TextBoxLmin.Select()
				Exit Sub
			End If

			txtMsg = "Lmax"
			If IsNumeric(TextBoxLmax.Text) Then
				If CDbl(TextBoxLmax.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxLmax.SelectAll()
					TextBoxLmax.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxLmax.SelectAll()
				TextBoxLmax.Select()
				Exit Sub
			End If

			txtMsg = "Tmin"
			If IsNumeric(TextBoxTmin.Text) Then
				If CDbl(TextBoxTmin.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxTmin.SelectAll()
					TextBoxTmin.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxTmin.SelectAll()
				TextBoxTmin.Select()
				Exit Sub
			End If

			txtMsg = "Tmax"
			If IsNumeric(TextBoxTmax.Text) Then
				If CDbl(TextBoxTmax.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxTmax.SelectAll()
					TextBoxTmax.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxTmax.SelectAll()
				TextBoxTmax.Select()
				Exit Sub
			End If


			txtMsg = "Wmin"
			If IsNumeric(TextBoxWmin.Text) Then
				If CDbl(TextBoxWmin.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxWmin.SelectAll()
					TextBoxWmin.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxWmin.SelectAll()
				TextBoxWmin.Select()
				Exit Sub
			End If


			txtMsg = "Wmax"
			If IsNumeric(TextBoxWmax.Text) Then
				If CDbl(TextBoxWmax.Text) <= 0 Then
					Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
					TextBoxWmax.SelectAll()
					TextBoxWmax.Select()
					Exit Sub
				End If
			Else
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxWmax.SelectAll()
				TextBoxWmax.Select()
				Exit Sub
			End If
			' Settings open for editing only when the input is not from a search and the
			' calculator option is on. In the other case EntryOK still becomes True, but
			' ButtonCalculate stays disabled from the top of the sub.
			If MainForm1.InputFromSearch = False And MainForm1.OptionCalculator = True Then

				GroupBoxSettings.Enabled = True
				GroupBoxEnvironment.Enabled = True
				ComboBoxEnvironment.Enabled = True
				ButtonCalculate.Enabled = True

			Else
				GroupBoxSettings.Enabled = False
				GroupBoxEnvironment.Enabled = False
				ComboBoxEnvironment.Enabled = False
			End If
			EntryOK = True
		End If
	End Sub

	''' <summary>
	''' Uses the same first-failure-exits pattern as CheckInputs, but never changes which controls
	''' are enabled. EntryOK becomes True only after all five boxes pass.
	''' </summary>
	Public Sub CheckSettings()


		EntryOK = False

		txtMsg = "Fab Tol"
		If IsNumeric(TextBoxFabTol.Text) Then
			If CDbl(TextBoxFabTol.Text) <= 0 Then
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxFabTol.SelectAll()
				TextBoxFabTol.Select()
				Exit Sub
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
			TextBoxFabTol.SelectAll()
			TextBoxFabTol.Select()
			Exit Sub
		End If

		txtMsg = "Asy Tol"
		If IsNumeric(TextBoxAsyTol.Text) Then
			If CDbl(TextBoxAsyTol.Text) <= 0 Then
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxAsyTol.SelectAll()
				TextBoxAsyTol.Select()
				Exit Sub
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
			TextBoxAsyTol.SelectAll()
			TextBoxAsyTol.Select()
			Exit Sub
		End If


		' Round-off values use an inclusive range instead of "greater than zero". For example,
		' 0.05 passes, while 0.6 or 0.005 fails and shows the round-off message rather than the
		' generic one.
		txtMsg = "C/Y Round"
		If IsNumeric(TextBoxZGRnd.Text) Then
			If (CDbl(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01) Then
				Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxZGRnd.SelectAll()
				TextBoxZGRnd.Select()
				Exit Sub
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
			TextBoxZGRnd.SelectAll()
			TextBoxZGRnd.Select()
			Exit Sub
		End If

		txtMsg = "X Round"
		If IsNumeric(TextBoxXRnd.Text) Then
			If (CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01) Then
				Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxXRnd.SelectAll()
				TextBoxXRnd.Select()
				Exit Sub
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
			TextBoxXRnd.SelectAll()
			TextBoxXRnd.Select()
			Exit Sub
		End If

		txtMsg = "MinG"
		If IsNumeric(TextBoxMinG.Text) Then
			If CDbl(TextBoxMinG.Text) <= 0 Then
				Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
				TextBoxMinG.SelectAll()
				TextBoxMinG.Select()
				Exit Sub
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
			TextBoxMinG.SelectAll()
			TextBoxMinG.Select()
			Exit Sub
		End If

		EntryOK = True

	End Sub

	''' <summary>
	''' Does nothing unless CalculateEnabled is set. CDbl throws on non-numeric text, so the
	''' dimension and setting boxes are expected to have passed CheckInputs and CheckSettings first.
	''' The goal and courtyard boxes read here are not checked by either.
	''' </summary>
	Public Sub Calculate()

		Dim wtxtWarning As String

		If CalculateEnabled = False Then Exit Sub

		' CheckInputs rejects index 0, so only index 1 picks the diode prefix with polarity. Every
		' higher index uses the resistor prefix with no polarity.
		If ComboBoxFamily.SelectedIndex = 1 Then
			ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.DioMELFFamily
			Polarity = True
		Else
			ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.ResMELFFamily
			Polarity = False
		End If

		ModuleTwoPinCalc.TwoPinCalc.L1min = CDbl(TextBoxLmin.Text)
		ModuleTwoPinCalc.TwoPinCalc.L1max = CDbl(TextBoxLmax.Text)

		ModuleTwoPinCalc.TwoPinCalc.T1min = CDbl(TextBoxTmin.Text)
		ModuleTwoPinCalc.TwoPinCalc.T1max = CDbl(TextBoxTmax.Text)

		ModuleTwoPinCalc.TwoPinCalc.W1min = CDbl(TextBoxWmin.Text)
		ModuleTwoPinCalc.TwoPinCalc.W1max = CDbl(TextBoxWmax.Text)

		ModuleTwoPinCalc.TwoPinCalc.Hmax = CDbl(TextBoxWmax.Text)

		If CheckBoxSettings.Checked = True Then
			' TwoPinCalc takes this flag as the string "T" or "F", not as a Boolean.
			ModuleTwoPinCalc.TwoPinCalc.UseMySettings = "T"
		Else
			ModuleTwoPinCalc.TwoPinCalc.UseMySettings = "F"
		End If

		ModuleTwoPinCalc.TwoPinCalc.Xrnd = CDbl(TextBoxXRnd.Text)
		ModuleTwoPinCalc.TwoPinCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
		ModuleTwoPinCalc.TwoPinCalc.FabTol = CDbl(TextBoxFabTol.Text)
		ModuleTwoPinCalc.TwoPinCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
		ModuleTwoPinCalc.TwoPinCalc.MinG = CDbl(TextBoxMinG.Text)
		ModuleTwoPinCalc.TwoPinCalc.IncludeHeight = CheckBoxHinName.Checked

		' Indices 0 to 2 map to the fixed letters M, N and L. Any other index, including 3, passes
		' usrNameSuffix instead.
		If ComboBoxEnvironment.SelectedIndex = 0 Then
			ModuleTwoPinCalc.TwoPinCalc.Environment = "M"
		ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
			ModuleTwoPinCalc.TwoPinCalc.Environment = "N"
		ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
			ModuleTwoPinCalc.TwoPinCalc.Environment = "L"
		Else
			ModuleTwoPinCalc.TwoPinCalc.Environment = usrNameSuffix
		End If


		ModuleTwoPinCalc.TwoPinCalc.CYExcess = CDbl(TextBoxCYExcess.Text)
		ModuleTwoPinCalc.TwoPinCalc.OutsideGoal = CDbl(TextBoxToeGoal.Text)
		ModuleTwoPinCalc.TwoPinCalc.InsideGoal = CDbl(TextBoxHeelGoal.Text)
		ModuleTwoPinCalc.TwoPinCalc.SideGoal = CDbl(TextBoxSideGoal.Text)


		' Every input field above must be assigned before this call, and every output below is
		' read only after it returns.
		ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()


		txtSmin.Text = ModuleTwoPinCalc.TwoPinCalc.S1min.ToString("0.00")
		txtSmax.Text = ModuleTwoPinCalc.TwoPinCalc.S1max.ToString("0.00")

		TrimHeel = ModuleTwoPinCalc.TwoPinCalc.TrimHeel
		LandName = ModuleTwoPinCalc.TwoPinCalc.LandName

		' G1min decides how much silkscreen is drawn. For example, 0.50 draws no silk, 0.70 draws
		' silk with R2 but not R1, and 0.80 or more draws everything.
		If ModuleTwoPinCalc.TwoPinCalc.G1min < 0.59 Then
			DrawSilk = False
			DrawR1 = False
			DrawR2 = False
		ElseIf ModuleTwoPinCalc.TwoPinCalc.G1min < 0.79 Then
			DrawSilk = True
			DrawR1 = False
			DrawR2 = True
		Else
			DrawSilk = True
			DrawR1 = True
			DrawR2 = True
		End If

		' Index 3 stores the goal and excess values in MELFProc slots 2 to 6. Slots 1 and 7 to 11
		' are written only when custom settings are checked, so otherwise those slots keep
		' whatever they held before.
		If ComboBoxEnvironment.SelectedIndex = 3 Then
			MELFProc(2) = ComboBoxEnvironment.SelectedIndex
			MELFProc(3) = CDbl(TextBoxToeGoal.Text)
			MELFProc(4) = CDbl(TextBoxHeelGoal.Text)
			MELFProc(5) = CDbl(TextBoxSideGoal.Text)
			MELFProc(6) = CDbl(TextBoxCYExcess.Text)
		End If

		If CheckBoxSettings.Checked = True Then
			MELFProc(1) = CInt(CheckBoxSettings.CheckState)
			MELFProc(7) = CDbl(TextBoxFabTol.Text)
			MELFProc(8) = CDbl(TextBoxAsyTol.Text)
			MELFProc(9) = CDbl(TextBoxXRnd.Text)
			MELFProc(10) = CDbl(TextBoxZGRnd.Text)
			MELFProc(11) = CDbl(TextBoxMinG.Text)
		End If

		' The button stays off after a run until something turns it back on, which prevents
		' repeating the same calculation.
		ButtonCalculate.Enabled = False

		txtG1min.Text = ModuleTwoPinCalc.TwoPinCalc.G1min.ToString("0.00")
		txtZ1max.Text = ModuleTwoPinCalc.TwoPinCalc.Z1max.ToString("0.00")
		txtX1.Text = ModuleTwoPinCalc.TwoPinCalc.X1.ToString("0.00")
		txtY1.Text = ModuleTwoPinCalc.TwoPinCalc.Y1.ToString("0.00")
		txtC1.Text = ModuleTwoPinCalc.TwoPinCalc.C1.ToString("0.00")
		txtV1.Text = ModuleTwoPinCalc.TwoPinCalc.V1.ToString("0.00")
		txtV2.Text = ModuleTwoPinCalc.TwoPinCalc.V2.ToString("0.00")

		txtOutSideGoal.Text = TextBoxToeGoal.Text
		txtInsideGoal.Text = TextBoxHeelGoal.Text
		txtSideGoal.Text = TextBoxSideGoal.Text

		txtToeMin.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideMin.ToString("0.00")
		txtToeMax.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideMax.ToString("0.00")
		txtHeelMin.Text = ModuleTwoPinCalc.TwoPinCalc.InsideMin.ToString("0.00")
		txtHeelMax.Text = ModuleTwoPinCalc.TwoPinCalc.InsideMax.ToString("0.00")
		txtSideMin.Text = ModuleTwoPinCalc.TwoPinCalc.SideMin.ToString("0.00")
		txtSideMax.Text = ModuleTwoPinCalc.TwoPinCalc.SideMax.ToString("0.00")


		ToolBarButtonPrint.Enabled = True


		' Clears the warning panel before this run builds its text. Each message below is appended
		' with a blank line after it, so several warnings stack in TextBoxMessage.
		PictureBoxWarn.Visible = False
		PanelMsgbox.Visible = False
		txtWarning = ""


		' Picks the land name from one of three sources. A main-form search uses its name with
		' TitleView, a local search uses SearchLandName, and otherwise the name calculated by
		' TwoPinCalc is used.
		If MainForm1.InputFromSearch = True Or InputFromLocalSearch = True Then
			wtxtWarning = ModuleTwoPinCalc.TwoPinCalc.VerifyMLF()
			If wtxtWarning <> "" Then
				wtxtWarning = ModuleMessages.Messages.MessageLandDifference(ModuleTwoPinCalc.TwoPinCalc.SWVersion, ModuleTwoPinCalc.TwoPinCalc.BuildDate, wtxtWarning)
				txtWarning = txtWarning & wtxtWarning
			End If

			If MainForm1.InputFromSearch = True Then
				TextBoxlandName.Text = MainForm1.LandName
				ModuleWizard.Wizard.DecalName = MainForm1.LandName
				ModuleWizard.Wizard.PartName = MainForm1.LandName
				Me.Text = TitleView & TitleType & MainForm1.LandName

			Else
				TextBoxlandName.Text = SearchLandName
				ModuleWizard.Wizard.DecalName = SearchLandName
				ModuleWizard.Wizard.PartName = SearchLandName
				Me.Text = TitleCalc & TitleType & SearchLandName

			End If

		Else
			TextBoxlandName.Text = LandName
			ModuleWizard.Wizard.DecalName = LandName
			ModuleWizard.Wizard.PartName = LandName
			Me.Text = TitleCalc & TitleType & LandName

		End If

		' The Wizard button is only ever enabled here, never disabled, so it stays on from an
		' earlier run that met these conditions.
		If MainForm1.InputFromSearch = False And MainForm1.OptionLibrarian = True And GroupBoxVeiwer.Visible = True Then
			ToolBarButtonWizard.Enabled = True
		End If

		If TrimHeel = True Then
			txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
		End If


		If DrawSilk = False Then
			txtR1.Text = ""
			txtR2.Text = ""
			txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline." & vbCrLf & vbCrLf
		Else
			' When the land is wide enough for silk but not for R1, the R1 box shows a fixed 0.20
			' instead of the calculated R1.
			If DrawR1 = False Then
				txtR1.Text = "0.20"
				txtR2.Text = ModuleTwoPinCalc.TwoPinCalc.R2.ToString("0.00")
			Else
				txtR1.Text = ModuleTwoPinCalc.TwoPinCalc.R1.ToString("0.00")
				txtR2.Text = ModuleTwoPinCalc.TwoPinCalc.R2.ToString("0.00")
			End If
		End If

		' The warning panel appears only if at least one message was appended above.
		If txtWarning <> "" Then
			PictureBoxWarn.Visible = True
			TextBoxMessage.Text = txtWarning
			PanelMsgbox.Visible = True
		End If

	End Sub

	''' <summary>
	''' Scales the TwoPinCalc results by 100 and rounds them to integer drawing units, so it relies
	''' on CalculateIPC having run. For example, L1nom 3.5 gives BodyW 350. CInt rounds halves to
	''' even, so PadW 125 gives PadW2 CInt(62.5) = 62. The view offsets go back to their home
	''' values.
	''' </summary>
	Public Sub Plot()


		BodyW = CInt(ModuleTwoPinCalc.TwoPinCalc.L1nom * 100)
		TermW = CInt(ModuleTwoPinCalc.TwoPinCalc.W1nom * 100)
		TermT = CInt(100 * ModuleTwoPinCalc.TwoPinCalc.T1nom)

		TermZ = TermW

		PadH = CInt(ModuleTwoPinCalc.TwoPinCalc.X1 * 100)
		PadW = CInt(ModuleTwoPinCalc.TwoPinCalc.Y1 * 100)
		PadC = CInt(ModuleTwoPinCalc.TwoPinCalc.C1 * 100)

		CYW = CInt(ModuleTwoPinCalc.TwoPinCalc.V1 * 100)
		CYH = CInt(ModuleTwoPinCalc.TwoPinCalc.V2 * 100)

		SilkW = CInt(ModuleTwoPinCalc.TwoPinCalc.R1 * 100)
		SilkH = CInt(ModuleTwoPinCalc.TwoPinCalc.R2 * 100)

		PadW2 = CInt(PadW / 2)
		PadH2 = CInt(PadH / 2)
		HalfC = CInt(PadC / 2)

		' The silk half-width gets an extra 10 units beyond half of SilkW.
		SilkW2 = CInt(SilkW / 2) + 10
		SilkH2 = CInt(SilkH / 2)

		TermT2 = CInt(TermT / 2)
		TermW2 = CInt(TermW / 2)
		TermZ2 = CInt(TermZ / 2)

		OffsetW = OffsetWHome
		OffsetH = OffsetHHome

		' The drawing extent adds fixed margins. TermZ equals TermW, so MaxH is twice TermW plus
		' 800. For example, TermW 150 gives MaxH 1100.
		MaxW = BodyW + 1000
		MaxH = TermW + TermZ + 800

	End Sub

	''' <summary>
	''' Measures whichever picture box EnablePreview selects. It uses the smaller of the two
	''' window-to-extent ratios so the whole extent fits in both directions. For example, a 400x300
	''' window with MaxW 1350 and MaxH 1200 gives about 0.296 and 0.25, and 0.25 is kept. MaxW and
	''' MaxH must already be set by Plot.
	''' </summary>
	Public Sub InitView()
		Dim fac1 As Single
		Dim fac2 As Single


		If EnablePreview = False Then
			WindowW = PictureBoxViewer.Width
			WindowH = PictureBoxViewer.Height
		Else
			WindowW = PictureBoxPreview.Width
			WindowH = PictureBoxPreview.Height
		End If


		fac1 = CSng(WindowW / MaxW)
		fac2 = CSng(WindowH / MaxH)

		If fac1 < fac2 Then
			DrawScaleInit = fac1
		Else
			DrawScaleInit = fac2
		End If
		DrawScale = DrawScaleInit
	End Sub

	''' <summary>
	''' Clamps DrawScale to the range 0.01 to 10 before dividing by it. The origin is in unscaled
	''' units because DrawObject applies ScaleTransform afterwards.
	''' </summary>
	Public Sub ResetOrigin()
		Dim facOffset As Double

		If DrawScale < 0.01 Then
			DrawScale = 0.01F
		ElseIf DrawScale > 10 Then
			DrawScale = 10
		End If
		' MaxW * facOffset reduces to BodyW / 2. For example, a 400-wide window at scale 0.25 with
		' MaxW 1350 and BodyW 350 gives 800 + 675 - 175 = 1300 before OffsetW is added.
		facOffset = BodyW / 2 / MaxW
		OriginW = CInt(0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * facOffset + OffsetW)


		' The vertical origin adds TermW / 2 and subtracts half of MaxH, the reverse of the
		' horizontal signs.
		facOffset = TermW / 2 / MaxH
		OriginH = CInt(0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * facOffset + OffsetH)

	End Sub

	Public Sub PreviewGraphic()

		' This is set before GetGraphicsObject so the text goes onto the preview box bitmap.
		EnablePreview = True
		Gr = GetGraphicsObject()
		Gr.Clear(Color.Black)

		' Disposes the previous font before replacing it, so repeated previews do not pile up
		' undisposed fonts.
		If TextFont IsNot Nothing Then TextFont.Dispose()
		TextFont = New Font("System", 18, FontStyle.Regular)
		Dim textSize As SizeF
		Dim TextX As Integer
		Dim TextY As Integer
		Dim CtrX As Integer
		Dim CtrY As Integer

		' Centers the text by subtracting half of its measured size from the center of the preview
		' box.
		textSize = Gr.MeasureString(txtPreview, TextFont)
		TextX = CInt(textSize.Width / 2)
		TextY = CInt(textSize.Height / 2)

		CtrX = CInt(PictureBoxPreview.Width / 2)
		CtrY = CInt(PictureBoxPreview.Height / 2)
		Using TextBrush As New SolidBrush(Color.LightGray)
			Gr.DrawString(txtPreview, TextFont, TextBrush, CtrX - TextX, CtrY - TextY)
		End Using

		Me.Invalidate()


	End Sub

	Public Sub SetUpForSearch()

		GroupBoxVeiwer.Visible = False
		GroupBoxSearch.Visible = True

		PictureBoxPreview.Visible = True
		' EnablePreview decides which picture box InitView measures and GetGraphicsObject draws
		' on.
		EnablePreview = True

	End Sub

	Public Sub SetUpForView()

		' Starts the mouse position at the center of the viewer box.
		MouseX = CInt(PictureBoxViewer.Width / 2)
		MouseY = CInt(PictureBoxViewer.Height / 2)

		GroupBoxVeiwer.Visible = True
		GroupBoxSearch.Visible = False

		PictureBoxPreview.Visible = False
		EnablePreview = False

	End Sub

	''' <summary>
	''' Disposes the previous Gr, puts a new bitmap the size of the current box into its Image, and
	''' disposes the old image only after it has been replaced. Callers store the returned Graphics
	''' in Gr, and the next call disposes it.
	''' </summary>
	Public Function GetGraphicsObject() As Graphics
		Dim ImageObject As Bitmap
		Dim OldImage As Image
		If Gr IsNot Nothing Then Gr.Dispose()
		If EnablePreview = False Then
			ImageObject = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
			OldImage = PictureBoxViewer.Image
			PictureBoxViewer.Image = ImageObject
		Else
			ImageObject = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
			OldImage = PictureBoxPreview.Image
			PictureBoxPreview.Image = ImageObject
		End If
		If OldImage IsNot Nothing Then OldImage.Dispose()

		Return Graphics.FromImage(ImageObject)
	End Function

	''' <summary>
	''' Turns center-based origins into top-left corners by subtracting half of each size.
	''' OriginTermW is a vertical position, so it is measured from OriginH.
	''' </summary>
	Public Sub SetObjectOrigins()
		OriginCYW = OriginW - CInt(CYW / 2)
		OriginCYH = OriginH - CInt(CYH / 2)

		OriginBodyW = OriginW - CInt(BodyW / 2)
		OriginTermW = OriginH - CInt(TermW / 2)
	End Sub

	''' <summary>
	''' Returns early when the search view is showing with nothing selected. Otherwise it draws each
	''' enabled layer in a fixed order: component, goals, assembly, silk, courtyard, land. The layer
	''' whose Top option is checked is skipped in that pass and drawn last so it lands on top. The
	''' grid is drawn over everything.
	''' </summary>
	Public Sub DrawObject()

		If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then
			Exit Sub
		End If

		Call SetObjectOrigins()

		If CheckBoxDimensOn.Checked = True Then
			DrawDimens = True
		Else
			DrawDimens = False
		End If

		If CheckBoxPinNoOn.Checked = True Then
			DrawPinNumbers = True
		Else
			DrawPinNumbers = False
		End If

		' Copies the screen colour set into the gr colours that the layer drawing routines use.
		grBackcolor = scrBackcolor
		grComponentLine = scrComponentLine
		grComponentTerminal = scrComponentTerminal
		grSilk = scrSilk
		grDot = scrDot
		grGoal = scrGoal
		grAssembly = scrAssembly
		grCourtyard = scrCourtyard
		grLand = scrLand
		grText = scrText
		grGrid = scrGrid

		Gr = GetGraphicsObject()

		Gr.Clear(Color.Black)
		' Scaling is applied after Clear, so the origins from ResetOrigin are interpreted in
		' unscaled drawing units.
		Gr.ScaleTransform(DrawScale, DrawScale)

		'Component Drawing
		If CheckBoxCompOn.Checked = True And RadioButtonCompTop.Checked = False Then
			DrawCompStd()
		End If

		'Goal Drawing
		If CheckBoxGoalsOn.Checked = True And RadioButtonGoalsTop.Checked = False Then
			DrawGoalsStd()
		End If

		'Assembly Drawing
		If CheckBoxAsyOn.Checked = True And RadioButtonAsyTop.Checked = False Then
			DrawAsyStd()
		End If

		'Silk Drawing
		If CheckBoxSilkOn.Checked = True And RadioButtonSilkTop.Checked = False Then
			DrawSilkStd()
		End If

		'Courtyard Drawing
		If CheckBoxCYOn.Checked = True And RadioButtonCYTop.Checked = False Then
			DrawCYStd()
		End If

		'Land Drawing
		If CheckBoxLandOn.Checked = True And RadioButtonLandTop.Checked = False Then
			DrawCalculatedLand()
		End If

		' All Top flags are reset before the top pass, so only the chosen layer's flag is True
		' while it is drawn.
		ComponentIsTop = False
		GoalIsTop = False
		AssemblyIsTop = False
		SilkIsTop = False
		CourtyardIsTop = False
		LandIsTop = False

		If RadioButtonCompTop.Checked = True Then
			ComponentIsTop = True
			DrawCompStd()
		ElseIf RadioButtonGoalsTop.Checked Then
			GoalIsTop = True
			DrawGoalsStd()
		ElseIf RadioButtonAsyTop.Checked Then
			AssemblyIsTop = True
			DrawAsyStd()
		ElseIf RadioButtonSilkTop.Checked Then
			SilkIsTop = True
			DrawSilkStd()
		ElseIf RadioButtonCYTop.Checked Then
			CourtyardIsTop = True
			DrawCYStd()
		ElseIf RadioButtonLandTop.Checked Then
			LandIsTop = True
			DrawCalculatedLand()
		End If

		If CheckBoxGridOn.Checked = True Then
			DrawGrid()
		End If

		' Invalidates the form so it repaints with the new bitmap.
		Me.Invalidate()

	End Sub

End Class

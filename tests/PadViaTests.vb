''' <summary>The plated through-hole pad calculator (toolbar 7) and the via calculator (toolbar 8).</summary>
Public Class PadViaTests
    Implements IDisposable

    Private ReadOnly main As MainForm1

    Public Sub New()
        main = StartProgram()
        ' Both buttons are behind the licence: the test grants the calculator option as SetLicenseOptions does.
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 main.ToolBarButtonPTHCalc.Enabled = True
                 main.ToolBarButtonViaCalc.Enabled = True
             End Sub)
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    Private Function OpenPad() As PTH_PAD
        ClickToolbar(main, 7)
        Return FindChild(Of PTH_PAD)(main)
    End Function

    Private Function OpenVia() As ViaCalc
        ClickToolbar(main, 8)
        Return FindChild(Of ViaCalc)(main)
    End Function

    <Fact>
    Public Sub Round_insert_defaults_give_the_pad_stack_current_and_drawing()
        Dim pad = OpenPad()
        OnUi(Sub()
                 Assert.Equal("MTG280H460", pad.txtName.Text)
                 Assert.Equal("4530", pad.txtPower.Text.Split(" "c)(0))
                 Assert.Equal({"2.80", "4.60", "3.80", "3.30", "3.80", "4.60", ".50"},
                              {pad.txtHoleX.Text, pad.txtPadX.Text, pad.txtAntiPadX.Text, pad.txtThermalIDX.Text,
                               pad.txtThermalODX.Text, pad.txtSoldermaskX.Text, pad.txtSpokeWidth.Text})
                 Assert.NotNull(pad.PictureBoxViewer.Image)
             End Sub)
        ' A second click brings the same window forward.
        ClickToolbar(main, 7)
        Assert.Single(OnUi(Function() main.MdiChildren.OfType(Of PTH_PAD)().ToList()))
    End Sub

    <Fact>
    Public Sub Rectangular_insert_sizes_the_hole_on_its_diagonal_and_a_slot_on_both_sides()
        Dim pad = OpenPad()
        OnUi(Sub()
                 pad.RadioButtonrectRnd.Checked = True
                 pad.TextBoxX.Text = "2.00"
                 pad.TextBoxY.Text = "1.50"
             End Sub)
        ' Diagonal of 2.0 x 1.5 is 2.5: the same hole as the round 2.5 insert.
        Assert.Equal("2.80", OnUi(Function() pad.txtHoleX.Text))
        OnUi(Sub()
                 pad.RadioButtonRectSlot.Checked = True
                 pad.TextBoxX.Text = "1.00"
                 pad.TextBoxY.Text = "2.00"
             End Sub)
        OnUi(Sub()
                 Assert.Equal({"1.30", "3.30", "2.15", "4.15"},
                              {pad.txtHoleX.Text, pad.txtHoleY.Text, pad.txtPadX.Text, pad.txtPadY.Text})
                 Assert.StartsWith("MTG130X330H215X415", pad.txtName.Text)
             End Sub)
        ' Slot 0.80 x 2.40, excess 0.20: the slot's wall adds to the ring area; the spokes then set the current.
        OnUi(Sub()
                 pad.TextBoxExcess.Text = "0.20"
                 pad.TextBoxX.Text = "0.80"
                 pad.TextBoxY.Text = "2.40"
             End Sub)
        Assert.Equal("4260", OnUi(Function() pad.txtPower.Text.Split(" "c)(0)))
    End Sub

    <Fact>
    Public Sub A_size_over_the_limit_is_refused_with_its_message()
        Dim pad = OpenPad()
        OnUi(Sub() pad.TextBoxX.Text = "7")
        Assert.Contains("Limits Exceeded", BoxText())
        Assert.Equal("MTG280H460", OnUi(Function() pad.txtName.Text))
    End Sub

    <Fact>
    Public Sub Via_defaults_give_the_via_for_a_1mm_BGA_pitch()
        Dim via = OpenVia()
        OnUi(Sub()
                 Assert.Equal("VIA25H55", via.txtViaName.Text)
                 ' The plating lies outside the 0.25 mm finished hole, as vias required counts it.
                 Assert.Equal("850", via.TextBoxCurrentmA.Text.Split(" "c)(0))
                 Assert.Equal(".55", via.txtViaPadSize.Text)
                 Assert.Equal(".55", via.txtBGAViaPadSize.Text)
                 Assert.NotNull(via.PictureBoxViewer.Image)
             End Sub)
    End Sub

    <Fact>
    Public Sub Application_panel_without_a_solution_reverts_the_input()
        Dim via = OpenVia()
        Dim before = OnUi(Function() via.TextBoxTraces.Text)
        OnUi(Sub()
                 via.TextBoxTraces.Text = "3"
                 via.ButtonAppCalc.PerformClick()
             End Sub)
        Assert.Contains("No solution possible for selected Environment.", BoxText())
        Assert.Equal(before, OnUi(Function() via.TextBoxTraces.Text))
    End Sub

    <Fact>
    Public Sub Via_inputs_that_are_not_numbers_compute_nothing_and_stop_no_later_edit()
        Dim via = OpenVia()
        OnUi(Sub()
                 ' A trace width that is not a number clears the stack and fails the input check: nothing to export.
                 via.TextBoxTraceWidth.Text = "x"
                 via.ButtonAppCalc.PerformClick()
                 Assert.False(via.ButtonImport.Enabled)
                 ' With the hole cleared, a typed thickness or current has nothing to divide by and computes nothing.
                 via.TextBoxPCBThick.Text = "1.60"
                 via.TextBoxCurrentmA.Text = "500"
                 Assert.Equal({"", ""}, {via.txtAspectRatio.Text, via.txtViasReq.Text})
                 ' A cleared thickness does not stop the next edit from allowing a new calculation.
                 via.TextBoxPCBThick.Text = ""
                 via.TextBoxTraceWidth.Text = "0.15"
                 via.ButtonAppCalc.PerformClick()
                 Assert.Equal("VIA25H55", via.txtViaName.Text)
                 ' A space that is not a number leaves the BGA Calculate that a new environment enables with no result.
                 via.TextBoxBGAPad2ViaSpace.Text = "x"
                 via.ComboBoxEnviron.SelectedIndex = 0
                 via.ButtonBGACalc.PerformClick()
                 Assert.Equal("", via.txtBGAViaPadSize.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Export_to_PADS_without_a_running_host_says_it_cannot_connect()
        Dim via = OpenVia()
        Answers.Enqueue(MsgBoxResult.Yes)
        OnUi(Sub() via.ButtonImport.PerformClick())
        Assert.Contains("Cannot connect to a running PowerPCB Server!", BoxText())
    End Sub

End Class

''' <summary>The land-pattern rules every calculator rests on (ModuleUtility.Utilities).</summary>
Public Class LandRuleTests

    <Fact>
    Public Sub Rules_give_the_land_of_a_1608_chip()
        ' Body 1.5-1.7 long, terminals 0.25-0.45, width 0.7 min; toe goal 0.35, heel 0, side 0; tolerances 0.05.
        Utilities.CalculateS(1.5, 1.7, 0.25, 0.45)
        Assert.Equal(0.73, Utilities.Smin, 6)
        Assert.Equal(1.07, Utilities.Smax, 6)
        Assert.Equal(Math.Sqrt(0.06), Utilities.CalculateXsideTol(0.2, 0.05, 0.05), 9)
        Assert.Equal(2.444949, Utilities.CalculateZmax(1.5, 0.35), 6)
        Assert.Equal(0.825051, Utilities.CalculateGmin(1.07, 0), 6)
        Assert.Equal(0.95, Utilities.CalculateXref(0.7, 0, 0.05), 9)
    End Sub

    <Fact>
    Public Sub Rounding_goes_to_the_step_down_nearest_or_up()
        Assert.Equal(0.9, Utilities.RoundDown(0.9449, 0.05), 9)
        Assert.Equal(0.95, Utilities.Round(0.9449, 0.05), 9)
        Assert.Equal(1.0, Utilities.RoundUp(0.9551, 0.05), 9)
        ' A value on the step stays in all three directions.
        Assert.Equal(0.95, Utilities.RoundDown(0.95, 0.05), 9)
        Assert.Equal(0.95, Utilities.RoundUp(0.95, 0.05), 9)
    End Sub

End Class

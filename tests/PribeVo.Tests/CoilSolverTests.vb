Imports PribeVo

''' <summary>DV size 10 coils solved by CoilDesigner from their CoilPC models in IPMModels.dat (BV keeps the rated tables).</summary>
Public Class CoilSolverTests
    Private Shared Function WaterCoil(gpm As Double) As clsFluid
        Dim f As New clsFluid With {.DatabasePath = CoilTests.DataPath, .Unit = "DV", .UnitSize = 10, .Rows = 3, .OptionCode = "CW",
                                    .CFM = 800, .SCFM = 800, .EDB = 80, .EWB = 67, .EWT = 45, .GPM = gpm}
        Assert.Equal(0, f.Execute())
        Assert.Equal("Found [WaterCoil.chx], SUCCESS!", f.CalcInformation)
        Return f
    End Function

    ' Water carries 500 Btu/h per GPM and F; air 1.08 Btu/h per CFM and F of sensible cooling. The coil runs wet.
    <Fact>
    Public Sub WaterCoilBalancesAirAndWaterAndMoreFlowGivesMoreCapacity()
        Dim low = WaterCoil(4), high = WaterCoil(8)
        For Each f In {low, high}
            Assert.InRange(500 * f.GPM * (f.LWT - 45) / f.TLD, 0.98, 1.02)
            Assert.InRange(1.08 * 800 * (80 - f.LDB) / f.SLD, 0.97, 1.03)
            Assert.InRange(f.SLD, 0.5 * f.TLD, 0.95 * f.TLD)
        Next
        Assert.True(high.TLD > low.TLD)
        Assert.True(high.LWT < low.LWT)
    End Sub

    ' At the fan's top speed and the configurator's 2.5 GPM per 400 CFM the coil runs at a normal face velocity, with no
    ' pressure drop or tube velocity warning.
    <Fact>
    Public Sub WaterCoilSuitsTheTopAirflowOfTheFan()
        Dim f As New clsFluid With {.DatabasePath = CoilTests.DataPath, .Unit = "DV", .UnitSize = 10, .Rows = 2, .OptionCode = "CW",
                                    .CFM = 1145, .SCFM = 1145, .EDB = 80, .EWB = 67, .EWT = 45, .GPM = 7.2}
        Assert.Equal(0, f.Execute())
        Assert.Equal("Found [WaterCoil.chx], SUCCESS!", f.CalcInformation)
        Assert.InRange(f.FaceVelocity, 300, 550)
        Assert.Equal("", f.WarningWPD("DVA10EFCWHTS1AN"))
        Assert.Equal("", f.WarningTubeVelocity("DVA10EFCWHTS1AN"))
    End Sub

    ' Mode 4: R410A evaporating at SAT 45 F from liquid at SCT 105 F, solved to the 10 F superheat clsEvap asks for.
    <Fact>
    Public Sub DXCoilIsSolvedForTheEvaporatorOutlet()
        Dim e As New clsEvap With {.DatabasePath = CoilTests.DataPath, .Unit = "DV", .UnitSize = 10, .Rows = 3, .Ref = 410, .OptionCode = "DX",
                                   .CFM = 800, .SCFM = 800, .EDB = 80, .EWB = 67, .SCT = 105, .SAT = 45}
        Assert.Equal(0, e.Execute())
        Assert.Equal("Found [R410ACoil.chx], SUCCESS!", e.CalcInformation)
        Assert.InRange(e.SLD, 0.5 * e.TLD, 0.95 * e.TLD)
        Assert.InRange(1.08 * 800 * (80 - e.LDB) / e.SLD, 0.97, 1.03)
        Assert.InRange(e.LDP, 45, e.LWB)
    End Sub

    ' ECM speed 2 at the default SCT 95 F: the rating point and both crossplot points solve.
    <Theory>
    <InlineData(40)>
    <InlineData(45)>
    <InlineData(50)>
    Public Sub DXCoilSolvesAtTheDefaultConditionsAndCrossplotPoints(sat As Double)
        Dim e As New clsEvap With {.DatabasePath = CoilTests.DataPath, .Unit = "DV", .UnitSize = 10, .Rows = 3, .Ref = 410, .OptionCode = "DX",
                                   .CFM = 740, .SCFM = 726, .EDB = 80, .EWB = 67, .SCT = 95, .SAT = sat}
        Assert.Equal(0, e.Execute())
        Assert.Equal("Found [R410ACoil.chx], SUCCESS!", e.CalcInformation)
        Assert.InRange(e.SLD, 0.5 * e.TLD, e.TLD)
    End Sub
End Class

Imports PribeVo

''' <summary>Water, glycol and DX coil ratings from the seed rated tables of Calc Data.mdb.</summary>
Public Class FluidTests
    Private Shared Function Coil(unit As String, size As Integer, rows As Integer, type As Integer, scfm As Integer, edb As Double, ewb As Double, ewt As Double, gpm As Double, Optional pct As Double = 0) As clsFluid
        Dim f As New clsFluid With {.DatabasePath = CoilTests.DataPath, .CoilType = type, .Unit = unit, .UnitSize = size, .Rows = rows,
                                    .CFM = scfm, .SCFM = scfm, .EDB = edb, .EWB = ewb, .EWT = ewt, .GPM = gpm, .PCT = pct}
        Assert.Equal(0, f.Execute())
        Return f
    End Function

    ' Mid-table duties: the rating is the mean of the 16 corner rows. Chilled water (BV): TLD = 2.4 CFM/1000
    ' (EWB - EWT) GPM/(GPM + 5), WPD = 0.04 GPM^2; hot water (DV): TLD = 0.8 CFM/1000 (EWT - EDB) GPM/(GPM + 3).
    <Fact>
    Public Sub ChilledWaterCoilInterpolatesTheRatedTable()
        Dim f = Coil("BV", 20, 4, 1, 2000, 80, 67, 45, 9)
        Dim tld = 2.4 * 2 * 22 * (6 / 11 + 12 / 17) / 2
        Assert.Equal(tld, f.TLD / 1000, 1)
        Assert.Equal(0.7 * tld, f.SLD / 1000, 1)
        Assert.Equal(0.04 * (36 + 144) / 2, f.WPD, 2)
        Assert.Equal(45 + tld * 1000 / (500 * 9), f.LWT, 1)
        Assert.Equal(80 - 0.7 * tld * 1000 / (1.1 * 2000), f.LDB, 1)
        Assert.Equal("", f.WarningWPD("BVA20BFCWHTS1AN"))
    End Sub

    <Fact>
    Public Sub HotWaterCoilInterpolatesTheRatedTable()
        Dim f = Coil("DV", 10, 1, 3, 800, 50, 0, 180, 2)
        Dim tld = 0.8 * 0.8 * 130 * (1 / 4 + 3 / 6) / 2
        Assert.Equal(tld, f.TLD / 1000, 1)
        Assert.Equal(0.03 * (1 + 9) / 2, f.WPD, 2)
        Assert.Equal(50 + tld * 1000 / (1.1 * 800), f.LDB, 0.05)
        Assert.Equal(180 - tld * 1000 / (500 * 2), f.LWT, 1)
    End Sub

    ' The code's 30 % glycol factors on a cooling coil: capacity 0.754, water pressure drop 1.146.
    <Fact>
    Public Sub GlycolLowersTheCapacityAndRaisesTheDrop()
        Dim water = Coil("BV", 20, 4, 1, 2000, 80, 67, 45, 9)
        Dim glycol = Coil("BV", 20, 4, 1, 2000, 80, 67, 45, 9, 30)
        Assert.Equal(0.754, glycol.TLD / water.TLD, 3)
        Assert.Equal(1.146, glycol.WPD / water.WPD, 2)
    End Sub

    ' The seed WPD limit of the size 20 coil is 5 ft: the 12 GPM rows of the flow table (5.76 ft) pass it.
    <Fact>
    Public Sub FlowAboveTheWaterPressureDropLimitWarns()
        Dim f = Coil("BV", 20, 4, 1, 2000, 80, 67, 45, 12)
        Assert.Equal(5.76, f.WPD, 2)
        Assert.Equal("High WPD", f.WarningWPD("BVA20BFCWHTS1AN"))
        Assert.StartsWith("The water pressure drop is above", f.WarningWPD("BVA20BFCWHTS1AN", True))
        Assert.Equal(2400 * 1.2, f.CFMMax)
    End Sub

    ' DX: TLD = k CFM/1000 (EWB - SAT + (105 - SCT)/5), k = 1.6 (BV, R22) and 1.4 (DV, R410A).
    <Theory>
    <InlineData("BV", 20, 4, 22, 2000, 67, 105, 45, 1.6)>
    <InlineData("DV", 10, 3, 410, 800, 62, 90, 50, 1.4)>
    Public Sub DXCoilInterpolatesTheRatedTable(unit As String, size As Integer, rows As Integer, ref As Integer, scfm As Integer, ewb As Double, sct As Double, sat As Double, k As Double)
        Dim e As New clsEvap With {.DatabasePath = CoilTests.DataPath, .Unit = unit, .UnitSize = size, .Rows = rows, .Ref = ref,
                                   .CFM = scfm, .SCFM = scfm, .EDB = 80, .EWB = ewb, .SCT = sct, .SAT = sat}
        Assert.Equal(0, e.Execute())
        Dim tld = k * scfm / 1000 * (ewb - sat + (105 - sct) / 5)
        Assert.Equal(tld, e.TLD / 1000, 1)
        Assert.Equal(0.72 * tld, e.SLD / 1000, 1)
        Assert.InRange(e.LDP, e.LWB - 3, e.LWB)                 ' dew point of the nearly saturated leaving air
    End Sub
End Class

Imports PribeVo

''' <summary>Steam coil, valve package and electrical data on the seed Calc Data.mdb beside the tests.</summary>
Public Class CoilTests
    Friend Shared ReadOnly DataPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)

    ' Seed steam rows (5 psi): TLD = k CFM/1000 (227 - EDB) MBH, LDB = EDB + k (227 - EDB) / 1.08; k = 0.55 (BV), 0.5 (DV).
    <Theory>
    <InlineData("BV", 20, 2000, 40, 5, 0.55)>
    <InlineData("DV", 10, 800, 60, 2, 0.5)>
    Public Sub SteamCoilInterpolatesTheRatedTableAndCorrectsForPressure(unit As String, size As Integer, scfm As Integer, edb As Double, psi As Double, k As Double)
        Dim s As New clsSteam With {.DatabasePath = DataPath, .Unit = unit, .UnitSize = size, .Rows = 1, .SCFM = scfm, .EDB = edb, .PRESSURE = psi, .Altitude = 1000}
        Assert.Equal(28.86, s.Bar_Pressure, 1)
        Assert.Equal(0, s.Execute())
        Dim tld = k * scfm / 1000 * (227 - edb)
        If psi = 5 Then
            Assert.Equal(tld * 1000, s.TLD, 0)
            Assert.Equal(edb + k * (227 - edb) / 1.08, s.LDB, 1)
        Else
            Dim b = 0.00009167 * psi ^ 3 - 0.001975 * psi ^ 2 + 0.02358333 * psi + 1.33
            tld *= (-0.0062 * edb + b) / (-0.0062 * edb + 1.4100004)
            Assert.Equal(tld, s.TLD / 1000, 1)
            Assert.Equal(edb + tld * 1000 / (scfm * 1.085), s.LDB, 1)
        End If
    End Sub

    <Fact>
    Public Sub SteamCoilOfAnUnratedSizeReportsNoData()
        Dim s As New clsSteam With {.DatabasePath = DataPath, .Unit = "BV", .UnitSize = 30, .Rows = 1, .SCFM = 2000, .EDB = 40, .PRESSURE = 5}
        Assert.Equal(1, s.Execute())                            ' NO_DATA_FOUND
        Assert.Equal(0, s.TLD)
    End Sub

    ' Seed Cv: 4.0 for the valve package of size 20 units, 2.5 for that of size 10 units.
    <Theory>
    <InlineData("VPA202WAAAAAAAA", 10, 0, 4.0)>
    <InlineData("VPA102WAAAAAAAA", 4, 30, 2.5)>
    Public Sub ValvePackageDropFollowsTheSeedCv(code As String, gpm As Double, pct As Double, cv As Double)
        Dim unused As New clsSteam With {.DatabasePath = DataPath}      ' the library's shared database path
        Dim v As New clsValvePackage With {.VPCodeString = code, .GPM = gpm, .PCT = pct, .EWT = 50}
        Dim wpd = v.WPD
        Assert.Equal(cv, v.Cv)
        If pct = 0 Then Assert.Equal(1.0, v.SG, 6) Else Assert.InRange(v.SG, 1.01, 1.1)
        Assert.Equal((gpm / cv) ^ 2 * v.SG * 2.31, wpd, 6)
    End Sub

    <Fact>
    Public Sub ElectricDataOfTheTableUnitIsReadFromTheSeed()
        Dim e As New clsElectricData With {.DatabasePath = DataPath, .UnitType = "BV", .Codestring = "BVA20BFCWHTS1AN"}
        Assert.Equal(115, e.Voltage1.Voltage)
        Assert.Equal(24.0, e.Voltage1.MFLA)
        Assert.Equal(30.0, e.Voltage1.MCA(1))
        Assert.Equal(50, e.Voltage1.MOPD(1))
        Assert.Equal(1, e.Phase)
        Assert.Equal(5, e.SCCRValue)
    End Sub

    ' Seed motor 7.6 FLA at 115 V, 1 phase; 5 kW heat: EHFLA = 5000/115, MCA = 1.25 (MFLA + EHFLA),
    ' MOPD = 2.25 MFLA + EHFLA = 60.6 -> fuse 60 is below MCA 63.9, so the next fuse above MCA, 70.
    <Fact>
    Public Sub ElectricDataOfTheCalculatedUnitSizesFuseFromTheSeedFla()
        Dim e As New clsElectricData With {.DatabasePath = DataPath, .UnitType = "DV", .KW = 5, .Codestring = "DVA10EFCWHTS1AN"}
        Dim ehfla = 5000 / 115
        Assert.Equal(ehfla, e.Voltage1.EHFLA(1), 6)
        Assert.Equal(7.6 + ehfla, e.Voltage1.UFLA(1), 6)
        Assert.Equal(1.25 * (7.6 + ehfla), e.Voltage1.MCA(1), 6)
        Assert.Equal(70, e.Voltage1.MOPD(1))
    End Sub

    ' The same unit with its KW set before the unit type and code string keeps the 5 kW heat.
    <Fact>
    Public Sub ElectricDataKeepsAKWSetBeforeTheUnit()
        Dim e As New clsElectricData With {.DatabasePath = DataPath, .KW = 5, .UnitType = "DV", .Codestring = "DVA10EFCWHTS1AN"}
        Assert.Equal(5, e.KW)
        Assert.Equal(5000 / 115, e.Voltage1.EHFLA(1), 6)
    End Sub
End Class

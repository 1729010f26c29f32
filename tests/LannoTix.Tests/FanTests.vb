Imports LannoTix

''' <summary>The fan jobs on the seed Fan Data.mdb made by the build into databases/ beside the tests.</summary>
Public Class FanTests
    ''' <summary>
    ''' The output folder, trimmed of any trailing separator; the seed Fan Data.mdb sits in its
    ''' databases subfolder.
    ''' </summary>
    Private Shared ReadOnly DataPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)

    ' Seed belt blower BV size 20 at 1000 RPM: SP = 2 - 1.25E-7 Q^2, BHP = 0.2 + 2.5E-4 Q; filter 4 sq ft.
    Private Shared Function BlowerAt(esp As Double, Optional path As String = Nothing) As clsBlower
        ' A BV size 20 belt blower at 2000 CFM and sea level, run at the given ESP; path, when
        ' given, replaces the database folder.
        Dim b As New clsBlower
        b.DatabasePath = If(path, DataPath)
        b.UnitType = "BV" : b.UnitSize = 20 : b.ESP = esp : b.Altitude = 0 : b.CFM = 2000
        ' Filter code F here is what adds the filter drop to InternalSP; code N gives 0.
        b.LongCodestring = "BV::UnitTypes:BVA:BasicUnit:20:Motor:B:Filter:F:"
        b.Codestring = "BVA20BF"
        b.Execute()
        Return b
    End Function

    Private Shared Function DuctFanAt(model As String, esp As Double) As DuctFanSelector
        Dim f As New DuctFanSelector
        f.DatabasePath = DataPath
        f.UnitType = "DV" : f.UnitSize = 10 : f.Altitude = 0 : f.ESP = esp : f.CFM = 1000
        ' Character 5 of the model is the motor letter: "DVA10EF" gives E (ECM), "DVA10PF" gives
        ' P.
        f.LongCodestring = "DV::UnitTypes:DVA:BasicUnit:10:Motor:" & model.Substring(5, 1) & ":Filter:F:"
        f.Codestring = model
        f.Execute()
        Return f
    End Function

    <Theory>
    <InlineData(0.5)>
    <InlineData(1.5)>
    Public Sub BeltBlowerRunsOnTheSeedCurvesAtTheDutyPoint(esp As Double)
        Dim b = BlowerAt(esp)
        ' 2000 CFM over 4 sq ft is 500 ft/min; 4E-7 x 500^2 = 0.1 in.
        Assert.Equal(0.1, b.InternalSP, 6)                      ' filter: 4E-7 x (2000 / 4)^2
        Dim tsp = esp + b.InternalSP
        ' The fan laws map the duty point back to the 1000 RPM curve: flow scales with n, pressure
        ' with n^2 and power with n^3; at 1200 RPM, q = 1666.7 and n = 1.2.
        Dim q = 1000 * 2000 / b.RPM                             ' flow on the 1000 RPM curve
        Dim n = b.RPM / 1000
        Assert.Equal(tsp, (2 - 0.000000125 * q * q) * n * n, 2)
        Assert.Equal((0.2 + 0.00025 * q) * n ^ 3, b.BHP, 6)
        ' The lower bound is 746 W per horsepower, which is BHP at full efficiency.
        Assert.InRange(b.Watts, b.BHP * 746, b.BHP * 2000)
        Assert.Equal("", b.ESPWarning)
        Assert.True(b.SoundLw(8) > 0)
        Assert.Equal("This unit is outside of the scope of AHRI Standard 430.", b.AHRIStatement(0))
    End Sub

    <Fact>
    Public Sub BeltBlowerPastItsPressureLimitWarns()
        Assert.Equal("The Maximum Recommended TSP is 3.", BlowerAt(3.5).ESPWarning)
    End Sub

    <Fact>
    Public Sub MissingDatabaseIsReportedAsNoBlowerData()
        ' The library also looks beside itself, where the build put the database: move it away meanwhile.
        Dim db = IO.Path.Combine(DataPath, "databases", "Fan Data.mdb")
        ' An empty folder is given as the database path; the library would still find the copy
        ' beside itself, so that copy is moved away.
        Dim empty = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "LannoTixNoDb")).FullName
        IO.File.Move(db, db & ".away")
        Try
            Dim b = BlowerAt(0.5, empty)
            Assert.Equal("Failed to find Blower Information.", b.ESPWarning)
            Assert.Equal(0, b.RPM)
        Finally
            ' The database is restored even if an assertion fails, so later tests still find it.
            IO.File.Move(db & ".away", db)
        End Try
    End Sub

    <Theory>
    <InlineData(0.25, 550, 950, 1350, 530, 1275)>
    <InlineData(0.75, 450, 850, 1250, 590, 1325)>
    Public Sub EcmFanInterpolatesItsSpeedTable(esp As Double, low As Integer, med As Integer, high As Integer, watts As Integer, rpm As Integer)
        Dim f = DuctFanAt("DVA10EF", esp)
        Assert.True(f.ECMFanType)
        ' The expected values drop by 100 CFM per speed as ESP goes from 0.25 to 0.75.
        Assert.Equal({low, med, high}, {f.CFMLow, f.CFMMed, f.CFMHigh})
        Assert.Equal(watts, f.WATTSHigh)
        Assert.Equal(rpm, f.ECMRPM(5))
        ' At 1.25 ESP this 1.0 limit is exceeded, so CFMHigh becomes 0 and the warning appears.
        Assert.Equal(1.0, f.MaxSP)
        Assert.Equal("", f.ESPWarning)
    End Sub

    <Fact>
    Public Sub EcmFanPastItsTableWarns()
        Dim f = DuctFanAt("DVA10EF", 1.25)
        Assert.Equal(0, f.CFMHigh)
        Assert.Equal("The ESP (1.250) is too High at this CFM. (MAX = 1.0000)", f.ESPWarning)
    End Sub

    <Fact>
    Public Sub PscFanTakesTheFilterDropIntoItsSpeedCurves()
        Dim f = DuctFanAt("DVA10PF", 0.5)
        Assert.False(f.ECMFanType)
        ' High speed: CFM = 1200 - 400 x (ESP + filter drop), rounded to 5.
        Assert.InRange(f.CFMHigh, 1200 - 400 * (0.5 + f.InternalSP) - 5, 1200 - 400 * (0.5 + f.InternalSP) + 5)
        Assert.True(f.CFMLow < f.CFMMed And f.CFMMed < f.CFMHigh)
        Assert.InRange(f.WATTSHigh, 400, 450)
    End Sub

    <Fact>
    Public Sub ModelCodeSelectsTheDriveAndItsFan()
        ' An LDB of 130, above 120, raises the high ambient warning at index 1.
        Dim s As New FanSelector With {.DatabasePath = DataPath, .ModelCode = "BVA20BF", .ACFM = 2000, .ESP = 1, .LDB = 130}
        Assert.True(s.Execute())
        Assert.Equal("Belt", s.DriveType)
        Assert.Equal(BlowerAt(1).RPM, s.RPM, 6)
        ' The TSP of 1.1 is the ESP of 1 plus the 0.1 filter drop at 2000 CFM.
        Assert.Equal(1.1, s.TSP, 6)
        Assert.Equal("The leaving air temperature is above 120 F: use a motor rated for high ambient air.", s.OutWarnings(1))

        s = New FanSelector With {.DatabasePath = DataPath, .ModelCode = "DVA10EF", .ACFM = 1000, .ESP = 0.25}
        Assert.True(s.Execute())
        Assert.Equal("ECM", s.DriveType)
        ' These match the low CFM, high CFM and high watts of the 0.25 ESP ECM case.
        Assert.Equal({550.0, 1350.0, 530.0}, {s.SCFM1, s.SCFM, s.Watts})
        Assert.Equal(0, s.OutWarnings_Count)
    End Sub

    <Fact>
    Public Sub BeltBlowerFollowsANewAirflowAndModelCode()
        Dim b = BlowerAt(1)
        Dim rpm = b.RPM
        b.CFM = 2400
        b.Execute()
        ' 2400 CFM over 4 sq ft is 600 ft/min; 4E-7 x 600^2 = 0.144.
        Assert.Equal(0.144, b.InternalSP, 6)                    ' filter: 4E-7 x (2400 / 4)^2
        Assert.True(b.RPM > rpm)

        ' A long code string the blower derived from its model code follows a new model code.
        b = New clsBlower With {.DatabasePath = DataPath, .UnitType = "BV", .UnitSize = 20, .ESP = 1, .CFM = 2000, .Codestring = "BVA20BF"}
        Assert.EndsWith("Filter:F:", b.LongCodestring)
        b.Execute()
        Assert.Equal(0.1, b.InternalSP, 6)
        b.Codestring = "BVA20BN"                                ' the same blower without the filter
        b.Execute()
        Assert.EndsWith("Filter:N:", b.LongCodestring)
        Assert.Equal(0.0, b.InternalSP, 6)
    End Sub

    <Fact>
    Public Sub SelectorKeepsNothingFromAnEarlierRun()
        Dim s As New FanSelector With {.DatabasePath = DataPath}
        Assert.Equal(0, s.Accessories_Count)
        ' Execute returns False while no model code is set.
        Assert.False(s.Execute())                               ' no model code yet
        s.ModelCode = "DVA10EF" : s.ACFM = 1000 : s.ESP = 0.25
        Assert.True(s.Execute())
        Assert.Equal(530.0, s.Watts5)
        s.ModelCode = "BVA20BF" : s.ACFM = 2000 : s.ESP = 1
        Assert.True(s.Execute())
        ' -999 marks values a belt drive does not produce; the ECM's 530 from the previous run
        ' must not carry over.
        Assert.Equal({-999.0, -999.0}, {s.Watts5, s.BHP5})
    End Sub

    <Fact>
    Public Sub SavedFanStateReadsBackUnderACommaCulture()
        Dim f = DuctFanAt("DVA10PF", 0.5)
        Dim b = BlowerAt(0.5)
        ' The Parameters strings are captured under the current culture and read back under de-DE,
        ' whose decimal separator is a comma.
        Dim fanState = f.Parameters, blowerState = b.Parameters
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim f2 As New DuctFanSelector With {.Parameters = fanState}
            Dim b2 As New clsBlower With {.Parameters = blowerState}
            Assert.Equal(0.5, f2.ESP)
            Assert.Equal(b.BHP, b2.BHP, 6)
            Assert.Equal(b.RPM, b2.RPM, 6)
        Finally
            ' The thread's culture is restored so other tests on the thread keep their number
            ' parsing.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class

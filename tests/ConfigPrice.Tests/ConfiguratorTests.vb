Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListView
Imports ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters

Namespace Tests

    ''' <summary>Configuring and pricing a unit in dlgConfigurator, as Add Unit on the job screen opens it.</summary>
    Public Class ConfiguratorTests
        Implements IClassFixture(Of TestDatabases)

        Public Sub New(databases As TestDatabases)
            AppDomain.CurrentDomain.SetData("DataDirectory", databases.Folder)
            DBVersion_Lookup()
            giProductMask = gDBProductMask
        End Sub

        ''' <summary>The program's default instance of a form, the one the other forms name.</summary>
        Private Shared Function DefaultForm(Of T)() As T
            Dim forms As Object = GetType(dlgJob).Assembly.GetType("ConfigPrice.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Return CType(forms.GetType().GetProperty(GetType(T).Name).GetValue(forms), T)
        End Function

        ''' <summary>Checks the listed option whose text starts with the code, then goes on as Continue does.</summary>
        Private Shared Sub Pick(cfg As dlgConfigurator, code As String)
            cfg.lstOptions.Items.Cast(Of UltraListViewItem)().First(Function(i) CStr(i.Value).StartsWith(code)).CheckState = CheckState.Checked
            Run(cfg, "Select_Option", "")
        End Sub

        ''' <summary>Calls one of the dialog's own private handlers.</summary>
        Private Shared Sub Run(cfg As dlgConfigurator, name As String, ParamArray args As Object())
            GetType(dlgConfigurator).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(cfg, args)
        End Sub

        ''' <summary>Adds a unit as Add Unit on the job screen does: picks each screen's option, then Accept Unit.</summary>
        Private Shared Function AddUnit(ParamArray codes As String()) As Integer
            gLineItemID = 0
            Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
            cfg.Show()
            cfg.chkDoPerformanceInput.Checked = False
            For Each code In codes
                Pick(cfg, code)
            Next
            Assert.True(cfg.AcceptUnit())
            Return gLineItemID
        End Function

        Private Shared Function Details(id As Integer) As String
            Dim table As New Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable()
            Call New LineItemDetailsTableAdapter().FillByLineItem(table, id)
            Return String.Join(";", table.Select(Function(d) d.Screen & "=" & d.OptionCode & "=" & d.MLP))
        End Function

        <Fact>
        Public Sub ConfiguredUnitIsAcceptedWithTheModelCodeAndListPriceOfItsOptions()
            ' MyMsgBox shows no dialog while gbAddByModelCode is set.
            gbAddByModelCode = True
            Try
                Dim id = AddUnit("BV", "20", "B", "F", "CW", "H", "F", "S", "1", "A", "N", "FK1", "Acc")
                Dim item = New LineItemsTableAdapter().GetDataByLineItem(id)(0)
                ' Size 20 2450, motor 310, chilled water 520, hot water 290, front discharge 45, filter kit 42.
                Assert.Equal("BVA20BFCWHFS1AN", item.ModelCode)
                Assert.Equal(3657.0, item.ItemList)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub CancelledEditLeavesTheLineItemAsItWas()
            gbAddByModelCode = True
            Try
                Dim job As dlgJob = DefaultForm(Of dlgJob)()
                Dim id = AddUnit("DV", "10", "E", "F", "NC", "N", "T", "S", "1", "A", "N", "Acc")
                Dim before = Details(id)
                ' Edit Unit: the configurator opens on the job grid's row, the user picks another discharge, then Cancel.
                job.RefreshLineItemGrid()
                gLineItemID = id
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                cfg.chkDoPerformanceInput.Checked = False
                cfg.grdSelections.ActiveRow = cfg.grdSelections.Rows.Cast(Of UltraGridRow)().First(Function(r) r.Cells("Screen").Text = "Discharge")
                Pick(cfg, "F")
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
                Assert.Equal("DVA10EFNCNTS1AN", New LineItemsTableAdapter().GetDataByLineItem(id)(0).ModelCode)
                Assert.Equal(before, Details(id))
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub UnitAcceptedWithPerformanceInputSavesItsPerformance()
            gbAddByModelCode = True
            Try
                ' The job's performance defaults for the coils, as the job screen's defaults tab holds them.
                Dim job As dlgJob = DefaultForm(Of dlgJob)()
                ' File > New in a session that has not saved or opened a job yet.
                gFileVersion = ""
                job.ClearGridDataAdapters()
                job.Show()
                job.txtDCoolEDB.Text = "80" : job.txtDCoolEWB.Text = "67" : job.txtDCoolEWT.Text = "45" : job.txtCoolGlycol.Text = "0"
                gDCoolEDB = 80 : gDHeatEDB = 60 : job.txtDHeatEWT.Text = "180" : job.txtHeatGlycol.Text = "0"
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                For Each code In {"BV", "20", "B", "F", "CW", "H", "F", "S", "1", "A", "N", "Acc"}
                    Pick(cfg, code)
                Next
                ' The Performance tab opens once every input screen is set; then Recalculate at the proposed
                ' chilled-water flow (2.5 GPM per 400 CFM of the size) and Accept Unit.
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
                cfg.cmbFanSpeed.Text = "2000"
                Run(cfg, "cmdRecalc_Click", Nothing, EventArgs.Empty)
                Assert.True(cfg.AcceptUnit())
                Dim perf = New LineItemPerformanceTableAdapter().GetDataByLineItemID(gLineItemID)(0)
                Assert.NotEqual(0.0, CDbl(perf("RPM")))
                Assert.NotEqual(0.0, CDbl(perf("CoolTLD")))
                ' Edit Unit on the job grid's row, then Cancel: the saved performance stays as it was.
                Dim saved = String.Join(";", perf.ItemArray.Skip(1))
                job.RefreshLineItemGrid()
                cfg = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
                Assert.Equal(saved, String.Join(";", New LineItemPerformanceTableAdapter().GetDataByLineItemID(gLineItemID)(0).ItemArray.Skip(1)))
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub UnitAddedWithNoHeatCoilRatesAtItsProposedAirflowAndPrintsNoHeatingRow()
            gbAddByModelCode = True
            Try
                Dim job As dlgJob = DefaultForm(Of dlgJob)()
                job.Show()
                job.txtDCoolEDB.Text = "80" : job.txtDCoolEWB.Text = "67" : job.txtDCoolEWT.Text = "45" : job.txtCoolGlycol.Text = "0"
                gDCoolEDB = 80 : gDCoolEWB = 67
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                For Each code In {"BV", "20", "B", "F", "CW", "N", "T", "F", "2", "B", "T", "Acc"}
                    Pick(cfg, code)
                Next
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
                Run(cfg, "cmdRecalc_Click", Nothing, EventArgs.Empty)
                ' Add Unit proposes the belt blower's listed minimum, which the coil tables and the fan's RPM range cover.
                Assert.Equal({"1600", "", ""}, {cfg.cmbFanSpeed.Text, cfg.lblESPWarning.Text, cfg.txtErrorCoil1.Text})
                Assert.NotEqual(0.0, Val(cfg.txtCoolTLD.Text))
                Assert.True(cfg.AcceptUnit())
                ' The performance report of the chilled-water unit prints its cooling row only.
                Dim rpt As New rptDetailPerf()
                rpt.Run()
                Assert.Equal({True, False}, {rpt.lblCooling.Visible, rpt.lblHeating.Visible})
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub ValvePackageShowsItsCvAndPressureDropAndKeepsItsHeatingValuesThroughEditCancel()
            gbAddByModelCode = True
            Try
                Dim job As dlgJob = DefaultForm(Of dlgJob)()
                job.Show()
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                For Each code In {"VP", "20", "2W", "Acc"}
                    Pick(cfg, code)
                Next
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
                cfg.txtCoolGPM.Text = "10"
                Run(cfg, "cmdRecalc_Click", Nothing, EventArgs.Empty)
                ' The seed Cv of the size 20 package is 4: (10 / 4)^2 x 2.31 = 14.44 ft.
                Assert.Equal({"4.000", "14.44"}, {cfg.txtCoolAPD.Text, cfg.txtCoolWPD.Text})
                Assert.True(cfg.AcceptUnit())
                ' Edit Unit, then Cancel: the record is read back through FileSetLinePerformanceRecord, as on Open.
                Dim heating = Function() String.Join(";", {"HeatGPM", "HeatEWT", "HeatWPD"}.Select(Function(c) New LineItemPerformanceTableAdapter().GetDataByLineItemID(gLineItemID)(0)(c)))
                Dim saved = heating()
                Assert.NotEqual("0;0;0", saved)
                job.RefreshLineItemGrid()
                cfg = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
                Assert.Equal(saved, heating())
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        ''' <summary>Adds a size 10 DV with its chilled-water coil and the given heating coil option at the job's
        ''' performance defaults, opens the Performance tab and runs ReCalc.</summary>
        Private Shared Function DVWithHeatAtPerformance(heat As String) As dlgConfigurator
            Dim job As dlgJob = DefaultForm(Of dlgJob)()
            job.Show()
            job.txtDCoolEDB.Text = "80" : job.txtDCoolEWB.Text = "67" : job.txtDCoolEWT.Text = "45" : job.txtCoolGlycol.Text = "0"
            job.txtDHeatEDB.Text = "60" : job.txtDHeatEWT.Text = "180" : job.txtHeatGlycol.Text = "0" : job.txtDSteamPressure.Text = "5"
            gDCoolEDB = 80 : gDCoolEWB = 67 : gDHeatEDB = 60
            gLineItemID = 0
            Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
            cfg.Show()
            For Each code In {"DV", "10", "E", "F", "CW", heat, "T", "S", "1", "A", "N", "Acc"}
                Pick(cfg, code)
            Next
            cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
            Run(cfg, "cmdRecalc_Click", Nothing, EventArgs.Empty)
            Return cfg
        End Function

        ''' <summary>Accepts the unit and checks that the performance report prints its heating row.</summary>
        Private Shared Sub AcceptAndPrintHeatingRow(cfg As dlgConfigurator)
            Assert.True(cfg.AcceptUnit())
            Dim rpt As New rptDetailPerf()
            rpt.Run()
            Assert.True(rpt.lblHeating.Visible)
        End Sub

        <Fact>
        Public Sub SteamCoilRatesFromTheSteamTableAtFivePsigAndPrintsItsHeatingRow()
            gbAddByModelCode = True
            Try
                Dim cfg = DVWithHeatAtPerformance("S")
                ' 5 psig steam at 60 F EDB and the proposed 600 CFM (612 SCFM): 0.5 x 0.612 x (227 - 60) = 51.1 MBH,
                ' 60 + 0.5 x 167 / 1.08 = 137.3 F.
                Assert.Equal({"Steam Pressure (psig):", "5", "51100", "137.3"}, {cfg.lblHeatGPM.Text, cfg.txtSteamPressure.Text, cfg.txtHeatTLD.Text, cfg.txtHeatLDB.Text})
                AcceptAndPrintHeatingRow(cfg)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub ElectricHeaterRatesItsKwAndAddsItsAmpsToTheElectricalData()
            gbAddByModelCode = True
            Try
                Dim cfg = DVWithHeatAtPerformance("E")
                ' 5 kW x 3412 Btu/h.
                Assert.Equal({"KW:", "5", "17060"}, {cfg.lblHeatEWT.Text, cfg.txtElectricKW.Text, cfg.txtHeatTLD.Text})
                Assert.True(cfg.AcceptUnit())
                ' At 115/1/60: 5000 / 115 = 43.5 A of heater; MCA 1.25 x (7.6 + 43.5) = 63.8 A; MOP 2.25 x 7.6 + 43.5 = 60.6
                ' is under the MCA, so the next fuse above it, 70 A. Read from the unit's saved performance record.
                With New LineItemPerformanceTableAdapter().GetDataByLineItemID(gLineItemID)(0)
                    Assert.Equal({43.5, 63.8, 70.0}, {Math.Round(.EHFLA1, 1), Math.Round(.MCA1, 1), .MOPD1})
                End With
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub ElectricHeatWithNoEnteredDryBulbRisesFromTheJobsHeatingDefault()
            ' A coil in the heating position with no EDB entered rates from the job's heating default.
            gDHeatEDB = 60
            Dim coil As New clsCoil()
            coil.Position = 2
            coil.Description = "5 KW ELECTRIC HEAT"
            coil.CFM = 1000
            coil.Execute()
            ' 5 kW x 3412 Btu/h = 17060 over 1.09 x SCFM added to 60 F.
            Assert.Equal(17060.0, coil.TLD)
            Assert.Equal(60 + 17060 / (coil.SCFM * 1.09), coil.LDB, 1)
        End Sub

        <Fact>
        Public Sub TwoPipeOptionRatesTheHeatingOnTheChilledWaterCoilAndPrintsIt()
            gbAddByModelCode = True
            Try
                Dim cfg = DVWithHeatAtPerformance("P")
                ' The heating runs through the chilled-water coil's model, at the heating water temperature and the
                ' coil's water flow.
                With oSelectedLineItem.Coil2
                    Assert.Equal({"2 Pipe", "WaterCoil.chx", "2", "180", "6.25"}, {oSelectedLineItem.CoilConfig, .FluidCoil.CPCFileName, CStr(.Rows), CStr(.EWT), CStr(.GPM)})
                End With
                Assert.True(Val(cfg.txtHeatTLD.Text) > 0)
                AcceptAndPrintHeatingRow(cfg)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub FourPipeUnitWithItsCoolingRowsBoxClearedTakesAGlycolChange()
            gbAddByModelCode = True
            Try
                Dim cfg = DVWithHeatAtPerformance("H")
                Assert.Equal("4 Pipe", oSelectedLineItem.CoilConfig)
                ' The user clears the cooling rows box, then types a cooling glycol percentage.
                cfg.txtCoil1Rows.Text = ""
                cfg.txtCoolGlycol.Text = "20"
                Assert.Equal("", cfg.txtCoil1Rows.Text)
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub HeatingCoilChangedFromElectricToHotWaterLabelsItsFlowAndPressureDrop()
            gbAddByModelCode = True
            Try
                Dim cfg = DVWithHeatAtPerformance("E")
                ' The window stays hidden here, so a label's own Visible shows as its change.
                Dim shown As New List(Of String)
                AddHandler cfg.lblHeatGPM.VisibleChanged, Sub() shown.Add(cfg.lblHeatGPM.Text)
                AddHandler cfg.lblHeatWPD.VisibleChanged, Sub() shown.Add(cfg.lblHeatWPD.Text)
                ' Back on the Configure tab the user picks the hot water coil on the Heating Coil row and the later screens again.
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(0)
                cfg.grdSelections.ActiveRow = cfg.grdSelections.Rows.Cast(Of UltraGridRow)().First(Function(r) r.Cells("Screen").Text = "Coil2")
                For Each code In {"H", "T", "S", "1", "A", "N", "Acc"}
                    Pick(cfg, code)
                Next
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
                Run(cfg, "cmdRecalc_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"Flow Rate GPM (gallons/min):", "WPD (ft w.g.):"}, shown)
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub UnitTypeWithNoOptionsInTheTableListsNone()
            gbAddByModelCode = True
            Try
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                Pick(cfg, "BV")
                ' The Unit Size screen's query for a unit type the BasicUnit table has no rows of.
                UnitType = "ZZ"
                cfg.LoadLstOptions(True)
                Assert.Contains("[UnitType] = 'ZZ'", sqlString)
                Assert.Equal(0, cfg.lstOptions.Items.Count)
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub TypingTheLetterFMarksTheUnitChangedAndAFunctionKeyDoesNot()
            gbAddByModelCode = True
            Try
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                Pick(cfg, "BV")
                Dim dirty = GetType(dlgConfigurator).GetField("bDirtyFlag", BindingFlags.Instance Or BindingFlags.NonPublic)
                dirty.SetValue(cfg, False)
                Run(cfg, "dlgConfigurator_KeyUp", cfg, New KeyEventArgs(Keys.F5))
                Assert.False(CBool(dirty.GetValue(cfg)))
                Run(cfg, "dlgConfigurator_KeyUp", cfg, New KeyEventArgs(Keys.F))
                Assert.True(CBool(dirty.GetValue(cfg)))
                Run(cfg, "cmdCancel_Click", Nothing, EventArgs.Empty)
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub PerformanceStoredAgainForTheSameItemSavesItsSecondCircuitAmps()
            ' As reading a job file stores an item's performance, then stores it again with recomputed motor values.
            Dim boxed As Object = New ModFileAccess.tLineItemPerformance()
            For Each f In GetType(ModFileAccess.tLineItemPerformance).GetFields()
                f.SetValue(boxed, "0")
            Next
            Dim perf = CType(boxed, ModFileAccess.tLineItemPerformance)
            Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
            gLineItemID = 9001
            Assert.Equal(1, cfg.FileSetLinePerformanceRecord(perf))
            perf.MotorFLA2 = "3.2" : perf.EHFLA2 = "20.8"
            Assert.Equal(1, cfg.FileSetLinePerformanceRecord(perf))
            Dim row = New LineItemPerformanceTableAdapter().GetDataByLineItemID(9001)(0)
            Assert.Equal(3.2, CDbl(row("MotorFLA2")))
            Assert.Equal(20.8, CDbl(row("EHFLA2")))
            Call New LineItemPerformanceTableAdapter().DeleteQuerybyLineItemID(9001)
        End Sub

    End Class

End Namespace

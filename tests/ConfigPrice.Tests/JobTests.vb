Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListView
Imports ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters

Namespace Tests

    ''' <summary>The job screen: saving and opening a job through ModFileAccess, and its change tracking.</summary>
    Public Class JobTests
        Implements IClassFixture(Of TestDatabases)

        ' The text fields the job file keeps; each is given its own name as its value.
        Private Shared ReadOnly TextFields As String() = {
            "txtJobName", "txtClient", "txtContact", "medEntryDate", "medOrderDate", "txtSalesPerson", "txtPO", "txtList",
            "txtClient2", "txtContactName", "medClientPhone", "medClientFax", "txtEMail", "txtAccountNumber", "txtComments",
            "txtMailingStreet1", "txtMailingStreet2", "txtMailingCity", "cboMailingState", "txtMailingZipCode",
            "txtBillingStreet1", "txtBillingStreet2", "txtBillingCity", "cboBillingState", "txtBillingZipCode",
            "txtShipToContact", "txtShipToAddress", "txtShipToCity", "cboShipToState", "txtShipToZipCode", "medShipToPhone",
            "medShipToFax", "txtShipToEmail", "txtShipToComments", "txtCarrierCallName", "medCarrierCallPhone", "cboCarrierCallTime",
            "txtSpecialInstructions", "txtDCoolEDB", "txtDCoolEWB", "txtDCoolEWT", "txtDCoolSCT", "txtDCoolSAT", "txtDHeatEDB",
            "txtDHeatEWT", "txtDSteamPressure"}

        Public Sub New(databases As TestDatabases)
            AppDomain.CurrentDomain.SetData("DataDirectory", databases.Folder)
            ' The unit types the configurator lists are those the database's product mask allows.
            DBVersion_Lookup()
            giProductMask = gDBProductMask
        End Sub

        ''' <summary>The program's default instance of a form; the job screen's is the one ModFileAccess reads and fills.</summary>
        Private Shared Function DefaultForm(Of T)() As T
            Dim forms As Object = GetType(dlgJob).Assembly.GetType("ConfigPrice.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Return CType(forms.GetType().GetProperty(GetType(T).Name).GetValue(forms), T)
        End Function

        Private Shared Function JobForm() As dlgJob
            Return DefaultForm(Of dlgJob)()
        End Function

        ''' <summary>File > New: a reset job on the job screen opened afresh, which loads the job's defaults.</summary>
        Private Shared Function NewJob() As dlgJob
            JobForm().Dispose()
            gTheJob.ResetJob()
            JobForm().ClearGridDataAdapters()
            GetType(dlgJob).GetMethod("dlgJob_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(JobForm(), {Nothing, EventArgs.Empty})
            Return JobForm()
        End Function

        ''' <summary>Runs the report and returns its pages as the PDF export writes them.</summary>
        Private Shared Function PdfText(rpt As GrapeCity.ActiveReports.SectionReport) As String
            rpt.Run()
            Dim pdf = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
            Call New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(rpt.Document, pdf)
            PdfText = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591))
            File.Delete(pdf)
        End Function

        Private Shared Function Field(job As dlgJob, name As String) As Control
            Return job.Controls.Find(name, True)(0)
        End Function

        ''' <summary>A unit as dlgConfigurator's AcceptUnit leaves it: line item, two details and performance.</summary>
        Private Shared Sub AddUnit(modelCode As String, unitType As String, quantity As Integer, unitMLP As Double)
            Dim items As New LineItemsTableAdapter()
            Dim itemList As Double = quantity * (unitMLP + 300)
            items.Insert("TAG-" & unitType, modelCode, quantity, itemList, 0.5, itemList * 0.5, "", 0, "", unitType, 20, "", "", "", "", "", 0)
            Dim id As Integer = items.GetMaxLineItemId()
            Dim details As New LineItemDetailsTableAdapter()
            details.Insert(id, 0, "I", "Unit Size", "SIZE", "20", "Size 20", unitMLP, 260, "", "BasicUnit")
            details.Insert(id, 1, "", "Accessories", "", "FLT", "Filter", 300, 5, "", "Accessories")
            Call New LineItemPerformanceTableAdapter().Insert(id, "4 Pipe", 1, 1, 1, 60, 2, 0, 180, 9000, 1.5, 160, 90, 0, 0.5, "1/2", 1000, 1, 4, 80, 67, 4, 0, 45, 20000, 26000, 55, 56, 5, 57, 0, 0, 115, 0.5, 6, 1, 60, 4.4, 0, 0, 0, 0, 0, 0, 15, 0, 0, 0.4, 350)
        End Sub

        <Fact>
        Public Sub SavedJobReadsBackWithEveryFieldAndBothLineItems()
            Dim fileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mtj")
            Dim job As dlgJob = JobForm()
            job.ClearGridDataAdapters()
            AddUnit("BVA20BFCWHTS1AN", "BV", 2, 2450)
            AddUnit("DVA10CWS1", "DV", 1, 1800)
            job.RefreshLineItemGrid()
            CType(Field(job, "chkDLockFluid"), UltraCheckEditor).Checked = True
            CType(Field(job, "chkSameAsAbove"), UltraCheckEditor).Checked = True
            CType(Field(job, "ckhShipTo"), UltraCheckEditor).Checked = True
            For Each name In TextFields
                Field(job, name).Text = name
            Next
            CType(Field(job, "cmbCoolFluidType"), UltraComboEditor).SelectedIndex = 1
            CType(Field(job, "cmbHeatFluidType"), UltraComboEditor).SelectedIndex = 2
            Field(job, "txtCoolGlycol").Text = "30"
            Field(job, "txtHeatGlycol").Text = "20"
            Field(job, "txtDAltitude").Text = "500"
            gFileDBDateCode = gDBDateCode
            gFileDBVersion = gDBVersion
            CurrentFilename = fileName
            job.FileSave(False)

            ' As FileLoad after its open dialog, into the job screen opened afresh.
            job.Dispose()
            job = JobForm()
            gTheJob.ResetJob()
            job.ClearGridDataAdapters()
            ReadFromFile(fileName)
            job.RefreshLineItemGrid()
            File.Delete(fileName)

            For Each name In TextFields
                Assert.Equal(name, Field(job, name).Text)
            Next
            Assert.Equal({"Ethylene", "30", "Propylene", "20", "500"}, {"cmbCoolFluidType", "txtCoolGlycol", "cmbHeatFluidType", "txtHeatGlycol", "txtDAltitude"}.Select(Function(n) Field(job, n).Text).ToArray())
            Assert.True({"chkDLockFluid", "chkSameAsAbove", "ckhShipTo"}.All(Function(n) CType(Field(job, n), UltraCheckEditor).Checked))
            Dim rows = job.grdLineItems.Rows.Cast(Of UltraGridRow)().ToList()
            Assert.Equal({"BVA20BFCWHTS1AN|TAG-BV|2|5500", "DVA10CWS1|TAG-DV|1|2100"}, rows.Select(Function(r) r.Cells("ModelCode").Text & "|" & r.Cells("Tag").Text & "|" & r.Cells("Quantity").Text & "|" & r.Cells("ItemList").Text).ToArray())
            Assert.True(rows.All(Function(r) r.ChildBands(0).Rows.Count = 2 And r.ChildBands(1).Rows.Count = 1))
        End Sub

        <Fact>
        Public Sub CheckForSaveStopsTheCallerOnlyForAChangedJob()
            Dim job As dlgJob = JobForm()
            job.SetSaveData(False)
            Assert.True(job.CheckForSave())
            Field(job, "txtPO").Text = "PO-" & Guid.NewGuid().ToString("N")
            ' While units are added by model code no question is shown, and the missing answer counts as Cancel.
            gbAddByModelCode = True
            Try
                Assert.False(job.CheckForSave())
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub LineItemGridShowsAUnitWithItsDetailsOnceTheConfiguratorAcceptsIt()
            Dim job As dlgJob = JobForm()
            job.ClearGridDataAdapters()
            ' No question is shown while gbAddByModelCode is set, and the job screen refreshes its grid as after Add by Model Code.
            gbAddByModelCode = True
            Try
                ' As Add Unit: the configurator on a new line item (here without the hidden main window as its parent).
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                cfg.chkDoPerformanceInput.Checked = False
                For Each code In {"DV", "10", "E", "F", "NC", "N", "T", "S", "1", "A", "N", "Acc"}
                    cfg.lstOptions.Items.Cast(Of UltraListViewItem)().First(Function(i) CStr(i.Value).StartsWith(code)).CheckState = CheckState.Checked
                    GetType(dlgConfigurator).GetMethod("Select_Option", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(cfg, {""})
                Next
                Assert.True(cfg.AcceptUnit())
                job.RefreshLineItemGrid()
            Finally
                gbAddByModelCode = False
            End Try
            Dim row As UltraGridRow = job.grdLineItems.Rows(0)
            Assert.Equal("DVA10EFNCNTS1AN", row.Cells("ModelCode").Text)
            ' The unit type and its eleven options, and one performance record.
            Assert.Equal({12, 1}, {row.ChildBands(0).Rows.Count, row.ChildBands(1).Rows.Count})
        End Sub

        <Fact>
        Public Sub AnotherItemPickedInTheDrawingsDialogKeepsItsTag()
            ' dlgDrawings loads an item other than the selected one by GetJobLineItemRecord; its drawing reads the tag as @TagNo.
            AddUnit("DVA10CWS1", "DV", 1, 1800)
            Assert.Equal("TAG-DV", GetJobLineItemRecord(New LineItemsTableAdapter().GetMaxLineItemId()).Tag)
        End Sub

        <Fact>
        Public Sub JobWithACrossplotReopensWithEveryUnitInOrderAndTheReportPrintsItsChart()
            Dim fileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mtj")
            Dim cfgMethod = Function(name As String) GetType(dlgConfigurator).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic)
            ' The cooling defaults InitializeMain gives a fresh profile.
            gDCoolEDB = 80 : gDCoolEWB = 67 : gDCoolSCT = 95 : gDCoolSAT = 45
            Dim job As dlgJob = NewJob()
            AddUnit("BVA20BFCWHTS1AN", "BV", 2, 2450)
            AddUnit("DVA10CWS1", "DV", 1, 1800)
            ' MyMsgBox shows no dialog while gbAddByModelCode is set.
            gbAddByModelCode = True
            Try
                ' Add Unit: a rated DV unit with a DX coil; DX Crossplot with the condensing unit's two points, OK; Accept Unit.
                gLineItemID = 0
                Dim cfg As dlgConfigurator = DefaultForm(Of dlgConfigurator)()
                cfg.Show()
                For Each code In {"DV", "10", "E", "F", "DX", "N", "T", "S", "1", "A", "N", "Acc"}
                    cfg.lstOptions.Items.Cast(Of UltraListViewItem)().First(Function(i) CStr(i.Value).StartsWith(code)).CheckState = CheckState.Checked
                    cfgMethod("Select_Option").Invoke(cfg, {""})
                Next
                cfg.tabConfPerf.SelectedTab = cfg.tabConfPerf.Tabs(1)
                cfgMethod("cmdRecalc_Click").Invoke(cfg, {Nothing, EventArgs.Empty})
                Dim xplot As dlgXPlot = DefaultForm(Of dlgXPlot)()
                AddHandler xplot.Shown, Sub()
                                            For Each entry In {"txtCondT1=40", "txtCondT2=50", "txtCondC1=20", "txtCondC2=32"}
                                                xplot.Controls.Find(entry.Split("="c)(0), True)(0).Text = entry.Split("="c)(1)
                                            Next
                                            xplot.OK_Button.PerformClick()
                                        End Sub
                cfgMethod("cmdCrossPlot_Click").Invoke(cfg, {Nothing, EventArgs.Empty})
                Assert.True(cfg.AcceptUnit())
                job.RefreshLineItemGrid()
                CurrentFilename = fileName
                job.FileSave(False)

                ' As FileLoad after its open dialog.
                gTheJob.ResetJob()
                job.ClearGridDataAdapters()
                ReadFromFile(fileName)
                job.RefreshLineItemGrid()
                File.Delete(fileName)
                Assert.Equal({"BVA20BFCWHTS1AN", "DVA10CWS1", "DVA10EFDXNTS1AN"}, job.grdLineItems.Rows.Cast(Of UltraGridRow)().Select(Function(r) r.Cells("ModelCode").Text).ToArray())

                ' The crossplot report prints the stored chart, at the size dlgXPlot drew it.
                Assert.Contains("/Subtype /Image /Width 682 /Height 334 ", PdfText(New rptCrossplot()))
            Finally
                gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub SalesOrderOfANewJobPrintsTheStandardDeliveryMultiplier()
            ' What the pricing key sets, in this process only; MyMsgBox shows no dialog while gbAddByModelCode is set.
            gbAllowPricing = True : gbShowPricing = True : gbAddByModelCode = True
            Try
                ' A new job with a unit, and the freight the Sales Order asks for when none is set.
                Dim job As dlgJob = NewJob()
                AddUnit("BVA20BFCWHTS1AN", "BV", 1, 2450)
                job.RefreshLineItemGrid()
                job.txtShipToZipCode.Text = "75001"
                gTheJob.FreightRate = 0.06
                Dim text = PdfText(New rptSalesOrder())
                Assert.Contains("(STD  Multiplier) Tj", text)
                Assert.Contains("(" & RFormat(gDefaultMultiSOStd, 1, 4) & ") Tj", text)
            Finally
                gbAllowPricing = False : gbShowPricing = False : gbAddByModelCode = False
            End Try
        End Sub

        <Fact>
        Public Sub PricedUnitsNetsRoundUpToTheNextWholeDollar()
            ' What the pricing key sets, in this process only.
            gbAllowPricing = True : gbShowPricing = True
            Try
                ' List prices of $2,100.40 and $2,101.12 at the standard 0.5 multiplier: nets of $1,050.20 and $1,050.56.
                Dim job As dlgJob = NewJob()
                AddUnit("BVA20BFCWHTS1AN", "BV", 1, 1800.4)
                AddUnit("DVA10CWS1", "DV", 1, 1801.12)
                job.RefreshLineItemGrid()
                gTheJob.MultiplierSOStd = 0.5 : gTheJob.QuickShipOption = 0
                PriceJob(True)
                Assert.Equal({1051.0, 1051.0}, job.grdLineItems.Rows.Cast(Of UltraGridRow)().Select(Function(r) GetDollarValueFromString(r.Cells("ItemNet").Text)).ToArray())
            Finally
                gbAllowPricing = False : gbShowPricing = False
            End Try
        End Sub

        <Fact>
        Public Sub CustomerToolbarButtonShowsTheJobOnItsCustomerTabInPlace()
            Dim job As dlgJob = NewJob()
            job.sstJob.SelectedTab = job.sstJob.Tabs(1)
            Dim customer As New ToolStripButton("Customer")
            GetType(frmMain).GetMethod("tbToolBar_ItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(DefaultForm(Of frmMain)(), {Nothing, New ToolStripItemClickedEventArgs(customer)})
            Assert.Equal("Customer", job.sstJob.SelectedTab.Text)
            Assert.Equal({0, 1, 2, 3}, job.sstJob.Tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.VisibleIndex).ToArray())
        End Sub

        <Fact>
        Public Sub FreightDialogSetsTheJobsRateFromTheShipToZone()
            JobForm().txtShipToZipCode.Text = "75001"
            gTheJob.ListPrice = 1000
            Dim dlg As dlgFreight = DefaultForm(Of dlgFreight)()
            dlg.Show()
            dlg.optFreight.CheckedIndex = 1
            dlg.cmdOK.PerformClick()
            ' Zone 1 expedited: 6 % of the list price.
            Assert.Equal({1.0, 0.06, 60.0}, {gTheJob.FreightOption, Math.Round(gTheJob.FreightRate, 6), Math.Round(gTheJob.FreightCharge, 6)})
        End Sub

    End Class

End Namespace

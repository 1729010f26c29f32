Imports System.IO
Imports System.Text.RegularExpressions
Imports ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters

Namespace Tests

    Public Class ReportTests
        Implements IClassFixture(Of TestDatabases)

        <Fact>
        Public Sub JobReportPrintsEachItemWithItsSubreportsAndExportsThePagesToPdf()
            ' As adding by model code: MyMsgBox shows no dialog.
            gbAddByModelCode = True
            Dim items As New LineItemsTableAdapter(), details As New LineItemDetailsTableAdapter(), perf As New LineItemPerformanceTableAdapter()
            For Each unit In {"BVA20BFCWHTS1AN|20|1200", "DVA10CFCWHTS2BN|10|800"}
                Dim p = unit.Split("|"c)
                items.Insert("TAG-" & p(1), p(0), 1, 1000, 0.5, 500, "", 0, "", p(0).Substring(0, 2), CInt(p(1)), "", "", "", "", "", 0)
                Dim id As Integer = items.GetMaxLineItemId()
                details.Insert(id, 0, "I", "Unit Size", "SIZE", p(1), "Unit size " & p(1), 2450, 260, "", "BasicUnit")
                perf.Insert(id, p(1) & " Pipe", CInt(p(2)), 1, 1, 60, 2, 0, 180, 9000, 1.5, 160, 90, 0, 0.5, "1/2", 1000, 1, 4, 80, 67, 4, 0, 45, 20000, 26000, 55, 56, 5, 57, 0, 0, 115, 0.5, 6, 1, 60, 4.4, 0, 0, 0, 0, 0, 0, 15, 0, 0, 0.4, 350)
            Next

            Dim rpt As New rptJob()
            rpt.Run()
            Dim pdf = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
            Call New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(rpt.Document, pdf)
            Dim text = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591))
            File.Delete(pdf)

            Assert.StartsWith("%PDF-", text)
            Assert.Equal(rpt.Document.Pages.Count, Regex.Matches(text, "/Type /Page /").Count)
            ' Each detail row (model code), its item subreport (description) and its performance subreport
            ' (configuration, airflow) print that item's own values.
            For Each value In {"BVA20BFCWHTS1AN", "Unit size 20", "20 Pipe", "1200", "DVA10CFCWHTS2BN", "Unit size 10", "10 Pipe", "800"}
                Assert.Contains("(" & value & ") Tj", text)
            Next
        End Sub

        <Fact>
        Public Sub ItemDetailReportOfEveryItemSplitsEachItemsUnitAndAccessorySubtotals()
            ' Pricing shown, as the pricing key sets it in this process only; MyMsgBox shows no dialog.
            gbShowPricing = True : gbAddByModelCode = True
            Try
                Dim items As New LineItemsTableAdapter(), details As New LineItemDetailsTableAdapter()
                For Each unit In {"BVA20BFCWHTS1AN|1200|300", "DVA10CFCWHTS2BN|800|150"}
                    Dim p = unit.Split("|"c)
                    items.Insert("TAG", p(0), 1, 1000, 0.5, 500, "", 0, "", p(0).Substring(0, 2), 10, "", "", "", "", "", 0)
                    Dim id As Integer = items.GetMaxLineItemId()
                    details.Insert(id, 0, "I", "Unit Size", "SIZE", "10", "Unit size", CDbl(p(1)), 260, "", "BasicUnit")
                    details.Insert(id, 1, "", "Accessories", "", "FLT", "Filter", CDbl(p(2)), 5, "", "Accessories")
                Next
                ' No item chosen: every line item is printed, each in its own group.
                gLineItemID = 0
                Dim rpt As New rptDetailItem()
                rpt.Run()
                Dim pdf = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
                Call New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(rpt.Document, pdf)
                Dim text = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591))
                File.Delete(pdf)
                ' Each item shows its own unit/accessory split; its accessory amount prints on its detail row and again as its subtotal.
                Assert.Equal({2, 2, 2, 2}, {"Unit Subtotal:", "Accessory Subtotal:", "$300.00", "$150.00"}.Select(Function(v) Regex.Matches(text, Regex.Escape("(" & v & ") Tj")).Count).ToArray())
            Finally
                gbShowPricing = False : gbAddByModelCode = False
            End Try
        End Sub

    End Class

End Namespace

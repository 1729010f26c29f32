Imports GrapeCity.ActiveReports

Public Class rptEquipment

    Private Sub rptIndivItem_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        lblVersion.Text = gFileDBDateCode & vbCrLf & gFileDBVersion &
        $"    V.{My.Application.Info.Version.ToString}"
        'formatting of Label had to be split because conversion of VB6 to VB .Net was erroring out on file type.
        lblFilename.Text = CurrentFilename
        Label1.Text = dlgJob.txtJobName.Text

        ' Loads the LineItems table this report is bound to; ClearBeforeFill replaces earlier
        ' rows.
        Me.LineItemsTableAdapter.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItems)
        lblFooterDisclaimer1.Text = gVersionFooterDisclaimer1
        lblFooterDisclaimer2.Text = gVersionFooterDisclaimer2
        lblFooterDisclaimer3.Text = gVersionFooterDisclaimer3

    End Sub

    Private Sub Detail1_Format(sender As System.Object, e As System.EventArgs) Handles Detail1.Format
        ' Hidden txtLineItemID1 holds the current row's LineItemID; it is stored in the global
        ' before this row's sub-report is attached.
        gLineItemID = CLng(txtLineItemID1.Value)
        Dim rpt As rptDetailItem

        rpt = New rptDetailItem
        ctlSubReport.Report = rpt
    End Sub
End Class

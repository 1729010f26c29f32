''' <summary>
''' Builds the performance report: at start it fills header and footer labels, loads the LineItems
''' table and reads print option flags from stored settings. For each detail row it stores that
''' row's line item ID in a global, then attaches new performance, electric and sound subreports.
''' </summary>
Public Class rptPerformance

    Private Sub rptIndivItem_ReportStart(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.ReportStart
        ' add Version.dat details
        lblVersion.Text = gFileDBDateCode & vbNewLine & gFileDBVersion & _
            String.Format("    V.{0}", My.Application.Info.Version.ToString)

        ' display filename
        lblFilename.Text = CurrentFilename
        ' Shows the job name as currently typed in the job dialog.
        Me.Label1.Text = dlgJob.txtJobName.Text

        ' Fill dataset with lineitems table data
        Me.LineItemsTableAdapter.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItems)

        ' populate global print options variables
        gbPrintElectric = GetSetting(My.Application.Info.Title, "Settings", "PrintElectric", "1")
        ' Like PrintElectric, this flag falls back to "1" when no stored setting exists.
        gbPrintSound = GetSetting(My.Application.Info.Title, "Settings", "PrintSound", "1")
        gbPrintCrossplot = GetSetting(My.Application.Info.Title, "Settings", "PrintCrossplot", "1")

        lblFooterDisclaimer1.Text = gVersionFooterDisclaimer1
        lblFooterDisclaimer2.Text = gVersionFooterDisclaimer2
        lblFooterDisclaimer3.Text = gVersionFooterDisclaimer3

    End Sub


    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' New instances are created on every detail format, so each row gets its own subreports.
        Dim rptDetailPerformance As New rptDetailPerf
        Dim rptDetailElectric As New rptDetailElectric
        Dim rptDetailSound As New rptDetailSound

        ' The global ID is set before the subreports are assigned, and any exception raised here
        ' is discarded.
        Try
            ' Set to run-time value to the database value
            gLineItemID = txtLineItemID1.Value

            ' assign the subreports
            ctlPerfSubReport.Report = rptDetailPerformance
            ctlPerfElectricSubReport.Report = rptDetailElectric
            ctlPerfSoundSubReport.Report = rptDetailSound
        Catch ex As Exception
        End Try
    End Sub

End Class

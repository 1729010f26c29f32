''' <summary>
''' Produces a job report using an ActiveReports layout. When the report starts, it fills the header
''' and footer labels, loads the line items into its dataset and reads the print settings into
''' globals. Each time a detail row is formatted, it stores that row's line item ID in a global and
''' then attaches new subreport instances. Both handlers catch exceptions and show the message in a
''' box, so the report keeps running after an error.
''' </summary>
Public Class rptJob
    Public Sub New()
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

    End Sub

    'ActiveReports Designer will override this method.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)

    End Sub

    Private Sub rptIndivItem_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        '******************************************************************************************
        'Purpose:   Intitalize the report
        '
        'Inputs:    sender, e
        'Outputs:   none
        '******************************************************************************************

        Try
            lblVersion.Text = gFileDBDateCode & vbCrLf & gFileDBVersion & String.Format("    V.{0}", My.Application.Info.Version.ToString)
            lblFilename.Text = CurrentFilename
            Label1.Text = dlgJob.txtJobName.Text

            ' The line items are loaded here, when the report starts, before any detail section is
            ' formatted.
            Me.LineItemsTableAdapter.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItems)

            ' GetSetting returns the default "1" when no value has been stored for the key.
            gbPrintElectric = GetSetting(My.Application.Info.Title, "Settings", "PrintElectric", "1")
            gbPrintSound = GetSetting(My.Application.Info.Title, "Settings", "PrintSound", "1")
            gbPrintCrossplot = GetSetting(My.Application.Info.Title, "Settings", "PrintCrossplot", "1")

            lblFooterDisclaimer1.Text = gVersionFooterDisclaimer1
            lblFooterDisclaimer2.Text = gVersionFooterDisclaimer2
            lblFooterDisclaimer3.Text = gVersionFooterDisclaimer3
        Catch ex As Exception
            MyMsgBox(String.Format("rptJob->rptIndivItem_ReportStart error=[{0}]", ex.Message), MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        '--------------------------------------------------------------------------------
        'Purpose:   Configure texts and print
        '
        'Inputs:    sender, e
        'Outputs:   none
        '--------------------------------------------------------------------------------
        Try

            ' The global is set before the subreport instances are created for this row.
            gLineItemID = txtLineItemID1.Value

            ' New instances are created for each detail row, so no row reuses a subreport that has
            ' already run.
            Dim history As New rptDetailPerf
            Dim item As New rptDetailItem
            Dim elec As New rptDetailElectric
            Dim snd As New rptDetailSound
            Dim ahri As New rptDetailAHRI

            Me.ctlPerfSubReport.Report = history
            Me.ctlItemSubReport.Report = item
            Me.ctlPerfElectricSubReport.Report = elec
            Me.ctlPerfSoundSubReport.Report = snd
            Me.ctlAHRISubReport.Report = ahri

        Catch ex As Exception
            MyMsgBox(String.Format("rptJob->Detail1_Format error=[{0}]", ex.Message), MsgBoxStyle.OkOnly, Nothing)

        End Try
    End Sub

End Class

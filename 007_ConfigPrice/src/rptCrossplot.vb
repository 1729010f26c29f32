' Builds a crossplot report from the LineItems table: ReportStart fills the header and footer
' labels and loads the line items. Each detail row then puts its line item ID into the global
' gLineItemID, attaches a new rptDetailCrossplot subreport, and hides itself when the coil 1 chart
' image is empty.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Public Class rptCrossplot
    Inherits GrapeCity.ActiveReports.SectionReport
    
    Private Sub rptCrossplot_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        lblVersion.Text = gFileDBDateCode & vbCrLf & gFileDBVersion & String.Format("    V.{0}", My.Application.Info.Version.ToString)
        lblFilename.Text = CurrentFilename
        Label1.Text = dlgJob.txtJobName.Text


        Me.LineItemsTableAdapter.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItems)


        lblFooterDisclaimer1.Text = gVersionFooterDisclaimer1
        lblFooterDisclaimer2.Text = gVersionFooterDisclaimer2
        lblFooterDisclaimer3.Text = gVersionFooterDisclaimer3

    End Sub

   

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) _
                                              Handles Detail1.Format

        Dim lLineItem As clsJobLineItem
        lLineItem = New clsJobLineItem

        Dim lSubreport As rptDetailCrossplot
        ' The ID is stored in gLineItemID before the subreport is created, and this CLng sits
        ' outside the Try.
        gLineItemID = CLng(txtLineItemID1.Value)

        
        lSubreport = New rptDetailCrossplot
        ctlSubReport.Report = lSubreport

        Try
            Dim nLineItemID As Long
            nLineItemID = gLineItemID

            Dim thisLineItem As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
            thisLineItem = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter

            ' Only an exact single match is handled; zero or several rows leave Detail1.Visible as
            ' it already was.
            If thisLineItem.GetDataByLineItem(CInt(nLineItemID)).Count = 1 Then
                Dim DataTable1 As New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
                thisLineItem.FillByLineItem(DataTable1, CInt(nLineItemID))
                Dim row1 As DataRow = DataTable1.Rows(0)

                Me.Detail1.Visible = True

                ' After Coil1Parameters is assigned, an empty DXCoil.XPChartImage hides this row.
                lLineItem.Coil1.Parameters = CStr(row1.Item("Coil1Parameters"))

                If lLineItem.Coil1.DXCoil.XPChartImage.Length = 0 Then
                    Me.Detail1.Visible = False

                End If
            End If

        Catch ex As Exception
            ' Any error shows a message box, and formatting of the row continues.
            MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try


    End Sub
End Class

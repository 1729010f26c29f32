''' <summary>
''' Report that loads accessory line-item rows and, for each detail row, computes quantity, list
''' total and net prices from txtMLP1, intQty and the job multiplier.
''' </summary>
Public Class rptDetailAccsy
    Public intQty As Integer

    Private Sub rptDetailAccsy_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart

        Dim longLineItemID As Long = gLineItemID

        ' An ID of zero or less loads every row.
        If longLineItemID <= 0 Then
            LineItemDetailsTableAdapter.Fill(Unit_Configurator_SelectionsDataSet1.LineItemDetails)
        Else
            LineItemDetailsTableAdapter.FillByLineItemIDAcsy(Unit_Configurator_SelectionsDataSet1.LineItemDetails, CInt(longLineItemID))
        End If

    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail1.Format
        txtAQuantity.Value = intQty
        txtATotalNet.Value = txtMLP1.Value * intQty * gTheJob.Multiplier
        ' For example, MLP 100, quantity 2 and multiplier 0.5 give a total net of 100 and a unit
        ' net of 50.
        txtAUnitNet.Value = txtATotalNet.Value / intQty
        txtATotalPrice.Value = txtMLP1.Value * intQty
    End Sub
End Class

' Builds the printed sales order. At report start it loads the line-item table, copies job,
' billing and shipping fields from the job dialog into the header, and switches branding, freight
' and version labels according to global settings. Each detail row then looks up the summed
' accessory list price for its line item, shows the unit price without it, applies the job
' multiplier, and adds the row to a running net total. The group footer turns the freight
' percentage into a freight charge and adds it to the net total to give the grand total.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports GrapeCity.ActiveReports

Public Class rptSalesOrder
    ''' <summary>
    ''' One subreport instance is reused for every detail row; Detail1_Format reassigns it and sets
    ''' its quantity on each row.
    ''' </summary>
    Private rpt As New rptDetailAccsy
    Private Sub rptSalesOrder_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
    End Sub

    Private Sub rptSample_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Indexed by gTheJob.FreightOption, so that option must be 0, 1 or 2.
        Dim Quickship_Desc() As String = {"Standard", "Expedited", "Custom"}

        ' This line actually loads the data into the dataset.
        Me.LineItemsTableAdapter.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItems)

        ' Set the File Date Code and File DBVersion indicators in the lower left of the report
        Me.lblLowerLeftVersion.Text = gFileDBDateCode & vbCrLf & gFileDBVersion &
            String.Format("    V.{0}", My.Application.Info.Version.ToString)

        Me.txtUpperRightVersion.Text = String.Format("    V.{0}", My.Application.Info.Version.ToString) & vbCrLf &
                                      Format$(Now, "g")

        Me.Label2.Text = dlgJob.txtJobName.Text
        Me.lblFilename.Text = CurrentFilename

        Dim TotalList As Double = dlgJob.txtList.Value
        If gVersionSkipFreightCost = True Then
            Me.lblFreightRate.Visible = False
            Me.txtparmFreightRate.Visible = False
            Me.lblFreightAdd.Visible = False
            Me.txtFreightAdd.Visible = False
            Me.lblX.Visible = False
        Else
            ' Display the Freight Charges
            If dlgJob.txtShipToZipCode.Text.Length = 0 Or gTheJob.FreightRate = 0 Then
                ' Asks for freight details when there is no ship-to zip code or no freight rate
                ' yet, before the rate is read on the next line.
                dlgFreight.ShowDialog()
            End If
            ' The rate is held as a fraction and shown as a percentage, e.g. 0.05 becomes 5.
            ' GroupFooter1_BeforePrint divides by 100 again.
            txtparmFreightRate.Value = gTheJob.FreightRate * 100
            If TotalList > 0 Then
            ' The label keeps its designer text unless the job has a positive list total.
            lblFreightRate.Text = Quickship_Desc(gTheJob.FreightOption) & " Freight Rate"
            End If

        End If


        ' Set the stuff that changes by version
        If gTheJob.ReportOption = 1 Then
            picBanner.Image = gVersionpicBannerQuote
            lblCoName.Text = gsCompanyName
            lblDivision.Text = ""
            lblWebSite.Text = ""
            lblCoAddress.Text = gsMailingAddress
            lblCoCityState.Text = gsCity.Trim & ", " & gsState & " " & gsZipCode
            lblEmailInstructions.Text = gsCompanyEmail
            lblFAXNumber.Text = gsFAXNumber

            ' Stretches the banner down to the bottom of the website label, which is blank in the
            ' quote layout.
            picBanner.Height = lblWebSite.Top + lblWebSite.Height - picBanner.Top
        Else

            ' Set the stuff that changes by version
            picBanner.Image = gVersionpicBannerBW
            lblCoName.Text = ""
            lblDivision.Text = gVersionDivision
            lblWebSite.Text = gVersionWebSite
            lblCoAddress.Text = gVersionCoAddress
            lblCoCityState.Text = gVersionCoCityState
            lblEmailInstructions.Text = gVersionEmailInstructions
            lblFAXNumber.Text = gVersionFAXNumber
        End If

        ' Uses the global description table and QuickShipOption, not the local freight array.
        Me.lblMultiplier.Text = gQuickship_Desc(gTheJob.QuickShipOption) & " Multiplier"

        ' Starts the running net total at zero, because Detail1_Format only ever adds to it.
        Me.txtNetTotal.Value = 0

        Me.lblFooterDisclaimer1.Text = gVersionFooterDisclaimer1
        Me.lblFooterDisclaimer2.Text = gVersionFooterDisclaimer2
        Me.lblFooterDisclaimer3.Text = gVersionFooterDisclaimer3
        ' One company gets a trimmed layout: version text in the upper right, no order date, and
        ' no FAX lines.
        If gVersionCompany = "JALBERIO" Then
            ' Remove lines from the non-Quote version of the report
            If gTheJob.ReportOption <> 1 Then
                Me.lblCoName.Visible = False
                Me.lblDivision.Visible = False
                Me.lblWebSite.Visible = False
                Me.lblCoAddress.Visible = False
                Me.lblCoCityState.Visible = False
                Me.lblEmailInstructions.Visible = False
            End If

            ' Set the Regular things that might have to be tweaked for some companies
            Me.lblProductNumber.Text = "Tag and/or SQ numbers"

            Me.lblLowerLeftVersion.Visible = False
            Me.txtUpperRightVersion.Visible = True
            Me.ReportInfo1.Visible = False
            Me.lblOrderDate.Visible = False
            Me.txtOrderDate.Visible = False
            ' Moves the order ID into the slot left by the hidden order date.
            Me.lblOrderID.Top = Me.lblOrderDate.Top
            Me.txtOrderID.Top = Me.txtOrderDate.Top

            Me.lblFAXNumber.Visible = False
            Me.lblFAX.Visible = False
        Else
            ' Set the Regular things that might have to be tweaked for some companies
            Me.lblProductNumber.Text = "Product Number"

            Me.lblLowerLeftVersion.Visible = True
            Me.txtUpperRightVersion.Visible = False
        End If

        With dlgJob
            Me.txtOrderID.Text = .txtPO.Text
            Me.txtOrderDate.Text = .medOrderDate.Text
            Me.txtBillToAddress.Text = .txtBillingStreet1.Text
            Me.txtShipToCompany.Text = .txtShipToContact.Text
            Me.txtShipper.Text = .txtCarrierCallName.Text
            Me.txtBillToCompany.Text = .txtClient2.Text
            Me.txtSalesPerson.Text = .txtContactName.Text
            Me.txtShipToAddress.Text = .txtShipToAddress.Text
            Me.txtShipToCity.Text = .txtShipToCity.Text
            Me.txtShipToRegion.Text = .cboShipToState.Text
            Me.txtShipToPostalCode.Text = .txtShipToZipCode.Text
            Me.txtBillToCity.Text = .txtBillingCity.Text
            Me.txtBillToRegion.Text = .cboBillingState.Text
            Me.txtBillToPostalCode.Text = .txtBillingZipCode.Text
            Me.txtSpecialInstructions.Text = .txtSpecialInstructions.Text
            Me.txtMultiplier.Text = RFormat(gTheJob.Multiplier, 1, 4)
            Me.lblShippedVia.Text = .lblCarrierCall.Text

        End With ' Order dialog
    End Sub

    Private Sub GroupFooter1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooter1.BeforePrint
        ' Example: a rate of 5 on an item total of 2000 gives 5 × 2000 / 100 = 100 freight, which
        ' is then added to the net total.
        txtFreightAdd.Value = (txtparmFreightRate.Value * txtItemTotal.Value) / 100
        txtGrandTotal.Value = txtNetTotal.Value + txtFreightAdd.Value

    End Sub

    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        Dim Quantity As Integer
        Dim Accy_Total As Object

        ' Get LineItemID for use by the Accessories SubReport
        gLineItemID = txtLineItemID1.Value


        ' Find and Show the Accessories
        Me.ctlSubReport.Report = rpt

        Quantity = (txtQuantity1.Value)
        rpt.intQty = Quantity
        ' set the unit price without accessory price
        Accy_Total = "0"
        Try
            Using cn As New OleDbConnection(My.Settings.Unit_Configurator_SelectionsConnectionString)
                ' Only rows whose prompt contains "Accessories" and whose MLP is positive count
                ' toward the accessory total.
                Dim Accy_cmd As New OleDb.OleDbCommand("SELECT sum(MLP) from [LineItemDetails] WHERE LineItemID = ? " &
                                                       "AND (Prompt like '%Accessories%') AND (MLP > 0)", cn)
                Accy_cmd.Parameters.Add("@LineItemID", OleDbType.Integer).Value = gLineItemID
                cn.Open()

                Accy_Total = Accy_cmd.ExecuteScalar
                cn.Close()
            End Using

        Catch ex As Exception
            MyMsgBox(">>>>>  ERROR <<<<<< SELECT sum(MLP) from [LineItemDetails] Failed: " & ex.Message, MsgBoxStyle.OkOnly, Nothing)

        End Try
        ' Example: cUnitPrice 1200, accessories 200, quantity 3, multiplier 0.5. The unit price is
        ' 1000, total net 1000 × 3 × 0.5 = 1500, unit net 500, and total price 3000.
        txtUnitPrice.Value = cUnitPrice.Value - Val(Accy_Total.ToString)

        txtTotalNet1.Value = (txtUnitPrice.Value * Quantity) * gTheJob.Multiplier
        txtUnitNet.Value = txtTotalNet1.Value / Quantity
        txtUnitPrice.Value = cUnitPrice.Value - Val(Accy_Total.ToString)
        txtTotalPrice.Value = txtUnitPrice.Value * Quantity

        ' Continuing the example, the net total grows by 1500 for the line and by 200 × 3 × 0.5 =
        ' 300 for the accessories. So the order total includes the accessories even though the
        ' row's prices leave them out.
        txtNetTotal.Value += (txtTotalNet1.Value)
        txtNetTotal.Value += (Val(Accy_Total.ToString) * Quantity * gTheJob.Multiplier)

    End Sub
End Class

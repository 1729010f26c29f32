' Loads line-item detail rows into the report and shows or hides the pricing fields. At report
' start it fills the dataset with the single line item in gLineItemID, or with every line item
' when that ID is zero or less, and shows the price controls only when gbShowPricing is set. When
' each group footer is formatted, a separate OleDb query sums the positive MLP values of that
' group's LineItemID where the prompt contains "Accessories". A sum above zero splits the item
' total into unit and accessory subtotals. Errors go to MyMsgBox instead of being raised.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Class rptDetailItem

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub rptItemDetail_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart

        Try
            Dim lineitem_ID As Long = gLineItemID

            ' A zero or negative ID loads all line items rather than none.
            If lineitem_ID <= 0 Then
                LineItemDetailsTableAdapter.Fill(Unit_Configurator_SelectionsDataSet1.LineItemDetails)
            Else
                LineItemDetailsTableAdapter.FillByLineItem(Unit_Configurator_SelectionsDataSet1.LineItemDetails, CInt(lineitem_ID))
            End If

            Me.txtPrice.Visible = gbShowPricing
            Me.lblPrice.Visible = gbShowPricing
            Me.txtItemTotal.Visible = gbShowPricing
        Catch ex As Exception
            MyMsgBox($"rptDetailItem->rptItemDetail_ReportStart Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    Private Sub GroupFooter1_Format(sender As Object, e As System.EventArgs) Handles GroupFooter1.Format

        Try
            Dim lineItem_ID As Long = CLng(Me.Fields("LineItemID").Value)

            ' The subtotals start out hidden on every footer, so a group without accessories does
            ' not keep the previous group's visibility.
            Me.txtUnitSubtotal.Visible = False
            Me.txtAccessorySubtotal.Visible = False
            Me.lblUnitSubtotal.Visible = False
            Me.lblAccessorySubtotal.Visible = False

            If gbShowPricing Then
                Dim accessoryTotalSql As String

                ' If the query throws, this "0" stays and becomes 0, so no subtotals are shown.
                Dim accessoryMLP1 As Object = "0"

                Try

                    Using SQLconnect1 As New OleDbConnection(My.Settings.Unit_Configurator_SelectionsConnectionString)

                        accessoryTotalSql = "SELECT sum(MLP) from [LineItemDetails] WHERE LineItemID = ? AND (Prompt like '%Accessories%') AND (MLP > 0)"

                        Dim cmd1 As New OleDbCommand(accessoryTotalSql, SQLconnect1)
                        cmd1.Parameters.AddWithValue("@LineItemID", CInt(lineItem_ID))
                        SQLconnect1.Open()
                        accessoryMLP1 = cmd1.ExecuteScalar

                        SQLconnect1.Close()
                    End Using

                Catch exSql As Exception
                    MyMsgBox(">>>>>  ERROR <<<<<< SELECT sum(MLP) from [LineItemDetails] Failed: " & exSql.Message, MsgBoxStyle.OkOnly, Nothing)
                End Try

                Dim accessoryMLP2 As Double = Val(accessoryMLP1.ToString())

                If accessoryMLP2 > 0 Then
                    Me.txtUnitSubtotal.Visible = True
                    Me.txtAccessorySubtotal.Visible = True
                    Me.lblUnitSubtotal.Visible = True
                    Me.lblAccessorySubtotal.Visible = True
                    ' For example, an item total of 1500 with 400 in accessories gives a unit
                    ' subtotal of 1100.
                    txtUnitSubtotal.Value = txtItemTotal.Value - accessoryMLP2
                    txtAccessorySubtotal.Value = accessoryMLP2
                End If

            End If
        Catch ex As Exception
            MyMsgBox($"rptDetailItem->GroupFooter1_Format Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

End Class

''' <summary>
''' Builds a crossplot detail report for one line item, with its performance rows and the chart of
''' its first coil. ReportStart reads the line item ID from gLineItemID, fills the performance
''' table, loads the item's stored parameters into tmpJobLineItem and decides whether the detail
''' sections show. Detail1_Format then reads values and the chart image from that same object, so
''' ReportStart must run first. Exceptions in both handlers go to a message box instead of being
''' rethrown.
''' </summary>
Public Class rptDetailCrossplot

  Dim theLineItemID As Long

  ''' <summary>
  ''' Shared between the handlers: filled at report start, read when the detail section formats.
  ''' </summary>
  Dim tmpJobLineItem As New clsJobLineItem

  Private Sub rptDetailCrossplot_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    Try
      theLineItemID = gLineItemID
      ' An ID of zero or below fills performance rows for every line item instead of one.
      If theLineItemID <= 0 Then
        LineItemPerformanceTableAdapter1.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItemPerformance)
      Else
        LineItemPerformanceTableAdapter1.FillByLineItemID(Me.Unit_Configurator_SelectionsDataSet1.LineItemPerformance, _
                                                          theLineItemID)
      End If
      Dim tmpTableAdapter As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
      Dim tmpDataTable As Unit_Configurator_SelectionsDataSet.LineItemsDataTable
      Dim tmpRow As DataRow
      ' Visibility is only set when exactly one line item row matches; with zero or several rows
      ' the designer's visibility stays and tmpJobLineItem gets no parameters.
      If tmpTableAdapter.GetDataByLineItem(theLineItemID).Count = 1 Then
        tmpDataTable = New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
        tmpTableAdapter.FillByLineItem(tmpDataTable, theLineItemID)
        tmpRow = tmpDataTable.Rows(0)
        ' Models whose code starts with "ACCA" never show the crossplot details.
        If Left$(tmpRow.Item("ModelCode").ToString, 4) = "ACCA" Then
          ghDetails.Visible = False
          Detail1.Visible = False
        Else
          ghDetails.Visible = True
          Detail1.Visible = True
          ' Assigning the parameter strings fills the line item and its first coil, giving the DX
          ' coil its crossplot values.
          tmpJobLineItem.Parameters = tmpRow.Item("LineItemParameters")
          tmpJobLineItem.Coil1.Parameters = tmpRow.Item("Coil1Parameters")
          ' Without a chart image there is nothing to plot, so the details are hidden.
          If tmpJobLineItem.Coil1.DXCoil.XPChartImage Is Nothing Then
            ghDetails.Visible = False
            Detail1.Visible = False
          End If
        End If
      End If
    Catch ex As Exception
      MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
    End Try
  End Sub

  Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
    Try
      Dim myMemoryStream As IO.MemoryStream
      With tmpJobLineItem
        If Detail1.Visible Then
          ' An empty chart string skips the fill, leaving text boxes and picture as designed.
          If Not .Coil1.DXCoil.XPChartImage.Length = 0 Then
            With .Coil1.DXCoil
              txtEvapT1.Text = RFormat(.XPEvapT1, 1, -1)
              txtEvapT2.Text = RFormat(.XPEvapT2, 1, -1)
              txtEvapC1.Text = RFormat(.XPEvapC1, 1, -1)
              txtEvapC2.Text = RFormat(.XPEvapC2, 1, -1)

              txtCondT1.Text = RFormat(.XPCondT1, 1, -1)
              txtCondT2.Text = RFormat(.XPCondT2, 1, -1)
              txtCondC1.Text = RFormat(.XPCondC1, 1, -1)
              txtCondC2.Text = RFormat(.XPCondC2, 1, -1)

              txtbpTemp.Text = RFormat(.XPBPTemp, 1, -1)
              txtbpCap.Text = RFormat(.XPBPCap, 1, -1)
              txtbpAdjTemp.Text = RFormat(.XPBPAdjTemp, 1, -1)
              txtbpAdjCap.Text = RFormat(.XPBPAdjCap, 1, -1)
              txtLineLoss.Text = RFormat(.XPLineLoss, 1, -1)

            End With
            myMemoryStream = New IO.MemoryStream
            myMemoryStream = StringtoMS(.Coil1.DXCoil.XPChartImage)
            With pictChart
              .BackColor = System.Drawing.Color.Transparent
              Using tmpImage As System.Drawing.Image = System.Drawing.Image.FromStream(myMemoryStream)
                ' Copying into a new Bitmap detaches the picture from the stream, so the stream
                ' can be closed below while the image stays usable.
                .Image = New System.Drawing.Bitmap(tmpImage)
              End Using
              .LineColor = System.Drawing.Color.Navy
              .LineStyle = GrapeCity.ActiveReports.SectionReportModel.LineStyle.Solid
              .LineWeight = 2.0!
              .PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.TopRight
              .SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Clip
            End With
            myMemoryStream.Close()
          End If
        End If
      End With
    Catch ex As Exception
      MyMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
    End Try

  End Sub

End Class

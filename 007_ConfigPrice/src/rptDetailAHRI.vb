' Fills the AHRI detail section of an ActiveReports report before it renders. It loads performance
' rows and the matching line item for the global line item id. It then derives up to four lines of
' AHRI text from the line item's parameters, model code and drive type. It also sets the
' visibility of the header, detail and footer sections, the visibility of the 430 mark picture and
' the text widths. Errors are shown in a message box rather than thrown, so the report still runs.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Public Class rptDetailAHRI


    Private Sub rptAHRIDetail_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim lngLineItemID As Long, vLineItemParams As String
        Dim BC As New clsJobLineItem
        Dim Coil As New clsCoil

        Try

            ' Reads the id from a global, so it must be set before the report starts.
            lngLineItemID = gLineItemID 'gLineItemID is passed from ctlFanPerformance_260

            ' A zero or negative id loads every performance row unfiltered instead of one line
            ' item's rows.
            If lngLineItemID <= 0 Then
                'Debug testing
                LineItemPerformanceTableAdapter1.Fill(Unit_Configurator_SelectionsDataSet1.LineItemPerformance)
            Else
                LineItemPerformanceTableAdapter1.FillByLineItemID(Unit_Configurator_SelectionsDataSet1.LineItemPerformance, lngLineItemID)

            End If

            Dim vModelnumber As String
            Dim LineItemsTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
            ' Starts with the detail and footer sections shown; they are hidden again below if no
            ' AHRI text results.
            ghDetails.Visible = False
            Detail1.Visible = True
            gfDetails.Visible = True
            Try
                ' Proceeds only with exactly one matching row; zero or duplicate rows leave the
                ' four text boxes unchanged.
                If LineItemsTableAdapter1.GetDataByLineItem(lngLineItemID).Count = 1 Then
                    Dim mLineItemsDataTable = New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
                    LineItemsTableAdapter1.FillByLineItem(mLineItemsDataTable, lngLineItemID)
                    Dim row As System.Data.DataRow
                    row = mLineItemsDataTable.Rows(0)
                    vLineItemParams = row("LineItemParameters")
                    vModelnumber = row("ModelCode")
                    ' Both Parameters and ModelNumber are assigned before DriveType is read below.
                    BC.Parameters = vLineItemParams
                    BC.ModelNumber = vModelnumber 'ModelNumber needs to be overridden as well.
                    If (BC.DriveType = "Belt") Then
                        BC.Blower.Codestring = vModelnumber
                        txtAHRI1.Text = BC(0)
                        txtAHRI2.Text = BC(1)
                        txtAHRI3.Text = BC(2)
                        txtAHRI4.Text = BC(3)

                    ElseIf (BC.DriveType = "Direct") Then

                        BC.DDFan.Codestring = vModelnumber
                        txtAHRI1.Text = BC(0)
                        txtAHRI2.Text = BC(1)
                        txtAHRI3.Text = BC(2)
                        txtAHRI4.Text = BC(3)

                    ElseIf (BC.DriveType = "CFM Only") Then

                        ' Copies the line item's unit type into Blower before the codestring is
                        ' assigned.
                        BC.Blower.UnitType = BC.UnitType
                        BC.Blower.Codestring = vModelnumber
                        txtAHRI1.Text = BC(0)
                        txtAHRI2.Text = BC(1)
                        txtAHRI3.Text = BC(2)
                        txtAHRI4.Text = BC(3)
                    Else
                        ' An unrecognised drive type empties the text, which then hides all three
                        ' sections.
                        txtAHRI1.Text = ""
                        txtAHRI2.Text = ""
                        txtAHRI3.Text = ""
                        txtAHRI4.Text = ""

                    End If

                End If
                'now on to the AHRI 430 Special:

                If txtAHRI1.Text.Length = 0 Then
                    ' An empty first line hides the whole AHRI block, even if later lines have
                    ' text.
                    ghDetails.Visible = False
                    Detail1.Visible = False
                    gfDetails.Visible = False
                Else
                    ' ToUpper makes the match case-insensitive.
                    If txtAHRI1.Text.ToUpper().Contains("OUTSIDE OF THE SCOPE OF AHRI STANDARD 430") Then
                        'Remove the picture if AHRI statement is: "OUTSIDE OF THE SCOPE OF AHRI STANDARD 430", make text wider.
                        picAHRI430Mark.Visible = False
                        ' Widening from 7.75 to 10 returns the 2.25 units otherwise left beside
                        ' the text for the mark.
                        txtAHRI1.Width = 10.0F
                        txtAHRI2.Width = 10.0F
                        txtAHRI3.Width = 10.0F
                        txtAHRI4.Width = 10.0F
                    Else
                        'Make sure it's visible and with narrow widths for justification with the AHRI mark
                        picAHRI430Mark.Visible = True
                        txtAHRI1.Width = 7.75F
                        txtAHRI2.Width = 7.75F
                        txtAHRI3.Width = 7.75F
                        txtAHRI4.Width = 7.75F
                    End If
                End If

            Catch ex As Exception

                ' Failures here are labelled Level 2 and do not stop the report.
                MyMsgBox(String.Format("rptDetailAHRI->rptAHRIDetail_ReportStart Level 2 error=[{0}]", ex.Message), MsgBoxStyle.OkOnly, Nothing)

            End Try
        Catch ex As Exception

            MyMsgBox(String.Format("rptDetailAHRI->rptAHRIDetail_ReportStart Level 1 error=[{0}]", ex.Message), MsgBoxStyle.OkOnly, Nothing)

        End Try

    End Sub


End Class

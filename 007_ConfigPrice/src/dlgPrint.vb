' Lets the user pick which reports and submittal PDFs to print, restores those choices from
' per-user application settings when it loads, and saves them on Apply or after a completed print
' run. The Print handler works in a fixed order. It prints the sales order (only when pricing is
' shown), then one summary report chosen by the option value, then each matching submittal PDF in
' the application folder, which it either prints or opens. Before any report is built, the three
' include check boxes are copied into global flags. If the user cancels a report's print dialog,
' the form closes without saving settings.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports
Imports System
Imports ADODB                   'Gives us  ADO database connection (must be added via project/references/COM)
 

Public Class dlgPrint


    ''' <summary>
    ''' Holds the report being run, so the outer error handler can dispose it if a failure leaves it
    ''' set.
    ''' </summary>
    Private rpt As SectionReport

    ''' <summary>
    ''' Copies the include check boxes into the global flags and saves every choice under the
    ''' "Settings" section. Check boxes are stored as their numeric CheckState, option groups as
    ''' their value strings, and flags as Boolean text.
    ''' </summary>
    Private Sub SavePrintSettings()

        gbPrintElectric = chkIncludeElectrical.Checked
        gbPrintSound = chkIncludeSound.Checked
        gbPrintCrossplot = chkIncludeCrossplot.Checked


        SaveSetting(My.Application.Info.Title, "Settings", "PrintSalesOrder", CStr(chkPrintSalesOrder.CheckState))
        SaveSetting(My.Application.Info.Title, "Settings", "PrintSummary", CStr(chkPrintSummary.CheckState))
        SaveSetting(My.Application.Info.Title, "Settings", "PrintSummaryOpt", optReportSelection.Value.ToString)
        SaveSetting(My.Application.Info.Title, "Settings", "PrintSubmittals", CStr(chkProcessSubmittals.CheckState))
        SaveSetting(My.Application.Info.Title, "Settings", "SubmittalActionOpt", optSubmittalAction.Value.ToString)

        ' ToString writes "True" or "False", which CBool reads back on load; the "1" defaults used
        ' on a first run also convert to True.
        SaveSetting(My.Application.Info.Title, "Settings", "PrintElectric", gbPrintElectric.ToString)
        SaveSetting(My.Application.Info.Title, "Settings", "PrintSound", gbPrintSound.ToString)
        SaveSetting(My.Application.Info.Title, "Settings", "PrintCrossplot", gbPrintCrossplot.ToString)


    End Sub


    ''' <summary>
    ''' With no saved settings, the defaults leave every box checked, the job summary selected and
    ''' the submittal action set to print.
    ''' </summary>
    Private Sub dlgPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.MdiParent = frmMain


        ' CShort turns the stored CheckState number back into a state; for example, "1" becomes
        ' Checked.
        chkPrintSalesOrder.CheckState = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintSalesOrder", "1"))
        chkPrintSummary.CheckState = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintSummary", "1"))
        optReportSelection.Value = CStr(GetSetting(My.Application.Info.Title, "Settings", "PrintSummaryOpt", "rptJob"))
        chkProcessSubmittals.CheckState = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintSubmittals", "1"))
        optSubmittalAction.Value = CStr(GetSetting(My.Application.Info.Title, "Settings", "SubmittalActionOpt", "optPrintSubmittals"))

        gbPrintElectric = CBool(GetSetting(My.Application.Info.Title, "Settings", "PrintElectric", "1"))
        gbPrintSound = CBool(GetSetting(My.Application.Info.Title, "Settings", "PrintSound", "1"))
        gbPrintCrossplot = CBool(GetSetting(My.Application.Info.Title, "Settings", "PrintCrossplot", "1"))

        chkIncludeElectrical.Checked = gbPrintElectric
        chkIncludeSound.Checked = gbPrintSound
        chkIncludeCrossplot.Checked = gbPrintCrossplot

        ' Each option group is usable only while its parent check box is ticked; the
        ' CheckedChanged handlers below keep this in step.
        optReportSelection.Enabled = chkPrintSummary.Checked
        optSubmittalAction.Enabled = chkProcessSubmittals.Checked

        ' Hiding the box is not enough on its own, so cmdPrint also tests gbShowPricing; a saved
        ' checked state cannot print the sales order when pricing is off.
        chkPrintSalesOrder.Visible = gbShowPricing

    End Sub

    Private Sub chkPrintSummary_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintSummary.CheckedChanged
        optReportSelection.Enabled = chkPrintSummary.Checked
    End Sub


    Private Sub chkPrintSubmittals_CheckedChanged(sender As Object, e As EventArgs) Handles chkProcessSubmittals.CheckedChanged
        optSubmittalAction.Enabled = chkProcessSubmittals.Checked
    End Sub


    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Dim ar As GrapeCity.ActiveReports.Viewer.Win.Viewer

        Dim bFirstPage As Boolean = True
        Dim bLastPage As Boolean = True
        Dim bPrinted As Boolean = True

        ar = New GrapeCity.ActiveReports.Viewer.Win.Viewer
        Try
            gbPrintElectric = chkIncludeElectrical.Checked
            gbPrintSound = chkIncludeSound.Checked
            gbPrintCrossplot = chkIncludeCrossplot.Checked

            bFirstPage = True
            bLastPage = True

            If ((gbShowPricing) And (chkPrintSalesOrder.Checked)) Then
                rpt = New rptSalesOrder
                If rpt IsNot Nothing Then
                    rpt.Run(False)
                    ' Document.Print returns False when the user cancels the print dialog.
                    bPrinted = rpt.Document.Print(bFirstPage, bLastPage, False)
                    ' After the first report prints, bFirstPage is False, so later reports print
                    ' without showing the dialog again.
                    bFirstPage = False
                    rpt.Document.Dispose()
                    rpt.Dispose()
                    rpt = Nothing

                    If Not bPrinted Then              'user canceled printing
                        Me.Close()                    'close dialog
                        Exit Sub                      'exit sub
                    End If

                End If
            End If

            If chkPrintSummary.Checked Then

                gstrReportName = ""
                gstrReportName = optReportSelection.Value.ToString

                ' An unrecognised option value leaves rpt as Nothing, so no summary prints and
                ' bPrinted keeps the result of the sales order step.
                Select Case gstrReportName
                    Case "rptEquipment"
                        rpt = New rptEquipment
                    Case "rptPerformance"
                        rpt = New rptPerformance

                    Case "rptJob"
                        rpt = New rptJob
                    Case "rptItemDetail"
                        rpt = New rptDetailItem
                    Case Else
                        rpt = Nothing
                End Select
                ' The inner Try only rethrows, so any failure reaches the outer handler, which
                ' reports it and disposes rpt.
                Try
                    If rpt IsNot Nothing Then
                        rpt.Run(False)
                        bPrinted = rpt.Document.Print(bFirstPage, bLastPage, False)
                        bFirstPage = False
                        rpt.Document.Dispose()
                        rpt.Dispose()
                        rpt = Nothing
                    End If

                    If Not bPrinted Then              'user canceled printing
                        Me.Close()                    'close dialog
                        Exit Sub                      'exit sub
                    End If

                Catch ex As Exception
                    Throw
                End Try

            End If

            If chkProcessSubmittals.Checked Then
                Dim strSubmittalAction As String = ""
                Dim bPrint As Boolean


                strSubmittalAction = optSubmittalAction.Value.ToString

                ' Any action value other than the two known ones falls back to printing.
                Select Case strSubmittalAction
                    Case "optPrintSubmittals"
                        bPrint = True
                    Case "optOpenSubmittals"
                        bPrint = False
                    Case Else
                        bPrint = True
                End Select

                Dim strFile As String
                Dim strFilePath As String

                Dim al As New List(Of String)

                ' The pattern matches names made of four characters followed by "Submittal.pdf".
                ' Every match is gathered into the list before any file is acted on.
                strFile = Dir(My.Application.Info.DirectoryPath & "\" & "????Submittal.pdf")
                While Len(strFile) > 0
                    al.Add(strFile)
                    strFile = Dir()
                End While

                For Each strFile In al
                    ' The first four characters of the name are treated as a unit type; for
                    ' example, "ABCDSubmittal.pdf" passes "ABCD". Files the check rejects are
                    ' skipped.
                    If Not dlgJob.CheckForUnitType(Microsoft.VisualBasic.Left(strFile, 4)) Then
                        Continue For
                    End If

                    If bPrint Then
                        ' A False result stops the remaining files, but settings are still saved
                        ' and the dialog still closes with OK.
                        If Not PrintPDF(strFile) Then Exit For
                    Else
                        If Not LaunchPDF(strFile) Then Exit For
                    End If
                Next
            End If

            ' Settings are saved only when no step was cancelled and no exception occurred.
            Call SavePrintSettings()
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' gstrReportName is empty unless the summary step ran, so the message may name no
            ' report.
            MyMsgBox("Print Error:" & ex.Message & vbNewLine & vbLf & _
                     "Problem Printing Report " & gstrReportName & ".  Please Contact Support", MsgBoxStyle.OkOnly, Nothing)
            If rpt IsNot Nothing Then
                rpt.Document.Dispose()
                rpt.Dispose()
                rpt = Nothing
            End If
            Me.Close()

        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Changing the report choice enables Apply. The performance details group is usable only for
    ''' the job and performance reports.
    ''' </summary>
    Private Sub optReportSelection_ValueChanged(sender As Object, e As EventArgs) Handles optReportSelection.ValueChanged
        Dim strReportName As String

        cmdApply.Enabled = True

        strReportName = optReportSelection.Value.ToString

        grpPerformanceDetails.Enabled = strReportName = "rptJob" OrElse strReportName = "rptPerformance"

    End Sub

  
    ''' <summary>
    ''' Each include check box marks the settings as changed by enabling Apply.
    ''' </summary>
    Private Sub chkIncludeSound_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeSound.CheckedChanged
        cmdApply.Enabled = True

    End Sub

    Private Sub chkIncludeElectrical_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeElectrical.CheckedChanged
        cmdApply.Enabled = True

    End Sub

    Private Sub chkIncludeCrossplot_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeCrossplot.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Apply saves the choices without printing and disables itself until the next change.
    ''' </summary>
    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        Call SavePrintSettings()

        cmdApply.Enabled = False

    End Sub
End Class

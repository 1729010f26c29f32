''' <summary>
''' Shows a print preview of the report named by the global gstrReportName, built into the rpt field
''' and shown in Viewer1. DoReport is the only place that builds rpt: Load calls it, Activated calls
''' it for rptSalesOrder only, and the quote-report option and the freight-rate dialog call it
''' again. Each call disposes the previous report and its document before making the next one. The
''' export buttons and cmdClose work on whatever rpt holds at that moment. Window position and size
''' are read from saved settings in Load and written back in FormClosed.
''' </summary>
Public Class frmPrintPreview
    ''' <summary>
    ''' Holds the report now shown in Viewer1. It is Nothing before the first DoReport, after an
    ''' unknown report name or failed run, and after cmdClose.
    ''' </summary>
    Private rpt As GrapeCity.ActiveReports.SectionReport
    ''' <summary>
    ''' True only while InitializeComponent runs, so optQuoteReport_CheckedChanged ignores the
    ''' change events the designer code raises and neither rebuilds the report nor alters
    ''' gTheJob.ReportOption.
    ''' </summary>
    Private IsInitializing As Boolean

    Public Sub New()
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False
        ' The MDI parent is set before the window exists: under Mono a parent set in Load recreates the window.
        MdiParent = frmMain
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : frmPrintPreview_Activated
    ' DateTime  : 3/06/2009 14:19
    ' Purpose   : Kludge To Work around bug in the active reports
    '---------------------------------------------------------------------------------------
    '
    Private Sub frmPrintPreview_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Runs on every activation of this MDI child, so the sales order report is rebuilt each
        ' time focus returns to it, as well as by the call at the end of Load.
        If gstrReportName = "rptSalesOrder" Then
            Call DoReport()
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : frmPrintPreview_FormClosed
    ' DateTime  : 3/20/2006 14:43
    '---------------------------------------------------------------------------------------
    '
    Private Sub frmPrintPreview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'DO NOT SAVE SETTING IF MINIMIZED OTHERWISE POSITION GETS MESSED UP
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            ' Values are stored as strings under the application title and read back as Short in
            ' Load.
            Call SaveSetting(My.Application.Info.Title, "Settings", "PrintPrevLeft", CStr(Me.Left))
            Call SaveSetting(My.Application.Info.Title, "Settings", "PrintPrevTop", CStr(Me.Top))
            Call SaveSetting(My.Application.Info.Title, "Settings", "PrintPrevWidth", CStr(Me.Width))
            Call SaveSetting(My.Application.Info.Title, "Settings", "PrintPrevHeight", CStr(Me.Height))
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : frmPrintPreview_Load
    ' DateTime  : 3/20/2006 14:43
    '---------------------------------------------------------------------------------------
    '
    Private Sub frmPrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MdiParent = frmMain

        ' Left and Top default to 0, and Width and Height to the current size, when no setting
        ' exists. CShort throws on a stored value outside the Short range, such as a width of
        ' 40000.
        Me.Left = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintPrevLeft", CStr(0)))
        Me.Top = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintPrevTop", CStr(0)))
        Me.Width = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintPrevWidth", CStr(Me.Width)))
        Me.Height = CShort(GetSetting(My.Application.Info.Title, "Settings", "PrintPrevHeight", CStr(Me.Height)))

        ' If this changes Checked, CheckedChanged runs with IsInitializing already False, so the
        ' handler stores the same option and calls DoReport before the call at the end of Load.
        If gTheJob.ReportOption = 1 Then
            optQuoteReport.Checked = True
        Else
            optQuoteReport.Checked = False
        End If

        ' Nothing in this form shows the freight button again once it is hidden here.
        If gVersionSkipFreightCost Then
            cmdSetFreightRate.Visible = False
        End If

        Call DoReport()
    End Sub
    ''' <summary>
    ''' Rebuilds the report from gstrReportName. The old report and its document are disposed first
    ''' so repeated calls do not keep earlier documents alive. An unknown name, or any exception
    ''' while setting up or running, shows a message and closes the form with rpt left as Nothing.
    ''' </summary>
    Private Sub DoReport()
        Me.Viewer1.Name = gVersionCompanyName
        grpSalesOrder.Visible = False
        'DISPOSE IF NOT NOTHING
        If rpt IsNot Nothing Then
            rpt.Document.Dispose()
            rpt.Dispose()
            rpt = Nothing
        End If

        'GET THE PROPER REPORT
        Select Case gstrReportName
            Case "rptSalesOrder"
                ' Only the sales order report shows grpSalesOrder; it was hidden above for every
                ' other report.
                grpSalesOrder.Visible = True
                rpt = New rptSalesOrder
            Case "rptEquipment"
                rpt = New rptEquipment
            Case "rptPerformance"
                rpt = New rptPerformance
            Case "rptJob"
                rpt = New rptJob
            Case "rptItemDetail"
                rpt = New rptDetailItem
            Case "rptCrossplot"
                rpt = New rptCrossplot

            Case Else
                MyMsgBox("frmPrintPreview_Load - Error: No Definition for Report " & gstrReportName & ".  Please Contact Support", MsgBoxStyle.OkOnly, Nothing)
                Me.Close()
                Exit Sub
        End Select

        Try
            'SET THE PRINTER
            With rpt.Document.Printer
                ' Printer settings are applied to the document before it is attached to Viewer1
                ' and run.
                .PrinterName = ""
                .Landscape = True
            End With

            'SET THE VIEWER
            Me.Viewer1.Document = rpt.Document

            'RUN THE REPORT
            rpt.Run()
        Catch Exc As Exception
            MyMsgBox("Print Preview - Error:" & Exc.Message & vbNewLine & vbLf & _
                     "Problem Previewing Report " & gstrReportName & ".  Please Contact Support", MsgBoxStyle.OkOnly, Nothing)
            If rpt IsNot Nothing Then
                rpt.Document.Dispose()
                rpt.Dispose()
                rpt = Nothing
            End If

            Me.Close()
        End Try

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : cmdClose_Click
    ' DateTime  : 3/20/2006 14:43
    '---------------------------------------------------------------------------------------
    '
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Releases the document and then the report, in the same order DoReport uses, before
        ' closing.
        rpt.Document.Dispose()
        rpt.Dispose()
        rpt = Nothing
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : cmdExportXLS_Click
    ' DateTime  : 1/26/2013
    ' Purpose   : Export To XLS File
    '---------------------------------------------------------------------------------------
    '
    Private Sub cmdExportXLS_Click(sender As Object, e As EventArgs) Handles cmdExportXLS.Click
        Dim strName As String
        Dim strMsg As String

        Try
            strName = GetOutputfileName(".xls", True)

            ' Len is used as the condition, so any non-empty name is exported to and an empty name
            ' skips the export.
            If Len(strName) Then
                XlsExport1.Export(rpt.Document, strName)
            End If
        Catch ex As Exception
            ' Any exception, from choosing the name or from the export, gets this same message
            ' naming an open file as the likely cause.
            strMsg = "There was a problem Generating the XLS File.  Was the file already open?"
            MyMsgBox(strMsg, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : cmdExportPDF_Click
    ' DateTime  : 1/26/2013
    ' Purpose   : Export To PDF File
    '---------------------------------------------------------------------------------------
    '
    Private Sub cmdExportPDF_Click(sender As Object, e As EventArgs) Handles cmdExportPDF.Click
        Dim strPDFName As String
        Dim strMsg As String

        Try
            strPDFName = GetOutputfileName(".pdf", True)

            ' Same rule as the XLS export: an empty name skips the export.
            If Len(strPDFName) Then
                PdfExport1.Export(rpt.Document, strPDFName)
            End If
        Catch ex As Exception
            strMsg = "There was a problem Generating the PDF File.  Was the file already open?"
            MyMsgBox(strMsg, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    Private Sub optQuoteReport_CheckedChanged(sender As Object, e As EventArgs) Handles optQuoteReport.CheckedChanged
        ' After initialization, each change stores 1 for checked or 0 for unchecked in
        ' gTheJob.ReportOption, the value Load reads back, and then rebuilds the report so it
        ' reflects the choice.
        If Not IsInitializing Then
            If optQuoteReport.Checked Then
                gTheJob.ReportOption = 1
            Else
                gTheJob.ReportOption = 0
            End If

            Call DoReport()
        End If
    End Sub

    Private Sub cmdSetFreightRate_Click(sender As Object, e As EventArgs) Handles cmdSetFreightRate.Click
        ' The report is rebuilt after the dialog closes, whatever its result, so a changed freight
        ' rate shows in the preview.
        dlgFreight.ShowDialog()
        Call DoReport()
    End Sub
End Class

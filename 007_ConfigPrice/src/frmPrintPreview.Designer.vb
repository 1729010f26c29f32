<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintPreview))
        Me.Viewer1 = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpSalesOrder = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdSetFreightRate = New Infragistics.Win.Misc.UltraButton()
        Me.optQuoteReport = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cmdClose = New Infragistics.Win.Misc.UltraButton()
        Me.cmdExportXLS = New Infragistics.Win.Misc.UltraButton()
        Me.cmdExportPDF = New Infragistics.Win.Misc.UltraButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PdfExport1 = New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport()
        Me.XlsExport1 = New GrapeCity.ActiveReports.Export.Excel.Section.XlsExport()
        Me.Panel1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.grpSalesOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSalesOrder.SuspendLayout()
        CType(Me.optQuoteReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Viewer1
        '
        Me.Viewer1.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer1.CurrentPage = 0
        Me.Viewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer1.Location = New System.Drawing.Point(0, 0)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.PreviewPages = 0
        Me.Viewer1.Sidebar.ParametersPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.ParametersPanel.Width = 200
        Me.Viewer1.Sidebar.SearchPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.SearchPanel.Width = 200
        Me.Viewer1.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.ThumbnailsPanel.Width = 200
        Me.Viewer1.Sidebar.TocPanel.ContextMenu = Nothing
        Me.Viewer1.Sidebar.TocPanel.Enabled = False
        Me.Viewer1.Sidebar.TocPanel.Width = 200
        Me.Viewer1.Sidebar.Width = 200
        Me.Viewer1.Size = New System.Drawing.Size(772, 458)
        Me.Viewer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UltraGroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(772, 41)
        Me.Panel1.TabIndex = 1
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSolid
        Me.UltraGroupBox1.Controls.Add(Me.grpSalesOrder)
        Me.UltraGroupBox1.Controls.Add(Me.cmdClose)
        Me.UltraGroupBox1.Controls.Add(Me.cmdExportXLS)
        Me.UltraGroupBox1.Controls.Add(Me.cmdExportPDF)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(772, 41)
        Me.UltraGroupBox1.TabIndex = 0
        '
        'grpSalesOrder
        '
        Me.grpSalesOrder.Controls.Add(Me.cmdSetFreightRate)
        Me.grpSalesOrder.Controls.Add(Me.optQuoteReport)
        Me.grpSalesOrder.Location = New System.Drawing.Point(262, 3)
        Me.grpSalesOrder.Name = "grpSalesOrder"
        Me.grpSalesOrder.Size = New System.Drawing.Size(306, 30)
        Me.grpSalesOrder.TabIndex = 4
        '
        'cmdSetFreightRate
        '
        Me.cmdSetFreightRate.Location = New System.Drawing.Point(191, 5)
        Me.cmdSetFreightRate.Name = "cmdSetFreightRate"
        Me.cmdSetFreightRate.Size = New System.Drawing.Size(98, 21)
        Me.cmdSetFreightRate.TabIndex = 4
        Me.cmdSetFreightRate.Text = "Set Freight Rate"
        '
        'optQuoteReport
        '
        Me.optQuoteReport.Location = New System.Drawing.Point(6, 2)
        Me.optQuoteReport.Name = "optQuoteReport"
        Me.optQuoteReport.Size = New System.Drawing.Size(179, 25)
        Me.optQuoteReport.TabIndex = 3
        Me.optQuoteReport.Text = "Show Customer Quote Report"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(645, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(103, 30)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        '
        'cmdExportXLS
        '
        Me.cmdExportXLS.Location = New System.Drawing.Point(133, 3)
        Me.cmdExportXLS.Name = "cmdExportXLS"
        Me.cmdExportXLS.Size = New System.Drawing.Size(103, 30)
        Me.cmdExportXLS.TabIndex = 1
        Me.cmdExportXLS.Text = "Export to Excel"
        '
        'cmdExportPDF
        '
        Me.cmdExportPDF.Location = New System.Drawing.Point(24, 3)
        Me.cmdExportPDF.Name = "cmdExportPDF"
        Me.cmdExportPDF.Size = New System.Drawing.Size(103, 30)
        Me.cmdExportPDF.TabIndex = 0
        Me.cmdExportPDF.Text = "Export to .PDF"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Viewer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 41)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(772, 458)
        Me.Panel2.TabIndex = 2
        '
        'PdfExport1
        '
        Me.PdfExport1.Pagination = True
        '
        'XlsExport1
        '
        Me.XlsExport1.Pagination = True
        Me.XlsExport1.Tweak = 0
        '
        'frmPrintPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 499)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrintPreview"
        Me.Text = "Report Preview"
        Me.Panel1.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.grpSalesOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSalesOrder.ResumeLayout(False)
        CType(Me.optQuoteReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Viewer1 As GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PdfExport1 As GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport
    Friend WithEvents XlsExport1 As GrapeCity.ActiveReports.Export.Excel.Section.XlsExport
    Friend WithEvents cmdClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdExportXLS As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdExportPDF As Infragistics.Win.Misc.UltraButton
    Friend WithEvents optQuoteReport As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents grpSalesOrder As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdSetFreightRate As Infragistics.Win.Misc.UltraButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptPerformance
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents txtTag1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtModelCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As ConfigPrice.Unit_Configurator_SelectionsDataSet
    Friend WithEvents lblTitle As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ctlPerfSubReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LineItemsTableAdapter As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Friend WithEvents txtLineItemID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblFooterDisclaimer2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFooterDisclaimer1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblVersion As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblTag As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblModelCode As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFilename As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFooterDisclaimer3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents ctlPerfElectricSubReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents ctlPerfSoundSubReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPerformance))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.lblTitle = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblFilename = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.txtTag1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtModelCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtLineItemID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ctlPerfSubReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport
        Me.lblTag = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblQty = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblModelCode = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ctlPerfElectricSubReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport
        Me.ctlPerfSoundSubReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.lblFooterDisclaimer2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblFooterDisclaimer1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblVersion = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblFooterDisclaimer3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet
        Me.components = New System.ComponentModel.Container
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.BackColor = System.Drawing.Color.Silver
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblTitle, Me.lblFilename, Me.Label1})
        Me.PageHeader1.Height = 0.5729167!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.25!
        Me.lblTitle.HyperLink = Nothing
        Me.lblTitle.Left = 3.59375!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Style = "font-size: 14.25pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblTitle.Text = "Performance Details"
        Me.lblTitle.Top = 0.0625!
        Me.lblTitle.Width = 2.25!
        '
        'lblFilename
        '
        Me.lblFilename.Height = 0.1875!
        Me.lblFilename.HyperLink = Nothing
        Me.lblFilename.Left = 0.09375!
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Style = "text-align: right"
        Me.lblFilename.Text = ""
        Me.lblFilename.Top = 0.375!
        Me.lblFilename.Width = 9.3125!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.75!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right"
        Me.Label1.Text = ""
        Me.Label1.Top = 0.09375!
        Me.Label1.Width = 3.65625!
        '
        'Detail1
        '
        Me.Detail1.CanShrink = True
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtTag1, Me.txtModelCode1, Me.txtQuantity1, Me.txtLineItemID1, Me.ctlPerfSubReport, Me.lblTag, Me.lblQty, Me.lblModelCode, Me.ctlPerfElectricSubReport, Me.ctlPerfSoundSubReport})
        Me.Detail1.Height = 3.145833!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtTag1
        '
        Me.txtTag1.DataField = "Tag"
        Me.txtTag1.Height = 0.1875!
        Me.txtTag1.Left = 1.75!
        Me.txtTag1.Name = "txtTag1"
        Me.txtTag1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-se" & _
            "t: 0"
        Me.txtTag1.Text = "txtTag1"
        Me.txtTag1.Top = 0!
        Me.txtTag1.Width = 2.3125!
        '
        'txtModelCode1
        '
        Me.txtModelCode1.DataField = "ModelCode"
        Me.txtModelCode1.Height = 0.1875!
        Me.txtModelCode1.Left = 5!
        Me.txtModelCode1.Name = "txtModelCode1"
        Me.txtModelCode1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.txtModelCode1.Text = "txtModelCode1"
        Me.txtModelCode1.Top = 0!
        Me.txtModelCode1.Width = 3.875!
        '
        'txtQuantity1
        '
        Me.txtQuantity1.DataField = "Quantity"
        Me.txtQuantity1.Height = 0.1875!
        Me.txtQuantity1.Left = 0.4375!
        Me.txtQuantity1.Name = "txtQuantity1"
        Me.txtQuantity1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-se" & _
            "t: 0"
        Me.txtQuantity1.Text = "txtQuantity1"
        Me.txtQuantity1.Top = 0!
        Me.txtQuantity1.Width = 0.6875!
        '
        'txtLineItemID1
        '
        Me.txtLineItemID1.DataField = "LineItemID"
        Me.txtLineItemID1.Height = 0.1875!
        Me.txtLineItemID1.Left = 8.875!
        Me.txtLineItemID1.Name = "txtLineItemID1"
        Me.txtLineItemID1.Text = "txtLineItemID1"
        Me.txtLineItemID1.Top = 0!
        Me.txtLineItemID1.Visible = False
        Me.txtLineItemID1.Width = 1.125!
        '
        'ctlPerfSubReport
        '
        Me.ctlPerfSubReport.CloseBorder = False
        Me.ctlPerfSubReport.Height = 0.5625!
        Me.ctlPerfSubReport.Left = 0!
        Me.ctlPerfSubReport.Name = "ctlPerfSubReport"
        Me.ctlPerfSubReport.Report = Nothing
        Me.ctlPerfSubReport.ReportName = "rptPerfDetail"
        Me.ctlPerfSubReport.Top = 0.1875!
        Me.ctlPerfSubReport.Width = 10.0!
        '
        'lblTag
        '
        Me.lblTag.Height = 0.1875!
        Me.lblTag.HyperLink = Nothing
        Me.lblTag.Left = 1.25!
        Me.lblTag.Name = "lblTag"
        Me.lblTag.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblTag.Text = "Tag:"
        Me.lblTag.Top = 0!
        Me.lblTag.Width = 0.4375!
        '
        'lblQty
        '
        Me.lblQty.Height = 0.1875!
        Me.lblQty.HyperLink = Nothing
        Me.lblQty.Left = 0!
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblQty.Text = "Qty:"
        Me.lblQty.Top = 0!
        Me.lblQty.Width = 0.4375!
        '
        'lblModelCode
        '
        Me.lblModelCode.Height = 0.1875!
        Me.lblModelCode.HyperLink = Nothing
        Me.lblModelCode.Left = 4.125!
        Me.lblModelCode.Name = "lblModelCode"
        Me.lblModelCode.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblModelCode.Text = "Model Code:"
        Me.lblModelCode.Top = 0!
        Me.lblModelCode.Width = 0.875!
        '
        'ctlPerfElectricSubReport
        '
        Me.ctlPerfElectricSubReport.CloseBorder = False
        Me.ctlPerfElectricSubReport.Height = 0.5625!
        Me.ctlPerfElectricSubReport.Left = 0!
        Me.ctlPerfElectricSubReport.Name = "ctlPerfElectricSubReport"
        Me.ctlPerfElectricSubReport.Report = Nothing
        Me.ctlPerfElectricSubReport.ReportName = "rptDetailElectric"
        Me.ctlPerfElectricSubReport.Top = 0.8125!
        Me.ctlPerfElectricSubReport.Width = 10.0!
        '
        'ctlPerfSoundSubReport
        '
        Me.ctlPerfSoundSubReport.CloseBorder = False
        Me.ctlPerfSoundSubReport.Height = 0.5625!
        Me.ctlPerfSoundSubReport.Left = 0!
        Me.ctlPerfSoundSubReport.Name = "ctlPerfSoundSubReport"
        Me.ctlPerfSoundSubReport.Report = Nothing
        Me.ctlPerfSoundSubReport.ReportName = "rptDetailSound"
        Me.ctlPerfSoundSubReport.Top = 1.4375!
        Me.ctlPerfSoundSubReport.Width = 10.0!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblFooterDisclaimer2, Me.lblFooterDisclaimer1, Me.lblVersion, Me.lblFooterDisclaimer3, Me.ReportInfo2, Me.ReportInfo1})
        Me.PageFooter1.Height = 0.5!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'lblFooterDisclaimer2
        '
        Me.lblFooterDisclaimer2.Height = 0.1875!
        Me.lblFooterDisclaimer2.HyperLink = Nothing
        Me.lblFooterDisclaimer2.Left = 1.625!
        Me.lblFooterDisclaimer2.Name = "lblFooterDisclaimer2"
        Me.lblFooterDisclaimer2.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer2.Text = "Prices Subject to change without notice 30 days after date on this quote."
        Me.lblFooterDisclaimer2.Top = 0.125!
        Me.lblFooterDisclaimer2.Width = 6.1875!
        '
        'lblFooterDisclaimer1
        '
        Me.lblFooterDisclaimer1.Height = 0.1875!
        Me.lblFooterDisclaimer1.HyperLink = Nothing
        Me.lblFooterDisclaimer1.Left = 1.625!
        Me.lblFooterDisclaimer1.Name = "lblFooterDisclaimer1"
        Me.lblFooterDisclaimer1.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer1.Text = "Standard Northwind Coil design and construction unless noted otherwise.Must include c" & _
            "opy of this quote with order."
        Me.lblFooterDisclaimer1.Top = 0!
        Me.lblFooterDisclaimer1.Width = 6.1875!
        '
        'lblVersion
        '
        Me.lblVersion.Height = 0.4375!
        Me.lblVersion.HyperLink = Nothing
        Me.lblVersion.Left = 0.0625!
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblVersion.Text = "Version"
        Me.lblVersion.Top = 0!
        Me.lblVersion.Width = 1.4375!
        '
        'lblFooterDisclaimer3
        '
        Me.lblFooterDisclaimer3.Height = 0.1875!
        Me.lblFooterDisclaimer3.HyperLink = Nothing
        Me.lblFooterDisclaimer3.Left = 1.625!
        Me.lblFooterDisclaimer3.Name = "lblFooterDisclaimer3"
        Me.lblFooterDisclaimer3.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer3.Text = "Reference Northwind Coil Terms and Conditions."
        Me.lblFooterDisclaimer3.Top = 0.25!
        Me.lblFooterDisclaimer3.Width = 6.1875!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.1875!
        Me.ReportInfo2.Left = 8.5!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0!
        Me.ReportInfo2.Width = 1.5!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "{RunDateTime:M/d/yy h:mm}"
        Me.ReportInfo1.Height = 0.1875!
        Me.ReportInfo1.Left = 8.75!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.25!
        Me.ReportInfo1.Width = 1.25!
        '
        'Unit_Configurator_SelectionsDataSet1
        '
        Me.Unit_Configurator_SelectionsDataSet1.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BindingSource1
        '
        Me.BindingSource1.DataMember = "LineItems"
        Me.BindingSource1.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        '
        'LineItemsTableAdapter
        '
        Me.LineItemsTableAdapter.ClearBeforeFill = True
        '
        'rptPerformance
        '
        Me.MasterReport = False
        Me.DataMember = "LineItems"
        Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 10.0!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ddo-char-set: 204", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: itali" & _
                    "c; ddo-char-set: 204", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ddo-char-set: 204", "Heading3", "Normal"))
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class

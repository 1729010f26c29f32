<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptEquipment
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Active Reports Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEquipment))
		Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.lblTitle = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblFilename = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblQty = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblTag = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblModelCode = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.txtTag1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtModelCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLineItemID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ctlSubReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
		Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.lblVersion = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblFooterDisclaimer2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblFooterDisclaimer3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.lblFooterDisclaimer1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Unit_Configurator_SelectionsDataSet1 = New Unit_Configurator_SelectionsDataSet()
		Me.components = New System.ComponentModel.Container()
		Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
		Me.LineItemsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter()
		CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblQty, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTag, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblVersion, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'PageHeader1
		'
		Me.PageHeader1.BackColor = System.Drawing.Color.Silver
		Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblTitle, Me.lblFilename, Me.Label1})
		Me.PageHeader1.Height = 0.6979167!
		Me.PageHeader1.Name = "PageHeader1"
		'
		'lblTitle
		'
		Me.lblTitle.Height = 0.25!
		Me.lblTitle.HyperLink = Nothing
		Me.lblTitle.Left = 3.812!
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Style = "font-size: 14.25pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.lblTitle.Text = "Equipment Details"
		Me.lblTitle.Top = 0.062!
		Me.lblTitle.Width = 2.25!
		'
		'lblFilename
		'
		Me.lblFilename.Height = 0.1875!
		Me.lblFilename.HyperLink = Nothing
		Me.lblFilename.Left = 0.125!
		Me.lblFilename.Name = "lblFilename"
		Me.lblFilename.Style = "text-align: right"
		Me.lblFilename.Text = ""
		Me.lblFilename.Top = 0.375!
		Me.lblFilename.Width = 9.25!
		'
		'Label1
		'
		Me.Label1.Height = 0.1875!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 5.687!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "text-align: right"
		Me.Label1.Text = ""
		Me.Label1.Top = 0.125!
		Me.Label1.Width = 3.688!
		'
		'lblQty
		'
		Me.lblQty.Height = 0.1875!
		Me.lblQty.HyperLink = Nothing
		Me.lblQty.Left = 0.125!
		Me.lblQty.Name = "lblQty"
		Me.lblQty.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.lblQty.Text = "Qty:"
		Me.lblQty.Top = 0!
		Me.lblQty.Width = 0.375!
		'
		'lblTag
		'
		Me.lblTag.Height = 0.1875!
		Me.lblTag.HyperLink = Nothing
		Me.lblTag.Left = 1.4375!
		Me.lblTag.Name = "lblTag"
		Me.lblTag.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.lblTag.Text = "Tag:"
		Me.lblTag.Top = 0!
		Me.lblTag.Width = 0.375!
		'
		'lblModelCode
		'
		Me.lblModelCode.Height = 0.1875!
		Me.lblModelCode.HyperLink = Nothing
		Me.lblModelCode.Left = 3.8125!
		Me.lblModelCode.Name = "lblModelCode"
		Me.lblModelCode.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.lblModelCode.Text = "Model Code:"
		Me.lblModelCode.Top = 0!
		Me.lblModelCode.Width = 1.125!
		'
		'Detail1
		'
		Me.Detail1.CanShrink = True
		Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtTag1, Me.txtModelCode1, Me.txtQuantity1, Me.txtLineItemID1, Me.ctlSubReport, Me.lblModelCode, Me.lblTag, Me.lblQty})
		Me.Detail1.Height = 1.458333!
		Me.Detail1.KeepTogether = True
		Me.Detail1.Name = "Detail1"
		'
		'txtTag1
		'
		Me.txtTag1.DataField = "Tag"
		Me.txtTag1.Height = 0.1875!
		Me.txtTag1.Left = 1.875!
		Me.txtTag1.Name = "txtTag1"
		Me.txtTag1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-se" &
    "t: 0"
		Me.txtTag1.Text = "txtTag1"
		Me.txtTag1.Top = 0!
		Me.txtTag1.Width = 2.0625!
		'
		'txtModelCode1
		'
		Me.txtModelCode1.DataField = "ModelCode"
		Me.txtModelCode1.Height = 0.1875!
		Me.txtModelCode1.Left = 4.9375!
		Me.txtModelCode1.Name = "txtModelCode1"
		Me.txtModelCode1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.txtModelCode1.Text = "txtModelCode1"
		Me.txtModelCode1.Top = 0!
		Me.txtModelCode1.Width = 3.5625!
		'
		'txtQuantity1
		'
		Me.txtQuantity1.DataField = "Quantity"
		Me.txtQuantity1.Height = 0.1875!
		Me.txtQuantity1.Left = 0.5625!
		Me.txtQuantity1.Name = "txtQuantity1"
		Me.txtQuantity1.Style = "color: Red; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-se" &
    "t: 0"
		Me.txtQuantity1.Text = "txtQuantity1"
		Me.txtQuantity1.Top = 0!
		Me.txtQuantity1.Width = 0.625!
		'
		'txtLineItemID1
		'
		Me.txtLineItemID1.DataField = "LineItemID"
		Me.txtLineItemID1.Height = 0.2!
		Me.txtLineItemID1.Left = 9.0!
		Me.txtLineItemID1.Name = "txtLineItemID1"
		Me.txtLineItemID1.Text = "txtLineItemID1"
		Me.txtLineItemID1.Top = 0!
		Me.txtLineItemID1.Visible = False
		Me.txtLineItemID1.Width = 1.0!
		'
		'ctlSubReport
		'
		Me.ctlSubReport.CloseBorder = False
		Me.ctlSubReport.Height = 1.188!
		Me.ctlSubReport.Left = 0!
		Me.ctlSubReport.Name = "ctlSubReport"
		Me.ctlSubReport.Report = Nothing
		Me.ctlSubReport.ReportName = "rptItemDetail"
		Me.ctlSubReport.Top = 0.188!
		Me.ctlSubReport.Width = 10.0!
		'
		'PageFooter1
		'
		Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblVersion, Me.lblFooterDisclaimer2, Me.lblFooterDisclaimer3, Me.ReportInfo2, Me.ReportInfo1, Me.lblFooterDisclaimer1})
		Me.PageFooter1.Height = 0.5208333!
		Me.PageFooter1.Name = "PageFooter1"
		'
		'lblVersion
		'
		Me.lblVersion.Height = 0.5!
		Me.lblVersion.HyperLink = Nothing
		Me.lblVersion.Left = 0!
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.lblVersion.Text = "Version"
		Me.lblVersion.Top = 0!
		Me.lblVersion.Width = 1.5!
		'
		'lblFooterDisclaimer2
		'
		Me.lblFooterDisclaimer2.Height = 0.1875!
		Me.lblFooterDisclaimer2.HyperLink = Nothing
		Me.lblFooterDisclaimer2.Left = 1.5625!
		Me.lblFooterDisclaimer2.Name = "lblFooterDisclaimer2"
		Me.lblFooterDisclaimer2.Style = "font-size: 8.25pt; text-align: center"
		Me.lblFooterDisclaimer2.Text = "Prices Subject to change without notice 30 days after date on this quote."
		Me.lblFooterDisclaimer2.Top = 0.125!
		Me.lblFooterDisclaimer2.Width = 6.1875!
		'
		'lblFooterDisclaimer3
		'
		Me.lblFooterDisclaimer3.Height = 0.25!
		Me.lblFooterDisclaimer3.HyperLink = Nothing
		Me.lblFooterDisclaimer3.Left = 1.5625!
		Me.lblFooterDisclaimer3.Name = "lblFooterDisclaimer3"
		Me.lblFooterDisclaimer3.Style = "font-size: 8.25pt; text-align: center"
		Me.lblFooterDisclaimer3.Text = "Reference AldaNia Terms and Conditions."
		Me.lblFooterDisclaimer3.Top = 0.25!
		Me.lblFooterDisclaimer3.Width = 6.7395!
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
		'lblFooterDisclaimer1
		'
		Me.lblFooterDisclaimer1.Height = 0.25!
		Me.lblFooterDisclaimer1.HyperLink = Nothing
		Me.lblFooterDisclaimer1.Left = 1.5625!
		Me.lblFooterDisclaimer1.Name = "lblFooterDisclaimer1"
		Me.lblFooterDisclaimer1.Style = "font-size: 8.25pt; text-align: center"
		Me.lblFooterDisclaimer1.Text = "Standard AldaNia design and construction unless noted otherwise.Must include " &
    "copy of this quote with order."
		Me.lblFooterDisclaimer1.Top = 0!
		Me.lblFooterDisclaimer1.Width = 6.7395!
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
		'rptEquipment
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
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Hea" &
            "ding2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblQty, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTag, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblVersion, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents txtTag1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtModelCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
    Friend WithEvents lblTitle As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ctlSubReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents LineItemsTableAdapter As Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Friend WithEvents txtLineItemID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblTag As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblModelCode As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblVersion As GrapeCity.ActiveReports.SectionReportModel.Label
	Friend WithEvents lblFooterDisclaimer2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Friend WithEvents lblFilename As GrapeCity.ActiveReports.SectionReportModel.Label
	Friend WithEvents lblFooterDisclaimer3 As GrapeCity.ActiveReports.SectionReportModel.Label
	Friend WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Friend WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Friend WithEvents lblFooterDisclaimer1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailItem
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDetailItem))
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtOptionCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtScreen1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
        Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblOptionCode = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDescription = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblWeight = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblScreen = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrice = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtItemTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTotals = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtWeightTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblUnitSubtotal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblAccessorySubtotal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUnitSubtotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAccessorySubtotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.components = New System.ComponentModel.Container()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemDetailsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter()
        Me.Field1 = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.txtOptionCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtScreen1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOptionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeightTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnitSubtotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccessorySubtotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitSubtotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccessorySubtotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.CanShrink = True
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtOptionCode1, Me.txtDescription1, Me.txtWeight1, Me.txtScreen1, Me.txtPrice})
        Me.Detail1.Height = 0.2291667!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtOptionCode1
        '
        Me.txtOptionCode1.DataField = "OptionCode"
        Me.txtOptionCode1.Height = 0.1875!
        Me.txtOptionCode1.Left = 2.75!
        Me.txtOptionCode1.MultiLine = False
        Me.txtOptionCode1.Name = "txtOptionCode1"
        Me.txtOptionCode1.Style = "color: Blue; font-weight: bold; text-align: center; white-space: nowrap"
        Me.txtOptionCode1.Text = "txtOptionCode1"
        Me.txtOptionCode1.Top = 0.0!
        Me.txtOptionCode1.Width = 0.4894998!
        '
        'txtDescription1
        '
        Me.txtDescription1.DataField = "Description"
        Me.txtDescription1.Height = 0.1875!
        Me.txtDescription1.Left = 3.313!
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Style = "color: Blue; font-weight: bold; text-align: left"
        Me.txtDescription1.Text = "txtDescription1"
        Me.txtDescription1.Top = 0.0!
        Me.txtDescription1.Width = 4.979!
        '
        'txtWeight1
        '
        Me.txtWeight1.DataField = "Weight"
        Me.txtWeight1.Height = 0.1875!
        Me.txtWeight1.Left = 8.322001!
        Me.txtWeight1.Name = "txtWeight1"
        Me.txtWeight1.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtWeight1.Text = "txtWeight1"
        Me.txtWeight1.Top = 0.0!
        Me.txtWeight1.Width = 0.6875!
        '
        'txtScreen1
        '
        Me.txtScreen1.DataField = "Prompt"
        Me.txtScreen1.Height = 0.1875!
        Me.txtScreen1.Left = 0.0!
        Me.txtScreen1.Name = "txtScreen1"
        Me.txtScreen1.Style = "color: Blue; font-weight: bold; text-align: center"
        Me.txtScreen1.Text = "Prompt"
        Me.txtScreen1.Top = 0.0!
        Me.txtScreen1.Width = 2.635!
        '
        'txtPrice
        '
        Me.txtPrice.DataField = "MLP"
        Me.txtPrice.Height = 0.1875!
        Me.txtPrice.Left = 9.01!
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.OutputFormat = resources.GetString("txtPrice.OutputFormat")
        Me.txtPrice.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtPrice.Text = "txtPrice"
        Me.txtPrice.Top = 0.0!
        Me.txtPrice.Visible = False
        Me.txtPrice.Width = 0.875!
        '
        'Unit_Configurator_SelectionsDataSet1
        '
        Me.Unit_Configurator_SelectionsDataSet1.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ghDetails
        '
        Me.ghDetails.BackColor = System.Drawing.Color.LightBlue
        Me.ghDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblOptionCode, Me.lblDescription, Me.lblWeight, Me.lblScreen, Me.lblPrice})
        Me.ghDetails.DataField = "LineItemID"
        Me.ghDetails.KeepTogether = True
        Me.ghDetails.Name = "ghDetails"
        '
        'lblOptionCode
        '
        Me.lblOptionCode.Height = 0.1875!
        Me.lblOptionCode.HyperLink = Nothing
        Me.lblOptionCode.Left = 2.677!
        Me.lblOptionCode.Name = "lblOptionCode"
        Me.lblOptionCode.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblOptionCode.Text = "Code"
        Me.lblOptionCode.Top = 0.0!
        Me.lblOptionCode.Width = 0.5625!
        '
        'lblDescription
        '
        Me.lblDescription.Height = 0.1875!
        Me.lblDescription.HyperLink = Nothing
        Me.lblDescription.Left = 3.313!
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblDescription.Text = "Description"
        Me.lblDescription.Top = 0.0!
        Me.lblDescription.Width = 2.6875!
        '
        'lblWeight
        '
        Me.lblWeight.Height = 0.1875!
        Me.lblWeight.HyperLink = Nothing
        Me.lblWeight.Left = 8.447001!
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblWeight.Text = "Weight"
        Me.lblWeight.Top = 0.0!
        Me.lblWeight.Width = 0.5625!
        '
        'lblScreen
        '
        Me.lblScreen.Height = 0.1875!
        Me.lblScreen.HyperLink = Nothing
        Me.lblScreen.Left = 0.791!
        Me.lblScreen.Name = "lblScreen"
        Me.lblScreen.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblScreen.Text = "Field"
        Me.lblScreen.Top = 0.0!
        Me.lblScreen.Width = 0.9585!
        '
        'lblPrice
        '
        Me.lblPrice.Height = 0.1875!
        Me.lblPrice.HyperLink = Nothing
        Me.lblPrice.Left = 9.385!
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblPrice.Text = "Price"
        Me.lblPrice.Top = 0.0!
        Me.lblPrice.Visible = False
        Me.lblPrice.Width = 0.5!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.txtItemTotal, Me.lblTotals, Me.txtWeightTotal, Me.Line2, Me.lblUnitSubtotal, Me.lblAccessorySubtotal, Me.txtUnitSubtotal, Me.txtAccessorySubtotal})
        Me.GroupFooter1.Height = 0.3472222!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 5.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.3125!
        Me.Line1.Width = 10.0!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 10.0!
        Me.Line1.Y1 = 0.3125!
        Me.Line1.Y2 = 0.3125!
        '
        'txtItemTotal
        '
        Me.txtItemTotal.DataField = "MLP"
        Me.txtItemTotal.Height = 0.2!
        Me.txtItemTotal.Left = 9.01!
        Me.txtItemTotal.Name = "txtItemTotal"
        Me.txtItemTotal.OutputFormat = resources.GetString("txtItemTotal.OutputFormat")
        Me.txtItemTotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtItemTotal.SummaryGroup = "ghDetails"
        Me.txtItemTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtItemTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtItemTotal.Text = "Item Total"
        Me.txtItemTotal.Top = 0.0625!
        Me.txtItemTotal.Width = 0.875!
        '
        'lblTotals
        '
        Me.lblTotals.Height = 0.1875!
        Me.lblTotals.HyperLink = Nothing
        Me.lblTotals.Left = 7.135!
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.lblTotals.Text = "Totals:"
        Me.lblTotals.Top = 0.062!
        Me.lblTotals.Width = 0.8125!
        '
        'txtWeightTotal
        '
        Me.txtWeightTotal.DataField = "Weight"
        Me.txtWeightTotal.Height = 0.2!
        Me.txtWeightTotal.Left = 8.009501!
        Me.txtWeightTotal.Name = "txtWeightTotal"
        Me.txtWeightTotal.OutputFormat = resources.GetString("txtWeightTotal.OutputFormat")
        Me.txtWeightTotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtWeightTotal.SummaryGroup = "ghDetails"
        Me.txtWeightTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtWeightTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtWeightTotal.Text = "txtWeightTotal"
        Me.txtWeightTotal.Top = 0.0625!
        Me.txtWeightTotal.Width = 1.0!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 7.76!
        Me.Line2.LineColor = System.Drawing.Color.Blue
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 2.125!
        Me.Line2.X1 = 7.76!
        Me.Line2.X2 = 9.885!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'lblUnitSubtotal
        '
        Me.lblUnitSubtotal.Height = 0.1875!
        Me.lblUnitSubtotal.HyperLink = Nothing
        Me.lblUnitSubtotal.Left = 0.0!
        Me.lblUnitSubtotal.Name = "lblUnitSubtotal"
        Me.lblUnitSubtotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.lblUnitSubtotal.Text = "Unit Subtotal:"
        Me.lblUnitSubtotal.Top = 0.0625!
        Me.lblUnitSubtotal.Width = 1.75!
        '
        'lblAccessorySubtotal
        '
        Me.lblAccessorySubtotal.Height = 0.1875!
        Me.lblAccessorySubtotal.HyperLink = Nothing
        Me.lblAccessorySubtotal.Left = 2.875!
        Me.lblAccessorySubtotal.Name = "lblAccessorySubtotal"
        Me.lblAccessorySubtotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.lblAccessorySubtotal.Text = "Accessory Subtotal:"
        Me.lblAccessorySubtotal.Top = 0.0625!
        Me.lblAccessorySubtotal.Width = 1.5!
        '
        'txtUnitSubtotal
        '
        Me.txtUnitSubtotal.DataField = "MLP"
        Me.txtUnitSubtotal.Height = 0.2!
        Me.txtUnitSubtotal.Left = 1.75!
        Me.txtUnitSubtotal.Name = "txtUnitSubtotal"
        Me.txtUnitSubtotal.OutputFormat = resources.GetString("txtUnitSubtotal.OutputFormat")
        Me.txtUnitSubtotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtUnitSubtotal.SummaryGroup = "ghDetails"
        Me.txtUnitSubtotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtUnitSubtotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtUnitSubtotal.Text = "Unit Subtotal"
        Me.txtUnitSubtotal.Top = 0.0625!
        Me.txtUnitSubtotal.Width = 1.0!
        '
        'txtAccessorySubtotal
        '
        Me.txtAccessorySubtotal.DataField = "MLP"
        Me.txtAccessorySubtotal.Height = 0.2!
        Me.txtAccessorySubtotal.Left = 4.375!
        Me.txtAccessorySubtotal.Name = "txtAccessorySubtotal"
        Me.txtAccessorySubtotal.OutputFormat = resources.GetString("txtAccessorySubtotal.OutputFormat")
        Me.txtAccessorySubtotal.Style = "color: Blue; font-weight: bold; text-align: right"
        Me.txtAccessorySubtotal.SummaryGroup = "ghDetails"
        Me.txtAccessorySubtotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtAccessorySubtotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtAccessorySubtotal.Text = "AccsySubtotal"
        Me.txtAccessorySubtotal.Top = 0.0625!
        Me.txtAccessorySubtotal.Width = 1.0!
        '
        'BindingSource1
        '
        Me.BindingSource1.DataMember = "LineItemDetails"
        Me.BindingSource1.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        '
        'LineItemDetailsTableAdapter
        '
        Me.LineItemDetailsTableAdapter.ClearBeforeFill = True
        '
        'Field1
        '
        Me.Field1.DefaultValue = Nothing
        Me.Field1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Field1.Formula = Nothing
        Me.Field1.Name = "Field1"
        Me.Field1.Tag = Nothing
        '
        'rptDetailItem
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Field1)
        Me.DataMember = "LineItemDetails"
        Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 10.0!
        Me.Sections.Add(Me.ghDetails)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.ShowParameterUI = False
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtOptionCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeight1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScreen1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOptionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeightTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnitSubtotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccessorySubtotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitSubtotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccessorySubtotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
    Friend WithEvents txtOptionCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtScreen1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents lblOptionCode As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblDescription As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblWeight As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblScreen As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LineItemDetailsTableAdapter As Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
    Friend WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblPrice As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtItemTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblTotals As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtWeightTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents lblUnitSubtotal As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblAccessorySubtotal As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtUnitSubtotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAccessorySubtotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class

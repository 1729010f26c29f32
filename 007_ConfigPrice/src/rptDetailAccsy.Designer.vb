<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailAccsy
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As ConfigPrice.Unit_Configurator_SelectionsDataSet
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Private components As System.ComponentModel.IContainer
    
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDetailAccsy))
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtLineItemID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOrderDetailID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMLP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAUnitNet = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtATotalNet = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtATotalPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAQuantity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
        Me.components = New System.ComponentModel.Container()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemDetailsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter()
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderDetailID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMLP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAUnitNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtATotalNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtATotalPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtLineItemID1, Me.txtOrderDetailID1, Me.txtDescription1, Me.txtMLP1, Me.txtAUnitNet, Me.txtATotalNet, Me.txtATotalPrice, Me.txtAQuantity})
        Me.Detail1.Height = 0.188!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtLineItemID1
        '
        Me.txtLineItemID1.DataField = "LineItemID"
        Me.txtLineItemID1.Height = 0.1875!
        Me.txtLineItemID1.Left = 0!
        Me.txtLineItemID1.Name = "txtLineItemID1"
        Me.txtLineItemID1.Style = "font-weight: bold"
        Me.txtLineItemID1.Text = "txtLineItemID1"
        Me.txtLineItemID1.Top = 0!
        Me.txtLineItemID1.Visible = False
        Me.txtLineItemID1.Width = 0.5625!
        '
        'txtOrderDetailID1
        '
        Me.txtOrderDetailID1.DataField = "OrderDetailID"
        Me.txtOrderDetailID1.Height = 0.1875!
        Me.txtOrderDetailID1.Left = 0.625!
        Me.txtOrderDetailID1.Name = "txtOrderDetailID1"
        Me.txtOrderDetailID1.Style = "font-weight: bold"
        Me.txtOrderDetailID1.Text = "txtOrderDetailID1"
        Me.txtOrderDetailID1.Top = 0!
        Me.txtOrderDetailID1.Visible = False
        Me.txtOrderDetailID1.Width = 0.5!
        '
        'txtDescription1
        '
        Me.txtDescription1.DataField = "Description"
        Me.txtDescription1.Height = 0.1875!
        Me.txtDescription1.Left = 1.5!
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Text = "txtDescription1"
        Me.txtDescription1.Top = 0!
        Me.txtDescription1.Width = 3.25!
        '
        'txtMLP1
        '
        Me.txtMLP1.DataField = "MLP"
        Me.txtMLP1.Height = 0.188!
        Me.txtMLP1.Left = 7.188!
        Me.txtMLP1.Name = "txtMLP1"
        Me.txtMLP1.OutputFormat = resources.GetString("txtMLP1.OutputFormat")
        Me.txtMLP1.Style = "text-align: right"
        Me.txtMLP1.Text = "txtMLP1"
        Me.txtMLP1.Top = 0!
        Me.txtMLP1.Width = 0.875!
        '
        'txtAUnitNet
        '
        Me.txtAUnitNet.DataField = "MLP"
        Me.txtAUnitNet.Height = 0.188!
        Me.txtAUnitNet.Left = 5.313!
        Me.txtAUnitNet.Name = "txtAUnitNet"
        Me.txtAUnitNet.OutputFormat = resources.GetString("txtAUnitNet.OutputFormat")
        Me.txtAUnitNet.Style = "text-align: right"
        Me.txtAUnitNet.Text = "txtAUnitNet"
        Me.txtAUnitNet.Top = 0!
        Me.txtAUnitNet.Width = 0.875!
        '
        'txtATotalNet
        '
        Me.txtATotalNet.Height = 0.188!
        Me.txtATotalNet.Left = 6.25!
        Me.txtATotalNet.Name = "txtATotalNet"
        Me.txtATotalNet.OutputFormat = resources.GetString("txtATotalNet.OutputFormat")
        Me.txtATotalNet.Style = "text-align: right"
        Me.txtATotalNet.Text = "txtATotalNet"
        Me.txtATotalNet.Top = 0!
        Me.txtATotalNet.Width = 0.875!
        '
        'txtATotalPrice
        '
        Me.txtATotalPrice.DataField = "MLP"
        Me.txtATotalPrice.Height = 0.188!
        Me.txtATotalPrice.Left = 8.125!
        Me.txtATotalPrice.Name = "txtATotalPrice"
        Me.txtATotalPrice.OutputFormat = resources.GetString("txtATotalPrice.OutputFormat")
        Me.txtATotalPrice.Style = "text-align: right"
        Me.txtATotalPrice.Text = "txtATotalPrice"
        Me.txtATotalPrice.Top = 0!
        Me.txtATotalPrice.Width = 0.875!
        '
        'txtAQuantity
        '
        Me.txtAQuantity.DataField = "Quantity"
        Me.txtAQuantity.Height = 0.1875!
        Me.txtAQuantity.Left = 4.8125!
        Me.txtAQuantity.Name = "txtAQuantity"
        Me.txtAQuantity.Style = "text-align: center"
        Me.txtAQuantity.Text = "txtAQuantity"
        Me.txtAQuantity.Top = 0!
        Me.txtAQuantity.Width = 0.4375!
        '
        'Unit_Configurator_SelectionsDataSet1
        '
        Me.Unit_Configurator_SelectionsDataSet1.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'rptDetailAccsy
        '
        Me.MasterReport = False
        Me.DataMember = "LineItemDetails"
        Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        Me.PageSettings.Gutter = 0.5!
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.MirrorMargins = True
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 10.0!
        Me.Sections.Add(Me.Detail1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderDetailID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMLP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAUnitNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtATotalNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtATotalPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents LineItemDetailsTableAdapter As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
    Friend WithEvents txtLineItemID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtOrderDetailID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMLP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAUnitNet As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtATotalNet As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtATotalPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAQuantity As GrapeCity.ActiveReports.SectionReportModel.TextBox

End Class

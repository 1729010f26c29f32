Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class rptSalesOrder
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSalesOrder))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.picBanner = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.lblOrderID = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtOrderID = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblOrderDate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtOrderDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblDivision = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCoAddress = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCoCityState = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEmailInstructions = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFAX = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFAXNumber = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblWebSite = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFilename = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUpperRightVersion = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCoName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtTag1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtModelCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtUnitNet = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalNet1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtcUnitPrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ctlSubReport = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.txtLineItemID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtUnitPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.lblFooterDisclaimer1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFooterDisclaimer2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblLowerLeftVersion = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.lblFooterDisclaimer3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Unit_Configurator_SelectionsDataSet1 = New Unit_Configurator_SelectionsDataSet()
        Me.components = New System.ComponentModel.Container()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemsTableAdapter = New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter()
        Me.ghSalesOrder = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblBillTo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lneBillTo = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtBillToCompany = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtBillToAddress = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtBillToCity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtBillToRegion = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtBillToPostalCode = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSalesPerson = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblSalesPerson = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblShipTo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lneShipTo = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtShipToCompany = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipToAddress = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipToCity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipToRegion = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipToPostalCode = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblShippedVia = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtShipper = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblProductNumber = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblModelCode = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblQty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblUnitPrice = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblExtension = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTotal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtMultiplier = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblMultiplier = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSpecialInstructions = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.txtNetTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTotals = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtItemTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblFreightRate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFreightAdd = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtGrandTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtFreightAdd = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtparmFreightRate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtItemTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblX = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.cUnitPrice = New GrapeCity.ActiveReports.Data.Field()
        Me.cUnitNet = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOrderID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOrderDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivision, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoCityState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmailInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFAXNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUpperRightVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalNet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcUnitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLowerLeftVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBillTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillToCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillToAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillToCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillToRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillToPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalesPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSalesPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblShippedVia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProductNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExtension, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecialInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNetTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFreightRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFreightAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFreightAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtparmFreightRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.picBanner, Me.lblOrderID, Me.txtOrderID, Me.lblOrderDate, Me.txtOrderDate, Me.lblDivision, Me.lblCoAddress, Me.lblCoCityState, Me.lblEmailInstructions, Me.lblFAX, Me.lblFAXNumber, Me.lblWebSite, Me.lblFilename, Me.txtUpperRightVersion, Me.lblCoName, Me.Label2})
        Me.PageHeader1.Height = 0.9583333!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'picBanner
        '
        Me.picBanner.Height = 0.5!
        Me.picBanner.ImageData = CType(resources.GetObject("picBanner.ImageData"), System.IO.Stream)
        Me.picBanner.Left = 0.0625!
        Me.picBanner.Name = "picBanner"
        Me.picBanner.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.picBanner.Top = 0.0625!
        Me.picBanner.Width = 2.25!
        '
        'lblOrderID
        '
        Me.lblOrderID.Height = 0.1875!
        Me.lblOrderID.HyperLink = Nothing
        Me.lblOrderID.Left = 6.1875!
        Me.lblOrderID.Name = "lblOrderID"
        Me.lblOrderID.Style = "font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle"
        Me.lblOrderID.Text = "Order #:"
        Me.lblOrderID.Top = 0.3125!
        Me.lblOrderID.Width = 1.25!
        '
        'txtOrderID
        '
        Me.txtOrderID.CanGrow = False
        Me.txtOrderID.DataField = "OrderID"
        Me.txtOrderID.Height = 0.1875!
        Me.txtOrderID.Left = 7.5!
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Style = "background-color: Transparent; font-family: Microsoft Sans Serif; font-size: 10pt;" &
    " font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.txtOrderID.Text = "OrderID"
        Me.txtOrderID.Top = 0.3125!
        Me.txtOrderID.Width = 1.4375!
        '
        'lblOrderDate
        '
        Me.lblOrderDate.Height = 0.19!
        Me.lblOrderDate.HyperLink = Nothing
        Me.lblOrderDate.Left = 6.1875!
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Style = "font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle"
        Me.lblOrderDate.Text = "Order Date:"
        Me.lblOrderDate.Top = 0.5!
        Me.lblOrderDate.Width = 1.25!
        '
        'txtOrderDate
        '
        Me.txtOrderDate.CanGrow = False
        Me.txtOrderDate.DataField = "OrderDate"
        Me.txtOrderDate.Height = 0.19!
        Me.txtOrderDate.Left = 7.51!
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.Style = "background-color: Transparent; font-family: Microsoft Sans Serif; font-size: 10pt;" &
    " text-align: left; vertical-align: middle; ddo-char-set: 0"
        Me.txtOrderDate.Text = "Order Date"
        Me.txtOrderDate.Top = 0.5!
        Me.txtOrderDate.Width = 1.4375!
        '
        'lblDivision
        '
        Me.lblDivision.Height = 0.1875!
        Me.lblDivision.HyperLink = Nothing
        Me.lblDivision.Left = 0.0!
        Me.lblDivision.Name = "lblDivision"
        Me.lblDivision.Style = "font-size: 8.25pt; font-weight: bold"
        Me.lblDivision.Text = "Division of Example Holdings, L.P."
        Me.lblDivision.Top = 0.5625!
        Me.lblDivision.Width = 2.375!
        '
        'lblCoAddress
        '
        Me.lblCoAddress.Height = 0.281!
        Me.lblCoAddress.HyperLink = Nothing
        Me.lblCoAddress.Left = 2.577!
        Me.lblCoAddress.Name = "lblCoAddress"
        Me.lblCoAddress.Style = "font-size: 8.25pt; vertical-align: bottom"
        Me.lblCoAddress.Text = "100 Sample St."
        Me.lblCoAddress.Top = 0.195!
        Me.lblCoAddress.Width = 2.874501!
        '
        'lblCoCityState
        '
        Me.lblCoCityState.Height = 0.1875!
        Me.lblCoCityState.HyperLink = Nothing
        Me.lblCoCityState.Left = 2.576!
        Me.lblCoCityState.Name = "lblCoCityState"
        Me.lblCoCityState.Style = "font-size: 8.25pt"
        Me.lblCoCityState.Text = "Springfield, ST 00000"
        Me.lblCoCityState.Top = 0.471!
        Me.lblCoCityState.Width = 2.8745!
        '
        'lblEmailInstructions
        '
        Me.lblEmailInstructions.Height = 0.1875!
        Me.lblEmailInstructions.HyperLink = Nothing
        Me.lblEmailInstructions.Left = 2.577!
        Me.lblEmailInstructions.Name = "lblEmailInstructions"
        Me.lblEmailInstructions.Style = "font-size: 8.25pt"
        Me.lblEmailInstructions.Text = "Email orders to orders@company.example"
        Me.lblEmailInstructions.Top = 0.6210001!
        Me.lblEmailInstructions.Width = 2.875!
        '
        'lblFAX
        '
        Me.lblFAX.Height = 0.125!
        Me.lblFAX.HyperLink = Nothing
        Me.lblFAX.Left = 2.577!
        Me.lblFAX.Name = "lblFAX"
        Me.lblFAX.Style = "font-size: 8.25pt"
        Me.lblFAX.Text = "Order FAX"
        Me.lblFAX.Top = 0.758!
        Me.lblFAX.Width = 0.75!
        '
        'lblFAXNumber
        '
        Me.lblFAXNumber.Height = 0.125!
        Me.lblFAXNumber.HyperLink = Nothing
        Me.lblFAXNumber.Left = 3.369!
        Me.lblFAXNumber.Name = "lblFAXNumber"
        Me.lblFAXNumber.Style = "font-size: 8.25pt"
        Me.lblFAXNumber.Text = "555.010.0000"
        Me.lblFAXNumber.Top = 0.758!
        Me.lblFAXNumber.Width = 0.875!
        '
        'lblWebSite
        '
        Me.lblWebSite.Height = 0.1875!
        Me.lblWebSite.HyperLink = Nothing
        Me.lblWebSite.Left = 0.0!
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Style = "font-size: 8.25pt; font-weight: bold; text-align: center"
        Me.lblWebSite.Text = "www.company.example"
        Me.lblWebSite.Top = 0.75!
        Me.lblWebSite.Width = 2.375!
        '
        'lblFilename
        '
        Me.lblFilename.Height = 0.1875!
        Me.lblFilename.HyperLink = Nothing
        Me.lblFilename.Left = 5.01!
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Style = "text-align: right"
        Me.lblFilename.Text = "lblFilename"
        Me.lblFilename.Top = 0.6875!
        Me.lblFilename.Width = 3.9375!
        '
        'txtUpperRightVersion
        '
        Me.txtUpperRightVersion.CanGrow = False
        Me.txtUpperRightVersion.Height = 0.5!
        Me.txtUpperRightVersion.Left = 7.51!
        Me.txtUpperRightVersion.Name = "txtUpperRightVersion"
        Me.txtUpperRightVersion.Style = "background-color: Transparent; font-family: Microsoft Sans Serif; font-size: 8pt;" &
    " font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.txtUpperRightVersion.Text = "Version Info"
        Me.txtUpperRightVersion.Top = 0.0!
        Me.txtUpperRightVersion.Width = 1.4375!
        '
        'lblCoName
        '
        Me.lblCoName.Height = 0.1875!
        Me.lblCoName.HyperLink = Nothing
        Me.lblCoName.Left = 2.577!
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Style = "font-size: 10pt; font-weight: bold"
        Me.lblCoName.Text = ""
        Me.lblCoName.Top = 0.0!
        Me.lblCoName.Width = 2.875!
        '
        'Label2
        '
        Me.Label2.Height = 0.1875!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.01!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right"
        Me.Label2.Text = "lblJobTitle"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 3.9375!
        '
        'Detail1
        '
        Me.Detail1.CanShrink = True
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtTag1, Me.txtModelCode1, Me.txtQuantity1, Me.txtUnitNet, Me.txtTotalNet1, Me.txtcUnitPrice1, Me.txtTotalPrice, Me.ctlSubReport, Me.txtLineItemID1, Me.txtUnitPrice})
        Me.Detail1.Height = 0.3645833!
        Me.Detail1.Name = "Detail1"
        '
        'txtTag1
        '
        Me.txtTag1.DataField = "Tag"
        Me.txtTag1.Height = 0.1875!
        Me.txtTag1.Left = 0.0!
        Me.txtTag1.Name = "txtTag1"
        Me.txtTag1.Text = "txtTag1"
        Me.txtTag1.Top = 0.0!
        Me.txtTag1.Width = 1.3125!
        '
        'txtModelCode1
        '
        Me.txtModelCode1.DataField = "ModelCode"
        Me.txtModelCode1.Height = 0.1875!
        Me.txtModelCode1.Left = 1.375!
        Me.txtModelCode1.Name = "txtModelCode1"
        Me.txtModelCode1.Text = "txtModelCode1"
        Me.txtModelCode1.Top = 0.0!
        Me.txtModelCode1.Width = 3.375!
        '
        'txtQuantity1
        '
        Me.txtQuantity1.DataField = "Quantity"
        Me.txtQuantity1.Height = 0.1875!
        Me.txtQuantity1.Left = 4.8125!
        Me.txtQuantity1.Name = "txtQuantity1"
        Me.txtQuantity1.Style = "text-align: center"
        Me.txtQuantity1.Text = "txtQuantity1"
        Me.txtQuantity1.Top = 0.0!
        Me.txtQuantity1.Width = 0.4375!
        '
        'txtUnitNet
        '
        Me.txtUnitNet.DataField = "cUnitNet"
        Me.txtUnitNet.Height = 0.1875!
        Me.txtUnitNet.Left = 5.3125!
        Me.txtUnitNet.Name = "txtUnitNet"
        Me.txtUnitNet.OutputFormat = resources.GetString("txtUnitNet.OutputFormat")
        Me.txtUnitNet.Style = "text-align: right"
        Me.txtUnitNet.Text = "txtUnitNet"
        Me.txtUnitNet.Top = 0.0!
        Me.txtUnitNet.Width = 0.875!
        '
        'txtTotalNet1
        '
        Me.txtTotalNet1.Height = 0.2!
        Me.txtTotalNet1.Left = 6.125!
        Me.txtTotalNet1.Name = "txtTotalNet1"
        Me.txtTotalNet1.OutputFormat = resources.GetString("txtTotalNet1.OutputFormat")
        Me.txtTotalNet1.Style = "text-align: right"
        Me.txtTotalNet1.Text = "txtTotalNet1"
        Me.txtTotalNet1.Top = 0.0!
        Me.txtTotalNet1.Width = 1.0!
        '
        'txtcUnitPrice1
        '
        Me.txtcUnitPrice1.DataField = "cUnitPrice"
        Me.txtcUnitPrice1.Height = 0.1875!
        Me.txtcUnitPrice1.Left = 3.25!
        Me.txtcUnitPrice1.Name = "txtcUnitPrice1"
        Me.txtcUnitPrice1.OutputFormat = resources.GetString("txtcUnitPrice1.OutputFormat")
        Me.txtcUnitPrice1.Style = "text-align: right"
        Me.txtcUnitPrice1.Text = "txtcUnitPrice1"
        Me.txtcUnitPrice1.Top = 0.0!
        Me.txtcUnitPrice1.Visible = False
        Me.txtcUnitPrice1.Width = 0.875!
        '
        'txtTotalPrice
        '
        Me.txtTotalPrice.DataField = "ItemList"
        Me.txtTotalPrice.Height = 0.1875!
        Me.txtTotalPrice.Left = 8.072001!
        Me.txtTotalPrice.Name = "txtTotalPrice"
        Me.txtTotalPrice.OutputFormat = resources.GetString("txtTotalPrice.OutputFormat")
        Me.txtTotalPrice.Style = "text-align: right"
        Me.txtTotalPrice.Text = "txtTotalPrice"
        Me.txtTotalPrice.Top = 0.0!
        Me.txtTotalPrice.Width = 0.9279995!
        '
        'ctlSubReport
        '
        Me.ctlSubReport.CloseBorder = False
        Me.ctlSubReport.Height = 0.1875!
        Me.ctlSubReport.Left = 0.0!
        Me.ctlSubReport.Name = "ctlSubReport"
        Me.ctlSubReport.Report = Nothing
        Me.ctlSubReport.ReportName = "rptDetailAccsy"
        Me.ctlSubReport.Top = 0.1875!
        Me.ctlSubReport.Width = 9.0!
        '
        'txtLineItemID1
        '
        Me.txtLineItemID1.DataField = "LineItemID"
        Me.txtLineItemID1.Height = 0.2!
        Me.txtLineItemID1.Left = 0.25!
        Me.txtLineItemID1.Name = "txtLineItemID1"
        Me.txtLineItemID1.Text = "txtLineItemID1"
        Me.txtLineItemID1.Top = 0.1875!
        Me.txtLineItemID1.Visible = False
        Me.txtLineItemID1.Width = 1.0!
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Height = 0.1875!
        Me.txtUnitPrice.Left = 7.1875!
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.OutputFormat = resources.GetString("txtUnitPrice.OutputFormat")
        Me.txtUnitPrice.Style = "text-align: right"
        Me.txtUnitPrice.Text = "txtUnitPrice"
        Me.txtUnitPrice.Top = 0.0!
        Me.txtUnitPrice.Width = 0.875!
        '
        'PageFooter1
        '
        Me.PageFooter1.CanShrink = True
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblFooterDisclaimer1, Me.lblFooterDisclaimer2, Me.lblLowerLeftVersion, Me.ReportInfo1, Me.lblFooterDisclaimer3, Me.ReportInfo2})
        Me.PageFooter1.Height = 0.5312501!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'lblFooterDisclaimer1
        '
        Me.lblFooterDisclaimer1.Height = 0.1875!
        Me.lblFooterDisclaimer1.HyperLink = Nothing
        Me.lblFooterDisclaimer1.Left = 1.59375!
        Me.lblFooterDisclaimer1.Name = "lblFooterDisclaimer1"
        Me.lblFooterDisclaimer1.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer1.Text = "Standard Example Co design and construction unless noted otherwise.Must include c" &
    "opy of this quote with order."
        Me.lblFooterDisclaimer1.Top = 0.0!
        Me.lblFooterDisclaimer1.Width = 6.125!
        '
        'lblFooterDisclaimer2
        '
        Me.lblFooterDisclaimer2.Height = 0.1875!
        Me.lblFooterDisclaimer2.HyperLink = Nothing
        Me.lblFooterDisclaimer2.Left = 1.59375!
        Me.lblFooterDisclaimer2.Name = "lblFooterDisclaimer2"
        Me.lblFooterDisclaimer2.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer2.Text = "Prices Subject to change without notice 30 days after date on this quote."
        Me.lblFooterDisclaimer2.Top = 0.125!
        Me.lblFooterDisclaimer2.Width = 6.125!
        '
        'lblLowerLeftVersion
        '
        Me.lblLowerLeftVersion.Height = 0.4375!
        Me.lblLowerLeftVersion.HyperLink = Nothing
        Me.lblLowerLeftVersion.Left = 0.0!
        Me.lblLowerLeftVersion.Name = "lblLowerLeftVersion"
        Me.lblLowerLeftVersion.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblLowerLeftVersion.Text = "Version"
        Me.lblLowerLeftVersion.Top = 0.0!
        Me.lblLowerLeftVersion.Width = 1.5!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "{RunDateTime:M/d/yy h:mm}"
        Me.ReportInfo1.Height = 0.1875!
        Me.ReportInfo1.Left = 7.5625!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.25!
        Me.ReportInfo1.Width = 1.5625!
        '
        'lblFooterDisclaimer3
        '
        Me.lblFooterDisclaimer3.Height = 0.1875!
        Me.lblFooterDisclaimer3.HyperLink = Nothing
        Me.lblFooterDisclaimer3.Left = 1.59375!
        Me.lblFooterDisclaimer3.Name = "lblFooterDisclaimer3"
        Me.lblFooterDisclaimer3.Style = "font-size: 8.25pt; text-align: center"
        Me.lblFooterDisclaimer3.Text = "Reference Example Co Terms and Conditions."
        Me.lblFooterDisclaimer3.Top = 0.25!
        Me.lblFooterDisclaimer3.Width = 6.125!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.1875!
        Me.ReportInfo2.Left = 7.625!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.0!
        Me.ReportInfo2.Width = 1.5!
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
        'ghSalesOrder
        '
        Me.ghSalesOrder.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblBillTo, Me.lneBillTo, Me.txtBillToCompany, Me.txtBillToAddress, Me.txtBillToCity, Me.txtBillToRegion, Me.txtBillToPostalCode, Me.txtSalesPerson, Me.lblSalesPerson, Me.lblShipTo, Me.lneShipTo, Me.txtShipToCompany, Me.txtShipToAddress, Me.txtShipToCity, Me.txtShipToRegion, Me.txtShipToPostalCode, Me.lblShippedVia, Me.txtShipper, Me.lblProductNumber, Me.lblModelCode, Me.lblQty, Me.lblUnitPrice, Me.lblExtension, Me.lblTotal, Me.txtMultiplier, Me.lblMultiplier, Me.Label14, Me.txtSpecialInstructions, Me.Line4, Me.Label8})
        Me.ghSalesOrder.Height = 1.5625!
        Me.ghSalesOrder.Name = "ghSalesOrder"
        '
        'lblBillTo
        '
        Me.lblBillTo.Height = 0.1875!
        Me.lblBillTo.HyperLink = Nothing
        Me.lblBillTo.Left = 0.0!
        Me.lblBillTo.Name = "lblBillTo"
        Me.lblBillTo.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-weight: bold"
        Me.lblBillTo.Text = "Bill To"
        Me.lblBillTo.Top = 0.0!
        Me.lblBillTo.Width = 1.0!
        '
        'lneBillTo
        '
        Me.lneBillTo.Height = 0.0!
        Me.lneBillTo.Left = 0.0!
        Me.lneBillTo.LineWeight = 2.0!
        Me.lneBillTo.Name = "lneBillTo"
        Me.lneBillTo.Top = 0.1875!
        Me.lneBillTo.Width = 3.0!
        Me.lneBillTo.X1 = 0.0!
        Me.lneBillTo.X2 = 3.0!
        Me.lneBillTo.Y1 = 0.1875!
        Me.lneBillTo.Y2 = 0.1875!
        '
        'txtBillToCompany
        '
        Me.txtBillToCompany.CanGrow = False
        Me.txtBillToCompany.DataField = "Customers.CompanyName"
        Me.txtBillToCompany.Height = 0.1875!
        Me.txtBillToCompany.Left = 0.0!
        Me.txtBillToCompany.Name = "txtBillToCompany"
        Me.txtBillToCompany.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtBillToCompany.Text = "BillToCompany"
        Me.txtBillToCompany.Top = 0.25!
        Me.txtBillToCompany.Width = 3.0!
        '
        'txtBillToAddress
        '
        Me.txtBillToAddress.DataField = "Address"
        Me.txtBillToAddress.Height = 0.1875!
        Me.txtBillToAddress.Left = 0.0!
        Me.txtBillToAddress.Name = "txtBillToAddress"
        Me.txtBillToAddress.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtBillToAddress.Text = "BillToAddress"
        Me.txtBillToAddress.Top = 0.4375!
        Me.txtBillToAddress.Width = 3.0!
        '
        'txtBillToCity
        '
        Me.txtBillToCity.CanGrow = False
        Me.txtBillToCity.DataField = "City"
        Me.txtBillToCity.Height = 0.1875!
        Me.txtBillToCity.Left = 0.0!
        Me.txtBillToCity.Name = "txtBillToCity"
        Me.txtBillToCity.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtBillToCity.Text = "BillToCity"
        Me.txtBillToCity.Top = 0.625!
        Me.txtBillToCity.Width = 1.375!
        '
        'txtBillToRegion
        '
        Me.txtBillToRegion.CanGrow = False
        Me.txtBillToRegion.DataField = "Region"
        Me.txtBillToRegion.Height = 0.1875!
        Me.txtBillToRegion.Left = 1.4375!
        Me.txtBillToRegion.Name = "txtBillToRegion"
        Me.txtBillToRegion.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtBillToRegion.Text = "BillToRegion"
        Me.txtBillToRegion.Top = 0.625!
        Me.txtBillToRegion.Width = 1.5625!
        '
        'txtBillToPostalCode
        '
        Me.txtBillToPostalCode.CanGrow = False
        Me.txtBillToPostalCode.DataField = "PostalCode"
        Me.txtBillToPostalCode.Height = 0.1875!
        Me.txtBillToPostalCode.Left = 0.0!
        Me.txtBillToPostalCode.Name = "txtBillToPostalCode"
        Me.txtBillToPostalCode.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtBillToPostalCode.Text = "BillToPostalCode"
        Me.txtBillToPostalCode.Top = 0.8125!
        Me.txtBillToPostalCode.Width = 1.375!
        '
        'txtSalesPerson
        '
        Me.txtSalesPerson.CanGrow = False
        Me.txtSalesPerson.DataField = "Salesperson"
        Me.txtSalesPerson.Height = 0.1875!
        Me.txtSalesPerson.Left = 1.0!
        Me.txtSalesPerson.Name = "txtSalesPerson"
        Me.txtSalesPerson.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtSalesPerson.Text = "SalesPerson"
        Me.txtSalesPerson.Top = 1.125!
        Me.txtSalesPerson.Width = 2.0!
        '
        'lblSalesPerson
        '
        Me.lblSalesPerson.Height = 0.1875!
        Me.lblSalesPerson.HyperLink = Nothing
        Me.lblSalesPerson.Left = 0.0!
        Me.lblSalesPerson.Name = "lblSalesPerson"
        Me.lblSalesPerson.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblSalesPerson.Text = "Sales Person:"
        Me.lblSalesPerson.Top = 1.125!
        Me.lblSalesPerson.Width = 0.9375!
        '
        'lblShipTo
        '
        Me.lblShipTo.Height = 0.1875!
        Me.lblShipTo.HyperLink = Nothing
        Me.lblShipTo.Left = 3.125!
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-weight: bold"
        Me.lblShipTo.Text = "Ship To"
        Me.lblShipTo.Top = 0.0!
        Me.lblShipTo.Width = 1.0!
        '
        'lneShipTo
        '
        Me.lneShipTo.Height = 0.0!
        Me.lneShipTo.Left = 3.125!
        Me.lneShipTo.LineWeight = 2.0!
        Me.lneShipTo.Name = "lneShipTo"
        Me.lneShipTo.Top = 0.1875!
        Me.lneShipTo.Width = 3.0!
        Me.lneShipTo.X1 = 6.125!
        Me.lneShipTo.X2 = 3.125!
        Me.lneShipTo.Y1 = 0.1875!
        Me.lneShipTo.Y2 = 0.1875!
        '
        'txtShipToCompany
        '
        Me.txtShipToCompany.CanGrow = False
        Me.txtShipToCompany.DataField = "ShipName"
        Me.txtShipToCompany.Height = 0.1875!
        Me.txtShipToCompany.Left = 3.125!
        Me.txtShipToCompany.Name = "txtShipToCompany"
        Me.txtShipToCompany.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipToCompany.Text = "ShipToCompany"
        Me.txtShipToCompany.Top = 0.25!
        Me.txtShipToCompany.Width = 3.0!
        '
        'txtShipToAddress
        '
        Me.txtShipToAddress.DataField = "ShipAddress"
        Me.txtShipToAddress.Height = 0.1875!
        Me.txtShipToAddress.Left = 3.125!
        Me.txtShipToAddress.Name = "txtShipToAddress"
        Me.txtShipToAddress.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipToAddress.Text = "ShipToAddress"
        Me.txtShipToAddress.Top = 0.4375!
        Me.txtShipToAddress.Width = 3.0!
        '
        'txtShipToCity
        '
        Me.txtShipToCity.CanGrow = False
        Me.txtShipToCity.DataField = "ShipCity"
        Me.txtShipToCity.Height = 0.1875!
        Me.txtShipToCity.Left = 3.125!
        Me.txtShipToCity.Name = "txtShipToCity"
        Me.txtShipToCity.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipToCity.Text = "ShipToCity"
        Me.txtShipToCity.Top = 0.625!
        Me.txtShipToCity.Width = 1.375!
        '
        'txtShipToRegion
        '
        Me.txtShipToRegion.CanGrow = False
        Me.txtShipToRegion.DataField = "ShipRegion"
        Me.txtShipToRegion.Height = 0.1875!
        Me.txtShipToRegion.Left = 4.5625!
        Me.txtShipToRegion.Name = "txtShipToRegion"
        Me.txtShipToRegion.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipToRegion.Text = "ShipToRegion"
        Me.txtShipToRegion.Top = 0.625!
        Me.txtShipToRegion.Width = 1.5625!
        '
        'txtShipToPostalCode
        '
        Me.txtShipToPostalCode.CanGrow = False
        Me.txtShipToPostalCode.DataField = "ShipPostalCode"
        Me.txtShipToPostalCode.Height = 0.1875!
        Me.txtShipToPostalCode.Left = 3.125!
        Me.txtShipToPostalCode.Name = "txtShipToPostalCode"
        Me.txtShipToPostalCode.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipToPostalCode.Text = "ShipToPostalCode"
        Me.txtShipToPostalCode.Top = 0.8125!
        Me.txtShipToPostalCode.Width = 1.375!
        '
        'lblShippedVia
        '
        Me.lblShippedVia.Height = 0.1875!
        Me.lblShippedVia.HyperLink = Nothing
        Me.lblShippedVia.Left = 3.125!
        Me.lblShippedVia.Name = "lblShippedVia"
        Me.lblShippedVia.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblShippedVia.Text = "Shipped Via:"
        Me.lblShippedVia.Top = 1.125!
        Me.lblShippedVia.Width = 0.75!
        '
        'txtShipper
        '
        Me.txtShipper.CanGrow = False
        Me.txtShipper.DataField = "Shippers.CompanyName"
        Me.txtShipper.Height = 0.1875!
        Me.txtShipper.Left = 3.9375!
        Me.txtShipper.Name = "txtShipper"
        Me.txtShipper.Style = "background-color: Transparent; font-size: 8.5pt"
        Me.txtShipper.Text = "Shipper"
        Me.txtShipper.Top = 1.125!
        Me.txtShipper.Width = 2.1875!
        '
        'lblProductNumber
        '
        Me.lblProductNumber.Height = 0.1875!
        Me.lblProductNumber.HyperLink = Nothing
        Me.lblProductNumber.Left = 0.0!
        Me.lblProductNumber.Name = "lblProductNumber"
        Me.lblProductNumber.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblProductNumber.Text = "Product Number"
        Me.lblProductNumber.Top = 1.375!
        Me.lblProductNumber.Width = 1.3125!
        '
        'lblModelCode
        '
        Me.lblModelCode.Height = 0.1875!
        Me.lblModelCode.HyperLink = Nothing
        Me.lblModelCode.Left = 1.375!
        Me.lblModelCode.Name = "lblModelCode"
        Me.lblModelCode.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblModelCode.Text = "Description"
        Me.lblModelCode.Top = 1.375!
        Me.lblModelCode.Width = 3.375!
        '
        'lblQty
        '
        Me.lblQty.Height = 0.1875!
        Me.lblQty.HyperLink = Nothing
        Me.lblQty.Left = 4.8125!
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblQty.Text = "Qty"
        Me.lblQty.Top = 1.375!
        Me.lblQty.Width = 0.4375!
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.Height = 0.1875!
        Me.lblUnitPrice.HyperLink = Nothing
        Me.lblUnitPrice.Left = 7.1875!
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblUnitPrice.Text = "Unit List"
        Me.lblUnitPrice.Top = 1.375!
        Me.lblUnitPrice.Width = 0.875!
        '
        'lblExtension
        '
        Me.lblExtension.Height = 0.1875!
        Me.lblExtension.HyperLink = Nothing
        Me.lblExtension.Left = 6.25!
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblExtension.Text = "Total NET"
        Me.lblExtension.Top = 1.375!
        Me.lblExtension.Width = 0.875!
        '
        'lblTotal
        '
        Me.lblTotal.Height = 0.1875!
        Me.lblTotal.HyperLink = Nothing
        Me.lblTotal.Left = 5.3125!
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.lblTotal.Text = "Unit NET"
        Me.lblTotal.Top = 1.375!
        Me.lblTotal.Width = 0.875!
        '
        'txtMultiplier
        '
        Me.txtMultiplier.CanGrow = False
        Me.txtMultiplier.DataField = "Shippers.CompanyName"
        Me.txtMultiplier.Height = 0.1875!
        Me.txtMultiplier.Left = 8.136001!
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Style = "background-color: Transparent; font-size: 8.5pt; font-weight: bold; ddo-char-set:" &
    " 1"
        Me.txtMultiplier.Text = "Multiplier"
        Me.txtMultiplier.Top = 1.124!
        Me.txtMultiplier.Width = 0.75!
        '
        'lblMultiplier
        '
        Me.lblMultiplier.Height = 0.1875!
        Me.lblMultiplier.HyperLink = Nothing
        Me.lblMultiplier.Left = 6.052001!
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.lblMultiplier.Text = "Multiplier:"
        Me.lblMultiplier.Top = 1.125!
        Me.lblMultiplier.Width = 1.979!
        '
        'Label14
        '
        Me.Label14.Height = 0.1875!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 8.125!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-size: 8.5pt; font-wei" &
    "ght: bold; text-align: center"
        Me.Label14.Text = "Total List"
        Me.Label14.Top = 1.375!
        Me.Label14.Width = 0.875!
        '
        'txtSpecialInstructions
        '
        Me.txtSpecialInstructions.Height = 0.875!
        Me.txtSpecialInstructions.Left = 6.3125!
        Me.txtSpecialInstructions.Name = "txtSpecialInstructions"
        Me.txtSpecialInstructions.Text = "txtSpecialInstructions"
        Me.txtSpecialInstructions.Top = 0.1875!
        Me.txtSpecialInstructions.Width = 2.5625!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 6.3125!
        Me.Line4.LineWeight = 2.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.1875!
        Me.Line4.Width = 2.5625!
        Me.Line4.X1 = 8.875!
        Me.Line4.X2 = 6.3125!
        Me.Line4.Y1 = 0.1875!
        Me.Line4.Y2 = 0.1875!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.3125!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "background-color: rgb(0,0,0); color: rgb(255,255,255); font-weight: bold"
        Me.Label8.Text = "Special Instructions"
        Me.Label8.Top = 0.0!
        Me.Label8.Width = 1.4375!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtNetTotal, Me.lblTotals, Me.Line1, Me.Line2, Me.txtItemTotal, Me.lblFreightRate, Me.lblFreightAdd, Me.Label17, Me.txtGrandTotal, Me.txtFreightAdd, Me.txtparmFreightRate, Me.Line3, Me.txtItemTotal2, Me.Label18, Me.lblX, Me.Label20, Me.Label1})
        Me.GroupFooter1.Height = 1.15625!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'txtNetTotal
        '
        Me.txtNetTotal.Height = 0.2!
        Me.txtNetTotal.Left = 6.125!
        Me.txtNetTotal.Name = "txtNetTotal"
        Me.txtNetTotal.OutputFormat = resources.GetString("txtNetTotal.OutputFormat")
        Me.txtNetTotal.Style = "font-size: 9.75pt; font-weight: bold; text-align: right"
        Me.txtNetTotal.SummaryFunc = GrapeCity.ActiveReports.SectionReportModel.SummaryFunc.Avg
        Me.txtNetTotal.Text = "Item Net Total"
        Me.txtNetTotal.Top = 0.0!
        Me.txtNetTotal.Width = 1.0!
        '
        'lblTotals
        '
        Me.lblTotals.Height = 0.1875!
        Me.lblTotals.HyperLink = Nothing
        Me.lblTotals.Left = 4.375!
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Style = "font-size: 9.75pt; font-weight: bold; text-align: right"
        Me.lblTotals.Text = "Totals:"
        Me.lblTotals.Top = 0.0!
        Me.lblTotals.Width = 1.6875!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 6.1875!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.0!
        Me.Line1.Width = 0.9375!
        Me.Line1.X1 = 6.1875!
        Me.Line1.X2 = 7.125!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 8.0625!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 0.9375!
        Me.Line2.X1 = 8.0625!
        Me.Line2.X2 = 9.0!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'txtItemTotal
        '
        Me.txtItemTotal.DataField = "ItemList"
        Me.txtItemTotal.Height = 0.2!
        Me.txtItemTotal.Left = 7.947001!
        Me.txtItemTotal.Name = "txtItemTotal"
        Me.txtItemTotal.OutputFormat = resources.GetString("txtItemTotal.OutputFormat")
        Me.txtItemTotal.Style = "font-size: 9.75pt; font-weight: bold; text-align: right"
        Me.txtItemTotal.SummaryGroup = "ghSalesOrder"
        Me.txtItemTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtItemTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtItemTotal.Text = "Item Total"
        Me.txtItemTotal.Top = 0.0!
        Me.txtItemTotal.Width = 1.052999!
        '
        'lblFreightRate
        '
        Me.lblFreightRate.Height = 0.1875!
        Me.lblFreightRate.HyperLink = Nothing
        Me.lblFreightRate.Left = 3.24!
        Me.lblFreightRate.Name = "lblFreightRate"
        Me.lblFreightRate.Style = "font-size: 9.75pt; font-weight: normal; text-align: center"
        Me.lblFreightRate.Text = "Flat Freight Rate"
        Me.lblFreightRate.Top = 0.25!
        Me.lblFreightRate.Width = 1.437!
        '
        'lblFreightAdd
        '
        Me.lblFreightAdd.Height = 0.1875!
        Me.lblFreightAdd.HyperLink = Nothing
        Me.lblFreightAdd.Left = 6.25!
        Me.lblFreightAdd.Name = "lblFreightAdd"
        Me.lblFreightAdd.Style = "font-size: 9.75pt; font-weight: normal; text-align: right"
        Me.lblFreightAdd.Text = "Freight Add:"
        Me.lblFreightAdd.Top = 0.25!
        Me.lblFreightAdd.Width = 0.875!
        '
        'Label17
        '
        Me.Label17.Height = 0.1875!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 4.375!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 9.75pt; font-weight: bold; text-align: right"
        Me.Label17.Text = "Grand Total:"
        Me.Label17.Top = 0.6875!
        Me.Label17.Width = 1.6875!
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Height = 0.2!
        Me.txtGrandTotal.Left = 6.125!
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.OutputFormat = resources.GetString("txtGrandTotal.OutputFormat")
        Me.txtGrandTotal.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotal.SummaryFunc = GrapeCity.ActiveReports.SectionReportModel.SummaryFunc.Avg
        Me.txtGrandTotal.Text = "Grand Total"
        Me.txtGrandTotal.Top = 0.6875!
        Me.txtGrandTotal.Width = 1.0!
        '
        'txtFreightAdd
        '
        Me.txtFreightAdd.Height = 0.2!
        Me.txtFreightAdd.Left = 6.125!
        Me.txtFreightAdd.Name = "txtFreightAdd"
        Me.txtFreightAdd.OutputFormat = resources.GetString("txtFreightAdd.OutputFormat")
        Me.txtFreightAdd.Style = "font-family: Arial; font-size: 9.75pt; font-weight: bold; text-align: right; ddo-" &
    "char-set: 1"
        Me.txtFreightAdd.Text = "txtFreightAdd"
        Me.txtFreightAdd.Top = 0.4375!
        Me.txtFreightAdd.Width = 1.0!
        '
        'txtparmFreightRate
        '
        Me.txtparmFreightRate.Height = 0.1875!
        Me.txtparmFreightRate.Left = 3.375!
        Me.txtparmFreightRate.Name = "txtparmFreightRate"
        Me.txtparmFreightRate.OutputFormat = resources.GetString("txtparmFreightRate.OutputFormat")
        Me.txtparmFreightRate.Style = "font-family: Arial; font-size: 9.75pt; font-weight: bold; text-align: center; ddo" &
    "-char-set: 1"
        Me.txtparmFreightRate.Text = "txtparmFreightRate"
        Me.txtparmFreightRate.Top = 0.4375!
        Me.txtparmFreightRate.Width = 1.125!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 6.1875!
        Me.Line3.LineWeight = 2.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.6875!
        Me.Line3.Width = 0.9375!
        Me.Line3.X1 = 6.1875!
        Me.Line3.X2 = 7.125!
        Me.Line3.Y1 = 0.6875!
        Me.Line3.Y2 = 0.6875!
        '
        'txtItemTotal2
        '
        Me.txtItemTotal2.DataField = "ItemList"
        Me.txtItemTotal2.Height = 0.1875!
        Me.txtItemTotal2.Left = 4.75!
        Me.txtItemTotal2.Name = "txtItemTotal2"
        Me.txtItemTotal2.OutputFormat = resources.GetString("txtItemTotal2.OutputFormat")
        Me.txtItemTotal2.Style = "font-family: Arial; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-" &
    "char-set: 1"
        Me.txtItemTotal2.SummaryGroup = "ghSalesOrder"
        Me.txtItemTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtItemTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtItemTotal2.Text = "Item Total"
        Me.txtItemTotal2.Top = 0.4375!
        Me.txtItemTotal2.Width = 1.125!
        '
        'Label18
        '
        Me.Label18.Height = 0.1875!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 4.75!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 9.75pt; font-weight: normal; text-align: center"
        Me.Label18.Text = "Total List"
        Me.Label18.Top = 0.25!
        Me.Label18.Width = 1.125!
        '
        'lblX
        '
        Me.lblX.Height = 0.1875!
        Me.lblX.HyperLink = Nothing
        Me.lblX.Left = 4.5!
        Me.lblX.Name = "lblX"
        Me.lblX.Style = "font-size: 12pt; font-weight: bold; text-align: right"
        Me.lblX.Text = "X"
        Me.lblX.Top = 0.4375!
        Me.lblX.Width = 0.1875!
        '
        'Label20
        '
        Me.Label20.Height = 0.1875!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 5.9375!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 12pt; font-weight: bold; text-align: right"
        Me.Label20.Text = "="
        Me.Label20.Top = 0.4375!
        Me.Label20.Width = 0.1875!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.562!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: center"
        Me.Label1.Text = "Note that quick ship programs are subject to change without advance notice.  Refer" &
    " to website for current product lead times and quick ship availability."
        Me.Label1.Top = 0.9220001!
        Me.Label1.Width = 8.011!
        '
        'cUnitPrice
        '
        Me.cUnitPrice.DefaultValue = Nothing
        Me.cUnitPrice.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.cUnitPrice.Formula = "(ItemList / Quantity)"
        Me.cUnitPrice.Name = "cUnitPrice"
        Me.cUnitPrice.Tag = Nothing
        '
        'cUnitNet
        '
        Me.cUnitNet.DefaultValue = Nothing
        Me.cUnitNet.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.cUnitNet.Formula = "ItemNet / Quantity"
        Me.cUnitNet.Name = "cUnitNet"
        Me.cUnitNet.Tag = Nothing
        '
        'rptSalesOrder
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.cUnitPrice)
        Me.CalculatedFields.Add(Me.cUnitNet)
        Me.DataMember = "LineItems"
        Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.9!
        Me.PageSettings.Margins.Right = 0.9!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 9.3125!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.ghSalesOrder)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOrderID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOrderDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivision, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoCityState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEmailInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFAXNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWebSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUpperRightVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTag1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModelCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalNet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcUnitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLineItemID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLowerLeftVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFooterDisclaimer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBillTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillToCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillToAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillToCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillToRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillToPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalesPerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSalesPerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblShippedVia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProductNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblModelCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExtension, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecialInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNetTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFreightRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFreightAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFreightAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtparmFreightRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents picBanner As GrapeCity.ActiveReports.SectionReportModel.Picture
    Friend WithEvents txtTag1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtModelCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
    Friend WithEvents BindingSource1 As BindingSource
    Private WithEvents lblOrderID As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtOrderID As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblOrderDate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtOrderDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents LineItemsTableAdapter As Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Friend WithEvents lblFooterDisclaimer1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFooterDisclaimer2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblDivision As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ghSalesOrder As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents lblCoAddress As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblCoCityState As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFAX As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFAXNumber As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblWebSite As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblBillTo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lneBillTo As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtBillToCompany As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBillToAddress As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBillToCity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBillToRegion As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBillToPostalCode As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSalesPerson As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblSalesPerson As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblShipTo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lneShipTo As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtShipToCompany As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShipToAddress As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShipToCity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShipToRegion As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShipToPostalCode As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblShippedVia As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtShipper As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblProductNumber As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblModelCode As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblUnitPrice As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblExtension As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblTotal As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtUnitNet As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtTotalNet1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents cUnitPrice As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtcUnitPrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtNetTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblTotals As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents lblLowerLeftVersion As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents txtMultiplier As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblMultiplier As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFooterDisclaimer3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents cUnitNet As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtTotalPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtItemTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblFreightRate As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFreightAdd As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtGrandTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtFreightAdd As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtparmFreightRate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtItemTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblX As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblEmailInstructions As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ctlSubReport As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents txtLineItemID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtSpecialInstructions As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtUnitPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents lblFilename As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtUpperRightVersion As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblCoName As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailCrossplot
  Inherits GrapeCity.ActiveReports.SectionReport

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'Required by the ActiveReports Designer
  Private components As System.ComponentModel.IContainer

  Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDetailCrossplot))
    Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
    Me.txtCondT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtCondC1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtEvapT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtCondT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtCondC2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtEvapT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtEvapC1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtEvapC2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtbpAdjTemp = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtbpTemp = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.lblCkt1V1 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblCkt1V2 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblEHTotalKWV2 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblEHTotalKWV1 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.pictChart = New GrapeCity.ActiveReports.SectionReportModel.Picture
    Me.txtbpAdjCap = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtbpCap = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.txtLineLoss = New GrapeCity.ActiveReports.SectionReportModel.TextBox
    Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet
    Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Me.lbCrossPlotlData = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblHDRCondenser = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblVoltage = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblFLA = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblHDREvaporator = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.lblHDRBalance = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Me.components = New System.ComponentModel.Container
    Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
    Me.LineItemPerformanceTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
    Me.ubUnitFLA11 = New GrapeCity.ActiveReports.Data.Field
    Me.ubUnitFLA12 = New GrapeCity.ActiveReports.Data.Field
    Me.ubUnitFLA21 = New GrapeCity.ActiveReports.Data.Field
    Me.ubUnitFLA22 = New GrapeCity.ActiveReports.Data.Field
    Me.ubKW1 = New GrapeCity.ActiveReports.Data.Field
    Me.ubEHFLA1 = New GrapeCity.ActiveReports.Data.Field
    Me.ubMCA1 = New GrapeCity.ActiveReports.Data.Field
    Me.ubMOPD1 = New GrapeCity.ActiveReports.Data.Field
    Me.ubKW2 = New GrapeCity.ActiveReports.Data.Field
    Me.ubEHFLA2 = New GrapeCity.ActiveReports.Data.Field
    Me.ubMCA2 = New GrapeCity.ActiveReports.Data.Field
    Me.ubMOPD2 = New GrapeCity.ActiveReports.Data.Field
    Me.ubEHTotalKWV1 = New GrapeCity.ActiveReports.Data.Field
    Me.ubEHTotalKWV2 = New GrapeCity.ActiveReports.Data.Field
    Me.ubEHStages = New GrapeCity.ActiveReports.Data.Field
    CType(Me.txtCondT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCondC1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtEvapT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCondT2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCondC2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtEvapT2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtEvapC1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtEvapC2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtbpAdjTemp, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtbpTemp, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblCkt1V1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblCkt1V2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblEHTotalKWV2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblEHTotalKWV1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pictChart, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtbpAdjCap, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtbpCap, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtLineLoss, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lbCrossPlotlData, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHDRCondenser, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblVoltage, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblFLA, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHDREvaporator, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHDRBalance, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail1
    '
    Me.Detail1.CanShrink = True
    Me.Detail1.ColumnSpacing = 0.0!
    Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCondT1, Me.txtCondC1, Me.txtEvapT1, Me.txtCondT2, Me.txtCondC2, Me.txtEvapT2, Me.txtEvapC1, Me.txtEvapC2, Me.txtbpAdjTemp, Me.txtbpTemp, Me.lblCkt1V1, Me.lblCkt1V2, Me.lblEHTotalKWV2, Me.lblEHTotalKWV1, Me.pictChart, Me.txtbpAdjCap, Me.txtbpCap, Me.txtLineLoss})
    Me.Detail1.Height = 4.979167!
    Me.Detail1.KeepTogether = True
    Me.Detail1.Name = "Detail1"
    '
    'txtCondT1
    '
    Me.txtCondT1.Border.BottomColor = System.Drawing.Color.Black
    Me.txtCondT1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT1.Border.LeftColor = System.Drawing.Color.Black
    Me.txtCondT1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT1.Border.RightColor = System.Drawing.Color.Black
    Me.txtCondT1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT1.Border.TopColor = System.Drawing.Color.Black
    Me.txtCondT1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT1.DataField = "MotorFLA1"
    Me.txtCondT1.Height = 0.1875!
    Me.txtCondT1.Left = 1.25!
    Me.txtCondT1.Name = "txtCondT1"
    Me.txtCondT1.OutputFormat = resources.GetString("txtCondT1.OutputFormat")
    Me.txtCondT1.Style = "text-align: right; "
    Me.txtCondT1.Text = "txtCondT1"
    Me.txtCondT1.Top = 0.0!
    Me.txtCondT1.Width = 0.75!
    '
    'txtCondC1
    '
    Me.txtCondC1.Border.BottomColor = System.Drawing.Color.Black
    Me.txtCondC1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC1.Border.LeftColor = System.Drawing.Color.Black
    Me.txtCondC1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC1.Border.RightColor = System.Drawing.Color.Black
    Me.txtCondC1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC1.Border.TopColor = System.Drawing.Color.Black
    Me.txtCondC1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC1.DataField = "KW1"
    Me.txtCondC1.Height = 0.1875!
    Me.txtCondC1.Left = 2.0625!
    Me.txtCondC1.Name = "txtCondC1"
    Me.txtCondC1.Style = "text-align: right; "
    Me.txtCondC1.Text = "txtCondC1"
    Me.txtCondC1.Top = 0.0!
    Me.txtCondC1.Width = 0.75!
    '
    'txtEvapT1
    '
    Me.txtEvapT1.Border.BottomColor = System.Drawing.Color.Black
    Me.txtEvapT1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT1.Border.LeftColor = System.Drawing.Color.Black
    Me.txtEvapT1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT1.Border.RightColor = System.Drawing.Color.Black
    Me.txtEvapT1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT1.Border.TopColor = System.Drawing.Color.Black
    Me.txtEvapT1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT1.DataField = "EHFLA1"
    Me.txtEvapT1.Height = 0.1875!
    Me.txtEvapT1.Left = 3.4375!
    Me.txtEvapT1.Name = "txtEvapT1"
    Me.txtEvapT1.OutputFormat = resources.GetString("txtEvapT1.OutputFormat")
    Me.txtEvapT1.Style = "text-align: right; "
    Me.txtEvapT1.Text = "txtEvapT1"
    Me.txtEvapT1.Top = 0.0!
    Me.txtEvapT1.Width = 0.75!
    '
    'txtCondT2
    '
    Me.txtCondT2.Border.BottomColor = System.Drawing.Color.Black
    Me.txtCondT2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT2.Border.LeftColor = System.Drawing.Color.Black
    Me.txtCondT2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT2.Border.RightColor = System.Drawing.Color.Black
    Me.txtCondT2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT2.Border.TopColor = System.Drawing.Color.Black
    Me.txtCondT2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondT2.DataField = "MotorFLA2"
    Me.txtCondT2.Height = 0.1875!
    Me.txtCondT2.Left = 1.25!
    Me.txtCondT2.Name = "txtCondT2"
    Me.txtCondT2.OutputFormat = resources.GetString("txtCondT2.OutputFormat")
    Me.txtCondT2.Style = "text-align: right; "
    Me.txtCondT2.Text = "txtCondT2"
    Me.txtCondT2.Top = 0.1875!
    Me.txtCondT2.Width = 0.75!
    '
    'txtCondC2
    '
    Me.txtCondC2.Border.BottomColor = System.Drawing.Color.Black
    Me.txtCondC2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC2.Border.LeftColor = System.Drawing.Color.Black
    Me.txtCondC2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC2.Border.RightColor = System.Drawing.Color.Black
    Me.txtCondC2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC2.Border.TopColor = System.Drawing.Color.Black
    Me.txtCondC2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtCondC2.DataField = "KW2"
    Me.txtCondC2.Height = 0.1875!
    Me.txtCondC2.Left = 2.0625!
    Me.txtCondC2.Name = "txtCondC2"
    Me.txtCondC2.Style = "text-align: right; "
    Me.txtCondC2.Text = "txtCondC2"
    Me.txtCondC2.Top = 0.1875!
    Me.txtCondC2.Width = 0.75!
    '
    'txtEvapT2
    '
    Me.txtEvapT2.Border.BottomColor = System.Drawing.Color.Black
    Me.txtEvapT2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT2.Border.LeftColor = System.Drawing.Color.Black
    Me.txtEvapT2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT2.Border.RightColor = System.Drawing.Color.Black
    Me.txtEvapT2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT2.Border.TopColor = System.Drawing.Color.Black
    Me.txtEvapT2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapT2.Height = 0.1875!
    Me.txtEvapT2.Left = 3.4375!
    Me.txtEvapT2.Name = "txtEvapT2"
    Me.txtEvapT2.OutputFormat = resources.GetString("txtEvapT2.OutputFormat")
    Me.txtEvapT2.Style = "text-align: right; "
    Me.txtEvapT2.Text = "txtEvapT2"
    Me.txtEvapT2.Top = 0.1875!
    Me.txtEvapT2.Width = 0.75!
    '
    'txtEvapC1
    '
    Me.txtEvapC1.Border.BottomColor = System.Drawing.Color.Black
    Me.txtEvapC1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC1.Border.LeftColor = System.Drawing.Color.Black
    Me.txtEvapC1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC1.Border.RightColor = System.Drawing.Color.Black
    Me.txtEvapC1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC1.Border.TopColor = System.Drawing.Color.Black
    Me.txtEvapC1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC1.Height = 0.1875!
    Me.txtEvapC1.Left = 4.3125!
    Me.txtEvapC1.Name = "txtEvapC1"
    Me.txtEvapC1.OutputFormat = resources.GetString("txtEvapC1.OutputFormat")
    Me.txtEvapC1.Style = "text-align: right; white-space: inherit; "
    Me.txtEvapC1.Text = "txtEvapC1"
    Me.txtEvapC1.Top = 0.0!
    Me.txtEvapC1.Width = 0.75!
    '
    'txtEvapC2
    '
    Me.txtEvapC2.Border.BottomColor = System.Drawing.Color.Black
    Me.txtEvapC2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC2.Border.LeftColor = System.Drawing.Color.Black
    Me.txtEvapC2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC2.Border.RightColor = System.Drawing.Color.Black
    Me.txtEvapC2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC2.Border.TopColor = System.Drawing.Color.Black
    Me.txtEvapC2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtEvapC2.Height = 0.1875!
    Me.txtEvapC2.Left = 4.3125!
    Me.txtEvapC2.Name = "txtEvapC2"
    Me.txtEvapC2.OutputFormat = resources.GetString("txtEvapC2.OutputFormat")
    Me.txtEvapC2.Style = "text-align: right; white-space: inherit; "
    Me.txtEvapC2.Text = "txtEvapC2"
    Me.txtEvapC2.Top = 0.1875!
    Me.txtEvapC2.Width = 0.75!
    '
    'txtbpAdjTemp
    '
    Me.txtbpAdjTemp.Border.BottomColor = System.Drawing.Color.Black
    Me.txtbpAdjTemp.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjTemp.Border.LeftColor = System.Drawing.Color.Black
    Me.txtbpAdjTemp.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjTemp.Border.RightColor = System.Drawing.Color.Black
    Me.txtbpAdjTemp.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjTemp.Border.TopColor = System.Drawing.Color.Black
    Me.txtbpAdjTemp.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjTemp.Height = 0.1875!
    Me.txtbpAdjTemp.Left = 6.5!
    Me.txtbpAdjTemp.Name = "txtbpAdjTemp"
    Me.txtbpAdjTemp.Style = "text-align: right; "
    Me.txtbpAdjTemp.Text = "txtbpAdjTemp "
    Me.txtbpAdjTemp.Top = 0.0!
    Me.txtbpAdjTemp.Width = 0.75!
    '
    'txtbpTemp
    '
    Me.txtbpTemp.Border.BottomColor = System.Drawing.Color.Black
    Me.txtbpTemp.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpTemp.Border.LeftColor = System.Drawing.Color.Black
    Me.txtbpTemp.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpTemp.Border.RightColor = System.Drawing.Color.Black
    Me.txtbpTemp.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpTemp.Border.TopColor = System.Drawing.Color.Black
    Me.txtbpTemp.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpTemp.Height = 0.1875!
    Me.txtbpTemp.Left = 6.5!
    Me.txtbpTemp.Name = "txtbpTemp"
    Me.txtbpTemp.Style = "text-align: right; "
    Me.txtbpTemp.Text = "txtbpTemp"
    Me.txtbpTemp.Top = 0.1875!
    Me.txtbpTemp.Width = 0.75!
    '
    'lblCkt1V1
    '
    Me.lblCkt1V1.Border.BottomColor = System.Drawing.Color.Black
    Me.lblCkt1V1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V1.Border.LeftColor = System.Drawing.Color.Black
    Me.lblCkt1V1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V1.Border.RightColor = System.Drawing.Color.Black
    Me.lblCkt1V1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V1.Border.TopColor = System.Drawing.Color.Black
    Me.lblCkt1V1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V1.Height = 0.1875!
    Me.lblCkt1V1.HyperLink = Nothing
    Me.lblCkt1V1.Left = 0.5625!
    Me.lblCkt1V1.Name = "lblCkt1V1"
    Me.lblCkt1V1.Style = "text-align: right; font-weight: bold; "
    Me.lblCkt1V1.Text = "Point #1"
    Me.lblCkt1V1.Top = 0.0!
    Me.lblCkt1V1.Width = 0.6875!
    '
    'lblCkt1V2
    '
    Me.lblCkt1V2.Border.BottomColor = System.Drawing.Color.Black
    Me.lblCkt1V2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V2.Border.LeftColor = System.Drawing.Color.Black
    Me.lblCkt1V2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V2.Border.RightColor = System.Drawing.Color.Black
    Me.lblCkt1V2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V2.Border.TopColor = System.Drawing.Color.Black
    Me.lblCkt1V2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblCkt1V2.Height = 0.1875!
    Me.lblCkt1V2.HyperLink = Nothing
    Me.lblCkt1V2.Left = 0.5625!
    Me.lblCkt1V2.Name = "lblCkt1V2"
    Me.lblCkt1V2.Style = "text-align: right; font-weight: bold; "
    Me.lblCkt1V2.Text = "Point #2"
    Me.lblCkt1V2.Top = 0.1875!
    Me.lblCkt1V2.Width = 0.6875!
    '
    'lblEHTotalKWV2
    '
    Me.lblEHTotalKWV2.Border.BottomColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV2.Border.LeftColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV2.Border.RightColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV2.Border.TopColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV2.Height = 0.1875!
    Me.lblEHTotalKWV2.HyperLink = Nothing
    Me.lblEHTotalKWV2.Left = 5.5!
    Me.lblEHTotalKWV2.Name = "lblEHTotalKWV2"
    Me.lblEHTotalKWV2.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 9.75pt; "
    Me.lblEHTotalKWV2.Text = "Unadjusted):"
    Me.lblEHTotalKWV2.Top = 0.1875!
    Me.lblEHTotalKWV2.Width = 0.9375!
    '
    'lblEHTotalKWV1
    '
    Me.lblEHTotalKWV1.Border.BottomColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV1.Border.LeftColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV1.Border.RightColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV1.Border.TopColor = System.Drawing.Color.Black
    Me.lblEHTotalKWV1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblEHTotalKWV1.Height = 0.1875!
    Me.lblEHTotalKWV1.HyperLink = Nothing
    Me.lblEHTotalKWV1.Left = 5.5!
    Me.lblEHTotalKWV1.Name = "lblEHTotalKWV1"
    Me.lblEHTotalKWV1.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 9.75pt; "
    Me.lblEHTotalKWV1.Text = "Adjusted:"
    Me.lblEHTotalKWV1.Top = 0.0!
    Me.lblEHTotalKWV1.Width = 0.9375!
    '
    'pictChart
    '
    Me.pictChart.Border.BottomColor = System.Drawing.Color.Black
    Me.pictChart.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.pictChart.Border.LeftColor = System.Drawing.Color.Black
    Me.pictChart.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.pictChart.Border.RightColor = System.Drawing.Color.Black
    Me.pictChart.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.pictChart.Border.TopColor = System.Drawing.Color.Black
    Me.pictChart.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.pictChart.Height = 4.3125!
    Me.pictChart.Image = Nothing
    Me.pictChart.ImageData = Nothing
    Me.pictChart.Left = 0.75!
    Me.pictChart.LineColor = System.Drawing.Color.Blue
    Me.pictChart.LineStyle = GrapeCity.ActiveReports.SectionReportModel.LineStyle.Solid
    Me.pictChart.LineWeight = 2.0!
    Me.pictChart.Name = "pictChart"
    Me.pictChart.Top = 0.5!
    Me.pictChart.Width = 7.625!
    '
    'txtbpAdjCap
    '
    Me.txtbpAdjCap.Border.BottomColor = System.Drawing.Color.Black
    Me.txtbpAdjCap.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjCap.Border.LeftColor = System.Drawing.Color.Black
    Me.txtbpAdjCap.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjCap.Border.RightColor = System.Drawing.Color.Black
    Me.txtbpAdjCap.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjCap.Border.TopColor = System.Drawing.Color.Black
    Me.txtbpAdjCap.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpAdjCap.Height = 0.1875!
    Me.txtbpAdjCap.Left = 7.3125!
    Me.txtbpAdjCap.Name = "txtbpAdjCap"
    Me.txtbpAdjCap.Style = "text-align: right; "
    Me.txtbpAdjCap.Text = "txtbpAdjCap"
    Me.txtbpAdjCap.Top = 0.0!
    Me.txtbpAdjCap.Width = 0.75!
    '
    'txtbpCap
    '
    Me.txtbpCap.Border.BottomColor = System.Drawing.Color.Black
    Me.txtbpCap.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpCap.Border.LeftColor = System.Drawing.Color.Black
    Me.txtbpCap.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpCap.Border.RightColor = System.Drawing.Color.Black
    Me.txtbpCap.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpCap.Border.TopColor = System.Drawing.Color.Black
    Me.txtbpCap.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtbpCap.Height = 0.1875!
    Me.txtbpCap.Left = 7.3125!
    Me.txtbpCap.Name = "txtbpCap"
    Me.txtbpCap.Style = "text-align: right; "
    Me.txtbpCap.Text = "txtbpCap"
    Me.txtbpCap.Top = 0.1875!
    Me.txtbpCap.Width = 0.75!
    '
    'txtLineLoss
    '
    Me.txtLineLoss.Border.BottomColor = System.Drawing.Color.Black
    Me.txtLineLoss.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtLineLoss.Border.LeftColor = System.Drawing.Color.Black
    Me.txtLineLoss.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtLineLoss.Border.RightColor = System.Drawing.Color.Black
    Me.txtLineLoss.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtLineLoss.Border.TopColor = System.Drawing.Color.Black
    Me.txtLineLoss.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.txtLineLoss.Height = 0.1875!
    Me.txtLineLoss.Left = 8.125!
    Me.txtLineLoss.Name = "txtLineLoss"
    Me.txtLineLoss.Style = "text-align: right; "
    Me.txtLineLoss.Text = "txtLineLoss"
    Me.txtLineLoss.Top = 0.0!
    Me.txtLineLoss.Width = 0.75!
    '
    'Unit_Configurator_SelectionsDataSet1
    '
    Me.Unit_Configurator_SelectionsDataSet1.DataSetName = "Unit_Configurator_SelectionsDataSet"
    Me.Unit_Configurator_SelectionsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'ghDetails
    '
    Me.ghDetails.BackColor = System.Drawing.Color.LightBlue
    Me.ghDetails.CanShrink = True
    Me.ghDetails.ColumnGroupKeepTogether = True
    Me.ghDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lbCrossPlotlData, Me.lblHDRCondenser, Me.lblVoltage, Me.lblFLA, Me.Label5, Me.lblHDREvaporator, Me.lblHDRBalance, Me.Label2, Me.Label1, Me.Label3, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10})
    Me.ghDetails.DataField = "LineItemID"
    Me.ghDetails.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
    Me.ghDetails.Height = 0.5625!
    Me.ghDetails.KeepTogether = True
    Me.ghDetails.Name = "ghDetails"
    '
    'lbCrossPlotlData
    '
    Me.lbCrossPlotlData.Border.BottomColor = System.Drawing.Color.Black
    Me.lbCrossPlotlData.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lbCrossPlotlData.Border.LeftColor = System.Drawing.Color.Black
    Me.lbCrossPlotlData.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lbCrossPlotlData.Border.RightColor = System.Drawing.Color.Black
    Me.lbCrossPlotlData.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lbCrossPlotlData.Border.TopColor = System.Drawing.Color.Black
    Me.lbCrossPlotlData.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lbCrossPlotlData.Height = 0.1875!
    Me.lbCrossPlotlData.HyperLink = Nothing
    Me.lbCrossPlotlData.Left = 0.0!
    Me.lbCrossPlotlData.Name = "lbCrossPlotlData"
    Me.lbCrossPlotlData.Style = "ddo-char-set: 0; text-align: left; font-weight: bold; font-size: 9.75pt; "
    Me.lbCrossPlotlData.Text = "Cross Plot Data"
    Me.lbCrossPlotlData.Top = 0.0!
    Me.lbCrossPlotlData.Width = 1.5!
    '
    'lblHDRCondenser
    '
    Me.lblHDRCondenser.Border.BottomColor = System.Drawing.Color.Black
    Me.lblHDRCondenser.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRCondenser.Border.LeftColor = System.Drawing.Color.Black
    Me.lblHDRCondenser.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRCondenser.Border.RightColor = System.Drawing.Color.Black
    Me.lblHDRCondenser.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRCondenser.Border.TopColor = System.Drawing.Color.Black
    Me.lblHDRCondenser.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRCondenser.Height = 0.1875!
    Me.lblHDRCondenser.HyperLink = Nothing
    Me.lblHDRCondenser.Left = 1.0!
    Me.lblHDRCondenser.Name = "lblHDRCondenser"
    Me.lblHDRCondenser.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.lblHDRCondenser.Text = "User-supplied Condenser Data"
    Me.lblHDRCondenser.Top = 0.0!
    Me.lblHDRCondenser.Width = 2.5!
    '
    'lblVoltage
    '
    Me.lblVoltage.Border.BottomColor = System.Drawing.Color.Black
    Me.lblVoltage.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblVoltage.Border.LeftColor = System.Drawing.Color.Black
    Me.lblVoltage.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblVoltage.Border.RightColor = System.Drawing.Color.Black
    Me.lblVoltage.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblVoltage.Border.TopColor = System.Drawing.Color.Black
    Me.lblVoltage.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblVoltage.Height = 0.375!
    Me.lblVoltage.HyperLink = Nothing
    Me.lblVoltage.Left = 1.25!
    Me.lblVoltage.Name = "lblVoltage"
    Me.lblVoltage.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.lblVoltage.Text = "Suction Temp (F)"
    Me.lblVoltage.Top = 0.1875!
    Me.lblVoltage.Width = 1.0625!
    '
    'lblFLA
    '
    Me.lblFLA.Border.BottomColor = System.Drawing.Color.Black
    Me.lblFLA.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblFLA.Border.LeftColor = System.Drawing.Color.Black
    Me.lblFLA.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblFLA.Border.RightColor = System.Drawing.Color.Black
    Me.lblFLA.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblFLA.Border.TopColor = System.Drawing.Color.Black
    Me.lblFLA.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblFLA.Height = 0.375!
    Me.lblFLA.HyperLink = Nothing
    Me.lblFLA.Left = 2.1875!
    Me.lblFLA.Name = "lblFLA"
    Me.lblFLA.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.lblFLA.Text = "Capacity (MBH)"
    Me.lblFLA.Top = 0.1875!
    Me.lblFLA.Width = 0.8125!
    '
    'Label5
    '
    Me.Label5.Border.BottomColor = System.Drawing.Color.Black
    Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label5.Border.LeftColor = System.Drawing.Color.Black
    Me.Label5.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label5.Border.RightColor = System.Drawing.Color.Black
    Me.Label5.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label5.Border.TopColor = System.Drawing.Color.Black
    Me.Label5.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label5.Height = 0.375!
    Me.Label5.HyperLink = Nothing
    Me.Label5.Left = 8.1875!
    Me.Label5.Name = "Label5"
    Me.Label5.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label5.Text = "Line Loss (F)"
    Me.Label5.Top = 0.1875!
    Me.Label5.Width = 0.6875!
    '
    'lblHDREvaporator
    '
    Me.lblHDREvaporator.Border.BottomColor = System.Drawing.Color.Black
    Me.lblHDREvaporator.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDREvaporator.Border.LeftColor = System.Drawing.Color.Black
    Me.lblHDREvaporator.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDREvaporator.Border.RightColor = System.Drawing.Color.Black
    Me.lblHDREvaporator.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDREvaporator.Border.TopColor = System.Drawing.Color.Black
    Me.lblHDREvaporator.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDREvaporator.Height = 0.1875!
    Me.lblHDREvaporator.HyperLink = Nothing
    Me.lblHDREvaporator.Left = 3.1875!
    Me.lblHDREvaporator.Name = "lblHDREvaporator"
    Me.lblHDREvaporator.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.lblHDREvaporator.Text = "Calculated Evaporator Data"
    Me.lblHDREvaporator.Top = 0.0!
    Me.lblHDREvaporator.Width = 2.3125!
    '
    'lblHDRBalance
    '
    Me.lblHDRBalance.Border.BottomColor = System.Drawing.Color.Black
    Me.lblHDRBalance.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRBalance.Border.LeftColor = System.Drawing.Color.Black
    Me.lblHDRBalance.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRBalance.Border.RightColor = System.Drawing.Color.Black
    Me.lblHDRBalance.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRBalance.Border.TopColor = System.Drawing.Color.Black
    Me.lblHDRBalance.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.lblHDRBalance.Height = 0.1875!
    Me.lblHDRBalance.HyperLink = Nothing
    Me.lblHDRBalance.Left = 6.6875!
    Me.lblHDRBalance.Name = "lblHDRBalance"
    Me.lblHDRBalance.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.lblHDRBalance.Text = "Balance Points"
    Me.lblHDRBalance.Top = 0.0!
    Me.lblHDRBalance.Width = 2.375!
    '
    'Label2
    '
    Me.Label2.Border.BottomColor = System.Drawing.Color.Black
    Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.LeftColor = System.Drawing.Color.Black
    Me.Label2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.RightColor = System.Drawing.Color.Black
    Me.Label2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.TopColor = System.Drawing.Color.Black
    Me.Label2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label2.Height = 0.375!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 4.4375!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label2.Text = "Capacity (MBH)"
    Me.Label2.Top = 0.1875!
    Me.Label2.Width = 0.875!
    '
    'Label1
    '
    Me.Label1.Border.BottomColor = System.Drawing.Color.Black
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.LeftColor = System.Drawing.Color.Black
    Me.Label1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.RightColor = System.Drawing.Color.Black
    Me.Label1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.TopColor = System.Drawing.Color.Black
    Me.Label1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label1.Height = 0.375!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 3.5625!
    Me.Label1.Name = "Label1"
    Me.Label1.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label1.Text = "Evap. Temp (F)"
    Me.Label1.Top = 0.1875!
    Me.Label1.Width = 0.9375!
    '
    'Label3
    '
    Me.Label3.Border.BottomColor = System.Drawing.Color.Black
    Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.LeftColor = System.Drawing.Color.Black
    Me.Label3.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.RightColor = System.Drawing.Color.Black
    Me.Label3.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.TopColor = System.Drawing.Color.Black
    Me.Label3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label3.Height = 0.375!
    Me.Label3.HyperLink = Nothing
    Me.Label3.Left = 7.25!
    Me.Label3.Name = "Label3"
    Me.Label3.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label3.Text = "Capacity (MBH)"
    Me.Label3.Top = 0.1875!
    Me.Label3.Width = 0.9375!
    '
    'Label6
    '
    Me.Label6.Border.BottomColor = System.Drawing.Color.Black
    Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label6.Border.LeftColor = System.Drawing.Color.Black
    Me.Label6.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label6.Border.RightColor = System.Drawing.Color.Black
    Me.Label6.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label6.Border.TopColor = System.Drawing.Color.Black
    Me.Label6.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label6.Height = 0.375!
    Me.Label6.HyperLink = Nothing
    Me.Label6.Left = 1.25!
    Me.Label6.Name = "Label6"
    Me.Label6.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label6.Text = "Suction Temp (F)"
    Me.Label6.Top = 0.1875!
    Me.Label6.Width = 1.0625!
    '
    'Label7
    '
    Me.Label7.Border.BottomColor = System.Drawing.Color.Black
    Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label7.Border.LeftColor = System.Drawing.Color.Black
    Me.Label7.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label7.Border.RightColor = System.Drawing.Color.Black
    Me.Label7.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label7.Border.TopColor = System.Drawing.Color.Black
    Me.Label7.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label7.Height = 0.375!
    Me.Label7.HyperLink = Nothing
    Me.Label7.Left = 2.1875!
    Me.Label7.Name = "Label7"
    Me.Label7.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label7.Text = "Capacity (MBH)"
    Me.Label7.Top = 0.1875!
    Me.Label7.Width = 0.8125!
    '
    'Label8
    '
    Me.Label8.Border.BottomColor = System.Drawing.Color.Black
    Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label8.Border.LeftColor = System.Drawing.Color.Black
    Me.Label8.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label8.Border.RightColor = System.Drawing.Color.Black
    Me.Label8.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label8.Border.TopColor = System.Drawing.Color.Black
    Me.Label8.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label8.Height = 0.375!
    Me.Label8.HyperLink = Nothing
    Me.Label8.Left = 3.5625!
    Me.Label8.Name = "Label8"
    Me.Label8.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label8.Text = "Evap. Temp (F)"
    Me.Label8.Top = 0.1875!
    Me.Label8.Width = 0.9375!
    '
    'Label9
    '
    Me.Label9.Border.BottomColor = System.Drawing.Color.Black
    Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label9.Border.LeftColor = System.Drawing.Color.Black
    Me.Label9.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label9.Border.RightColor = System.Drawing.Color.Black
    Me.Label9.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label9.Border.TopColor = System.Drawing.Color.Black
    Me.Label9.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label9.Height = 0.375!
    Me.Label9.HyperLink = Nothing
    Me.Label9.Left = 4.4375!
    Me.Label9.Name = "Label9"
    Me.Label9.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label9.Text = "Capacity (MBH)"
    Me.Label9.Top = 0.1875!
    Me.Label9.Width = 0.875!
    '
    'Label10
    '
    Me.Label10.Border.BottomColor = System.Drawing.Color.Black
    Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label10.Border.LeftColor = System.Drawing.Color.Black
    Me.Label10.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label10.Border.RightColor = System.Drawing.Color.Black
    Me.Label10.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label10.Border.TopColor = System.Drawing.Color.Black
    Me.Label10.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.None
    Me.Label10.Height = 0.4375!
    Me.Label10.HyperLink = Nothing
    Me.Label10.Left = 6.75!
    Me.Label10.Name = "Label10"
    Me.Label10.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; "
    Me.Label10.Text = "Temp (F)"
    Me.Label10.Top = 0.1875!
    Me.Label10.Width = 0.5!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Height = 1.885417!
    Me.GroupFooter1.Name = "GroupFooter1"
    Me.GroupFooter1.Visible = False
    '
    'BindingSource1
    '
    Me.BindingSource1.DataMember = "LineItemDetails"
    Me.BindingSource1.DataSource = Me.Unit_Configurator_SelectionsDataSet1
    '
    'LineItemPerformanceTableAdapter1
    '
    Me.LineItemPerformanceTableAdapter1.ClearBeforeFill = True
    '
    'ubUnitFLA11
    '
    Me.ubUnitFLA11.DefaultValue = Nothing
    Me.ubUnitFLA11.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubUnitFLA11.Formula = Nothing
    Me.ubUnitFLA11.Name = "ubUnitFLA11"
    Me.ubUnitFLA11.Tag = Nothing
    '
    'ubUnitFLA12
    '
    Me.ubUnitFLA12.DefaultValue = Nothing
    Me.ubUnitFLA12.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubUnitFLA12.Formula = Nothing
    Me.ubUnitFLA12.Name = "ubUnitFLA12"
    Me.ubUnitFLA12.Tag = Nothing
    '
    'ubUnitFLA21
    '
    Me.ubUnitFLA21.DefaultValue = Nothing
    Me.ubUnitFLA21.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubUnitFLA21.Formula = Nothing
    Me.ubUnitFLA21.Name = "ubUnitFLA21"
    Me.ubUnitFLA21.Tag = Nothing
    '
    'ubUnitFLA22
    '
    Me.ubUnitFLA22.DefaultValue = Nothing
    Me.ubUnitFLA22.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubUnitFLA22.Formula = Nothing
    Me.ubUnitFLA22.Name = "ubUnitFLA22"
    Me.ubUnitFLA22.Tag = Nothing
    '
    'ubKW1
    '
    Me.ubKW1.DefaultValue = Nothing
    Me.ubKW1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubKW1.Formula = Nothing
    Me.ubKW1.Name = "ubKW1"
    Me.ubKW1.Tag = Nothing
    '
    'ubEHFLA1
    '
    Me.ubEHFLA1.DefaultValue = Nothing
    Me.ubEHFLA1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubEHFLA1.Formula = Nothing
    Me.ubEHFLA1.Name = "ubEHFLA1"
    Me.ubEHFLA1.Tag = Nothing
    '
    'ubMCA1
    '
    Me.ubMCA1.DefaultValue = Nothing
    Me.ubMCA1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubMCA1.Formula = Nothing
    Me.ubMCA1.Name = "ubMCA1"
    Me.ubMCA1.Tag = Nothing
    '
    'ubMOPD1
    '
    Me.ubMOPD1.DefaultValue = Nothing
    Me.ubMOPD1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubMOPD1.Formula = Nothing
    Me.ubMOPD1.Name = "ubMOPD1"
    Me.ubMOPD1.Tag = Nothing
    '
    'ubKW2
    '
    Me.ubKW2.DefaultValue = Nothing
    Me.ubKW2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubKW2.Formula = Nothing
    Me.ubKW2.Name = "ubKW2"
    Me.ubKW2.Tag = Nothing
    '
    'ubEHFLA2
    '
    Me.ubEHFLA2.DefaultValue = Nothing
    Me.ubEHFLA2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubEHFLA2.Formula = Nothing
    Me.ubEHFLA2.Name = "ubEHFLA2"
    Me.ubEHFLA2.Tag = Nothing
    '
    'ubMCA2
    '
    Me.ubMCA2.DefaultValue = Nothing
    Me.ubMCA2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubMCA2.Formula = Nothing
    Me.ubMCA2.Name = "ubMCA2"
    Me.ubMCA2.Tag = Nothing
    '
    'ubMOPD2
    '
    Me.ubMOPD2.DefaultValue = Nothing
    Me.ubMOPD2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubMOPD2.Formula = Nothing
    Me.ubMOPD2.Name = "ubMOPD2"
    Me.ubMOPD2.Tag = Nothing
    '
    'ubEHTotalKWV1
    '
    Me.ubEHTotalKWV1.DefaultValue = Nothing
    Me.ubEHTotalKWV1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubEHTotalKWV1.Formula = Nothing
    Me.ubEHTotalKWV1.Name = "ubEHTotalKWV1"
    Me.ubEHTotalKWV1.Tag = Nothing
    '
    'ubEHTotalKWV2
    '
    Me.ubEHTotalKWV2.DefaultValue = Nothing
    Me.ubEHTotalKWV2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubEHTotalKWV2.Formula = Nothing
    Me.ubEHTotalKWV2.Name = "ubEHTotalKWV2"
    Me.ubEHTotalKWV2.Tag = Nothing
    '
    'ubEHStages
    '
    Me.ubEHStages.DefaultValue = Nothing
    Me.ubEHStages.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
    Me.ubEHStages.Formula = Nothing
    Me.ubEHStages.Name = "ubEHStages"
    Me.ubEHStages.Tag = Nothing
    '
    'rptDetailCrossplot
    '
    Me.MasterReport = False
    Me.CalculatedFields.Add(Me.ubUnitFLA11)
    Me.CalculatedFields.Add(Me.ubUnitFLA12)
    Me.CalculatedFields.Add(Me.ubUnitFLA21)
    Me.CalculatedFields.Add(Me.ubUnitFLA22)
    Me.CalculatedFields.Add(Me.ubKW1)
    Me.CalculatedFields.Add(Me.ubEHFLA1)
    Me.CalculatedFields.Add(Me.ubMCA1)
    Me.CalculatedFields.Add(Me.ubMOPD1)
    Me.CalculatedFields.Add(Me.ubKW2)
    Me.CalculatedFields.Add(Me.ubEHFLA2)
    Me.CalculatedFields.Add(Me.ubMCA2)
    Me.CalculatedFields.Add(Me.ubMOPD2)
    Me.CalculatedFields.Add(Me.ubEHTotalKWV1)
    Me.CalculatedFields.Add(Me.ubEHTotalKWV2)
    Me.CalculatedFields.Add(Me.ubEHStages)
    Me.DataMember = "LineItemPerformance"
    Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
    Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.PrintWidth = 9.25!
    Me.Sections.Add(Me.ghDetails)
    Me.Sections.Add(Me.Detail1)
    Me.Sections.Add(Me.GroupFooter1)
    Me.ShowParameterUI = False
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                "nt-size: 10pt; color: Black; ", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
    CType(Me.txtCondT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCondC1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtEvapT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCondT2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCondC2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtEvapT2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtEvapC1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtEvapC2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtbpAdjTemp, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtbpTemp, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblCkt1V1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblCkt1V2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblEHTotalKWV2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblEHTotalKWV1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pictChart, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtbpAdjCap, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtbpCap, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtLineLoss, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbCrossPlotlData, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHDRCondenser, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblVoltage, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblFLA, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHDREvaporator, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHDRBalance, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
  Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Friend WithEvents lbCrossPlotlData As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblHDRCondenser As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
  Friend WithEvents LineItemPerformanceTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
  Friend WithEvents lblVoltage As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblFLA As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtCondT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCondC1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtEvapT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCondT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCondC2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtEvapT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblHDREvaporator As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents ubUnitFLA11 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents txtEvapC1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtEvapC2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents ubUnitFLA12 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubUnitFLA21 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubUnitFLA22 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubKW1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field3 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubEHFLA1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field4 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubMCA1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field5 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubMOPD1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field6 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubKW2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubEHFLA2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field7 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubMCA2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field8 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubMOPD2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubEHTotalKWV1 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field9 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubEHTotalKWV2 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents Field10 As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents ubEHStages As GrapeCity.ActiveReports.Data.Field
  Friend WithEvents txtbpAdjTemp As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtbpTemp As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblCkt1V1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblCkt1V2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblEHTotalKWV2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblEHTotalKWV1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblHDRBalance As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents pictChart As GrapeCity.ActiveReports.SectionReportModel.Picture
  Friend WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtbpAdjCap As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtbpCap As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtLineLoss As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class

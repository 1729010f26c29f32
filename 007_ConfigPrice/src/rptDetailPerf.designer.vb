<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailPerf
  Inherits GrapeCity.ActiveReports.SectionReport
  Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private components As System.ComponentModel.IContainer

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub
  'NOTE: The following procedure is required by the ActiveReports Designer
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDetailPerf))
    Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.txtCoolRows1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolEDB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolEWB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolTLD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolSLD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolLWB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolLDB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolEWT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolGPM1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolLWT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolWPD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolSCT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolSAT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatRows1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatEDB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatTLD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatEWT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatLWT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatGPM1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatLDB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatWPD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtSteamPressure1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblCooling = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblHeating = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtCoolTubeVelocity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatTubeVelocity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolFV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatFV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolLDP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtCoolWarning = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHeatWarning = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
    Me.components = New System.ComponentModel.Container()
    Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
    Me.LineItemPerformanceTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter()
    Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.lbConfiguration = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblFanSpeed = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblBHP = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblRPM = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtFLA1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtHP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtConfiguration1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtFanSpeed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtTSP = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblTSP = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtESP = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblCoolFluid = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtCoolFluid = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblHeatFluid = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtHeatFluid = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblESP = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtAltitude = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblAltitude = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSCFM = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtSCFM = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.lblRows = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblEDB = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblEWB = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblLDB = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSLD = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblTLD = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblEWT = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblGPM = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblLWB = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblWPD = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblLWT = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSCT = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSAT = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblSteam = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblPerfDate = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblTubeVelocity = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblFV = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblLDP = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblWatts = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.txtWatts = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.txtWarning = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    CType(Me.txtCoolRows1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolEDB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolEWB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolTLD1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolSLD1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolLWB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolLDB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolEWT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolGPM1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolLWT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolWPD1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolSCT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolSAT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatRows1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatEDB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatTLD1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatEWT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatLWT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatGPM1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatLDB1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatWPD1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSteamPressure1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblCooling, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeating, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolTubeVelocity, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatTubeVelocity, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolFV, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatFV, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolLDP1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolWarning, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatWarning, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lbConfiguration, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblFanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblBHP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblRPM, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtFLA1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHP1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtConfiguration1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtFanSpeed1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTSP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblTSP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtESP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblCoolFluid, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCoolFluid, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeatFluid, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtHeatFluid, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblESP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSCFM, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSCFM, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblRows, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblEDB, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblEWB, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblLDB, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSLD, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblTLD, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblEWT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblGPM, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblLWB, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblWPD, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblLWT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSCT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSAT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblSteam, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblPerfDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblTubeVelocity, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblFV, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblLDP, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblWatts, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtWatts, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtWarning, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail1
    '
    Me.Detail1.CanShrink = True
    Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoolRows1, Me.txtCoolEDB1, Me.txtCoolEWB1, Me.txtCoolTLD1, Me.txtCoolSLD1, Me.txtCoolLWB1, Me.txtCoolLDB1, Me.txtCoolEWT1, Me.txtCoolGPM1, Me.txtCoolLWT1, Me.txtCoolWPD1, Me.txtCoolSCT1, Me.txtCoolSAT1, Me.txtHeatRows1, Me.txtHeatEDB1, Me.txtHeatTLD1, Me.txtHeatEWT1, Me.txtHeatLWT1, Me.txtHeatGPM1, Me.txtHeatLDB1, Me.txtHeatWPD1, Me.txtSteamPressure1, Me.lblCooling, Me.lblHeating, Me.txtCoolTubeVelocity, Me.txtHeatTubeVelocity, Me.txtCoolFV, Me.txtHeatFV, Me.txtCoolLDP1, Me.txtCoolWarning, Me.txtHeatWarning})
    Me.Detail1.Height = 0.5275!
    Me.Detail1.KeepTogether = True
    Me.Detail1.Name = "Detail1"
    '
    'txtCoolRows1
    '
    Me.txtCoolRows1.DataField = "CoolRows"
    Me.txtCoolRows1.Height = 0.2!
    Me.txtCoolRows1.Left = 0.67!
    Me.txtCoolRows1.Name = "txtCoolRows1"
    Me.txtCoolRows1.OutputFormat = resources.GetString("txtCoolRows1.OutputFormat")
    Me.txtCoolRows1.Style = "text-align: center"
    Me.txtCoolRows1.Text = "txtCoolRows1"
    Me.txtCoolRows1.Top = 0!
    Me.txtCoolRows1.Width = 0.8850001!
    '
    'txtCoolEDB1
    '
    Me.txtCoolEDB1.DataField = "CoolEDB"
    Me.txtCoolEDB1.Height = 0.2!
    Me.txtCoolEDB1.Left = 1.773!
    Me.txtCoolEDB1.Name = "txtCoolEDB1"
    Me.txtCoolEDB1.OutputFormat = resources.GetString("txtCoolEDB1.OutputFormat")
    Me.txtCoolEDB1.Style = "text-align: right"
    Me.txtCoolEDB1.Text = "txtCoolEDB1"
    Me.txtCoolEDB1.Top = 0!
    Me.txtCoolEDB1.Width = 0.625!
    '
    'txtCoolEWB1
    '
    Me.txtCoolEWB1.DataField = "CoolEWB"
    Me.txtCoolEWB1.Height = 0.2!
    Me.txtCoolEWB1.Left = 2.22!
    Me.txtCoolEWB1.Name = "txtCoolEWB1"
    Me.txtCoolEWB1.OutputFormat = resources.GetString("txtCoolEWB1.OutputFormat")
    Me.txtCoolEWB1.Style = "text-align: right"
    Me.txtCoolEWB1.Text = "txtCoolEWB1"
    Me.txtCoolEWB1.Top = 0!
    Me.txtCoolEWB1.Width = 0.625!
    '
    'txtCoolTLD1
    '
    Me.txtCoolTLD1.DataField = "CoolTLD"
    Me.txtCoolTLD1.Height = 0.2!
    Me.txtCoolTLD1.Left = 2.755!
    Me.txtCoolTLD1.Name = "txtCoolTLD1"
    Me.txtCoolTLD1.OutputFormat = resources.GetString("txtCoolTLD1.OutputFormat")
    Me.txtCoolTLD1.Style = "text-align: right"
    Me.txtCoolTLD1.Text = "txtCoolTLD1"
    Me.txtCoolTLD1.Top = 0!
    Me.txtCoolTLD1.Width = 0.75!
    '
    'txtCoolSLD1
    '
    Me.txtCoolSLD1.DataField = "CoolSLD"
    Me.txtCoolSLD1.Height = 0.1875!
    Me.txtCoolSLD1.Left = 3.505!
    Me.txtCoolSLD1.Name = "txtCoolSLD1"
    Me.txtCoolSLD1.OutputFormat = resources.GetString("txtCoolSLD1.OutputFormat")
    Me.txtCoolSLD1.Style = "text-align: right"
    Me.txtCoolSLD1.Text = "txtCoolSLD1"
    Me.txtCoolSLD1.Top = 0!
    Me.txtCoolSLD1.Width = 0.6875!
    '
    'txtCoolLWB1
    '
    Me.txtCoolLWB1.DataField = "CoolLWB"
    Me.txtCoolLWB1.Height = 0.2!
    Me.txtCoolLWB1.Left = 4.635!
    Me.txtCoolLWB1.Name = "txtCoolLWB1"
    Me.txtCoolLWB1.OutputFormat = resources.GetString("txtCoolLWB1.OutputFormat")
    Me.txtCoolLWB1.Style = "text-align: right"
    Me.txtCoolLWB1.Text = "txtCoolLWB1"
    Me.txtCoolLWB1.Top = 0!
    Me.txtCoolLWB1.Width = 0.625!
    '
    'txtCoolLDB1
    '
    Me.txtCoolLDB1.DataField = "CoolLDB"
    Me.txtCoolLDB1.Height = 0.2!
    Me.txtCoolLDB1.Left = 4.13!
    Me.txtCoolLDB1.Name = "txtCoolLDB1"
    Me.txtCoolLDB1.OutputFormat = resources.GetString("txtCoolLDB1.OutputFormat")
    Me.txtCoolLDB1.Style = "text-align: right"
    Me.txtCoolLDB1.Text = "txtCoolLDB1"
    Me.txtCoolLDB1.Top = 0!
    Me.txtCoolLDB1.Width = 0.625!
    '
    'txtCoolEWT1
    '
    Me.txtCoolEWT1.DataField = "CoolEWT"
    Me.txtCoolEWT1.Height = 0.2!
    Me.txtCoolEWT1.Left = 7.056!
    Me.txtCoolEWT1.Name = "txtCoolEWT1"
    Me.txtCoolEWT1.OutputFormat = resources.GetString("txtCoolEWT1.OutputFormat")
    Me.txtCoolEWT1.Style = "text-align: right"
    Me.txtCoolEWT1.Text = "txtCoolEWT1"
    Me.txtCoolEWT1.Top = 0!
    Me.txtCoolEWT1.Width = 0.625!
    '
    'txtCoolGPM1
    '
    Me.txtCoolGPM1.DataField = "CoolGPM"
    Me.txtCoolGPM1.Height = 0.2!
    Me.txtCoolGPM1.Left = 5.851001!
    Me.txtCoolGPM1.Name = "txtCoolGPM1"
    Me.txtCoolGPM1.OutputFormat = resources.GetString("txtCoolGPM1.OutputFormat")
    Me.txtCoolGPM1.Style = "text-align: right"
    Me.txtCoolGPM1.Text = "txtCoolGPM1"
    Me.txtCoolGPM1.Top = 0!
    Me.txtCoolGPM1.Width = 0.625!
    '
    'txtCoolLWT1
    '
    Me.txtCoolLWT1.DataField = "CoolLWT"
    Me.txtCoolLWT1.Height = 0.2!
    Me.txtCoolLWT1.Left = 7.601001!
    Me.txtCoolLWT1.Name = "txtCoolLWT1"
    Me.txtCoolLWT1.OutputFormat = resources.GetString("txtCoolLWT1.OutputFormat")
    Me.txtCoolLWT1.Style = "text-align: right"
    Me.txtCoolLWT1.Text = "txtCoolLWT1"
    Me.txtCoolLWT1.Top = 0!
    Me.txtCoolLWT1.Width = 0.625!
    '
    'txtCoolWPD1
    '
    Me.txtCoolWPD1.DataField = "CoolWPD"
    Me.txtCoolWPD1.Height = 0.2!
    Me.txtCoolWPD1.Left = 8.1685!
    Me.txtCoolWPD1.Name = "txtCoolWPD1"
    Me.txtCoolWPD1.OutputFormat = resources.GetString("txtCoolWPD1.OutputFormat")
    Me.txtCoolWPD1.Style = "text-align: right"
    Me.txtCoolWPD1.Text = "txtCoolWPD1"
    Me.txtCoolWPD1.Top = 0!
    Me.txtCoolWPD1.Width = 0.625!
    '
    'txtCoolSCT1
    '
    Me.txtCoolSCT1.DataField = "CoolSCT"
    Me.txtCoolSCT1.Height = 0.2!
    Me.txtCoolSCT1.Left = 8.85!
    Me.txtCoolSCT1.Name = "txtCoolSCT1"
    Me.txtCoolSCT1.OutputFormat = resources.GetString("txtCoolSCT1.OutputFormat")
    Me.txtCoolSCT1.Style = "text-align: right"
    Me.txtCoolSCT1.Text = "txtCoolSCT1"
    Me.txtCoolSCT1.Top = 0!
    Me.txtCoolSCT1.Width = 0.625!
    '
    'txtCoolSAT1
    '
    Me.txtCoolSAT1.DataField = "CoolSAT"
    Me.txtCoolSAT1.Height = 0.2!
    Me.txtCoolSAT1.Left = 9.3125!
    Me.txtCoolSAT1.Name = "txtCoolSAT1"
    Me.txtCoolSAT1.OutputFormat = resources.GetString("txtCoolSAT1.OutputFormat")
    Me.txtCoolSAT1.Style = "text-align: right"
    Me.txtCoolSAT1.Text = "txtCoolSAT1"
    Me.txtCoolSAT1.Top = 0!
    Me.txtCoolSAT1.Width = 0.625!
    '
    'txtHeatRows1
    '
    Me.txtHeatRows1.DataField = "HeatRows"
    Me.txtHeatRows1.Height = 0.2!
    Me.txtHeatRows1.Left = 0.6760001!
    Me.txtHeatRows1.Name = "txtHeatRows1"
    Me.txtHeatRows1.OutputFormat = resources.GetString("txtHeatRows1.OutputFormat")
    Me.txtHeatRows1.Style = "text-align: center"
    Me.txtHeatRows1.Tag = "HEATING_ROW"
    Me.txtHeatRows1.Text = "txtHeatRows1"
    Me.txtHeatRows1.Top = 0.262!
    Me.txtHeatRows1.Width = 0.8850001!
    '
    'txtHeatEDB1
    '
    Me.txtHeatEDB1.DataField = "HeatEDB"
    Me.txtHeatEDB1.Height = 0.2!
    Me.txtHeatEDB1.Left = 1.779!
    Me.txtHeatEDB1.Name = "txtHeatEDB1"
    Me.txtHeatEDB1.OutputFormat = resources.GetString("txtHeatEDB1.OutputFormat")
    Me.txtHeatEDB1.Style = "text-align: right"
    Me.txtHeatEDB1.Tag = "HEATING_ROW"
    Me.txtHeatEDB1.Text = "txtHeatEDB1"
    Me.txtHeatEDB1.Top = 0.262!
    Me.txtHeatEDB1.Width = 0.625!
    '
    'txtHeatTLD1
    '
    Me.txtHeatTLD1.DataField = "HeatTLD"
    Me.txtHeatTLD1.Height = 0.2!
    Me.txtHeatTLD1.Left = 2.761!
    Me.txtHeatTLD1.Name = "txtHeatTLD1"
    Me.txtHeatTLD1.OutputFormat = resources.GetString("txtHeatTLD1.OutputFormat")
    Me.txtHeatTLD1.Style = "text-align: right"
    Me.txtHeatTLD1.Tag = "HEATING_ROW"
    Me.txtHeatTLD1.Text = "txtHeatTLD1"
    Me.txtHeatTLD1.Top = 0.262!
    Me.txtHeatTLD1.Width = 0.75!
    '
    'txtHeatEWT1
    '
    Me.txtHeatEWT1.DataField = "HeatEWT"
    Me.txtHeatEWT1.Height = 0.2!
    Me.txtHeatEWT1.Left = 7.062!
    Me.txtHeatEWT1.Name = "txtHeatEWT1"
    Me.txtHeatEWT1.OutputFormat = resources.GetString("txtHeatEWT1.OutputFormat")
    Me.txtHeatEWT1.Style = "text-align: right"
    Me.txtHeatEWT1.Tag = "HEATING_ROW"
    Me.txtHeatEWT1.Text = "txtHeatEWT1"
    Me.txtHeatEWT1.Top = 0.262!
    Me.txtHeatEWT1.Width = 0.625!
    '
    'txtHeatLWT1
    '
    Me.txtHeatLWT1.DataField = "HeatLWT"
    Me.txtHeatLWT1.Height = 0.2!
    Me.txtHeatLWT1.Left = 7.607001!
    Me.txtHeatLWT1.Name = "txtHeatLWT1"
    Me.txtHeatLWT1.OutputFormat = resources.GetString("txtHeatLWT1.OutputFormat")
    Me.txtHeatLWT1.Style = "text-align: right"
    Me.txtHeatLWT1.Tag = "HEATING_ROW"
    Me.txtHeatLWT1.Text = "txtHeatLWT1"
    Me.txtHeatLWT1.Top = 0.262!
    Me.txtHeatLWT1.Width = 0.625!
    '
    'txtHeatGPM1
    '
    Me.txtHeatGPM1.DataField = "HeatGPM"
    Me.txtHeatGPM1.Height = 0.2!
    Me.txtHeatGPM1.Left = 5.857001!
    Me.txtHeatGPM1.Name = "txtHeatGPM1"
    Me.txtHeatGPM1.OutputFormat = resources.GetString("txtHeatGPM1.OutputFormat")
    Me.txtHeatGPM1.Style = "text-align: right"
    Me.txtHeatGPM1.Tag = "HEATING_ROW"
    Me.txtHeatGPM1.Text = "txtHeatGPM1"
    Me.txtHeatGPM1.Top = 0.262!
    Me.txtHeatGPM1.Width = 0.625!
    '
    'txtHeatLDB1
    '
    Me.txtHeatLDB1.DataField = "HeatLDB"
    Me.txtHeatLDB1.Height = 0.2!
    Me.txtHeatLDB1.Left = 4.136!
    Me.txtHeatLDB1.Name = "txtHeatLDB1"
    Me.txtHeatLDB1.OutputFormat = resources.GetString("txtHeatLDB1.OutputFormat")
    Me.txtHeatLDB1.Style = "text-align: right"
    Me.txtHeatLDB1.Tag = "HEATING_ROW"
    Me.txtHeatLDB1.Text = "txtHeatLDB1"
    Me.txtHeatLDB1.Top = 0.262!
    Me.txtHeatLDB1.Width = 0.625!
    '
    'txtHeatWPD1
    '
    Me.txtHeatWPD1.DataField = "HeatWPD"
    Me.txtHeatWPD1.Height = 0.2!
    Me.txtHeatWPD1.Left = 8.1745!
    Me.txtHeatWPD1.Name = "txtHeatWPD1"
    Me.txtHeatWPD1.OutputFormat = resources.GetString("txtHeatWPD1.OutputFormat")
    Me.txtHeatWPD1.Style = "text-align: right"
    Me.txtHeatWPD1.Tag = "HEATING_ROW"
    Me.txtHeatWPD1.Text = "txtHeatWPD1"
    Me.txtHeatWPD1.Top = 0.262!
    Me.txtHeatWPD1.Width = 0.625!
    '
    'txtSteamPressure1
    '
    Me.txtSteamPressure1.DataField = "SteamPressure"
    Me.txtSteamPressure1.Height = 0.2!
    Me.txtSteamPressure1.Left = 8.856001!
    Me.txtSteamPressure1.Name = "txtSteamPressure1"
    Me.txtSteamPressure1.OutputFormat = resources.GetString("txtSteamPressure1.OutputFormat")
    Me.txtSteamPressure1.Style = "text-align: right"
    Me.txtSteamPressure1.Tag = "HEATING_ROW"
    Me.txtSteamPressure1.Text = "txtSteamPressure1"
    Me.txtSteamPressure1.Top = 0.262!
    Me.txtSteamPressure1.Width = 0.625!
    '
    'lblCooling
    '
    Me.lblCooling.Height = 0.1875!
    Me.lblCooling.HyperLink = Nothing
    Me.lblCooling.Left = 0.04500002!
    Me.lblCooling.Name = "lblCooling"
    Me.lblCooling.Style = "color: Green; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char" & "-set: 0"
    Me.lblCooling.Text = "Cooling:"
    Me.lblCooling.Top = 0!
    Me.lblCooling.Width = 0.625!
    '
    'lblHeating
    '
    Me.lblHeating.Height = 0.1875!
    Me.lblHeating.HyperLink = Nothing
    Me.lblHeating.Left = 0.05100006!
    Me.lblHeating.Name = "lblHeating"
    Me.lblHeating.Style = "color: Red; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-se" & "t: 0"
    Me.lblHeating.Tag = "HEATING_ROW"
    Me.lblHeating.Text = "Heating:"
    Me.lblHeating.Top = 0.262!
    Me.lblHeating.Width = 0.625!
    '
    'txtCoolTubeVelocity
    '
    Me.txtCoolTubeVelocity.DataField = "CoolGPM"
    Me.txtCoolTubeVelocity.Height = 0.2!
    Me.txtCoolTubeVelocity.Left = 6.5!
    Me.txtCoolTubeVelocity.Name = "txtCoolTubeVelocity"
    Me.txtCoolTubeVelocity.OutputFormat = resources.GetString("txtCoolTubeVelocity.OutputFormat")
    Me.txtCoolTubeVelocity.Style = "text-align: right"
    Me.txtCoolTubeVelocity.Text = "txtCoolTV"
    Me.txtCoolTubeVelocity.Top = 0!
    Me.txtCoolTubeVelocity.Width = 0.625!
    '
    'txtHeatTubeVelocity
    '
    Me.txtHeatTubeVelocity.DataField = "HeatGPM"
    Me.txtHeatTubeVelocity.Height = 0.2!
    Me.txtHeatTubeVelocity.Left = 6.506!
    Me.txtHeatTubeVelocity.Name = "txtHeatTubeVelocity"
    Me.txtHeatTubeVelocity.OutputFormat = resources.GetString("txtHeatTubeVelocity.OutputFormat")
    Me.txtHeatTubeVelocity.Style = "text-align: right"
    Me.txtHeatTubeVelocity.Tag = "HEATING_ROW"
    Me.txtHeatTubeVelocity.Text = "txtHeatTV"
    Me.txtHeatTubeVelocity.Top = 0.2769999!
    Me.txtHeatTubeVelocity.Width = 0.625!
    '
    'txtCoolFV
    '
    Me.txtCoolFV.DataField = "CoolEDB"
    Me.txtCoolFV.Height = 0.2!
    Me.txtCoolFV.Left = 1.251!
    Me.txtCoolFV.Name = "txtCoolFV"
    Me.txtCoolFV.OutputFormat = resources.GetString("txtCoolFV.OutputFormat")
    Me.txtCoolFV.Style = "text-align: right"
    Me.txtCoolFV.Text = "txtCoolFV"
    Me.txtCoolFV.Top = 0!
    Me.txtCoolFV.Width = 0.625!
    '
    'txtHeatFV
    '
    Me.txtHeatFV.DataField = "HeatEDB"
    Me.txtHeatFV.Height = 0.2!
    Me.txtHeatFV.Left = 1.257!
    Me.txtHeatFV.Name = "txtHeatFV"
    Me.txtHeatFV.OutputFormat = resources.GetString("txtHeatFV.OutputFormat")
    Me.txtHeatFV.Style = "text-align: right"
    Me.txtHeatFV.Tag = "HEATING_ROW"
    Me.txtHeatFV.Text = "txtHeatFV"
    Me.txtHeatFV.Top = 0.2695!
    Me.txtHeatFV.Width = 0.625!
    '
    'txtCoolLDP1
    '
    Me.txtCoolLDP1.DataField = "CoolLDP"
    Me.txtCoolLDP1.DistinctField = ""
    Me.txtCoolLDP1.Height = 0.2!
    Me.txtCoolLDP1.Left = 5.125!
    Me.txtCoolLDP1.Name = "txtCoolLDP1"
    Me.txtCoolLDP1.OutputFormat = resources.GetString("txtCoolLDP1.OutputFormat")
    Me.txtCoolLDP1.Style = "color: Black; text-align: right"
    Me.txtCoolLDP1.SummaryGroup = ""
    Me.txtCoolLDP1.Text = "txtCoolLDP1"
    Me.txtCoolLDP1.Top = 0.003!
    Me.txtCoolLDP1.Width = 0.625!
    '
    'txtCoolWarning
    '
    Me.txtCoolWarning.CanShrink = True
    Me.txtCoolWarning.DataField = ""
    Me.txtCoolWarning.DistinctField = ""
    Me.txtCoolWarning.Height = 0.01!
    Me.txtCoolWarning.Left = 0.5100001!
    Me.txtCoolWarning.Name = "txtCoolWarning"
    Me.txtCoolWarning.Style = "color: Black; text-align: center"
    Me.txtCoolWarning.SummaryGroup = ""
    Me.txtCoolWarning.Text = "txtCoolWarning"
    Me.txtCoolWarning.Top = 0.2!
    Me.txtCoolWarning.Visible = False
    Me.txtCoolWarning.Width = 9.028!
    '
    'txtHeatWarning
    '
    Me.txtHeatWarning.CanShrink = True
    Me.txtHeatWarning.DataField = ""
    Me.txtHeatWarning.DistinctField = ""
    Me.txtHeatWarning.Height = 0.01!
    Me.txtHeatWarning.Left = 0.5!
    Me.txtHeatWarning.Name = "txtHeatWarning"
    Me.txtHeatWarning.Style = "color: Black; text-align: center"
    Me.txtHeatWarning.SummaryGroup = ""
    Me.txtHeatWarning.Text = "txtHeatWarning"
    Me.txtHeatWarning.Top = 0.477!
    Me.txtHeatWarning.Visible = False
    Me.txtHeatWarning.Width = 9.028!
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
    'LineItemPerformanceTableAdapter1
    '
    Me.LineItemPerformanceTableAdapter1.ClearBeforeFill = True
    '
    'ghDetails
    '
    Me.ghDetails.BackColor = System.Drawing.Color.LightBlue
    Me.ghDetails.CanShrink = True
    Me.ghDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lbConfiguration, Me.lblFanSpeed, Me.lblBHP, Me.lblRPM, Me.txtFLA1, Me.txtHP1, Me.txtConfiguration1, Me.txtFanSpeed1, Me.txtTSP, Me.lblTSP, Me.txtESP, Me.lblCoolFluid, Me.txtCoolFluid, Me.lblHeatFluid, Me.txtHeatFluid, Me.lblESP, Me.txtAltitude, Me.lblAltitude, Me.lblSCFM, Me.txtSCFM, Me.lblRows, Me.lblEDB, Me.lblEWB, Me.lblLDB, Me.lblSLD, Me.lblTLD, Me.lblEWT, Me.lblGPM, Me.lblLWB, Me.lblWPD, Me.lblLWT, Me.lblSCT, Me.lblSAT, Me.lblSteam, Me.lblPerfDate, Me.lblTubeVelocity, Me.lblFV, Me.lblLDP, Me.lblWatts, Me.txtWatts})
    Me.ghDetails.DataField = "LineItemID"
    Me.ghDetails.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
    Me.ghDetails.Height = 0.7833334!
    Me.ghDetails.KeepTogether = True
    Me.ghDetails.Name = "ghDetails"
    '
    'lbConfiguration
    '
    Me.lbConfiguration.Height = 0.1875!
    Me.lbConfiguration.HyperLink = Nothing
    Me.lbConfiguration.Left = 0!
    Me.lbConfiguration.Name = "lbConfiguration"
    Me.lbConfiguration.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lbConfiguration.Text = "Configuration:"
    Me.lbConfiguration.Top = 0!
    Me.lbConfiguration.Width = 1.1875!
    '
    'lblFanSpeed
    '
    Me.lblFanSpeed.Height = 0.1875!
    Me.lblFanSpeed.HyperLink = Nothing
    Me.lblFanSpeed.Left = 2.25!
    Me.lblFanSpeed.Name = "lblFanSpeed"
    Me.lblFanSpeed.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblFanSpeed.Text = "Airflow (ACFM):"
    Me.lblFanSpeed.Top = 0!
    Me.lblFanSpeed.Width = 1.0625!
    '
    'lblBHP
    '
    Me.lblBHP.Height = 0.1875!
    Me.lblBHP.HyperLink = Nothing
    Me.lblBHP.Left = 6.5625!
    Me.lblBHP.Name = "lblBHP"
    Me.lblBHP.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblBHP.Text = "BHP:"
    Me.lblBHP.Top = 0.1875!
    Me.lblBHP.Width = 0.5625!
    '
    'lblRPM
    '
    Me.lblRPM.Height = 0.1875!
    Me.lblRPM.HyperLink = Nothing
    Me.lblRPM.Left = 6.5625!
    Me.lblRPM.Name = "lblRPM"
    Me.lblRPM.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblRPM.Text = "RPM:"
    Me.lblRPM.Top = 0!
    Me.lblRPM.Width = 0.5625!
    '
    'txtFLA1
    '
    Me.txtFLA1.DataField = "RPM"
    Me.txtFLA1.Height = 0.1875!
    Me.txtFLA1.Left = 7.1875!
    Me.txtFLA1.Name = "txtFLA1"
    Me.txtFLA1.OutputFormat = resources.GetString("txtFLA1.OutputFormat")
    Me.txtFLA1.Style = "text-align: left"
    Me.txtFLA1.Text = "txtFLA1"
    Me.txtFLA1.Top = 0!
    Me.txtFLA1.Width = 0.5!
    '
    'txtHP1
    '
    Me.txtHP1.DataField = "HP"
    Me.txtHP1.Height = 0.2!
    Me.txtHP1.Left = 7.1875!
    Me.txtHP1.Name = "txtHP1"
    Me.txtHP1.OutputFormat = resources.GetString("txtHP1.OutputFormat")
    Me.txtHP1.Style = "text-align: left"
    Me.txtHP1.Text = "txtHP1"
    Me.txtHP1.Top = 0.175!
    Me.txtHP1.Width = 0.625!
    '
    'txtConfiguration1
    '
    Me.txtConfiguration1.DataField = "Configuration"
    Me.txtConfiguration1.Height = 0.2!
    Me.txtConfiguration1.Left = 1.25!
    Me.txtConfiguration1.Name = "txtConfiguration1"
    Me.txtConfiguration1.Style = "text-align: left"
    Me.txtConfiguration1.Text = "txtConfiguration1"
    Me.txtConfiguration1.Top = 0!
    Me.txtConfiguration1.Width = 1.0!
    '
    'txtFanSpeed1
    '
    Me.txtFanSpeed1.DataField = "FanSpeed"
    Me.txtFanSpeed1.Height = 0.1875!
    Me.txtFanSpeed1.Left = 3.375!
    Me.txtFanSpeed1.Name = "txtFanSpeed1"
    Me.txtFanSpeed1.Style = "text-align: left"
    Me.txtFanSpeed1.Text = "txtFanSpeed1"
    Me.txtFanSpeed1.Top = 0!
    Me.txtFanSpeed1.Width = 1.0!
    '
    'txtTSP
    '
    Me.txtTSP.Height = 0.2!
    Me.txtTSP.Left = 6.0!
    Me.txtTSP.Name = "txtTSP"
    Me.txtTSP.OutputFormat = resources.GetString("txtTSP.OutputFormat")
    Me.txtTSP.Style = "text-align: left"
    Me.txtTSP.Text = "txtTSP"
    Me.txtTSP.Top = 0.1875!
    Me.txtTSP.Width = 0.625!
    '
    'lblTSP
    '
    Me.lblTSP.Height = 0.1875!
    Me.lblTSP.HyperLink = Nothing
    Me.lblTSP.Left = 5.5625!
    Me.lblTSP.Name = "lblTSP"
    Me.lblTSP.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblTSP.Text = "TSP:"
    Me.lblTSP.Top = 0.1875!
    Me.lblTSP.Width = 0.375!
    '
    'txtESP
    '
    Me.txtESP.Height = 0.2!
    Me.txtESP.Left = 6.0!
    Me.txtESP.Name = "txtESP"
    Me.txtESP.OutputFormat = resources.GetString("txtESP.OutputFormat")
    Me.txtESP.Style = "text-align: left"
    Me.txtESP.Text = "txtESP"
    Me.txtESP.Top = 0!
    Me.txtESP.Width = 0.625!
    '
    'lblCoolFluid
    '
    Me.lblCoolFluid.Height = 0.1875!
    Me.lblCoolFluid.HyperLink = Nothing
    Me.lblCoolFluid.Left = 0!
    Me.lblCoolFluid.Name = "lblCoolFluid"
    Me.lblCoolFluid.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblCoolFluid.Text = "Cool Fluid:"
    Me.lblCoolFluid.Top = 0.1875!
    Me.lblCoolFluid.Visible = False
    Me.lblCoolFluid.Width = 1.1875!
    '
    'txtCoolFluid
    '
    Me.txtCoolFluid.Height = 0.1875!
    Me.txtCoolFluid.Left = 1.25!
    Me.txtCoolFluid.Name = "txtCoolFluid"
    Me.txtCoolFluid.Style = "text-align: left"
    Me.txtCoolFluid.Text = "txtCoolFluid"
    Me.txtCoolFluid.Top = 0.1875!
    Me.txtCoolFluid.Visible = False
    Me.txtCoolFluid.Width = 1.3125!
    '
    'lblHeatFluid
    '
    Me.lblHeatFluid.Height = 0.1875!
    Me.lblHeatFluid.HyperLink = Nothing
    Me.lblHeatFluid.Left = 2.5625!
    Me.lblHeatFluid.Name = "lblHeatFluid"
    Me.lblHeatFluid.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblHeatFluid.Text = "Heat Fluid:"
    Me.lblHeatFluid.Top = 0.1875!
    Me.lblHeatFluid.Visible = False
    Me.lblHeatFluid.Width = 0.75!
    '
    'txtHeatFluid
    '
    Me.txtHeatFluid.Height = 0.1875!
    Me.txtHeatFluid.Left = 3.375!
    Me.txtHeatFluid.Name = "txtHeatFluid"
    Me.txtHeatFluid.Style = "text-align: left"
    Me.txtHeatFluid.Text = "txtHeatFluid"
    Me.txtHeatFluid.Top = 0.1875!
    Me.txtHeatFluid.Visible = False
    Me.txtHeatFluid.Width = 1.4375!
    '
    'lblESP
    '
    Me.lblESP.Height = 0.1875!
    Me.lblESP.HyperLink = Nothing
    Me.lblESP.Left = 5.5625!
    Me.lblESP.Name = "lblESP"
    Me.lblESP.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblESP.Text = "ESP:"
    Me.lblESP.Top = 0!
    Me.lblESP.Width = 0.375!
    '
    'txtAltitude
    '
    Me.txtAltitude.Height = 0.1875!
    Me.txtAltitude.Left = 4.875!
    Me.txtAltitude.Name = "txtAltitude"
    Me.txtAltitude.Style = "text-align: left"
    Me.txtAltitude.Text = "txtAltitude"
    Me.txtAltitude.Top = 0.1875!
    Me.txtAltitude.Visible = False
    Me.txtAltitude.Width = 0.5625!
    '
    'lblAltitude
    '
    Me.lblAltitude.Height = 0.1875!
    Me.lblAltitude.HyperLink = Nothing
    Me.lblAltitude.Left = 4.25!
    Me.lblAltitude.Name = "lblAltitude"
    Me.lblAltitude.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblAltitude.Text = "Altitude:"
    Me.lblAltitude.Top = 0.1875!
    Me.lblAltitude.Visible = False
    Me.lblAltitude.Width = 0.625!
    '
    'lblSCFM
    '
    Me.lblSCFM.Height = 0.1875!
    Me.lblSCFM.HyperLink = Nothing
    Me.lblSCFM.Left = 4.25!
    Me.lblSCFM.Name = "lblSCFM"
    Me.lblSCFM.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.lblSCFM.Text = "(SCFM):"
    Me.lblSCFM.Top = 0!
    Me.lblSCFM.Visible = False
    Me.lblSCFM.Width = 0.625!
    '
    'txtSCFM
    '
    Me.txtSCFM.Height = 0.1875!
    Me.txtSCFM.Left = 4.875!
    Me.txtSCFM.Name = "txtSCFM"
    Me.txtSCFM.Style = "text-align: left"
    Me.txtSCFM.Text = "txtSCFM"
    Me.txtSCFM.Top = 0!
    Me.txtSCFM.Visible = False
    Me.txtSCFM.Width = 0.5625!
    '
    'lblRows
    '
    Me.lblRows.Height = 0.2!
    Me.lblRows.HyperLink = Nothing
    Me.lblRows.Left = 0.576!
    Me.lblRows.Name = "lblRows"
    Me.lblRows.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblRows.Text = "Rows"
    Me.lblRows.Top = 0.5!
    Me.lblRows.Width = 1.073!
    '
    'lblEDB
    '
    Me.lblEDB.Height = 0.325!
    Me.lblEDB.HyperLink = Nothing
    Me.lblEDB.Left = 1.951!
    Me.lblEDB.Name = "lblEDB"
    Me.lblEDB.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblEDB.Text = "EDB (F)"
    Me.lblEDB.Top = 0.361!
    Me.lblEDB.Width = 0.5!
    '
    'lblEWB
    '
    Me.lblEWB.Height = 0.325!
    Me.lblEWB.HyperLink = Nothing
    Me.lblEWB.Left = 2.398!
    Me.lblEWB.Name = "lblEWB"
    Me.lblEWB.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblEWB.Text = "EWB (F)"
    Me.lblEWB.Top = 0.361!
    Me.lblEWB.Width = 0.5!
    '
    'lblLDB
    '
    Me.lblLDB.Height = 0.325!
    Me.lblLDB.HyperLink = Nothing
    Me.lblLDB.Left = 4.308!
    Me.lblLDB.Name = "lblLDB"
    Me.lblLDB.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblLDB.Text = "LDB (F)"
    Me.lblLDB.Top = 0.375!
    Me.lblLDB.Width = 0.5!
    '
    'lblSLD
    '
    Me.lblSLD.Height = 0.325!
    Me.lblSLD.HyperLink = Nothing
    Me.lblSLD.Left = 3.746!
    Me.lblSLD.Name = "lblSLD"
    Me.lblSLD.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblSLD.Text = "SLD (Btu/Hr)"
    Me.lblSLD.Top = 0.375!
    Me.lblSLD.Width = 0.55!
    '
    'lblTLD
    '
    Me.lblTLD.Height = 0.35!
    Me.lblTLD.HyperLink = Nothing
    Me.lblTLD.Left = 3.058!
    Me.lblTLD.Name = "lblTLD"
    Me.lblTLD.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblTLD.Text = "TLD (Btu/Hr)"
    Me.lblTLD.Top = 0.375!
    Me.lblTLD.Width = 0.55!
    '
    'lblEWT
    '
    Me.lblEWT.Height = 0.325!
    Me.lblEWT.HyperLink = Nothing
    Me.lblEWT.Left = 7.234!
    Me.lblEWT.Name = "lblEWT"
    Me.lblEWT.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblEWT.Text = "EWT (F)"
    Me.lblEWT.Top = 0.375!
    Me.lblEWT.Width = 0.5!
    '
    'lblGPM
    '
    Me.lblGPM.Height = 0.165!
    Me.lblGPM.HyperLink = Nothing
    Me.lblGPM.Left = 6.029!
    Me.lblGPM.Name = "lblGPM"
    Me.lblGPM.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblGPM.Text = "GPM"
    Me.lblGPM.Top = 0.5100001!
    Me.lblGPM.Width = 0.5!
    '
    'lblLWB
    '
    Me.lblLWB.Height = 0.325!
    Me.lblLWB.HyperLink = Nothing
    Me.lblLWB.Left = 4.813!
    Me.lblLWB.Name = "lblLWB"
    Me.lblLWB.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblLWB.Text = "LWB (F)"
    Me.lblLWB.Top = 0.375!
    Me.lblLWB.Width = 0.5!
    '
    'lblWPD
    '
    Me.lblWPD.Height = 0.325!
    Me.lblWPD.HyperLink = Nothing
    Me.lblWPD.Left = 8.334999!
    Me.lblWPD.Name = "lblWPD"
    Me.lblWPD.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblWPD.Text = "WPD (ft w.g.)"
    Me.lblWPD.Top = 0.375!
    Me.lblWPD.Width = 0.5150013!
    '
    'lblLWT
    '
    Me.lblLWT.Height = 0.325!
    Me.lblLWT.HyperLink = Nothing
    Me.lblLWT.Left = 7.779!
    Me.lblLWT.Name = "lblLWT"
    Me.lblLWT.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblLWT.Text = "LWT (F)"
    Me.lblLWT.Top = 0.375!
    Me.lblLWT.Width = 0.5!
    '
    'lblSCT
    '
    Me.lblSCT.Height = 0.325!
    Me.lblSCT.HyperLink = Nothing
    Me.lblSCT.Left = 9.038!
    Me.lblSCT.Name = "lblSCT"
    Me.lblSCT.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblSCT.Text = "SCT (F)"
    Me.lblSCT.Top = 0.375!
    Me.lblSCT.Width = 0.5!
    '
    'lblSAT
    '
    Me.lblSAT.Height = 0.325!
    Me.lblSAT.HyperLink = Nothing
    Me.lblSAT.Left = 9.5!
    Me.lblSAT.Name = "lblSAT"
    Me.lblSAT.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblSAT.Text = "SET (F)"
    Me.lblSAT.Top = 0.375!
    Me.lblSAT.Width = 0.5!
    '
    'lblSteam
    '
    Me.lblSteam.Height = 0.325!
    Me.lblSteam.HyperLink = Nothing
    Me.lblSteam.Left = 9.028!
    Me.lblSteam.Name = "lblSteam"
    Me.lblSteam.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblSteam.Text = "Steam (lbs)"
    Me.lblSteam.Top = 0.375!
    Me.lblSteam.Width = 0.5!
    '
    'lblPerfDate
    '
    Me.lblPerfDate.Height = 0.1875!
    Me.lblPerfDate.HyperLink = Nothing
    Me.lblPerfDate.Left = 9.062!
    Me.lblPerfDate.Name = "lblPerfDate"
    Me.lblPerfDate.Style = "font-size: 9.75pt; font-weight: normal; text-align: right; ddo-char-set: 0"
    Me.lblPerfDate.Text = "lblPerfDate"
    Me.lblPerfDate.Top = 0!
    Me.lblPerfDate.Width = 0.875!
    '
    'lblTubeVelocity
    '
    Me.lblTubeVelocity.Height = 0.325!
    Me.lblTubeVelocity.HyperLink = Nothing
    Me.lblTubeVelocity.Left = 6.553!
    Me.lblTubeVelocity.Name = "lblTubeVelocity"
    Me.lblTubeVelocity.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblTubeVelocity.Text = "Tube Vel (fps)"
    Me.lblTubeVelocity.Top = 0.375!
    Me.lblTubeVelocity.Width = 0.6340003!
    '
    'lblFV
    '
    Me.lblFV.Height = 0.325!
    Me.lblFV.HyperLink = Nothing
    Me.lblFV.Left = 1.555!
    Me.lblFV.Name = "lblFV"
    Me.lblFV.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
    Me.lblFV.Text = "FV (fpm)"
    Me.lblFV.Top = 0.35!
    Me.lblFV.Width = 0.5!
    '
    'lblLDP
    '
    Me.lblLDP.DataField = ""
    Me.lblLDP.Height = 0.325!
    Me.lblLDP.HyperLink = Nothing
    Me.lblLDP.Left = 5.303!
    Me.lblLDP.Name = "lblLDP"
    Me.lblLDP.Style = "color: Black; font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-" & "set: 0"
    Me.lblLDP.Text = "LDP (F)"
    Me.lblLDP.Top = 0.362!
    Me.lblLDP.Width = 0.5!
    '
    'lblWatts
    '
    Me.lblWatts.DataField = ""
    Me.lblWatts.Height = 0.1875!
    Me.lblWatts.HyperLink = Nothing
    Me.lblWatts.Left = 7.681!
    Me.lblWatts.Name = "lblWatts"
    Me.lblWatts.Style = "color: Black; font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-s" & "et: 0"
    Me.lblWatts.Text = "Watts::"
    Me.lblWatts.Top = 0.174!
    Me.lblWatts.Width = 0.5625!
    '
    'txtWatts
    '
    Me.txtWatts.DataField = "Watts"
    Me.txtWatts.DistinctField = ""
    Me.txtWatts.Height = 0.2!
    Me.txtWatts.Left = 8.306001!
    Me.txtWatts.Name = "txtWatts"
    Me.txtWatts.OutputFormat = resources.GetString("txtWatts.OutputFormat")
    Me.txtWatts.Style = "color: Black; text-align: left"
    Me.txtWatts.SummaryGroup = ""
    Me.txtWatts.Text = "txtWatts"
    Me.txtWatts.Top = 0.174!
    Me.txtWatts.Width = 0.625!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.CanShrink = True
    Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtWarning})
    Me.GroupFooter1.Height = 0.1875!
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'txtWarning
    '
    Me.txtWarning.CanShrink = True
    Me.txtWarning.DataField = ""
    Me.txtWarning.DistinctField = ""
    Me.txtWarning.Height = 0.1875!
    Me.txtWarning.Left = 0.472!
    Me.txtWarning.Name = "txtWarning"
    Me.txtWarning.Style = "color: Black; text-align: center"
    Me.txtWarning.SummaryGroup = ""
    Me.txtWarning.Text = "txtWarning"
    Me.txtWarning.Top = 0!
    Me.txtWarning.Visible = False
    Me.txtWarning.Width = 9.028001!
    '
    'rptDetailPerf
    '
    Me.MasterReport = False
    Me.DataMember = "LineItemPerformance"
    Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
    Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.PrintWidth = 10.0!
    Me.Sections.Add(Me.ghDetails)
    Me.Sections.Add(Me.Detail1)
    Me.Sections.Add(Me.GroupFooter1)
    Me.ShowParameterUI = False
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: i" & _
            "talic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.txtCoolRows1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolEDB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolEWB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolTLD1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolSLD1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolLWB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolLDB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolEWT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolGPM1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolLWT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolWPD1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolSCT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolSAT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatRows1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatEDB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatTLD1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatEWT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatLWT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatGPM1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatLDB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatWPD1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSteamPressure1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblCooling, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeating, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolTubeVelocity, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatTubeVelocity, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolFV, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatFV, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolLDP1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolWarning, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatWarning, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbConfiguration, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblFanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblBHP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblRPM, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFLA1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHP1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtConfiguration1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFanSpeed1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTSP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblTSP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtESP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblCoolFluid, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCoolFluid, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeatFluid, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtHeatFluid, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblESP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblAltitude, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSCFM, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSCFM, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblRows, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblEDB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblEWB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblLDB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSLD, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblTLD, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblEWT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblGPM, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblLWB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblWPD, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblLWT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSCT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSAT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblSteam, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblPerfDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblTubeVelocity, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblFV, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblLDP, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblWatts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtWatts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtWarning, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Friend WithEvents Unit_Configurator_SelectionsDataSet1 As ConfigPrice.Unit_Configurator_SelectionsDataSet
  Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
  Friend WithEvents LineItemPerformanceTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
  Friend WithEvents txtCoolRows1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolEDB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolEWB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolTLD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolSLD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolLWB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolLDB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolEWT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolGPM1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolLWT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolWPD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolSCT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtCoolSAT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatRows1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatEDB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatTLD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatEWT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatLWT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatGPM1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatLDB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHeatWPD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtSteamPressure1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblCooling As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblHeating As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Friend WithEvents lbConfiguration As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblFanSpeed As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblBHP As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblRPM As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtFLA1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtHP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtConfiguration1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtFanSpeed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtTSP As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblTSP As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtESP As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblCoolFluid As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtCoolFluid As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblHeatFluid As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtHeatFluid As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblESP As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtAltitude As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblAltitude As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblSCFM As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents txtSCFM As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents lblRows As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblEDB As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblEWB As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblLDB As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblSLD As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblTLD As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblEWT As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblGPM As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblLWB As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblWPD As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblLWT As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblSCT As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblSAT As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents lblSteam As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Friend WithEvents lblPerfDate As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtCoolTubeVelocity As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtHeatTubeVelocity As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents lblTubeVelocity As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtCoolFV As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtHeatFV As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents lblFV As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtCoolLDP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents lblLDP As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents lblWatts As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtWatts As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtWarning As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtCoolWarning As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtHeatWarning As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class

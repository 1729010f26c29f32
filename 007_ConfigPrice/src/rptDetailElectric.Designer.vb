<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailElectric
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtVOLTAGE11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtPhase1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtFrequency1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMotorFLA11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtKW11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtEHFLA11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMCA11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMOPD11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtVOLTAGE21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMotorFLA21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtKW21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtEHFLA21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMCA21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtMOPD21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblElectricHeatFLA As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblEHFLA As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtMotorHP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblUnitFLA As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
    Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents lbElectricalData As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFanSpeed As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents LineItemPerformanceTableAdapter1 As Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
    Friend WithEvents lblVoltage As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblElectricHeatCap As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblPhase As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFrequency As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblHP As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblCapacity As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblFLA As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ubUnitFLA11 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtubUnitFLA111 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubUnitFLA121 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Friend WithEvents txtubUnitFLA211 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubUnitFLA221 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubKW11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubKW21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubEHFLA11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubEHFLA21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubMCA11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubMCA21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubMOPD11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubMOPD21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubEHTotalKWV11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubEHTotalKWV21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblCkt1V1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblCkt1V2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblCkt2V1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblCkt2V2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtubFrequency1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubVOLTAGE11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubVOLTAGE21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtubPhase1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblStages As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtubEHStages1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblEHTotalKWV2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblEHTotalKWV1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtSCCRRating As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtSCCRMarked As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblSCCRRating As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblSCCRMarked As GrapeCity.ActiveReports.SectionReportModel.Label

    ' NOTE: The following procedure is required by the ActiveReports Designer
    ' It can be modified using the ActiveReports Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDetailElectric))
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtVOLTAGE11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPhase1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtFrequency1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMotorFLA11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtKW11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEHFLA11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMCA11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMOPD11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtVOLTAGE21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMotorFLA21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtKW21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEHFLA21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMCA21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMOPD21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMotorHP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubUnitFLA111 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubUnitFLA121 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubUnitFLA211 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubUnitFLA221 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubKW11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubKW21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubEHFLA11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubEHFLA21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubMCA11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubMCA21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubMOPD11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubMOPD21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubEHTotalKWV11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubEHTotalKWV21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCkt1V1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCkt1V2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCkt2V1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCkt2V2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtubFrequency1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubVOLTAGE11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubVOLTAGE21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtubPhase1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblStages = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtubEHStages1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblEHTotalKWV2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEHTotalKWV1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSCCRRating = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSCCRMarked = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit_Configurator_SelectionsDataSet1 = New Unit_Configurator_SelectionsDataSet()
        Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lbElectricalData = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFanSpeed = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblVoltage = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblElectricHeatCap = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPhase = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFrequency = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblHP = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCapacity = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblFLA = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblElectricHeatFLA = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEHFLA = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblUnitFLA = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblSCCRRating = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblSCCRMarked = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.components = New System.ComponentModel.Container()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemPerformanceTableAdapter1 = New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter()
        Me.ubUnitFLA11 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubUnitFLA12 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubUnitFLA21 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubUnitFLA22 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubKW1 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubEHFLA1 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubMCA1 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubMOPD1 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubKW2 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubEHFLA2 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubMCA2 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubMOPD2 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubEHTotalKWV1 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubEHTotalKWV2 = New GrapeCity.ActiveReports.Data.Field()
        Me.ubEHStages = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.txtVOLTAGE11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhase1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrequency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotorFLA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKW11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEHFLA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMCA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMOPD11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVOLTAGE21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotorFLA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKW21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEHFLA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMCA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMOPD21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotorHP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubUnitFLA111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubUnitFLA121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubUnitFLA211, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubUnitFLA221, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubKW11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubKW21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubEHFLA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubEHFLA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubMCA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubMCA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubMOPD11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubMOPD21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubEHTotalKWV11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubEHTotalKWV21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCkt1V1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCkt1V2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCkt2V1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCkt2V2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubFrequency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubVOLTAGE11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubVOLTAGE21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubPhase1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtubEHStages1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEHTotalKWV2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEHTotalKWV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSCCRRating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSCCRMarked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbElectricalData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVoltage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblElectricHeatCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblElectricHeatFLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEHFLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnitFLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSCCRRating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSCCRMarked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.CanShrink = True
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtVOLTAGE11, Me.txtPhase1, Me.txtFrequency1, Me.txtMotorFLA11, Me.txtKW11, Me.txtEHFLA11, Me.txtMCA11, Me.txtMOPD11, Me.txtVOLTAGE21, Me.txtMotorFLA21, Me.txtKW21, Me.txtEHFLA21, Me.txtMCA21, Me.txtMOPD21, Me.txtMotorHP1, Me.txtubUnitFLA111, Me.txtubUnitFLA121, Me.txtubUnitFLA211, Me.txtubUnitFLA221, Me.txtubKW11, Me.txtubKW21, Me.txtubEHFLA11, Me.txtubEHFLA21, Me.txtubMCA11, Me.txtubMCA21, Me.txtubMOPD11, Me.txtubMOPD21, Me.txtubEHTotalKWV11, Me.txtubEHTotalKWV21, Me.lblCkt1V1, Me.lblCkt1V2, Me.lblCkt2V1, Me.lblCkt2V2, Me.txtubFrequency1, Me.txtubVOLTAGE11, Me.txtubVOLTAGE21, Me.txtubPhase1, Me.lblStages, Me.txtubEHStages1, Me.lblEHTotalKWV2, Me.lblEHTotalKWV1, Me.txtSCCRRating, Me.txtSCCRMarked})
        Me.Detail1.Height = 0.7916667!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtVOLTAGE11
        '
        Me.txtVOLTAGE11.DataField = "VOLTAGE1"
        Me.txtVOLTAGE11.Height = 0.1875!
        Me.txtVOLTAGE11.Left = 0.8125!
        Me.txtVOLTAGE11.Name = "txtVOLTAGE11"
        Me.txtVOLTAGE11.Style = "text-align: center"
        Me.txtVOLTAGE11.Text = "txtVOLTAGE11"
        Me.txtVOLTAGE11.Top = 0!
        Me.txtVOLTAGE11.Width = 0.4375!
        '
        'txtPhase1
        '
        Me.txtPhase1.DataField = "Phase"
        Me.txtPhase1.Height = 0.1875!
        Me.txtPhase1.Left = 1.3125!
        Me.txtPhase1.Name = "txtPhase1"
        Me.txtPhase1.OutputFormat = resources.GetString("txtPhase1.OutputFormat")
        Me.txtPhase1.Style = "text-align: center"
        Me.txtPhase1.Text = "txtPhase1"
        Me.txtPhase1.Top = 0!
        Me.txtPhase1.Width = 0.4375!
        '
        'txtFrequency1
        '
        Me.txtFrequency1.DataField = "Frequency"
        Me.txtFrequency1.Height = 0.1875!
        Me.txtFrequency1.Left = 1.6875!
        Me.txtFrequency1.Name = "txtFrequency1"
        Me.txtFrequency1.OutputFormat = resources.GetString("txtFrequency1.OutputFormat")
        Me.txtFrequency1.Style = "text-align: center"
        Me.txtFrequency1.Text = "txtFrequency1"
        Me.txtFrequency1.Top = 0!
        Me.txtFrequency1.Width = 0.4375!
        '
        'txtMotorFLA11
        '
        Me.txtMotorFLA11.DataField = "MotorFLA1"
        Me.txtMotorFLA11.Height = 0.1875!
        Me.txtMotorFLA11.Left = 2.375!
        Me.txtMotorFLA11.Name = "txtMotorFLA11"
        Me.txtMotorFLA11.OutputFormat = resources.GetString("txtMotorFLA11.OutputFormat")
        Me.txtMotorFLA11.Style = "text-align: right"
        Me.txtMotorFLA11.Text = "txtMotorFLA11"
        Me.txtMotorFLA11.Top = 0!
        Me.txtMotorFLA11.Width = 0.5!
        '
        'txtKW11
        '
        Me.txtKW11.DataField = "KW1"
        Me.txtKW11.Height = 0.1875!
        Me.txtKW11.Left = 2.875!
        Me.txtKW11.Name = "txtKW11"
        Me.txtKW11.Style = "text-align: right"
        Me.txtKW11.Text = "txtKW11"
        Me.txtKW11.Top = 0!
        Me.txtKW11.Width = 0.5!
        '
        'txtEHFLA11
        '
        Me.txtEHFLA11.DataField = "EHFLA1"
        Me.txtEHFLA11.Height = 0.1875!
        Me.txtEHFLA11.Left = 3.375!
        Me.txtEHFLA11.Name = "txtEHFLA11"
        Me.txtEHFLA11.OutputFormat = resources.GetString("txtEHFLA11.OutputFormat")
        Me.txtEHFLA11.Style = "text-align: right"
        Me.txtEHFLA11.Text = "txtEHFLA11"
        Me.txtEHFLA11.Top = 0!
        Me.txtEHFLA11.Width = 0.6875!
        '
        'txtMCA11
        '
        Me.txtMCA11.DataField = "MCA1"
        Me.txtMCA11.Height = 0.1875!
        Me.txtMCA11.Left = 4.75!
        Me.txtMCA11.Name = "txtMCA11"
        Me.txtMCA11.OutputFormat = resources.GetString("txtMCA11.OutputFormat")
        Me.txtMCA11.Style = "text-align: right"
        Me.txtMCA11.Text = "txtMCA11"
        Me.txtMCA11.Top = 0!
        Me.txtMCA11.Width = 0.5!
        '
        'txtMOPD11
        '
        Me.txtMOPD11.DataField = "MOPD1"
        Me.txtMOPD11.Height = 0.1875!
        Me.txtMOPD11.Left = 5.25!
        Me.txtMOPD11.Name = "txtMOPD11"
        Me.txtMOPD11.OutputFormat = resources.GetString("txtMOPD11.OutputFormat")
        Me.txtMOPD11.Style = "text-align: right"
        Me.txtMOPD11.Text = "txtMOPD11"
        Me.txtMOPD11.Top = 0!
        Me.txtMOPD11.Width = 0.5!
        '
        'txtVOLTAGE21
        '
        Me.txtVOLTAGE21.DataField = "VOLTAGE2"
        Me.txtVOLTAGE21.Height = 0.1875!
        Me.txtVOLTAGE21.Left = 0.8125!
        Me.txtVOLTAGE21.Name = "txtVOLTAGE21"
        Me.txtVOLTAGE21.Style = "text-align: center"
        Me.txtVOLTAGE21.Text = "txtVOLTAGE21"
        Me.txtVOLTAGE21.Top = 0.1875!
        Me.txtVOLTAGE21.Width = 0.4375!
        '
        'txtMotorFLA21
        '
        Me.txtMotorFLA21.DataField = "MotorFLA2"
        Me.txtMotorFLA21.Height = 0.1875!
        Me.txtMotorFLA21.Left = 2.375!
        Me.txtMotorFLA21.Name = "txtMotorFLA21"
        Me.txtMotorFLA21.OutputFormat = resources.GetString("txtMotorFLA21.OutputFormat")
        Me.txtMotorFLA21.Style = "text-align: right"
        Me.txtMotorFLA21.Text = "txtMotorFLA21"
        Me.txtMotorFLA21.Top = 0.1875!
        Me.txtMotorFLA21.Width = 0.5!
        '
        'txtKW21
        '
        Me.txtKW21.DataField = "KW2"
        Me.txtKW21.Height = 0.1875!
        Me.txtKW21.Left = 2.875!
        Me.txtKW21.Name = "txtKW21"
        Me.txtKW21.Style = "text-align: right"
        Me.txtKW21.Text = "txtKW21"
        Me.txtKW21.Top = 0.1875!
        Me.txtKW21.Width = 0.5!
        '
        'txtEHFLA21
        '
        Me.txtEHFLA21.DataField = "EHFLA2"
        Me.txtEHFLA21.Height = 0.1875!
        Me.txtEHFLA21.Left = 3.375!
        Me.txtEHFLA21.Name = "txtEHFLA21"
        Me.txtEHFLA21.OutputFormat = resources.GetString("txtEHFLA21.OutputFormat")
        Me.txtEHFLA21.Style = "text-align: right"
        Me.txtEHFLA21.Text = "txtEHFLA21"
        Me.txtEHFLA21.Top = 0.1875!
        Me.txtEHFLA21.Width = 0.6875!
        '
        'txtMCA21
        '
        Me.txtMCA21.DataField = "MCA2"
        Me.txtMCA21.Height = 0.1875!
        Me.txtMCA21.Left = 4.75!
        Me.txtMCA21.Name = "txtMCA21"
        Me.txtMCA21.OutputFormat = resources.GetString("txtMCA21.OutputFormat")
        Me.txtMCA21.Style = "text-align: right"
        Me.txtMCA21.Text = "txtMCA21"
        Me.txtMCA21.Top = 0.1875!
        Me.txtMCA21.Width = 0.5!
        '
        'txtMOPD21
        '
        Me.txtMOPD21.DataField = "MOPD2"
        Me.txtMOPD21.Height = 0.1875!
        Me.txtMOPD21.Left = 5.25!
        Me.txtMOPD21.Name = "txtMOPD21"
        Me.txtMOPD21.OutputFormat = resources.GetString("txtMOPD21.OutputFormat")
        Me.txtMOPD21.Style = "text-align: right"
        Me.txtMOPD21.Text = "txtMOPD21"
        Me.txtMOPD21.Top = 0.1875!
        Me.txtMOPD21.Width = 0.5!
        '
        'txtMotorHP1
        '
        Me.txtMotorHP1.DataField = "MotorHP"
        Me.txtMotorHP1.Height = 0.1875!
        Me.txtMotorHP1.Left = 2.0!
        Me.txtMotorHP1.Name = "txtMotorHP1"
        Me.txtMotorHP1.Style = "text-align: right"
        Me.txtMotorHP1.Text = "txtMotorHP1"
        Me.txtMotorHP1.Top = 0!
        Me.txtMotorHP1.Width = 0.4375!
        '
        'txtubUnitFLA111
        '
        Me.txtubUnitFLA111.DataField = "ubUnitFLA11"
        Me.txtubUnitFLA111.Height = 0.1875!
        Me.txtubUnitFLA111.Left = 4.125!
        Me.txtubUnitFLA111.Name = "txtubUnitFLA111"
        Me.txtubUnitFLA111.OutputFormat = resources.GetString("txtubUnitFLA111.OutputFormat")
        Me.txtubUnitFLA111.Style = "text-align: right; white-space: inherit"
        Me.txtubUnitFLA111.Text = "txtubUnitFLA111"
        Me.txtubUnitFLA111.Top = 0!
        Me.txtubUnitFLA111.Width = 0.625!
        '
        'txtubUnitFLA121
        '
        Me.txtubUnitFLA121.DataField = "ubUnitFLA12"
        Me.txtubUnitFLA121.Height = 0.1875!
        Me.txtubUnitFLA121.Left = 4.125!
        Me.txtubUnitFLA121.Name = "txtubUnitFLA121"
        Me.txtubUnitFLA121.OutputFormat = resources.GetString("txtubUnitFLA121.OutputFormat")
        Me.txtubUnitFLA121.Style = "text-align: right; white-space: inherit"
        Me.txtubUnitFLA121.Text = "txtubUnitFLA121"
        Me.txtubUnitFLA121.Top = 0.1875!
        Me.txtubUnitFLA121.Width = 0.625!
        '
        'txtubUnitFLA211
        '
        Me.txtubUnitFLA211.DataField = "ubUnitFLA21"
        Me.txtubUnitFLA211.Height = 0.1875!
        Me.txtubUnitFLA211.Left = 4.125!
        Me.txtubUnitFLA211.Name = "txtubUnitFLA211"
        Me.txtubUnitFLA211.OutputFormat = resources.GetString("txtubUnitFLA211.OutputFormat")
        Me.txtubUnitFLA211.Style = "text-align: right; white-space: inherit"
        Me.txtubUnitFLA211.Text = "txtubUnitFLA211"
        Me.txtubUnitFLA211.Top = 0.375!
        Me.txtubUnitFLA211.Width = 0.625!
        '
        'txtubUnitFLA221
        '
        Me.txtubUnitFLA221.DataField = "ubUnitFLA22"
        Me.txtubUnitFLA221.Height = 0.1875!
        Me.txtubUnitFLA221.Left = 4.125!
        Me.txtubUnitFLA221.Name = "txtubUnitFLA221"
        Me.txtubUnitFLA221.OutputFormat = resources.GetString("txtubUnitFLA221.OutputFormat")
        Me.txtubUnitFLA221.Style = "text-align: right; white-space: inherit"
        Me.txtubUnitFLA221.Text = "txtubUnitFLA221"
        Me.txtubUnitFLA221.Top = 0.5625!
        Me.txtubUnitFLA221.Width = 0.625!
        '
        'txtubKW11
        '
        Me.txtubKW11.DataField = "ubKW1"
        Me.txtubKW11.Height = 0.1875!
        Me.txtubKW11.Left = 2.875!
        Me.txtubKW11.Name = "txtubKW11"
        Me.txtubKW11.OutputFormat = resources.GetString("txtubKW11.OutputFormat")
        Me.txtubKW11.Style = "text-align: right"
        Me.txtubKW11.Text = "txtubKW11"
        Me.txtubKW11.Top = 0.375!
        Me.txtubKW11.Width = 0.5!
        '
        'txtubKW21
        '
        Me.txtubKW21.DataField = "ubKW2"
        Me.txtubKW21.Height = 0.1875!
        Me.txtubKW21.Left = 2.875!
        Me.txtubKW21.Name = "txtubKW21"
        Me.txtubKW21.OutputFormat = resources.GetString("txtubKW21.OutputFormat")
        Me.txtubKW21.Style = "text-align: right"
        Me.txtubKW21.Text = "txtubKW21"
        Me.txtubKW21.Top = 0.5625!
        Me.txtubKW21.Width = 0.5!
        '
        'txtubEHFLA11
        '
        Me.txtubEHFLA11.DataField = "ubEHFLA1"
        Me.txtubEHFLA11.Height = 0.1875!
        Me.txtubEHFLA11.Left = 3.375!
        Me.txtubEHFLA11.Name = "txtubEHFLA11"
        Me.txtubEHFLA11.OutputFormat = resources.GetString("txtubEHFLA11.OutputFormat")
        Me.txtubEHFLA11.Style = "text-align: right"
        Me.txtubEHFLA11.Text = "txtubEHFLA11"
        Me.txtubEHFLA11.Top = 0.375!
        Me.txtubEHFLA11.Width = 0.6875!
        '
        'txtubEHFLA21
        '
        Me.txtubEHFLA21.DataField = "ubEHFLA2"
        Me.txtubEHFLA21.Height = 0.1875!
        Me.txtubEHFLA21.Left = 3.375!
        Me.txtubEHFLA21.Name = "txtubEHFLA21"
        Me.txtubEHFLA21.OutputFormat = resources.GetString("txtubEHFLA21.OutputFormat")
        Me.txtubEHFLA21.Style = "text-align: right"
        Me.txtubEHFLA21.Text = "txtubEHFLA21"
        Me.txtubEHFLA21.Top = 0.5625!
        Me.txtubEHFLA21.Width = 0.6875!
        '
        'txtubMCA11
        '
        Me.txtubMCA11.DataField = "ubMCA1"
        Me.txtubMCA11.Height = 0.1875!
        Me.txtubMCA11.Left = 4.75!
        Me.txtubMCA11.Name = "txtubMCA11"
        Me.txtubMCA11.OutputFormat = resources.GetString("txtubMCA11.OutputFormat")
        Me.txtubMCA11.Style = "text-align: right"
        Me.txtubMCA11.Text = "txtubMCA11"
        Me.txtubMCA11.Top = 0.375!
        Me.txtubMCA11.Width = 0.5!
        '
        'txtubMCA21
        '
        Me.txtubMCA21.DataField = "ubMCA2"
        Me.txtubMCA21.Height = 0.1875!
        Me.txtubMCA21.Left = 4.75!
        Me.txtubMCA21.Name = "txtubMCA21"
        Me.txtubMCA21.OutputFormat = resources.GetString("txtubMCA21.OutputFormat")
        Me.txtubMCA21.Style = "text-align: right"
        Me.txtubMCA21.Text = "txtubMCA21"
        Me.txtubMCA21.Top = 0.5625!
        Me.txtubMCA21.Width = 0.5!
        '
        'txtubMOPD11
        '
        Me.txtubMOPD11.DataField = "ubMOPD1"
        Me.txtubMOPD11.Height = 0.1875!
        Me.txtubMOPD11.Left = 5.25!
        Me.txtubMOPD11.Name = "txtubMOPD11"
        Me.txtubMOPD11.OutputFormat = resources.GetString("txtubMOPD11.OutputFormat")
        Me.txtubMOPD11.Style = "text-align: right"
        Me.txtubMOPD11.Text = "txtubMOPD11"
        Me.txtubMOPD11.Top = 0.375!
        Me.txtubMOPD11.Width = 0.5!
        '
        'txtubMOPD21
        '
        Me.txtubMOPD21.DataField = "ubMOPD2"
        Me.txtubMOPD21.Height = 0.1875!
        Me.txtubMOPD21.Left = 5.25!
        Me.txtubMOPD21.Name = "txtubMOPD21"
        Me.txtubMOPD21.OutputFormat = resources.GetString("txtubMOPD21.OutputFormat")
        Me.txtubMOPD21.Style = "text-align: right"
        Me.txtubMOPD21.Text = "txtubMOPD21"
        Me.txtubMOPD21.Top = 0.5625!
        Me.txtubMOPD21.Width = 0.5!
        '
        'txtubEHTotalKWV11
        '
        Me.txtubEHTotalKWV11.DataField = "ubEHTotalKWV1"
        Me.txtubEHTotalKWV11.Height = 0.1875!
        Me.txtubEHTotalKWV11.Left = 8.5625!
        Me.txtubEHTotalKWV11.Name = "txtubEHTotalKWV11"
        Me.txtubEHTotalKWV11.Text = "txtubEHTotalKWV11"
        Me.txtubEHTotalKWV11.Top = 0!
        Me.txtubEHTotalKWV11.Visible = False
        Me.txtubEHTotalKWV11.Width = 0.625!
        '
        'txtubEHTotalKWV21
        '
        Me.txtubEHTotalKWV21.DataField = "ubEHTotalKWV2"
        Me.txtubEHTotalKWV21.Height = 0.1875!
        Me.txtubEHTotalKWV21.Left = 8.5625!
        Me.txtubEHTotalKWV21.Name = "txtubEHTotalKWV21"
        Me.txtubEHTotalKWV21.Text = "txtubEHTotalKWV21"
        Me.txtubEHTotalKWV21.Top = 0.1875!
        Me.txtubEHTotalKWV21.Visible = False
        Me.txtubEHTotalKWV21.Width = 0.625!
        '
        'lblCkt1V1
        '
        Me.lblCkt1V1.Height = 0.1875!
        Me.lblCkt1V1.HyperLink = Nothing
        Me.lblCkt1V1.Left = 0!
        Me.lblCkt1V1.Name = "lblCkt1V1"
        Me.lblCkt1V1.Style = "font-weight: bold; text-align: right"
        Me.lblCkt1V1.Text = "Ckt #1"
        Me.lblCkt1V1.Top = 0!
        Me.lblCkt1V1.Width = 0.6875!
        '
        'lblCkt1V2
        '
        Me.lblCkt1V2.Height = 0.1875!
        Me.lblCkt1V2.HyperLink = Nothing
        Me.lblCkt1V2.Left = 0!
        Me.lblCkt1V2.Name = "lblCkt1V2"
        Me.lblCkt1V2.Style = "font-weight: bold; text-align: right"
        Me.lblCkt1V2.Text = "Ckt #1"
        Me.lblCkt1V2.Top = 0.1875!
        Me.lblCkt1V2.Width = 0.6875!
        '
        'lblCkt2V1
        '
        Me.lblCkt2V1.Height = 0.1875!
        Me.lblCkt2V1.HyperLink = Nothing
        Me.lblCkt2V1.Left = 0!
        Me.lblCkt2V1.Name = "lblCkt2V1"
        Me.lblCkt2V1.Style = "font-weight: bold; text-align: right"
        Me.lblCkt2V1.Text = "Ckt #2"
        Me.lblCkt2V1.Top = 0.375!
        Me.lblCkt2V1.Width = 0.6875!
        '
        'lblCkt2V2
        '
        Me.lblCkt2V2.Height = 0.1875!
        Me.lblCkt2V2.HyperLink = Nothing
        Me.lblCkt2V2.Left = 0!
        Me.lblCkt2V2.Name = "lblCkt2V2"
        Me.lblCkt2V2.Style = "font-weight: bold; text-align: right"
        Me.lblCkt2V2.Text = "Ckt #2"
        Me.lblCkt2V2.Top = 0.5625!
        Me.lblCkt2V2.Width = 0.6875!
        '
        'txtubFrequency1
        '
        Me.txtubFrequency1.DataField = "Frequency"
        Me.txtubFrequency1.Height = 0.1875!
        Me.txtubFrequency1.Left = 1.6875!
        Me.txtubFrequency1.Name = "txtubFrequency1"
        Me.txtubFrequency1.OutputFormat = resources.GetString("txtubFrequency1.OutputFormat")
        Me.txtubFrequency1.Style = "text-align: center"
        Me.txtubFrequency1.Text = "txtFrequency1"
        Me.txtubFrequency1.Top = 0.375!
        Me.txtubFrequency1.Width = 0.4375!
        '
        'txtubVOLTAGE11
        '
        Me.txtubVOLTAGE11.DataField = "VOLTAGE1"
        Me.txtubVOLTAGE11.Height = 0.1875!
        Me.txtubVOLTAGE11.Left = 0.8125!
        Me.txtubVOLTAGE11.Name = "txtubVOLTAGE11"
        Me.txtubVOLTAGE11.Style = "text-align: center"
        Me.txtubVOLTAGE11.Text = "txtVOLTAGE11"
        Me.txtubVOLTAGE11.Top = 0.375!
        Me.txtubVOLTAGE11.Width = 0.4375!
        '
        'txtubVOLTAGE21
        '
        Me.txtubVOLTAGE21.DataField = "VOLTAGE2"
        Me.txtubVOLTAGE21.Height = 0.1875!
        Me.txtubVOLTAGE21.Left = 0.8125!
        Me.txtubVOLTAGE21.Name = "txtubVOLTAGE21"
        Me.txtubVOLTAGE21.Style = "text-align: center"
        Me.txtubVOLTAGE21.Text = "txtubVOLTAGE21"
        Me.txtubVOLTAGE21.Top = 0.5625!
        Me.txtubVOLTAGE21.Width = 0.4375!
        '
        'txtubPhase1
        '
        Me.txtubPhase1.DataField = "Phase"
        Me.txtubPhase1.Height = 0.1875!
        Me.txtubPhase1.Left = 1.3125!
        Me.txtubPhase1.Name = "txtubPhase1"
        Me.txtubPhase1.OutputFormat = resources.GetString("txtubPhase1.OutputFormat")
        Me.txtubPhase1.Style = "text-align: center"
        Me.txtubPhase1.Text = "txtPhase1"
        Me.txtubPhase1.Top = 0.375!
        Me.txtubPhase1.Width = 0.4375!
        '
        'lblStages
        '
        Me.lblStages.Height = 0.1875!
        Me.lblStages.HyperLink = Nothing
        Me.lblStages.Left = 7.0!
        Me.lblStages.Name = "lblStages"
        Me.lblStages.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblStages.Text = "Total EH # of Stages:"
        Me.lblStages.Top = 0.375!
        Me.lblStages.Width = 1.5!
        '
        'txtubEHStages1
        '
        Me.txtubEHStages1.DataField = "ubEHStages"
        Me.txtubEHStages1.Height = 0.1875!
        Me.txtubEHStages1.Left = 8.5625!
        Me.txtubEHStages1.Name = "txtubEHStages1"
        Me.txtubEHStages1.Text = "txtubEHStages1"
        Me.txtubEHStages1.Top = 0.375!
        Me.txtubEHStages1.Width = 0.625!
        '
        'lblEHTotalKWV2
        '
        Me.lblEHTotalKWV2.Height = 0.1875!
        Me.lblEHTotalKWV2.HyperLink = Nothing
        Me.lblEHTotalKWV2.Left = 7.0!
        Me.lblEHTotalKWV2.Name = "lblEHTotalKWV2"
        Me.lblEHTotalKWV2.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblEHTotalKWV2.Text = "Total EH Cap (kW):"
        Me.lblEHTotalKWV2.Top = 0.1875!
        Me.lblEHTotalKWV2.Width = 1.5!
        '
        'lblEHTotalKWV1
        '
        Me.lblEHTotalKWV1.Height = 0.1875!
        Me.lblEHTotalKWV1.HyperLink = Nothing
        Me.lblEHTotalKWV1.Left = 7.0!
        Me.lblEHTotalKWV1.Name = "lblEHTotalKWV1"
        Me.lblEHTotalKWV1.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblEHTotalKWV1.Text = "Total EH Cap (kW):"
        Me.lblEHTotalKWV1.Top = 0!
        Me.lblEHTotalKWV1.Width = 1.5!
        '
        'txtSCCRRating
        '
        Me.txtSCCRRating.Height = 0.1875!
        Me.txtSCCRRating.Left = 5.75!
        Me.txtSCCRRating.Name = "txtSCCRRating"
        Me.txtSCCRRating.Style = "text-align: right"
        Me.txtSCCRRating.Text = "Rating"
        Me.txtSCCRRating.Top = 0!
        Me.txtSCCRRating.Visible = False
        Me.txtSCCRRating.Width = 0.625!
        '
        'txtSCCRMarked
        '
        Me.txtSCCRMarked.Height = 0.1875!
        Me.txtSCCRMarked.Left = 6.5625!
        Me.txtSCCRMarked.Name = "txtSCCRMarked"
        Me.txtSCCRMarked.Style = "text-align: right"
        Me.txtSCCRMarked.Text = "Marked"
        Me.txtSCCRMarked.Top = 0!
        Me.txtSCCRMarked.Visible = False
        Me.txtSCCRMarked.Width = 0.5!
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
        Me.ghDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lbElectricalData, Me.lblFanSpeed, Me.lblVoltage, Me.lblElectricHeatCap, Me.lblPhase, Me.lblFrequency, Me.lblHP, Me.lblCapacity, Me.lblFLA, Me.lblElectricHeatFLA, Me.lblEHFLA, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.lblUnitFLA, Me.Label8, Me.lblSCCRRating, Me.lblSCCRMarked})
        Me.ghDetails.DataField = "LineItemID"
        Me.ghDetails.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
        Me.ghDetails.Height = 0.4375!
        Me.ghDetails.KeepTogether = True
        Me.ghDetails.Name = "ghDetails"
        '
        'lbElectricalData
        '
        Me.lbElectricalData.Height = 0.1875!
        Me.lbElectricalData.HyperLink = Nothing
        Me.lbElectricalData.Left = 0.25!
        Me.lbElectricalData.Name = "lbElectricalData"
        Me.lbElectricalData.Style = "font-size: 9.75pt; font-weight: bold; text-align: left; ddo-char-set: 0"
        Me.lbElectricalData.Text = "Electrical Data"
        Me.lbElectricalData.Top = 0!
        Me.lbElectricalData.Width = 1.5!
        '
        'lblFanSpeed
        '
        Me.lblFanSpeed.Height = 0.1875!
        Me.lblFanSpeed.HyperLink = Nothing
        Me.lblFanSpeed.Left = 2.125!
        Me.lblFanSpeed.Name = "lblFanSpeed"
        Me.lblFanSpeed.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblFanSpeed.Text = "Motor"
        Me.lblFanSpeed.Top = 0!
        Me.lblFanSpeed.Width = 0.875!
        '
        'lblVoltage
        '
        Me.lblVoltage.Height = 0.1875!
        Me.lblVoltage.HyperLink = Nothing
        Me.lblVoltage.Left = 0.8125!
        Me.lblVoltage.Name = "lblVoltage"
        Me.lblVoltage.Style = "font-size: 9.75pt; font-weight: bold; text-align: left; ddo-char-set: 0"
        Me.lblVoltage.Text = "Voltage"
        Me.lblVoltage.Top = 0.1875!
        Me.lblVoltage.Width = 0.625!
        '
        'lblElectricHeatCap
        '
        Me.lblElectricHeatCap.Height = 0.1875!
        Me.lblElectricHeatCap.HyperLink = Nothing
        Me.lblElectricHeatCap.Left = 3.0!
        Me.lblElectricHeatCap.Name = "lblElectricHeatCap"
        Me.lblElectricHeatCap.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblElectricHeatCap.Text = "EH"
        Me.lblElectricHeatCap.Top = 0!
        Me.lblElectricHeatCap.Width = 0.5625!
        '
        'lblPhase
        '
        Me.lblPhase.Height = 0.1875!
        Me.lblPhase.HyperLink = Nothing
        Me.lblPhase.Left = 1.375!
        Me.lblPhase.Name = "lblPhase"
        Me.lblPhase.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblPhase.Text = "Ph"
        Me.lblPhase.Top = 0.1875!
        Me.lblPhase.Width = 0.375!
        '
        'lblFrequency
        '
        Me.lblFrequency.Height = 0.1875!
        Me.lblFrequency.HyperLink = Nothing
        Me.lblFrequency.Left = 1.6875!
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblFrequency.Text = "Freq"
        Me.lblFrequency.Top = 0.1875!
        Me.lblFrequency.Width = 0.4375!
        '
        'lblHP
        '
        Me.lblHP.Height = 0.1875!
        Me.lblHP.HyperLink = Nothing
        Me.lblHP.Left = 2.125!
        Me.lblHP.Name = "lblHP"
        Me.lblHP.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblHP.Text = "HP"
        Me.lblHP.Top = 0.1875!
        Me.lblHP.Width = 0.4375!
        '
        'lblCapacity
        '
        Me.lblCapacity.Height = 0.1875!
        Me.lblCapacity.HyperLink = Nothing
        Me.lblCapacity.Left = 2.9375!
        Me.lblCapacity.Name = "lblCapacity"
        Me.lblCapacity.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblCapacity.Text = "Cap (kW)"
        Me.lblCapacity.Top = 0.1875!
        Me.lblCapacity.Width = 0.75!
        '
        'lblFLA
        '
        Me.lblFLA.Height = 0.1875!
        Me.lblFLA.HyperLink = Nothing
        Me.lblFLA.Left = 2.5!
        Me.lblFLA.Name = "lblFLA"
        Me.lblFLA.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblFLA.Text = "FLA"
        Me.lblFLA.Top = 0.1875!
        Me.lblFLA.Width = 0.5!
        '
        'lblElectricHeatFLA
        '
        Me.lblElectricHeatFLA.Height = 0.1875!
        Me.lblElectricHeatFLA.HyperLink = Nothing
        Me.lblElectricHeatFLA.Left = 3.5625!
        Me.lblElectricHeatFLA.Name = "lblElectricHeatFLA"
        Me.lblElectricHeatFLA.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblElectricHeatFLA.Text = "EH"
        Me.lblElectricHeatFLA.Top = 0!
        Me.lblElectricHeatFLA.Width = 0.625!
        '
        'lblEHFLA
        '
        Me.lblEHFLA.Height = 0.1875!
        Me.lblEHFLA.HyperLink = Nothing
        Me.lblEHFLA.Left = 3.5625!
        Me.lblEHFLA.Name = "lblEHFLA"
        Me.lblEHFLA.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblEHFLA.Text = "FLA"
        Me.lblEHFLA.Top = 0.1875!
        Me.lblEHFLA.Width = 0.625!
        '
        'Label3
        '
        Me.Label3.Height = 0.1875!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.6875!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label3.Text = "Unit"
        Me.Label3.Top = 0!
        Me.Label3.Width = 0.6875!
        '
        'Label4
        '
        Me.Label4.Height = 0.1875!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.6875!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label4.Text = "MCA"
        Me.Label4.Top = 0.1875!
        Me.Label4.Width = 0.6875!
        '
        'Label5
        '
        Me.Label5.Height = 0.1875!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.1875!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label5.Text = "MOPD"
        Me.Label5.Top = 0.1875!
        Me.Label5.Width = 0.6875!
        '
        'Label6
        '
        Me.Label6.Height = 0.1875!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.1875!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label6.Text = "Unit"
        Me.Label6.Top = 0!
        Me.Label6.Width = 0.6875!
        '
        'lblUnitFLA
        '
        Me.lblUnitFLA.Height = 0.1875!
        Me.lblUnitFLA.HyperLink = Nothing
        Me.lblUnitFLA.Left = 4.1875!
        Me.lblUnitFLA.Name = "lblUnitFLA"
        Me.lblUnitFLA.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblUnitFLA.Text = "Unit"
        Me.lblUnitFLA.Top = 0!
        Me.lblUnitFLA.Width = 0.6875!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.1875!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label8.Text = "FLA"
        Me.Label8.Top = 0.1875!
        Me.Label8.Width = 0.6875!
        '
        'lblSCCRRating
        '
        Me.lblSCCRRating.Height = 0.375!
        Me.lblSCCRRating.HyperLink = Nothing
        Me.lblSCCRRating.Left = 5.8125!
        Me.lblSCCRRating.Name = "lblSCCRRating"
        Me.lblSCCRRating.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblSCCRRating.Text = "SCCR Rating (kA)"
        Me.lblSCCRRating.Top = 0!
        Me.lblSCCRRating.Width = 0.8125!
        '
        'lblSCCRMarked
        '
        Me.lblSCCRMarked.Height = 0.3125!
        Me.lblSCCRMarked.HyperLink = Nothing
        Me.lblSCCRMarked.Left = 6.5625!
        Me.lblSCCRMarked.Name = "lblSCCRMarked"
        Me.lblSCCRMarked.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.lblSCCRMarked.Text = "Unit Marked"
        Me.lblSCCRMarked.Top = 0!
        Me.lblSCCRMarked.Width = 0.5625!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.1666667!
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
        'rptDetailElectric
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
        Me.PrintWidth = 10.0!
        Me.Sections.Add(Me.ghDetails)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.ShowParameterUI = False
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtVOLTAGE11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhase1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrequency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMotorFLA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKW11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEHFLA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMCA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMOPD11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVOLTAGE21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMotorFLA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKW21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEHFLA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMCA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMOPD21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMotorHP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubUnitFLA111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubUnitFLA121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubUnitFLA211, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubUnitFLA221, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubKW11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubKW21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubEHFLA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubEHFLA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubMCA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubMCA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubMOPD11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubMOPD21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubEHTotalKWV11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubEHTotalKWV21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCkt1V1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCkt1V2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCkt2V1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCkt2V2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubFrequency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubVOLTAGE11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubVOLTAGE21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubPhase1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtubEHStages1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEHTotalKWV2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEHTotalKWV1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSCCRRating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSCCRMarked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbElectricalData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVoltage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblElectricHeatCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCapacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblElectricHeatFLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEHFLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnitFLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSCCRRating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSCCRMarked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
 Partial Public Class rptDetailSound
	Inherits GrapeCity.ActiveReports.SectionReport

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.  
    'Do not modify it using the code editor.
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDetailSound))
		Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.txtLw0 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.lblSPL = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblSPLaW = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblLw = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblLwA = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.txtLw1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLw7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwOverall = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA0 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwA7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtLwAOverall = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.lblDisclaimer = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
		Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.lbSoundData = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.components = New System.ComponentModel.Container()
		Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
		Me.LineItemPerformanceTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter()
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
		CType(Me.txtLw0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblSPL, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblSPLaW, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblLw, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblLwA, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLw7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwOverall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwA7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLwAOverall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDisclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lbSoundData, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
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
		Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtLw0, Me.lblSPL, Me.lblSPLaW, Me.lblLw, Me.lblLwA, Me.txtLw1, Me.txtLw2, Me.txtLw3, Me.txtLw4, Me.txtLw5, Me.txtLw6, Me.txtLw7, Me.txtLwOverall, Me.txtLwA0, Me.txtLwA1, Me.txtLwA2, Me.txtLwA3, Me.txtLwA4, Me.txtLwA5, Me.txtLwA6, Me.txtLwA7, Me.txtLwAOverall, Me.lblDisclaimer})
		Me.Detail1.Height = 1.15625!
		Me.Detail1.KeepTogether = True
		Me.Detail1.Name = "Detail1"
		'
		'txtLw0
		'
		Me.txtLw0.Height = 0.1875!
		Me.txtLw0.Left = 3.375!
		Me.txtLw0.Name = "txtLw0"
		Me.txtLw0.Style = "text-align: center"
		Me.txtLw0.Text = "txtLw0"
		Me.txtLw0.Top = 0!
		Me.txtLw0.Width = 0.5!
		'
		'lblSPL
		'
		Me.lblSPL.Height = 0.1875!
		Me.lblSPL.HyperLink = Nothing
		Me.lblSPL.Left = 0!
		Me.lblSPL.Name = "lblSPL"
		Me.lblSPL.Style = "background-color: LightBlue; font-weight: bold; text-align: right"
		Me.lblSPL.Text = "Sound Power Level"
		Me.lblSPL.Top = 0!
		Me.lblSPL.Width = 2.4375!
		'
		'lblSPLaW
		'
		Me.lblSPLaW.Height = 0.1875!
		Me.lblSPLaW.HyperLink = Nothing
		Me.lblSPLaW.Left = 0!
		Me.lblSPLaW.Name = "lblSPLaW"
		Me.lblSPLaW.Style = "background-color: LightBlue; font-weight: bold; text-align: right"
		Me.lblSPLaW.Text = "A-weighted Sound Power Level"
		Me.lblSPLaW.Top = 0.1875!
		Me.lblSPLaW.Width = 2.4375!
		'
		'lblLw
		'
		Me.lblLw.Height = 0.1875!
		Me.lblLw.HyperLink = Nothing
		Me.lblLw.Left = 2.4375!
		Me.lblLw.Name = "lblLw"
		Me.lblLw.Style = "background-color: LightBlue; font-weight: bold; text-align: center"
		Me.lblLw.Text = "Lw(dB)"
		Me.lblLw.Top = 0!
		Me.lblLw.Width = 0.9375!
		'
		'lblLwA
		'
		Me.lblLwA.Height = 0.1875!
		Me.lblLwA.HyperLink = Nothing
		Me.lblLwA.Left = 2.4375!
		Me.lblLwA.Name = "lblLwA"
		Me.lblLwA.Style = "background-color: LightBlue; font-weight: bold; text-align: center"
		Me.lblLwA.Text = "LwA(dbA)"
		Me.lblLwA.Top = 0.1875!
		Me.lblLwA.Width = 0.9375!
		'
		'txtLw1
		'
		Me.txtLw1.Height = 0.1875!
		Me.txtLw1.Left = 3.875!
		Me.txtLw1.Name = "txtLw1"
		Me.txtLw1.Style = "text-align: center"
		Me.txtLw1.Text = "txtLw1"
		Me.txtLw1.Top = 0!
		Me.txtLw1.Width = 0.5!
		'
		'txtLw2
		'
		Me.txtLw2.Height = 0.1875!
		Me.txtLw2.Left = 4.375!
		Me.txtLw2.Name = "txtLw2"
		Me.txtLw2.Style = "text-align: center"
		Me.txtLw2.Text = "txtLw2"
		Me.txtLw2.Top = 0!
		Me.txtLw2.Width = 0.5!
		'
		'txtLw3
		'
		Me.txtLw3.Height = 0.1875!
		Me.txtLw3.Left = 4.875!
		Me.txtLw3.Name = "txtLw3"
		Me.txtLw3.Style = "text-align: center"
		Me.txtLw3.Text = "txtLw3"
		Me.txtLw3.Top = 0!
		Me.txtLw3.Width = 0.5!
		'
		'txtLw4
		'
		Me.txtLw4.Height = 0.1875!
		Me.txtLw4.Left = 5.375!
		Me.txtLw4.Name = "txtLw4"
		Me.txtLw4.Style = "text-align: center"
		Me.txtLw4.Text = "txtLw4"
		Me.txtLw4.Top = 0!
		Me.txtLw4.Width = 0.5!
		'
		'txtLw5
		'
		Me.txtLw5.Height = 0.1875!
		Me.txtLw5.Left = 5.875!
		Me.txtLw5.Name = "txtLw5"
		Me.txtLw5.Style = "text-align: center"
		Me.txtLw5.Text = "txtLw5"
		Me.txtLw5.Top = 0!
		Me.txtLw5.Width = 0.5!
		'
		'txtLw6
		'
		Me.txtLw6.Height = 0.1875!
		Me.txtLw6.Left = 6.375!
		Me.txtLw6.Name = "txtLw6"
		Me.txtLw6.Style = "text-align: center"
		Me.txtLw6.Text = "txtLw6"
		Me.txtLw6.Top = 0!
		Me.txtLw6.Width = 0.5!
		'
		'txtLw7
		'
		Me.txtLw7.Height = 0.1875!
		Me.txtLw7.Left = 6.875!
		Me.txtLw7.Name = "txtLw7"
		Me.txtLw7.Style = "text-align: center"
		Me.txtLw7.Text = "txtLw7"
		Me.txtLw7.Top = 0!
		Me.txtLw7.Width = 0.5!
		'
		'txtLwOverall
		'
		Me.txtLwOverall.Height = 0.1875!
		Me.txtLwOverall.Left = 7.75!
		Me.txtLwOverall.Name = "txtLwOverall"
		Me.txtLwOverall.Style = "text-align: center"
		Me.txtLwOverall.Text = "txtLwOverall"
		Me.txtLwOverall.Top = 0!
		Me.txtLwOverall.Width = 0.5!
		'
		'txtLwA0
		'
		Me.txtLwA0.Height = 0.1875!
		Me.txtLwA0.Left = 3.375!
		Me.txtLwA0.Name = "txtLwA0"
		Me.txtLwA0.Style = "text-align: center"
		Me.txtLwA0.Text = "txtLw0"
		Me.txtLwA0.Top = 0.1875!
		Me.txtLwA0.Width = 0.5!
		'
		'txtLwA1
		'
		Me.txtLwA1.Height = 0.1875!
		Me.txtLwA1.Left = 3.875!
		Me.txtLwA1.Name = "txtLwA1"
		Me.txtLwA1.Style = "text-align: center"
		Me.txtLwA1.Text = "txtLw1"
		Me.txtLwA1.Top = 0.1875!
		Me.txtLwA1.Width = 0.5!
		'
		'txtLwA2
		'
		Me.txtLwA2.Height = 0.1875!
		Me.txtLwA2.Left = 4.375!
		Me.txtLwA2.Name = "txtLwA2"
		Me.txtLwA2.Style = "text-align: center"
		Me.txtLwA2.Text = "txtLw2"
		Me.txtLwA2.Top = 0.1875!
		Me.txtLwA2.Width = 0.5!
		'
		'txtLwA3
		'
		Me.txtLwA3.Height = 0.1875!
		Me.txtLwA3.Left = 4.875!
		Me.txtLwA3.Name = "txtLwA3"
		Me.txtLwA3.Style = "text-align: center"
		Me.txtLwA3.Text = "txtLw3"
		Me.txtLwA3.Top = 0.1875!
		Me.txtLwA3.Width = 0.5!
		'
		'txtLwA4
		'
		Me.txtLwA4.Height = 0.1875!
		Me.txtLwA4.Left = 5.375!
		Me.txtLwA4.Name = "txtLwA4"
		Me.txtLwA4.Style = "text-align: center"
		Me.txtLwA4.Text = "txtLw4"
		Me.txtLwA4.Top = 0.1875!
		Me.txtLwA4.Width = 0.5!
		'
		'txtLwA5
		'
		Me.txtLwA5.Height = 0.1875!
		Me.txtLwA5.Left = 5.875!
		Me.txtLwA5.Name = "txtLwA5"
		Me.txtLwA5.Style = "text-align: center"
		Me.txtLwA5.Text = "txtLw5"
		Me.txtLwA5.Top = 0.1875!
		Me.txtLwA5.Width = 0.5!
		'
		'txtLwA6
		'
		Me.txtLwA6.Height = 0.1875!
		Me.txtLwA6.Left = 6.375!
		Me.txtLwA6.Name = "txtLwA6"
		Me.txtLwA6.Style = "text-align: center"
		Me.txtLwA6.Text = "txtLw6"
		Me.txtLwA6.Top = 0.1875!
		Me.txtLwA6.Width = 0.5!
		'
		'txtLwA7
		'
		Me.txtLwA7.Height = 0.1875!
		Me.txtLwA7.Left = 6.875!
		Me.txtLwA7.Name = "txtLwA7"
		Me.txtLwA7.Style = "text-align: center"
		Me.txtLwA7.Text = "txtLw7"
		Me.txtLwA7.Top = 0.1875!
		Me.txtLwA7.Width = 0.5!
		'
		'txtLwAOverall
		'
		Me.txtLwAOverall.Height = 0.1875!
		Me.txtLwAOverall.Left = 7.75!
		Me.txtLwAOverall.Name = "txtLwAOverall"
		Me.txtLwAOverall.Style = "text-align: center"
		Me.txtLwAOverall.Text = "txtLwOverall"
		Me.txtLwAOverall.Top = 0.1875!
		Me.txtLwAOverall.Width = 0.5!
		'
		'lblDisclaimer
		'
		Me.lblDisclaimer.Height = 0.5420001!
		Me.lblDisclaimer.HyperLink = Nothing
		Me.lblDisclaimer.Left = 0.521!
		Me.lblDisclaimer.Name = "lblDisclaimer"
		Me.lblDisclaimer.Style = "text-align: center"
		Me.lblDisclaimer.Text = resources.GetString("lblDisclaimer.Text")
		Me.lblDisclaimer.Top = 0.427!
		Me.lblDisclaimer.Width = 8.854501!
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
		Me.ghDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lbSoundData, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10})
		Me.ghDetails.DataField = "LineItemID"
		Me.ghDetails.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.FirstDetail
		Me.ghDetails.Height = 0.2083333!
		Me.ghDetails.KeepTogether = True
		Me.ghDetails.Name = "ghDetails"
		'
		'lbSoundData
		'
		Me.lbSoundData.Height = 0.1875!
		Me.lbSoundData.HyperLink = Nothing
		Me.lbSoundData.Left = 0.25!
		Me.lbSoundData.Name = "lbSoundData"
		Me.lbSoundData.Style = "font-size: 9.75pt; font-weight: bold; text-align: left; ddo-char-set: 0"
		Me.lbSoundData.Text = "Sound Data"
		Me.lbSoundData.Top = 0.0!
		Me.lbSoundData.Width = 1.5!
		'
		'Label1
		'
		Me.Label1.Height = 0.1875!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 2.625!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 9.75pt; font-weight: bold; text-align: left; ddo-char-set: 0"
		Me.Label1.Text = "Freq(Hz)"
		Me.Label1.Top = 0.0!
		Me.Label1.Width = 0.625!
		'
		'Label2
		'
		Me.Label2.Height = 0.1875!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 3.5!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label2.Text = "63"
		Me.Label2.Top = 0.0!
		Me.Label2.Width = 0.3125!
		'
		'Label3
		'
		Me.Label3.Height = 0.1875!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 3.9375!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label3.Text = "125"
		Me.Label3.Top = 0.0!
		Me.Label3.Width = 0.3125!
		'
		'Label4
		'
		Me.Label4.Height = 0.1875!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 4.4375!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label4.Text = "250"
		Me.Label4.Top = 0.0!
		Me.Label4.Width = 0.3125!
		'
		'Label5
		'
		Me.Label5.Height = 0.1875!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 4.9375!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label5.Text = "500"
		Me.Label5.Top = 0.0!
		Me.Label5.Width = 0.3125!
		'
		'Label6
		'
		Me.Label6.Height = 0.1875!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 5.4375!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label6.Text = "1K"
		Me.Label6.Top = 0.0!
		Me.Label6.Width = 0.3125!
		'
		'Label7
		'
		Me.Label7.Height = 0.1875!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 5.9375!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label7.Text = "2K"
		Me.Label7.Top = 0.0!
		Me.Label7.Width = 0.3125!
		'
		'Label8
		'
		Me.Label8.Height = 0.1875!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 6.4375!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label8.Text = "4K"
		Me.Label8.Top = 0.0!
		Me.Label8.Width = 0.3125!
		'
		'Label9
		'
		Me.Label9.Height = 0.1875!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 7.0!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label9.Text = "8K"
		Me.Label9.Top = 0.0!
		Me.Label9.Width = 0.3125!
		'
		'Label10
		'
		Me.Label10.Height = 0.1875!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 7.5!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 9.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label10.Text = "Overall"
		Me.Label10.Top = 0.0!
		Me.Label10.Width = 0.8125!
		'
		'GroupFooter1
		'
		Me.GroupFooter1.CanShrink = True
		Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1})
		Me.GroupFooter1.Height = 0.09!
		Me.GroupFooter1.KeepTogether = True
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'Line1
		'
		Me.Line1.Height = 0.0!
		Me.Line1.Left = 0.0!
		Me.Line1.LineWeight = 5.0!
		Me.Line1.Name = "Line1"
		Me.Line1.Top = 0.0625!
		Me.Line1.Width = 10.0!
		Me.Line1.X1 = 0.0!
		Me.Line1.X2 = 10.0!
		Me.Line1.Y1 = 0.0625!
		Me.Line1.Y2 = 0.0625!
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
		Me.ubUnitFLA11.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Double
		Me.ubUnitFLA11.Formula = Nothing
		Me.ubUnitFLA11.Name = "ubUnitFLA11"
		Me.ubUnitFLA11.Tag = Nothing
		'
		'ubUnitFLA12
		'
		Me.ubUnitFLA12.DefaultValue = Nothing
		Me.ubUnitFLA12.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Double
		Me.ubUnitFLA12.Formula = Nothing
		Me.ubUnitFLA12.Name = "ubUnitFLA12"
		Me.ubUnitFLA12.Tag = Nothing
		'
		'ubUnitFLA21
		'
		Me.ubUnitFLA21.DefaultValue = Nothing
		Me.ubUnitFLA21.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Double
		Me.ubUnitFLA21.Formula = Nothing
		Me.ubUnitFLA21.Name = "ubUnitFLA21"
		Me.ubUnitFLA21.Tag = Nothing
		'
		'ubUnitFLA22
		'
		Me.ubUnitFLA22.DefaultValue = Nothing
		Me.ubUnitFLA22.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubUnitFLA22.Formula = Nothing
		Me.ubUnitFLA22.Name = "ubUnitFLA22"
		Me.ubUnitFLA22.Tag = Nothing
		'
		'ubKW1
		'
		Me.ubKW1.DefaultValue = Nothing
		Me.ubKW1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubKW1.Formula = Nothing
		Me.ubKW1.Name = "ubKW1"
		Me.ubKW1.Tag = Nothing
		'
		'ubEHFLA1
		'
		Me.ubEHFLA1.DefaultValue = Nothing
		Me.ubEHFLA1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubEHFLA1.Formula = Nothing
		Me.ubEHFLA1.Name = "ubEHFLA1"
		Me.ubEHFLA1.Tag = Nothing
		'
		'ubMCA1
		'
		Me.ubMCA1.DefaultValue = Nothing
		Me.ubMCA1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubMCA1.Formula = Nothing
		Me.ubMCA1.Name = "ubMCA1"
		Me.ubMCA1.Tag = Nothing
		'
		'ubMOPD1
		'
		Me.ubMOPD1.DefaultValue = Nothing
		Me.ubMOPD1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubMOPD1.Formula = Nothing
		Me.ubMOPD1.Name = "ubMOPD1"
		Me.ubMOPD1.Tag = Nothing
		'
		'ubKW2
		'
		Me.ubKW2.DefaultValue = Nothing
		Me.ubKW2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubKW2.Formula = Nothing
		Me.ubKW2.Name = "ubKW2"
		Me.ubKW2.Tag = Nothing
		'
		'ubEHFLA2
		'
		Me.ubEHFLA2.DefaultValue = Nothing
		Me.ubEHFLA2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubEHFLA2.Formula = Nothing
		Me.ubEHFLA2.Name = "ubEHFLA2"
		Me.ubEHFLA2.Tag = Nothing
		'
		'ubMCA2
		'
		Me.ubMCA2.DefaultValue = Nothing
		Me.ubMCA2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubMCA2.Formula = Nothing
		Me.ubMCA2.Name = "ubMCA2"
		Me.ubMCA2.Tag = Nothing
		'
		'ubMOPD2
		'
		Me.ubMOPD2.DefaultValue = Nothing
		Me.ubMOPD2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubMOPD2.Formula = Nothing
		Me.ubMOPD2.Name = "ubMOPD2"
		Me.ubMOPD2.Tag = Nothing
		'
		'ubEHTotalKWV1
		'
		Me.ubEHTotalKWV1.DefaultValue = Nothing
		Me.ubEHTotalKWV1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubEHTotalKWV1.Formula = Nothing
		Me.ubEHTotalKWV1.Name = "ubEHTotalKWV1"
		Me.ubEHTotalKWV1.Tag = Nothing
		'
		'ubEHTotalKWV2
		'
		Me.ubEHTotalKWV2.DefaultValue = Nothing
		Me.ubEHTotalKWV2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubEHTotalKWV2.Formula = Nothing
		Me.ubEHTotalKWV2.Name = "ubEHTotalKWV2"
		Me.ubEHTotalKWV2.Tag = Nothing
		'
		'ubEHStages
		'
		Me.ubEHStages.DefaultValue = Nothing
		Me.ubEHStages.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.String
		Me.ubEHStages.Formula = Nothing
		Me.ubEHStages.Name = "ubEHStages"
		Me.ubEHStages.Tag = Nothing
		'
		'rptDetailSound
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
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" &
						"nt-size: 10pt; color: Black", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.txtLw0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSPL, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSPLaW, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblLw, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblLwA, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLw7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwOverall, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwA7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLwAOverall, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDisclaimer, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lbSoundData, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
#Region " ActiveReports Designer generated code "
	'NOTE: The following procedure is required by the Active Reports Designer
	'It can be modified using the Active Reports Designer.  
	'Do not modify it using the code editor.
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As Unit_Configurator_SelectionsDataSet
	Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Friend WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Friend WithEvents lbSoundData As GrapeCity.ActiveReports.SectionReportModel.Label
	Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents LineItemPerformanceTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
    Friend WithEvents ubUnitFLA11 As GrapeCity.ActiveReports.Data.Field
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
    Friend WithEvents txtLw0 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblSPL As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblSPLaW As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblLw As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblLwA As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtLw1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLw7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwOverall As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA0 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwA7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLwAOverall As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblDisclaimer As GrapeCity.ActiveReports.SectionReportModel.Label
#End Region
End Class

Partial Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand4 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("LineItemDetails", -1)
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("OrderDetailRecord")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("LineItemID")
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("OrderDetailID")
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("OptionCode")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn15 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Description")
        Dim UltraGridColumn16 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MLP")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Weight")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Screen")
        Dim UltraGridColumn22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PerfFlag")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn25 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Prompt")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn27 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Popup")
        Dim UltraGridColumn28 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("QSExclusions")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgConfigurator))
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.grdSelections = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Unit_Configurator_SelectionsDataSet = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdContinue = New Infragistics.Win.Misc.UltraButton()
        Me.lblOptionsPrompt = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lstOptions = New Infragistics.Win.UltraWinListView.UltraListView()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.SplitPerf = New System.Windows.Forms.SplitContainer()
        Me.fraPerformanceDesc = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtWatts = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblWatts = New Infragistics.Win.Misc.UltraLabel()
        Me.chkNoHeatingPerformance = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblESPWarning = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMaxTSP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblMaxTSP = New Infragistics.Win.Misc.UltraLabel()
        Me.txtAltitude = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblAltitude = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSCFM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblSCFM = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTSP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblTSP = New Infragistics.Win.Misc.UltraLabel()
        Me.txtISP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblISP = New Infragistics.Win.Misc.UltraLabel()
        Me.grpRPMBHP = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtBrakeHP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtFanRPM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblBrakeHP = New Infragistics.Win.Misc.UltraLabel()
        Me.lblFanRPM = New Infragistics.Win.Misc.UltraLabel()
        Me.cmdRecalc = New Infragistics.Win.Misc.UltraButton()
        Me.lblCoil2Rows = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoil1Rows = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoil2Rows = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoil1Rows = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtESP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblESP = New Infragistics.Win.Misc.UltraLabel()
        Me.lblFanSpeed = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbFanSpeed = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblCoilConfig = New Infragistics.Win.Misc.UltraLabel()
        Me.grpCoilsBackground = New Infragistics.Win.Misc.UltraGroupBox()
        Me.fraPerformanceCoils = New Infragistics.Win.Misc.UltraGroupBox()
        Me.SplitCoils = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.fraCoolPerf = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblCoilSpec1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoil1Description = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbCoolFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblCoolPercent = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolFluidType = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolEDBEWB = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolGPM = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolEWT = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolEWB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolSAT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolSCT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolGPM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.fraCoolPerfO = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblWarningWPD1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblWarningTubeVelocity1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolLDP = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolLDP = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCoolTubeVelocity = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolTubeVelocity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdCrossPlot = New Infragistics.Win.Misc.UltraButton()
        Me.txtCalcInformation1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCoolAPD = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolAPD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdPDFPerformance = New Infragistics.Win.Misc.UltraButton()
        Me.txtErrorCoil1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCoolWPD = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolLDBLWB = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolLoad = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCoolLWT = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolLWB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolSLD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolWPD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolLDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolTLD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolLWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.fraHeatPerf = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblCoilSpec2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoil2Description = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbHeatFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblHeatPercent = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatFluidType = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatEDB = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatGPM = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatEWT = New Infragistics.Win.Misc.UltraLabel()
        Me.txtHeatGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtSteamPressure = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtElectricKW = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatGPM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblUnlock = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblWarningWPD2 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblWarningTubeVelocity2 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHighLATMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatTubeVelocity = New Infragistics.Win.Misc.UltraLabel()
        Me.txtHeatTubeVelocity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCalcInformation2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblHeatAPD = New Infragistics.Win.Misc.UltraLabel()
        Me.txtHeatAPD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtErrorCoil2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblHeatWPD = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatLDB = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatTLD = New Infragistics.Win.Misc.UltraLabel()
        Me.lblHeatLWT = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSteamCond = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatWPD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatLDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatTLD = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatLWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.grpUnitConf = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpQuickShipExclusions = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblQSExcl = New Infragistics.Win.Misc.UltraLabel()
        Me.lblUnlockInstructions = New Infragistics.Win.Misc.UltraLabel()
        Me.chkDoPerformanceInput = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblComments = New Infragistics.Win.Misc.UltraLabel()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        Me.cmdAcceptUnit = New Infragistics.Win.Misc.UltraButton()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.txtNet = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtUnitPrice = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtMultiplier = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblMultiplier = New Infragistics.Win.Misc.UltraLabel()
        Me.txtQty = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTag = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.grpUnitPrice = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblMLP = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtCodestring = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.tabConfPerf = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.ToolTipManager = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.LineItemsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemDetailsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LineItemDetailsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter()
        Me.LineItemsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter()
        Me.InfoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.grdSelections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.lstOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.SplitPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPerf.Panel1.SuspendLayout()
        Me.SplitPerf.Panel2.SuspendLayout()
        Me.SplitPerf.SuspendLayout()
        CType(Me.fraPerformanceDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPerformanceDesc.SuspendLayout()
        CType(Me.txtWatts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNoHeatingPerformance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxTSP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSCFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTSP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtISP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpRPMBHP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRPMBHP.SuspendLayout()
        CType(Me.txtBrakeHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFanRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoil2Rows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoil1Rows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtESP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCoilsBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCoilsBackground.SuspendLayout()
        CType(Me.fraPerformanceCoils, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPerformanceCoils.SuspendLayout()
        CType(Me.SplitCoils, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCoils.Panel1.SuspendLayout()
        Me.SplitCoils.Panel2.SuspendLayout()
        Me.SplitCoils.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.fraCoolPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCoolPerf.SuspendLayout()
        CType(Me.txtCoil1Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolEWB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolSAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolSCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolGPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraCoolPerfO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCoolPerfO.SuspendLayout()
        CType(Me.txtCoolLDP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolTubeVelocity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCalcInformation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolAPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtErrorCoil1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolLWB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolSLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolWPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolLDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolTLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolLWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.fraHeatPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHeatPerf.SuspendLayout()
        CType(Me.txtCoil2Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSteamPressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtElectricKW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatGPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnlock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lblUnlock.SuspendLayout()
        CType(Me.txtHeatTubeVelocity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCalcInformation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatAPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtErrorCoil2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSteamCond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatWPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatLDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatTLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatLWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.grpUnitConf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnitConf.SuspendLayout()
        CType(Me.grpQuickShipExclusions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpQuickShipExclusions.SuspendLayout()
        CType(Me.chkDoPerformanceInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnitPrice.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.txtCodestring, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabConfPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabConfPerf.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineItemsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineItemDetailsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.SplitContainer)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(947, 516)
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        Me.SplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.grdSelections)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer.Size = New System.Drawing.Size(947, 516)
        Me.SplitContainer.SplitterDistance = 231
        Me.SplitContainer.TabIndex = 26
        '
        'grdSelections
        '
        Me.grdSelections.DataMember = "LineItemDetails"
        Me.grdSelections.DataSource = Me.Unit_Configurator_SelectionsDataSet
        Appearance30.BackColor = System.Drawing.SystemColors.Window
        Appearance30.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdSelections.DisplayLayout.Appearance = Appearance30
        Me.grdSelections.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn11.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn11.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn11.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn11.Header.Editor = Nothing
        UltraGridColumn11.Header.VisiblePosition = 0
        UltraGridColumn11.Hidden = True
        UltraGridColumn11.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn12.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn12.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn12.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn12.Header.Editor = Nothing
        UltraGridColumn12.Header.VisiblePosition = 1
        UltraGridColumn12.Hidden = True
        UltraGridColumn12.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn13.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn13.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn13.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn13.Header.Editor = Nothing
        UltraGridColumn13.Header.VisiblePosition = 2
        UltraGridColumn13.Hidden = True
        UltraGridColumn13.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn14.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn14.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn14.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance7.TextHAlignAsString = "Center"
        UltraGridColumn14.CellAppearance = Appearance7
        Appearance8.TextHAlignAsString = "Center"
        UltraGridColumn14.Header.Appearance = Appearance8
        UltraGridColumn14.Header.Caption = "Code"
        UltraGridColumn14.Header.Editor = Nothing
        UltraGridColumn14.Header.VisiblePosition = 4
        UltraGridColumn14.MinWidth = 45
        UltraGridColumn14.RowLayoutColumnInfo.OriginX = 4
        UltraGridColumn14.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn14.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(49, 0)
        UltraGridColumn14.RowLayoutColumnInfo.SpanX = 1
        UltraGridColumn14.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn14.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn14.Width = 78
        UltraGridColumn15.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn15.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn15.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn15.Header.Editor = Nothing
        UltraGridColumn15.Header.VisiblePosition = 5
        UltraGridColumn15.MinWidth = 300
        UltraGridColumn15.RowLayoutColumnInfo.OriginX = 5
        UltraGridColumn15.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn15.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(289, 0)
        UltraGridColumn15.RowLayoutColumnInfo.SpanX = 7
        UltraGridColumn15.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn15.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn15.Width = 417
        UltraGridColumn16.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn16.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn16.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance31.TextHAlignAsString = "Right"
        UltraGridColumn16.CellAppearance = Appearance31
        UltraGridColumn16.Format = "$#.00"
        Appearance34.TextHAlignAsString = "Center"
        UltraGridColumn16.Header.Appearance = Appearance34
        UltraGridColumn16.Header.Caption = "Price"
        UltraGridColumn16.Header.Editor = Nothing
        UltraGridColumn16.Header.VisiblePosition = 6
        UltraGridColumn16.MinWidth = 80
        UltraGridColumn16.RowLayoutColumnInfo.OriginX = 12
        UltraGridColumn16.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn16.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn16.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn16.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn16.Width = 100
        UltraGridColumn19.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn19.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn19.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance36.TextHAlignAsString = "Center"
        UltraGridColumn19.CellAppearance = Appearance36
        Appearance37.TextHAlignAsString = "Center"
        UltraGridColumn19.Header.Appearance = Appearance37
        UltraGridColumn19.Header.Editor = Nothing
        UltraGridColumn19.Header.VisiblePosition = 7
        UltraGridColumn19.MinWidth = 80
        UltraGridColumn19.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn19.Width = 85
        UltraGridColumn21.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn21.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn21.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn21.Header.Editor = Nothing
        UltraGridColumn21.Header.VisiblePosition = 8
        UltraGridColumn21.Hidden = True
        UltraGridColumn21.RowLayoutColumnInfo.OriginX = 0
        UltraGridColumn21.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn21.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn21.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn21.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn22.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn22.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn22.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance10.TextHAlignAsString = "Center"
        UltraGridColumn22.CellAppearance = Appearance10
        Appearance40.TextHAlignAsString = "Center"
        UltraGridColumn22.Header.Appearance = Appearance40
        UltraGridColumn22.Header.Editor = Nothing
        UltraGridColumn22.Header.VisiblePosition = 10
        UltraGridColumn22.MinWidth = 40
        UltraGridColumn22.RowLayoutColumnInfo.OriginX = 14
        UltraGridColumn22.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn22.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn22.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn22.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn22.Width = 61
        UltraGridColumn25.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn25.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn25.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance32.TextHAlignAsString = "Right"
        UltraGridColumn25.CellAppearance = Appearance32
        Appearance35.TextHAlignAsString = "Center"
        UltraGridColumn25.Header.Appearance = Appearance35
        UltraGridColumn25.Header.Caption = "Category"
        UltraGridColumn25.Header.Editor = Nothing
        UltraGridColumn25.Header.VisiblePosition = 3
        UltraGridColumn25.MinWidth = 100
        UltraGridColumn25.RowLayoutColumnInfo.OriginX = 2
        UltraGridColumn25.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn25.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(110, 0)
        UltraGridColumn25.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn25.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn25.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn25.Width = 130
        UltraGridColumn27.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridColumn27.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn27.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn27.Header.Editor = Nothing
        UltraGridColumn27.Header.VisiblePosition = 11
        UltraGridColumn27.Hidden = True
        UltraGridColumn27.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        Appearance54.TextHAlignAsString = "Center"
        UltraGridColumn28.CellAppearance = Appearance54
        UltraGridColumn28.Header.Caption = "Quick Ship Exclusions"
        UltraGridColumn28.Header.Editor = Nothing
        UltraGridColumn28.Header.Enabled = False
        UltraGridColumn28.Header.TextOrientation = New Infragistics.Win.TextOrientationInfo(0, Infragistics.Win.TextFlowDirection.Horizontal)
        UltraGridColumn28.Header.VisiblePosition = 9
        UltraGridColumn28.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
        UltraGridColumn28.Width = 74
        UltraGridBand4.Columns.AddRange(New Object() {UltraGridColumn11, UltraGridColumn12, UltraGridColumn13, UltraGridColumn14, UltraGridColumn15, UltraGridColumn16, UltraGridColumn19, UltraGridColumn21, UltraGridColumn22, UltraGridColumn25, UltraGridColumn27, UltraGridColumn28})
        Me.grdSelections.DisplayLayout.BandsSerializer.Add(UltraGridBand4)
        Me.grdSelections.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdSelections.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance11.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.grdSelections.DisplayLayout.GroupByBox.Appearance = Appearance11
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdSelections.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance12
        Me.grdSelections.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance13.BackColor2 = System.Drawing.SystemColors.Control
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance13.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdSelections.DisplayLayout.GroupByBox.PromptAppearance = Appearance13
        Me.grdSelections.DisplayLayout.MaxColScrollRegions = 1
        Me.grdSelections.DisplayLayout.MaxRowScrollRegions = 1
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Appearance14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSelections.DisplayLayout.Override.ActiveCellAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.SystemColors.Highlight
        Appearance15.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdSelections.DisplayLayout.Override.ActiveRowAppearance = Appearance15
        Me.grdSelections.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdSelections.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdSelections.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdSelections.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance41.BackColor = System.Drawing.SystemColors.Window
        Me.grdSelections.DisplayLayout.Override.CardAreaAppearance = Appearance41
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Appearance16.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdSelections.DisplayLayout.Override.CellAppearance = Appearance16
        Me.grdSelections.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdSelections.DisplayLayout.Override.CellPadding = 0
        Me.grdSelections.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance17.BackColor = System.Drawing.SystemColors.Control
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.grdSelections.DisplayLayout.Override.GroupByRowAppearance = Appearance17
        Appearance18.TextHAlignAsString = "Left"
        Me.grdSelections.DisplayLayout.Override.HeaderAppearance = Appearance18
        Me.grdSelections.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdSelections.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.BorderColor = System.Drawing.Color.Silver
        Me.grdSelections.DisplayLayout.Override.RowAppearance = Appearance19
        Me.grdSelections.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.HideFilteredOutRows
        Me.grdSelections.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSelections.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSelections.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSelections.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Appearance20.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdSelections.DisplayLayout.Override.TemplateAddRowAppearance = Appearance20
        Me.grdSelections.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdSelections.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdSelections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSelections.Location = New System.Drawing.Point(0, 0)
        Me.grdSelections.Name = "grdSelections"
        Me.grdSelections.Size = New System.Drawing.Size(947, 231)
        Me.grdSelections.TabIndex = 13
        '
        'Unit_Configurator_SelectionsDataSet
        '
        Me.Unit_Configurator_SelectionsDataSet.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UltraGroupBox3)
        Me.SplitContainer1.Panel1MinSize = 30
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraGroupBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(947, 281)
        Me.SplitContainer1.SplitterDistance = 30
        Me.SplitContainer1.TabIndex = 13
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.cmdContinue)
        Me.UltraGroupBox3.Controls.Add(Me.lblOptionsPrompt)
        Me.UltraGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(947, 30)
        Me.UltraGroupBox3.TabIndex = 13
        '
        'cmdContinue
        '
        Me.cmdContinue.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdContinue.Location = New System.Drawing.Point(3, 3)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(79, 24)
        Me.cmdContinue.TabIndex = 13
        Me.cmdContinue.Text = "C&ontinue"
        '
        'lblOptionsPrompt
        '
        Appearance72.FontData.BoldAsString = "True"
        Appearance72.TextHAlignAsString = "Center"
        Appearance72.TextVAlignAsString = "Middle"
        Me.lblOptionsPrompt.Appearance = Appearance72
        Me.lblOptionsPrompt.Location = New System.Drawing.Point(114, 6)
        Me.lblOptionsPrompt.Name = "lblOptionsPrompt"
        Me.lblOptionsPrompt.Size = New System.Drawing.Size(557, 18)
        Me.lblOptionsPrompt.TabIndex = 12
        Me.lblOptionsPrompt.Text = "lblOptionsPrompt"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangular
        Me.UltraGroupBox2.Controls.Add(Me.lstOptions)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(947, 247)
        Me.UltraGroupBox2.TabIndex = 11
        Me.UltraGroupBox2.Text = "Select One of these Options and press CONTINUE:"
        '
        'lstOptions
        '
        Me.lstOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstOptions.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Appearance74.Image = Global.ConfigPrice.My.Resources.Resources.bmp104
        Me.lstOptions.ItemSettings.Appearance = Appearance74
        Me.lstOptions.ItemSettings.HotTracking = True
        Me.lstOptions.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.lstOptions.Location = New System.Drawing.Point(1, 16)
        Me.lstOptions.MainColumn.DataType = GetType(String)
        Me.lstOptions.MainColumn.VisiblePositionInDetailsView = 0
        Me.lstOptions.Name = "lstOptions"
        Me.lstOptions.ShowGroups = False
        Me.lstOptions.Size = New System.Drawing.Size(945, 230)
        Me.lstOptions.TabIndex = 10
        Me.lstOptions.Text = "lstOptions"
        Me.lstOptions.View = CType(2, Infragistics.Win.UltraWinListView.UltraListViewStyle)
        Me.lstOptions.ViewSettingsList.CheckBoxStyle = CType(1, Infragistics.Win.UltraWinListView.CheckBoxStyle)
        Me.lstOptions.ViewSettingsList.MultiColumn = False
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.SplitPerf)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(947, 516)
        '
        'SplitPerf
        '
        Me.SplitPerf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitPerf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPerf.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitPerf.IsSplitterFixed = True
        Me.SplitPerf.Location = New System.Drawing.Point(0, 0)
        Me.SplitPerf.Name = "SplitPerf"
        Me.SplitPerf.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitPerf.Panel1
        '
        Me.SplitPerf.Panel1.Controls.Add(Me.fraPerformanceDesc)
        '
        'SplitPerf.Panel2
        '
        Me.SplitPerf.Panel2.Controls.Add(Me.grpCoilsBackground)
        Me.SplitPerf.Size = New System.Drawing.Size(947, 516)
        Me.SplitPerf.SplitterDistance = 77
        Me.SplitPerf.SplitterWidth = 2
        Me.SplitPerf.TabIndex = 2
        '
        'fraPerformanceDesc
        '
        Me.fraPerformanceDesc.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.fraPerformanceDesc.Controls.Add(Me.txtWatts)
        Me.fraPerformanceDesc.Controls.Add(Me.lblWatts)
        Me.fraPerformanceDesc.Controls.Add(Me.chkNoHeatingPerformance)
        Me.fraPerformanceDesc.Controls.Add(Me.lblESPWarning)
        Me.fraPerformanceDesc.Controls.Add(Me.txtMaxTSP)
        Me.fraPerformanceDesc.Controls.Add(Me.lblMaxTSP)
        Me.fraPerformanceDesc.Controls.Add(Me.txtAltitude)
        Me.fraPerformanceDesc.Controls.Add(Me.lblAltitude)
        Me.fraPerformanceDesc.Controls.Add(Me.txtSCFM)
        Me.fraPerformanceDesc.Controls.Add(Me.lblSCFM)
        Me.fraPerformanceDesc.Controls.Add(Me.txtTSP)
        Me.fraPerformanceDesc.Controls.Add(Me.lblTSP)
        Me.fraPerformanceDesc.Controls.Add(Me.txtISP)
        Me.fraPerformanceDesc.Controls.Add(Me.lblISP)
        Me.fraPerformanceDesc.Controls.Add(Me.grpRPMBHP)
        Me.fraPerformanceDesc.Controls.Add(Me.cmdRecalc)
        Me.fraPerformanceDesc.Controls.Add(Me.lblCoil2Rows)
        Me.fraPerformanceDesc.Controls.Add(Me.lblCoil1Rows)
        Me.fraPerformanceDesc.Controls.Add(Me.txtCoil2Rows)
        Me.fraPerformanceDesc.Controls.Add(Me.txtCoil1Rows)
        Me.fraPerformanceDesc.Controls.Add(Me.txtESP)
        Me.fraPerformanceDesc.Controls.Add(Me.lblESP)
        Me.fraPerformanceDesc.Controls.Add(Me.lblFanSpeed)
        Me.fraPerformanceDesc.Controls.Add(Me.cmbFanSpeed)
        Me.fraPerformanceDesc.Controls.Add(Me.lblCoilConfig)
        Me.fraPerformanceDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraPerformanceDesc.Location = New System.Drawing.Point(0, 0)
        Me.fraPerformanceDesc.Name = "fraPerformanceDesc"
        Me.fraPerformanceDesc.Size = New System.Drawing.Size(945, 75)
        Me.fraPerformanceDesc.TabIndex = 1
        '
        'txtWatts
        '
        Appearance46.TextVAlignAsString = "Middle"
        Me.txtWatts.Appearance = Appearance46
        Me.txtWatts.Enabled = False
        Me.txtWatts.Location = New System.Drawing.Point(546, 52)
        Me.txtWatts.Name = "txtWatts"
        Me.txtWatts.Size = New System.Drawing.Size(59, 21)
        Me.txtWatts.TabIndex = 43
        '
        'lblWatts
        '
        Appearance43.TextHAlignAsString = "Right"
        Appearance43.TextVAlignAsString = "Middle"
        Me.lblWatts.Appearance = Appearance43
        Me.lblWatts.Location = New System.Drawing.Point(493, 53)
        Me.lblWatts.Name = "lblWatts"
        Me.lblWatts.Size = New System.Drawing.Size(47, 19)
        Me.lblWatts.TabIndex = 42
        Me.lblWatts.Text = "Watts:"
        '
        'chkNoHeatingPerformance
        '
        Appearance38.TextVAlignAsString = "Middle"
        Me.chkNoHeatingPerformance.Appearance = Appearance38
        Me.chkNoHeatingPerformance.Checked = True
        Me.chkNoHeatingPerformance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoHeatingPerformance.Location = New System.Drawing.Point(700, 55)
        Me.chkNoHeatingPerformance.Name = "chkNoHeatingPerformance"
        Me.chkNoHeatingPerformance.Size = New System.Drawing.Size(151, 19)
        Me.chkNoHeatingPerformance.TabIndex = 41
        Me.chkNoHeatingPerformance.Text = "No Heating Performance"
        '
        'lblESPWarning
        '
        Me.lblESPWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance75.TextHAlignAsString = "Center"
        Appearance75.TextVAlignAsString = "Middle"
        Me.lblESPWarning.Appearance = Appearance75
        Me.lblESPWarning.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Inset
        Me.lblESPWarning.Location = New System.Drawing.Point(608, 34)
        Me.lblESPWarning.Name = "lblESPWarning"
        Me.lblESPWarning.Size = New System.Drawing.Size(323, 19)
        Me.lblESPWarning.TabIndex = 29
        Me.lblESPWarning.Text = "ESP Warning"
        Me.lblESPWarning.Visible = False
        '
        'txtMaxTSP
        '
        Appearance45.TextVAlignAsString = "Middle"
        Me.txtMaxTSP.Appearance = Appearance45
        Me.txtMaxTSP.Enabled = False
        Me.txtMaxTSP.Location = New System.Drawing.Point(414, 52)
        Me.txtMaxTSP.Name = "txtMaxTSP"
        Me.txtMaxTSP.Size = New System.Drawing.Size(59, 21)
        Me.txtMaxTSP.TabIndex = 28
        Me.txtMaxTSP.Visible = False
        '
        'lblMaxTSP
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblMaxTSP.Appearance = Appearance5
        Me.lblMaxTSP.Location = New System.Drawing.Point(345, 52)
        Me.lblMaxTSP.Name = "lblMaxTSP"
        Me.lblMaxTSP.Size = New System.Drawing.Size(68, 19)
        Me.lblMaxTSP.TabIndex = 27
        Me.lblMaxTSP.Text = "Max TSP:"
        Me.lblMaxTSP.Visible = False
        '
        'txtAltitude
        '
        Appearance42.TextVAlignAsString = "Middle"
        Me.txtAltitude.Appearance = Appearance42
        Me.txtAltitude.Enabled = False
        Me.txtAltitude.Location = New System.Drawing.Point(292, 29)
        Me.txtAltitude.Name = "txtAltitude"
        Me.txtAltitude.Size = New System.Drawing.Size(59, 21)
        Me.txtAltitude.TabIndex = 26
        '
        'lblAltitude
        '
        Appearance44.TextHAlignAsString = "Right"
        Appearance44.TextVAlignAsString = "Middle"
        Me.lblAltitude.Appearance = Appearance44
        Me.lblAltitude.Location = New System.Drawing.Point(225, 30)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(61, 19)
        Me.lblAltitude.TabIndex = 25
        Me.lblAltitude.Text = "Altitude:"
        '
        'txtSCFM
        '
        Appearance47.TextVAlignAsString = "Middle"
        Me.txtSCFM.Appearance = Appearance47
        Me.txtSCFM.Enabled = False
        Me.txtSCFM.Location = New System.Drawing.Point(68, 29)
        Me.txtSCFM.Name = "txtSCFM"
        Me.txtSCFM.Size = New System.Drawing.Size(83, 21)
        Me.txtSCFM.TabIndex = 24
        '
        'lblSCFM
        '
        Appearance48.TextHAlignAsString = "Right"
        Appearance48.TextVAlignAsString = "Middle"
        Me.lblSCFM.Appearance = Appearance48
        Me.lblSCFM.Location = New System.Drawing.Point(12, 30)
        Me.lblSCFM.Name = "lblSCFM"
        Me.lblSCFM.Size = New System.Drawing.Size(50, 19)
        Me.lblSCFM.TabIndex = 23
        Me.lblSCFM.Text = "SCFM:"
        '
        'txtTSP
        '
        Appearance49.TextVAlignAsString = "Middle"
        Me.txtTSP.Appearance = Appearance49
        Me.txtTSP.Enabled = False
        Me.txtTSP.Location = New System.Drawing.Point(414, 29)
        Me.txtTSP.Name = "txtTSP"
        Me.txtTSP.Size = New System.Drawing.Size(59, 21)
        Me.txtTSP.TabIndex = 22
        '
        'lblTSP
        '
        Appearance50.TextHAlignAsString = "Right"
        Appearance50.TextVAlignAsString = "Middle"
        Me.lblTSP.Appearance = Appearance50
        Me.lblTSP.Location = New System.Drawing.Point(368, 30)
        Me.lblTSP.Name = "lblTSP"
        Me.lblTSP.Size = New System.Drawing.Size(45, 19)
        Me.lblTSP.TabIndex = 21
        Me.lblTSP.Text = "TSP:"
        '
        'txtISP
        '
        Appearance51.TextVAlignAsString = "Middle"
        Me.txtISP.Appearance = Appearance51
        Me.txtISP.Enabled = False
        Me.txtISP.Location = New System.Drawing.Point(414, 6)
        Me.txtISP.Name = "txtISP"
        Me.txtISP.Size = New System.Drawing.Size(59, 21)
        Me.txtISP.TabIndex = 20
        '
        'lblISP
        '
        Appearance52.TextHAlignAsString = "Right"
        Appearance52.TextVAlignAsString = "Middle"
        Me.lblISP.Appearance = Appearance52
        Me.lblISP.Location = New System.Drawing.Point(368, 7)
        Me.lblISP.Name = "lblISP"
        Me.lblISP.Size = New System.Drawing.Size(45, 19)
        Me.lblISP.TabIndex = 19
        Me.lblISP.Text = "ISP:"
        '
        'grpRPMBHP
        '
        Appearance1.TextVAlignAsString = "Middle"
        Me.grpRPMBHP.Appearance = Appearance1
        Me.grpRPMBHP.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpRPMBHP.Controls.Add(Me.txtBrakeHP)
        Me.grpRPMBHP.Controls.Add(Me.txtFanRPM)
        Me.grpRPMBHP.Controls.Add(Me.lblBrakeHP)
        Me.grpRPMBHP.Controls.Add(Me.lblFanRPM)
        Me.grpRPMBHP.Location = New System.Drawing.Point(480, 0)
        Me.grpRPMBHP.Name = "grpRPMBHP"
        Me.grpRPMBHP.Size = New System.Drawing.Size(132, 51)
        Me.grpRPMBHP.TabIndex = 18
        Me.grpRPMBHP.Visible = False
        '
        'txtBrakeHP
        '
        Appearance2.TextVAlignAsString = "Middle"
        Me.txtBrakeHP.Appearance = Appearance2
        Me.txtBrakeHP.Enabled = False
        Me.txtBrakeHP.Location = New System.Drawing.Point(66, 29)
        Me.txtBrakeHP.Name = "txtBrakeHP"
        Me.txtBrakeHP.Size = New System.Drawing.Size(59, 21)
        Me.txtBrakeHP.TabIndex = 9
        '
        'txtFanRPM
        '
        Me.txtFanRPM.Enabled = False
        Me.txtFanRPM.Location = New System.Drawing.Point(66, 6)
        Me.txtFanRPM.Name = "txtFanRPM"
        Me.txtFanRPM.Size = New System.Drawing.Size(59, 21)
        Me.txtFanRPM.TabIndex = 8
        '
        'lblBrakeHP
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblBrakeHP.Appearance = Appearance3
        Me.lblBrakeHP.Location = New System.Drawing.Point(-1, 30)
        Me.lblBrakeHP.Name = "lblBrakeHP"
        Me.lblBrakeHP.Size = New System.Drawing.Size(61, 19)
        Me.lblBrakeHP.TabIndex = 6
        Me.lblBrakeHP.Text = "Brake HP:"
        '
        'lblFanRPM
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblFanRPM.Appearance = Appearance4
        Me.lblFanRPM.Location = New System.Drawing.Point(-1, 7)
        Me.lblFanRPM.Name = "lblFanRPM"
        Me.lblFanRPM.Size = New System.Drawing.Size(61, 19)
        Me.lblFanRPM.TabIndex = 5
        Me.lblFanRPM.Text = "Fan RPM:"
        '
        'cmdRecalc
        '
        Appearance6.TextVAlignAsString = "Middle"
        Me.cmdRecalc.Appearance = Appearance6
        Me.cmdRecalc.Location = New System.Drawing.Point(626, 6)
        Me.cmdRecalc.Name = "cmdRecalc"
        Me.cmdRecalc.Size = New System.Drawing.Size(74, 24)
        Me.cmdRecalc.TabIndex = 17
        Me.cmdRecalc.Text = "ReCalc"
        '
        'lblCoil2Rows
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.lblCoil2Rows.Appearance = Appearance9
        Me.lblCoil2Rows.Location = New System.Drawing.Point(729, 14)
        Me.lblCoil2Rows.Name = "lblCoil2Rows"
        Me.lblCoil2Rows.Size = New System.Drawing.Size(51, 19)
        Me.lblCoil2Rows.TabIndex = 15
        Me.lblCoil2Rows.Text = "Coil 2:"
        Me.lblCoil2Rows.Visible = False
        '
        'lblCoil1Rows
        '
        Appearance63.TextHAlignAsString = "Right"
        Appearance63.TextVAlignAsString = "Middle"
        Me.lblCoil1Rows.Appearance = Appearance63
        Me.lblCoil1Rows.Location = New System.Drawing.Point(729, 7)
        Me.lblCoil1Rows.Name = "lblCoil1Rows"
        Me.lblCoil1Rows.Size = New System.Drawing.Size(51, 19)
        Me.lblCoil1Rows.TabIndex = 14
        Me.lblCoil1Rows.Text = "Coil 1:"
        Me.lblCoil1Rows.Visible = False
        '
        'txtCoil2Rows
        '
        Me.txtCoil2Rows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance55.TextVAlignAsString = "Middle"
        Me.txtCoil2Rows.Appearance = Appearance55
        Me.txtCoil2Rows.Location = New System.Drawing.Point(768, 12)
        Me.txtCoil2Rows.Name = "txtCoil2Rows"
        Me.txtCoil2Rows.Size = New System.Drawing.Size(59, 21)
        Me.txtCoil2Rows.TabIndex = 11
        Me.txtCoil2Rows.Text = "txtCoil2Rows"
        Me.txtCoil2Rows.Visible = False
        '
        'txtCoil1Rows
        '
        Me.txtCoil1Rows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance56.TextVAlignAsString = "Middle"
        Me.txtCoil1Rows.Appearance = Appearance56
        Me.txtCoil1Rows.Location = New System.Drawing.Point(768, 7)
        Me.txtCoil1Rows.Name = "txtCoil1Rows"
        Me.txtCoil1Rows.Size = New System.Drawing.Size(59, 21)
        Me.txtCoil1Rows.TabIndex = 10
        Me.txtCoil1Rows.Text = "txtCoil1Rows"
        Me.txtCoil1Rows.Visible = False
        '
        'txtESP
        '
        Appearance57.TextVAlignAsString = "Middle"
        Me.txtESP.Appearance = Appearance57
        Me.txtESP.Location = New System.Drawing.Point(292, 6)
        Me.txtESP.Name = "txtESP"
        Me.txtESP.Size = New System.Drawing.Size(59, 21)
        Me.txtESP.TabIndex = 7
        '
        'lblESP
        '
        Appearance58.TextHAlignAsString = "Right"
        Appearance58.TextVAlignAsString = "Middle"
        Me.lblESP.Appearance = Appearance58
        Me.lblESP.Location = New System.Drawing.Point(243, 7)
        Me.lblESP.Name = "lblESP"
        Me.lblESP.Size = New System.Drawing.Size(43, 19)
        Me.lblESP.TabIndex = 4
        Me.lblESP.Text = "ESP:"
        '
        'lblFanSpeed
        '
        Appearance53.TextHAlignAsString = "Right"
        Appearance53.TextVAlignAsString = "Middle"
        Me.lblFanSpeed.Appearance = Appearance53
        Me.lblFanSpeed.Location = New System.Drawing.Point(12, 6)
        Me.lblFanSpeed.Name = "lblFanSpeed"
        Me.lblFanSpeed.Size = New System.Drawing.Size(50, 20)
        Me.lblFanSpeed.TabIndex = 3
        Me.lblFanSpeed.Text = "ACFM:"
        '
        'cmbFanSpeed
        '
        Appearance59.TextVAlignAsString = "Middle"
        Me.cmbFanSpeed.Appearance = Appearance59
        Me.cmbFanSpeed.Location = New System.Drawing.Point(68, 6)
        Me.cmbFanSpeed.Name = "cmbFanSpeed"
        Me.cmbFanSpeed.Size = New System.Drawing.Size(169, 21)
        Me.cmbFanSpeed.TabIndex = 2
        '
        'lblCoilConfig
        '
        Appearance60.TextHAlignAsString = "Center"
        Appearance60.TextVAlignAsString = "Middle"
        Me.lblCoilConfig.Appearance = Appearance60
        Me.lblCoilConfig.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Inset
        Me.lblCoilConfig.Location = New System.Drawing.Point(18, 52)
        Me.lblCoilConfig.Name = "lblCoilConfig"
        Me.lblCoilConfig.Size = New System.Drawing.Size(333, 19)
        Me.lblCoilConfig.TabIndex = 1
        Me.lblCoilConfig.Text = "lblCoilConfig"
        '
        'grpCoilsBackground
        '
        Me.grpCoilsBackground.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpCoilsBackground.Controls.Add(Me.fraPerformanceCoils)
        Me.grpCoilsBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCoilsBackground.Location = New System.Drawing.Point(0, 0)
        Me.grpCoilsBackground.Name = "grpCoilsBackground"
        Me.grpCoilsBackground.Size = New System.Drawing.Size(945, 435)
        Me.grpCoilsBackground.TabIndex = 2
        '
        'fraPerformanceCoils
        '
        Me.fraPerformanceCoils.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.fraPerformanceCoils.Controls.Add(Me.SplitCoils)
        Me.fraPerformanceCoils.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraPerformanceCoils.Location = New System.Drawing.Point(0, 0)
        Me.fraPerformanceCoils.Name = "fraPerformanceCoils"
        Me.fraPerformanceCoils.Size = New System.Drawing.Size(945, 435)
        Me.fraPerformanceCoils.TabIndex = 1
        '
        'SplitCoils
        '
        Me.SplitCoils.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitCoils.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCoils.IsSplitterFixed = True
        Me.SplitCoils.Location = New System.Drawing.Point(0, 0)
        Me.SplitCoils.Name = "SplitCoils"
        '
        'SplitCoils.Panel1
        '
        Me.SplitCoils.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitCoils.Panel2
        '
        Me.SplitCoils.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitCoils.Size = New System.Drawing.Size(945, 435)
        Me.SplitCoils.SplitterDistance = 460
        Me.SplitCoils.SplitterWidth = 2
        Me.SplitCoils.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.fraCoolPerf)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.fraCoolPerfO)
        Me.SplitContainer3.Size = New System.Drawing.Size(458, 433)
        Me.SplitContainer3.SplitterDistance = 165
        Me.SplitContainer3.TabIndex = 3
        '
        'fraCoolPerf
        '
        Me.fraCoolPerf.Controls.Add(Me.lblCoilSpec1)
        Me.fraCoolPerf.Controls.Add(Me.txtCoil1Description)
        Me.fraCoolPerf.Controls.Add(Me.cmbCoolFluidType)
        Me.fraCoolPerf.Controls.Add(Me.lblCoolPercent)
        Me.fraCoolPerf.Controls.Add(Me.lblCoolFluidType)
        Me.fraCoolPerf.Controls.Add(Me.lblCoolEDBEWB)
        Me.fraCoolPerf.Controls.Add(Me.lblCoolGPM)
        Me.fraCoolPerf.Controls.Add(Me.lblCoolEWT)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolGlycol)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolEWB)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolSAT)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolSCT)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolEDB)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolGPM)
        Me.fraCoolPerf.Controls.Add(Me.txtCoolEWT)
        Me.fraCoolPerf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraCoolPerf.Location = New System.Drawing.Point(0, 0)
        Me.fraCoolPerf.Name = "fraCoolPerf"
        Me.fraCoolPerf.Size = New System.Drawing.Size(458, 165)
        Me.fraCoolPerf.TabIndex = 1
        Me.fraCoolPerf.Text = "Cooling"
        '
        'lblCoilSpec1
        '
        Me.lblCoilSpec1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance76.TextHAlignAsString = "Center"
        Me.lblCoilSpec1.Appearance = Appearance76
        Me.lblCoilSpec1.Location = New System.Drawing.Point(102, 19)
        Me.lblCoilSpec1.Name = "lblCoilSpec1"
        Me.lblCoilSpec1.Size = New System.Drawing.Size(327, 19)
        Me.lblCoilSpec1.TabIndex = 42
        '
        'txtCoil1Description
        '
        Me.txtCoil1Description.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance77.TextHAlignAsString = "Center"
        Me.txtCoil1Description.Appearance = Appearance77
        Me.txtCoil1Description.Location = New System.Drawing.Point(102, 44)
        Me.txtCoil1Description.Name = "txtCoil1Description"
        Me.txtCoil1Description.ReadOnly = True
        Me.txtCoil1Description.Size = New System.Drawing.Size(327, 21)
        Me.txtCoil1Description.TabIndex = 35
        Me.txtCoil1Description.TabStop = False
        Me.txtCoil1Description.Text = "txtCoil1Description"
        '
        'cmbCoolFluidType
        '
        Me.cmbCoolFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCoolFluidType.Location = New System.Drawing.Point(247, 133)
        Me.cmbCoolFluidType.Name = "cmbCoolFluidType"
        Me.cmbCoolFluidType.Size = New System.Drawing.Size(110, 21)
        Me.cmbCoolFluidType.TabIndex = 34
        '
        'lblCoolPercent
        '
        Me.lblCoolPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCoolPercent.Location = New System.Drawing.Point(428, 132)
        Me.lblCoolPercent.Name = "lblCoolPercent"
        Me.lblCoolPercent.Size = New System.Drawing.Size(22, 23)
        Me.lblCoolPercent.TabIndex = 33
        Me.lblCoolPercent.Text = "%"
        '
        'lblCoolFluidType
        '
        Me.lblCoolFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance78.TextHAlignAsString = "Right"
        Appearance78.TextVAlignAsString = "Middle"
        Me.lblCoolFluidType.Appearance = Appearance78
        Me.lblCoolFluidType.Location = New System.Drawing.Point(110, 132)
        Me.lblCoolFluidType.Name = "lblCoolFluidType"
        Me.lblCoolFluidType.Size = New System.Drawing.Size(131, 23)
        Me.lblCoolFluidType.TabIndex = 32
        Me.lblCoolFluidType.Text = "Fluid Type:"
        '
        'lblCoolEDBEWB
        '
        Me.lblCoolEDBEWB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance79.TextHAlignAsString = "Right"
        Me.lblCoolEDBEWB.Appearance = Appearance79
        Me.lblCoolEDBEWB.Location = New System.Drawing.Point(110, 116)
        Me.lblCoolEDBEWB.Name = "lblCoolEDBEWB"
        Me.lblCoolEDBEWB.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolEDBEWB.TabIndex = 31
        Me.lblCoolEDBEWB.Text = "Entering Dry Bulb/Wet Bulb (°F):"
        '
        'lblCoolGPM
        '
        Me.lblCoolGPM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance39.TextHAlignAsString = "Right"
        Me.lblCoolGPM.Appearance = Appearance39
        Me.lblCoolGPM.Location = New System.Drawing.Point(110, 95)
        Me.lblCoolGPM.Name = "lblCoolGPM"
        Me.lblCoolGPM.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolGPM.TabIndex = 30
        Me.lblCoolGPM.Text = "Flow Rate GPM (gallons/min):"
        '
        'lblCoolEWT
        '
        Me.lblCoolEWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance80.TextHAlignAsString = "Right"
        Me.lblCoolEWT.Appearance = Appearance80
        Me.lblCoolEWT.Location = New System.Drawing.Point(110, 74)
        Me.lblCoolEWT.Name = "lblCoolEWT"
        Me.lblCoolEWT.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolEWT.TabIndex = 29
        Me.lblCoolEWT.Text = "Entering Water Temp (°F):"
        '
        'txtCoolGlycol
        '
        Me.txtCoolGlycol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolGlycol.Location = New System.Drawing.Point(363, 133)
        Me.txtCoolGlycol.Name = "txtCoolGlycol"
        Me.txtCoolGlycol.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolGlycol.TabIndex = 28
        Me.txtCoolGlycol.Text = "txtCoolGlycol"
        '
        'txtCoolEWB
        '
        Me.txtCoolEWB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolEWB.Location = New System.Drawing.Point(363, 112)
        Me.txtCoolEWB.Name = "txtCoolEWB"
        Me.txtCoolEWB.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolEWB.TabIndex = 27
        Me.txtCoolEWB.Text = "txtCoolEWB"
        '
        'txtCoolSAT
        '
        Me.txtCoolSAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolSAT.Location = New System.Drawing.Point(363, 91)
        Me.txtCoolSAT.Name = "txtCoolSAT"
        Me.txtCoolSAT.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolSAT.TabIndex = 26
        Me.txtCoolSAT.Text = "txtCoolSAT"
        '
        'txtCoolSCT
        '
        Me.txtCoolSCT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolSCT.Location = New System.Drawing.Point(363, 70)
        Me.txtCoolSCT.Name = "txtCoolSCT"
        Me.txtCoolSCT.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolSCT.TabIndex = 25
        Me.txtCoolSCT.Text = "txtCoolSCT"
        '
        'txtCoolEDB
        '
        Me.txtCoolEDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolEDB.Location = New System.Drawing.Point(298, 112)
        Me.txtCoolEDB.Name = "txtCoolEDB"
        Me.txtCoolEDB.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolEDB.TabIndex = 24
        Me.txtCoolEDB.Text = "txtCoolEDB"
        '
        'txtCoolGPM
        '
        Me.txtCoolGPM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolGPM.Location = New System.Drawing.Point(298, 91)
        Me.txtCoolGPM.Name = "txtCoolGPM"
        Me.txtCoolGPM.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolGPM.TabIndex = 23
        Me.txtCoolGPM.Text = "txtCoolGPM"
        '
        'txtCoolEWT
        '
        Me.txtCoolEWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolEWT.Location = New System.Drawing.Point(298, 70)
        Me.txtCoolEWT.Name = "txtCoolEWT"
        Me.txtCoolEWT.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolEWT.TabIndex = 22
        Me.txtCoolEWT.Text = "txtCoolEWT"
        '
        'fraCoolPerfO
        '
        Appearance81.TextVAlignAsString = "Middle"
        Me.fraCoolPerfO.Appearance = Appearance81
        Me.fraCoolPerfO.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.fraCoolPerfO.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Center
        Me.fraCoolPerfO.Controls.Add(Me.lblWarningWPD1)
        Me.fraCoolPerfO.Controls.Add(Me.lblWarningTubeVelocity1)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolLDP)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolLDP)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolTubeVelocity)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolTubeVelocity)
        Me.fraCoolPerfO.Controls.Add(Me.cmdCrossPlot)
        Me.fraCoolPerfO.Controls.Add(Me.txtCalcInformation1)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolAPD)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolAPD)
        Me.fraCoolPerfO.Controls.Add(Me.cmdPDFPerformance)
        Me.fraCoolPerfO.Controls.Add(Me.txtErrorCoil1)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolWPD)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolLDBLWB)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolLoad)
        Me.fraCoolPerfO.Controls.Add(Me.lblCoolLWT)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolLWB)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolSLD)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolWPD)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolLDB)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolTLD)
        Me.fraCoolPerfO.Controls.Add(Me.txtCoolLWT)
        Me.fraCoolPerfO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraCoolPerfO.Location = New System.Drawing.Point(0, 0)
        Me.fraCoolPerfO.Name = "fraCoolPerfO"
        Me.fraCoolPerfO.Size = New System.Drawing.Size(458, 264)
        Me.fraCoolPerfO.TabIndex = 2
        '
        'lblWarningWPD1
        '
        Appearance62.TextHAlignAsString = "Center"
        Me.lblWarningWPD1.Appearance = Appearance62
        Me.lblWarningWPD1.AutoSize = True
        Me.lblWarningWPD1.BorderStyleOuter = CType(13, Infragistics.Win.UIElementBorderStyle)
        Me.lblWarningWPD1.Location = New System.Drawing.Point(5, 91)
        Me.lblWarningWPD1.MaximumSize = New System.Drawing.Size(215, 19)
        Me.lblWarningWPD1.Name = "lblWarningWPD1"
        Me.lblWarningWPD1.Size = New System.Drawing.Size(6, 6)
        Me.lblWarningWPD1.TabIndex = 47
        '
        'lblWarningTubeVelocity1
        '
        Appearance61.TextHAlignAsString = "Center"
        Me.lblWarningTubeVelocity1.Appearance = Appearance61
        Me.lblWarningTubeVelocity1.AutoSize = True
        Me.lblWarningTubeVelocity1.BorderStyleOuter = CType(13, Infragistics.Win.UIElementBorderStyle)
        Me.lblWarningTubeVelocity1.Location = New System.Drawing.Point(5, 133)
        Me.lblWarningTubeVelocity1.Name = "lblWarningTubeVelocity1"
        Me.lblWarningTubeVelocity1.Size = New System.Drawing.Size(6, 6)
        Me.lblWarningTubeVelocity1.TabIndex = 46
        '
        'lblCoolLDP
        '
        Me.lblCoolLDP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance82.TextHAlignAsString = "Right"
        Appearance82.TextVAlignAsString = "Middle"
        Me.lblCoolLDP.Appearance = Appearance82
        Me.lblCoolLDP.Location = New System.Drawing.Point(110, 66)
        Me.lblCoolLDP.Name = "lblCoolLDP"
        Me.lblCoolLDP.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolLDP.TabIndex = 45
        Me.lblCoolLDP.Text = "Leaving Dew-Point Temp (°F):"
        '
        'txtCoolLDP
        '
        Me.txtCoolLDP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolLDP.Enabled = False
        Me.txtCoolLDP.Location = New System.Drawing.Point(298, 67)
        Me.txtCoolLDP.Name = "txtCoolLDP"
        Me.txtCoolLDP.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolLDP.TabIndex = 44
        '
        'lblCoolTubeVelocity
        '
        Me.lblCoolTubeVelocity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance83.TextHAlignAsString = "Right"
        Appearance83.TextVAlignAsString = "Middle"
        Me.lblCoolTubeVelocity.Appearance = Appearance83
        Me.lblCoolTubeVelocity.Location = New System.Drawing.Point(110, 129)
        Me.lblCoolTubeVelocity.Name = "lblCoolTubeVelocity"
        Me.lblCoolTubeVelocity.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolTubeVelocity.TabIndex = 43
        Me.lblCoolTubeVelocity.Text = "Tube Velocity (ft/sec):"
        '
        'txtCoolTubeVelocity
        '
        Me.txtCoolTubeVelocity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolTubeVelocity.Enabled = False
        Me.txtCoolTubeVelocity.Location = New System.Drawing.Point(298, 130)
        Me.txtCoolTubeVelocity.Name = "txtCoolTubeVelocity"
        Me.txtCoolTubeVelocity.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolTubeVelocity.TabIndex = 42
        '
        'cmdCrossPlot
        '
        Me.cmdCrossPlot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCrossPlot.Location = New System.Drawing.Point(184, 164)
        Me.cmdCrossPlot.Name = "cmdCrossPlot"
        Me.cmdCrossPlot.Size = New System.Drawing.Size(108, 25)
        Me.cmdCrossPlot.TabIndex = 41
        Me.cmdCrossPlot.Text = "Cross-Plot"
        '
        'txtCalcInformation1
        '
        Me.txtCalcInformation1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance64.TextHAlignAsString = "Center"
        Me.txtCalcInformation1.Appearance = Appearance64
        Me.txtCalcInformation1.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.txtCalcInformation1.Location = New System.Drawing.Point(91, 233)
        Me.txtCalcInformation1.Multiline = True
        Me.txtCalcInformation1.Name = "txtCalcInformation1"
        Me.txtCalcInformation1.ReadOnly = True
        Me.txtCalcInformation1.Size = New System.Drawing.Size(348, 19)
        Me.txtCalcInformation1.TabIndex = 40
        Me.txtCalcInformation1.Visible = False
        '
        'lblCoolAPD
        '
        Me.lblCoolAPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance84.TextHAlignAsString = "Right"
        Appearance84.TextVAlignAsString = "Middle"
        Me.lblCoolAPD.Appearance = Appearance84
        Me.lblCoolAPD.Location = New System.Drawing.Point(110, 108)
        Me.lblCoolAPD.Name = "lblCoolAPD"
        Me.lblCoolAPD.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolAPD.TabIndex = 39
        Me.lblCoolAPD.Text = "APD (in w.g.):"
        '
        'txtCoolAPD
        '
        Me.txtCoolAPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolAPD.Enabled = False
        Me.txtCoolAPD.Location = New System.Drawing.Point(298, 109)
        Me.txtCoolAPD.Name = "txtCoolAPD"
        Me.txtCoolAPD.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolAPD.TabIndex = 38
        '
        'cmdPDFPerformance
        '
        Me.cmdPDFPerformance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPDFPerformance.Location = New System.Drawing.Point(321, 164)
        Me.cmdPDFPerformance.Name = "cmdPDFPerformance"
        Me.cmdPDFPerformance.Size = New System.Drawing.Size(108, 25)
        Me.cmdPDFPerformance.TabIndex = 37
        Me.cmdPDFPerformance.Text = "Performance"
        '
        'txtErrorCoil1
        '
        Me.txtErrorCoil1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance65.TextHAlignAsString = "Center"
        Me.txtErrorCoil1.Appearance = Appearance65
        Me.txtErrorCoil1.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.txtErrorCoil1.Enabled = False
        Me.txtErrorCoil1.Location = New System.Drawing.Point(102, 208)
        Me.txtErrorCoil1.Name = "txtErrorCoil1"
        Me.txtErrorCoil1.Size = New System.Drawing.Size(327, 19)
        Me.txtErrorCoil1.TabIndex = 36
        '
        'lblCoolWPD
        '
        Me.lblCoolWPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance85.TextHAlignAsString = "Right"
        Appearance85.TextVAlignAsString = "Middle"
        Me.lblCoolWPD.Appearance = Appearance85
        Me.lblCoolWPD.Location = New System.Drawing.Point(110, 87)
        Me.lblCoolWPD.Name = "lblCoolWPD"
        Me.lblCoolWPD.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolWPD.TabIndex = 33
        Me.lblCoolWPD.Text = "WPD (ft w.g.):"
        '
        'lblCoolLDBLWB
        '
        Me.lblCoolLDBLWB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance86.TextHAlignAsString = "Right"
        Appearance86.TextVAlignAsString = "Middle"
        Me.lblCoolLDBLWB.Appearance = Appearance86
        Me.lblCoolLDBLWB.Location = New System.Drawing.Point(110, 45)
        Me.lblCoolLDBLWB.Name = "lblCoolLDBLWB"
        Me.lblCoolLDBLWB.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolLDBLWB.TabIndex = 32
        Me.lblCoolLDBLWB.Text = "Leaving Dry Bulb/Wet Bulb (°F):"
        '
        'lblCoolLoad
        '
        Me.lblCoolLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance87.TextHAlignAsString = "Right"
        Appearance87.TextVAlignAsString = "Middle"
        Me.lblCoolLoad.Appearance = Appearance87
        Me.lblCoolLoad.Location = New System.Drawing.Point(110, 24)
        Me.lblCoolLoad.Name = "lblCoolLoad"
        Me.lblCoolLoad.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolLoad.TabIndex = 31
        Me.lblCoolLoad.Text = "Load (Total/Sensible) (Btu/Hr):"
        '
        'lblCoolLWT
        '
        Me.lblCoolLWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance88.BackColorAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Appearance88.TextHAlignAsString = "Right"
        Appearance88.TextVAlignAsString = "Middle"
        Me.lblCoolLWT.Appearance = Appearance88
        Me.lblCoolLWT.Location = New System.Drawing.Point(110, 3)
        Me.lblCoolLWT.Name = "lblCoolLWT"
        Me.lblCoolLWT.Size = New System.Drawing.Size(182, 23)
        Me.lblCoolLWT.TabIndex = 30
        Me.lblCoolLWT.Text = "Leaving Water Temp (°F):"
        '
        'txtCoolLWB
        '
        Me.txtCoolLWB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolLWB.Enabled = False
        Me.txtCoolLWB.Location = New System.Drawing.Point(363, 46)
        Me.txtCoolLWB.Name = "txtCoolLWB"
        Me.txtCoolLWB.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolLWB.TabIndex = 29
        '
        'txtCoolSLD
        '
        Me.txtCoolSLD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolSLD.Enabled = False
        Me.txtCoolSLD.Location = New System.Drawing.Point(363, 25)
        Me.txtCoolSLD.Name = "txtCoolSLD"
        Me.txtCoolSLD.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolSLD.TabIndex = 28
        '
        'txtCoolWPD
        '
        Me.txtCoolWPD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolWPD.Enabled = False
        Me.txtCoolWPD.Location = New System.Drawing.Point(298, 88)
        Me.txtCoolWPD.Name = "txtCoolWPD"
        Me.txtCoolWPD.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolWPD.TabIndex = 27
        '
        'txtCoolLDB
        '
        Me.txtCoolLDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolLDB.Enabled = False
        Me.txtCoolLDB.Location = New System.Drawing.Point(298, 46)
        Me.txtCoolLDB.Name = "txtCoolLDB"
        Me.txtCoolLDB.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolLDB.TabIndex = 26
        '
        'txtCoolTLD
        '
        Me.txtCoolTLD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolTLD.Enabled = False
        Me.txtCoolTLD.Location = New System.Drawing.Point(298, 25)
        Me.txtCoolTLD.Name = "txtCoolTLD"
        Me.txtCoolTLD.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolTLD.TabIndex = 25
        '
        'txtCoolLWT
        '
        Me.txtCoolLWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCoolLWT.Enabled = False
        Me.txtCoolLWT.Location = New System.Drawing.Point(298, 4)
        Me.txtCoolLWT.Name = "txtCoolLWT"
        Me.txtCoolLWT.Size = New System.Drawing.Size(59, 21)
        Me.txtCoolLWT.TabIndex = 24
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.fraHeatPerf)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblUnlock)
        Me.SplitContainer4.Size = New System.Drawing.Size(481, 433)
        Me.SplitContainer4.SplitterDistance = 165
        Me.SplitContainer4.TabIndex = 4
        '
        'fraHeatPerf
        '
        Me.fraHeatPerf.Controls.Add(Me.lblCoilSpec2)
        Me.fraHeatPerf.Controls.Add(Me.txtCoil2Description)
        Me.fraHeatPerf.Controls.Add(Me.cmbHeatFluidType)
        Me.fraHeatPerf.Controls.Add(Me.lblHeatPercent)
        Me.fraHeatPerf.Controls.Add(Me.lblHeatFluidType)
        Me.fraHeatPerf.Controls.Add(Me.lblHeatEDB)
        Me.fraHeatPerf.Controls.Add(Me.lblHeatGPM)
        Me.fraHeatPerf.Controls.Add(Me.lblHeatEWT)
        Me.fraHeatPerf.Controls.Add(Me.txtHeatGlycol)
        Me.fraHeatPerf.Controls.Add(Me.txtSteamPressure)
        Me.fraHeatPerf.Controls.Add(Me.txtElectricKW)
        Me.fraHeatPerf.Controls.Add(Me.txtHeatEDB)
        Me.fraHeatPerf.Controls.Add(Me.txtHeatGPM)
        Me.fraHeatPerf.Controls.Add(Me.txtHeatEWT)
        Me.fraHeatPerf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraHeatPerf.Location = New System.Drawing.Point(0, 0)
        Me.fraHeatPerf.Name = "fraHeatPerf"
        Me.fraHeatPerf.Size = New System.Drawing.Size(481, 165)
        Me.fraHeatPerf.TabIndex = 1
        Me.fraHeatPerf.Text = "Heating"
        '
        'lblCoilSpec2
        '
        Me.lblCoilSpec2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance89.TextHAlignAsString = "Center"
        Me.lblCoilSpec2.Appearance = Appearance89
        Me.lblCoilSpec2.Location = New System.Drawing.Point(38, 19)
        Me.lblCoilSpec2.Name = "lblCoilSpec2"
        Me.lblCoilSpec2.Size = New System.Drawing.Size(327, 19)
        Me.lblCoilSpec2.TabIndex = 49
        '
        'txtCoil2Description
        '
        Me.txtCoil2Description.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance90.TextHAlignAsString = "Center"
        Me.txtCoil2Description.Appearance = Appearance90
        Me.txtCoil2Description.Location = New System.Drawing.Point(38, 44)
        Me.txtCoil2Description.Name = "txtCoil2Description"
        Me.txtCoil2Description.ReadOnly = True
        Me.txtCoil2Description.Size = New System.Drawing.Size(327, 21)
        Me.txtCoil2Description.TabIndex = 48
        Me.txtCoil2Description.TabStop = False
        Me.txtCoil2Description.Text = "txtCoil2Description"
        '
        'cmbHeatFluidType
        '
        Me.cmbHeatFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbHeatFluidType.Location = New System.Drawing.Point(177, 133)
        Me.cmbHeatFluidType.Name = "cmbHeatFluidType"
        Me.cmbHeatFluidType.Size = New System.Drawing.Size(110, 21)
        Me.cmbHeatFluidType.TabIndex = 47
        Me.cmbHeatFluidType.Text = "cmbHeatFluidType"
        '
        'lblHeatPercent
        '
        Me.lblHeatPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHeatPercent.Location = New System.Drawing.Point(365, 132)
        Me.lblHeatPercent.Name = "lblHeatPercent"
        Me.lblHeatPercent.Size = New System.Drawing.Size(22, 23)
        Me.lblHeatPercent.TabIndex = 46
        Me.lblHeatPercent.Text = "%"
        '
        'lblHeatFluidType
        '
        Me.lblHeatFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance91.TextHAlignAsString = "Right"
        Appearance91.TextVAlignAsString = "Middle"
        Me.lblHeatFluidType.Appearance = Appearance91
        Me.lblHeatFluidType.Location = New System.Drawing.Point(40, 132)
        Me.lblHeatFluidType.Name = "lblHeatFluidType"
        Me.lblHeatFluidType.Size = New System.Drawing.Size(131, 23)
        Me.lblHeatFluidType.TabIndex = 45
        Me.lblHeatFluidType.Text = "Fluid Type:"
        '
        'lblHeatEDB
        '
        Me.lblHeatEDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance92.TextHAlignAsString = "Right"
        Me.lblHeatEDB.Appearance = Appearance92
        Me.lblHeatEDB.Location = New System.Drawing.Point(40, 116)
        Me.lblHeatEDB.Name = "lblHeatEDB"
        Me.lblHeatEDB.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatEDB.TabIndex = 44
        Me.lblHeatEDB.Text = "Entering Dry Bulb (°F):"
        '
        'lblHeatGPM
        '
        Me.lblHeatGPM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance93.TextHAlignAsString = "Right"
        Me.lblHeatGPM.Appearance = Appearance93
        Me.lblHeatGPM.Location = New System.Drawing.Point(40, 95)
        Me.lblHeatGPM.Name = "lblHeatGPM"
        Me.lblHeatGPM.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatGPM.TabIndex = 43
        Me.lblHeatGPM.Text = "Flow Rate GPM (gallons/min):"
        '
        'lblHeatEWT
        '
        Me.lblHeatEWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance94.TextHAlignAsString = "Right"
        Me.lblHeatEWT.Appearance = Appearance94
        Me.lblHeatEWT.Location = New System.Drawing.Point(40, 74)
        Me.lblHeatEWT.Name = "lblHeatEWT"
        Me.lblHeatEWT.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatEWT.TabIndex = 42
        Me.lblHeatEWT.Text = "Entering Water Temp (°F):"
        '
        'txtHeatGlycol
        '
        Me.txtHeatGlycol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHeatGlycol.Location = New System.Drawing.Point(293, 133)
        Me.txtHeatGlycol.Name = "txtHeatGlycol"
        Me.txtHeatGlycol.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatGlycol.TabIndex = 41
        Me.txtHeatGlycol.Text = "txtHeatGlycol"
        '
        'txtSteamPressure
        '
        Me.txtSteamPressure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSteamPressure.Location = New System.Drawing.Point(293, 91)
        Me.txtSteamPressure.Name = "txtSteamPressure"
        Me.txtSteamPressure.Size = New System.Drawing.Size(59, 21)
        Me.txtSteamPressure.TabIndex = 40
        Me.txtSteamPressure.Text = "txtSteamPressure"
        '
        'txtElectricKW
        '
        Me.txtElectricKW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtElectricKW.Location = New System.Drawing.Point(293, 70)
        Me.txtElectricKW.Name = "txtElectricKW"
        Me.txtElectricKW.Size = New System.Drawing.Size(59, 21)
        Me.txtElectricKW.TabIndex = 39
        Me.txtElectricKW.Text = "txtElectricKW"
        Me.txtElectricKW.Visible = False
        '
        'txtHeatEDB
        '
        Me.txtHeatEDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHeatEDB.Location = New System.Drawing.Point(228, 112)
        Me.txtHeatEDB.Name = "txtHeatEDB"
        Me.txtHeatEDB.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatEDB.TabIndex = 38
        Me.txtHeatEDB.Text = "txtHeatEDB"
        '
        'txtHeatGPM
        '
        Me.txtHeatGPM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHeatGPM.Location = New System.Drawing.Point(228, 91)
        Me.txtHeatGPM.Name = "txtHeatGPM"
        Me.txtHeatGPM.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatGPM.TabIndex = 37
        Me.txtHeatGPM.Text = "txtHeatGPM"
        '
        'txtHeatEWT
        '
        Me.txtHeatEWT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHeatEWT.Location = New System.Drawing.Point(228, 70)
        Me.txtHeatEWT.Name = "txtHeatEWT"
        Me.txtHeatEWT.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatEWT.TabIndex = 36
        Me.txtHeatEWT.Text = "txtHeatEWT"
        '
        'lblUnlock
        '
        Me.lblUnlock.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.lblUnlock.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Center
        Me.lblUnlock.Controls.Add(Me.lblWarningWPD2)
        Me.lblUnlock.Controls.Add(Me.lblWarningTubeVelocity2)
        Me.lblUnlock.Controls.Add(Me.lblHighLATMessage)
        Me.lblUnlock.Controls.Add(Me.lblHeatTubeVelocity)
        Me.lblUnlock.Controls.Add(Me.txtHeatTubeVelocity)
        Me.lblUnlock.Controls.Add(Me.txtCalcInformation2)
        Me.lblUnlock.Controls.Add(Me.lblHeatAPD)
        Me.lblUnlock.Controls.Add(Me.txtHeatAPD)
        Me.lblUnlock.Controls.Add(Me.txtErrorCoil2)
        Me.lblUnlock.Controls.Add(Me.lblHeatWPD)
        Me.lblUnlock.Controls.Add(Me.lblHeatLDB)
        Me.lblUnlock.Controls.Add(Me.lblHeatTLD)
        Me.lblUnlock.Controls.Add(Me.lblHeatLWT)
        Me.lblUnlock.Controls.Add(Me.txtSteamCond)
        Me.lblUnlock.Controls.Add(Me.txtHeatWPD)
        Me.lblUnlock.Controls.Add(Me.txtHeatLDB)
        Me.lblUnlock.Controls.Add(Me.txtHeatTLD)
        Me.lblUnlock.Controls.Add(Me.txtHeatLWT)
        Me.lblUnlock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnlock.Location = New System.Drawing.Point(0, 0)
        Me.lblUnlock.Name = "lblUnlock"
        Me.lblUnlock.Size = New System.Drawing.Size(481, 264)
        Me.lblUnlock.TabIndex = 2
        '
        'lblWarningWPD2
        '
        Appearance28.TextHAlignAsString = "Center"
        Me.lblWarningWPD2.Appearance = Appearance28
        Me.lblWarningWPD2.AutoSize = True
        Me.lblWarningWPD2.BorderStyleOuter = CType(13, Infragistics.Win.UIElementBorderStyle)
        Me.lblWarningWPD2.Location = New System.Drawing.Point(293, 71)
        Me.lblWarningWPD2.Name = "lblWarningWPD2"
        Me.lblWarningWPD2.Size = New System.Drawing.Size(6, 6)
        Me.lblWarningWPD2.TabIndex = 52
        '
        'lblWarningTubeVelocity2
        '
        Appearance29.TextHAlignAsString = "Center"
        Appearance29.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.lblWarningTubeVelocity2.Appearance = Appearance29
        Me.lblWarningTubeVelocity2.AutoSize = True
        Me.lblWarningTubeVelocity2.BorderStyleOuter = CType(13, Infragistics.Win.UIElementBorderStyle)
        Me.lblWarningTubeVelocity2.Location = New System.Drawing.Point(293, 109)
        Me.lblWarningTubeVelocity2.MaximumSize = New System.Drawing.Size(180, 19)
        Me.lblWarningTubeVelocity2.Name = "lblWarningTubeVelocity2"
        Me.lblWarningTubeVelocity2.Size = New System.Drawing.Size(6, 6)
        Me.lblWarningTubeVelocity2.TabIndex = 51
        '
        'lblHighLATMessage
        '
        Appearance33.TextHAlignAsString = "Center"
        Me.lblHighLATMessage.Appearance = Appearance33
        Me.lblHighLATMessage.BorderStyleOuter = CType(13, Infragistics.Win.UIElementBorderStyle)
        Me.lblHighLATMessage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighLATMessage.Location = New System.Drawing.Point(4, 134)
        Me.lblHighLATMessage.Name = "lblHighLATMessage"
        Me.lblHighLATMessage.Size = New System.Drawing.Size(471, 72)
        Me.lblHighLATMessage.TabIndex = 50
        Me.lblHighLATMessage.Text = resources.GetString("lblHighLATMessage.Text")
        '
        'lblHeatTubeVelocity
        '
        Appearance95.TextHAlignAsString = "Right"
        Appearance95.TextVAlignAsString = "Middle"
        Me.lblHeatTubeVelocity.Appearance = Appearance95
        Me.lblHeatTubeVelocity.Location = New System.Drawing.Point(40, 108)
        Me.lblHeatTubeVelocity.Name = "lblHeatTubeVelocity"
        Me.lblHeatTubeVelocity.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatTubeVelocity.TabIndex = 44
        Me.lblHeatTubeVelocity.Text = "Tube Velocity (ft/sec):"
        '
        'txtHeatTubeVelocity
        '
        Me.txtHeatTubeVelocity.Enabled = False
        Me.txtHeatTubeVelocity.Location = New System.Drawing.Point(228, 109)
        Me.txtHeatTubeVelocity.Name = "txtHeatTubeVelocity"
        Me.txtHeatTubeVelocity.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatTubeVelocity.TabIndex = 43
        '
        'txtCalcInformation2
        '
        Appearance96.TextHAlignAsString = "Center"
        Me.txtCalcInformation2.Appearance = Appearance96
        Me.txtCalcInformation2.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.txtCalcInformation2.Location = New System.Drawing.Point(25, 233)
        Me.txtCalcInformation2.Multiline = True
        Me.txtCalcInformation2.Name = "txtCalcInformation2"
        Me.txtCalcInformation2.ReadOnly = True
        Me.txtCalcInformation2.Size = New System.Drawing.Size(369, 19)
        Me.txtCalcInformation2.TabIndex = 42
        Me.txtCalcInformation2.Visible = False
        '
        'lblHeatAPD
        '
        Appearance97.TextHAlignAsString = "Right"
        Appearance97.TextVAlignAsString = "Middle"
        Me.lblHeatAPD.Appearance = Appearance97
        Me.lblHeatAPD.Location = New System.Drawing.Point(40, 87)
        Me.lblHeatAPD.Name = "lblHeatAPD"
        Me.lblHeatAPD.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatAPD.TabIndex = 41
        Me.lblHeatAPD.Text = "APD (in w.g.):"
        '
        'txtHeatAPD
        '
        Me.txtHeatAPD.Enabled = False
        Me.txtHeatAPD.Location = New System.Drawing.Point(228, 88)
        Me.txtHeatAPD.Name = "txtHeatAPD"
        Me.txtHeatAPD.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatAPD.TabIndex = 40
        '
        'txtErrorCoil2
        '
        Appearance98.TextHAlignAsString = "Center"
        Me.txtErrorCoil2.Appearance = Appearance98
        Me.txtErrorCoil2.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.txtErrorCoil2.Enabled = False
        Me.txtErrorCoil2.Location = New System.Drawing.Point(38, 208)
        Me.txtErrorCoil2.Name = "txtErrorCoil2"
        Me.txtErrorCoil2.Size = New System.Drawing.Size(327, 19)
        Me.txtErrorCoil2.TabIndex = 38
        '
        'lblHeatWPD
        '
        Appearance99.TextHAlignAsString = "Right"
        Appearance99.TextVAlignAsString = "Middle"
        Me.lblHeatWPD.Appearance = Appearance99
        Me.lblHeatWPD.Location = New System.Drawing.Point(40, 66)
        Me.lblHeatWPD.Name = "lblHeatWPD"
        Me.lblHeatWPD.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatWPD.TabIndex = 33
        Me.lblHeatWPD.Text = "WPD (ft w.g.):"
        '
        'lblHeatLDB
        '
        Appearance100.TextHAlignAsString = "Right"
        Appearance100.TextVAlignAsString = "Middle"
        Me.lblHeatLDB.Appearance = Appearance100
        Me.lblHeatLDB.Location = New System.Drawing.Point(40, 44)
        Me.lblHeatLDB.Name = "lblHeatLDB"
        Me.lblHeatLDB.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatLDB.TabIndex = 32
        Me.lblHeatLDB.Text = "Leaving Dry Bulb (°F):"
        '
        'lblHeatTLD
        '
        Appearance101.TextHAlignAsString = "Right"
        Appearance101.TextVAlignAsString = "Middle"
        Me.lblHeatTLD.Appearance = Appearance101
        Me.lblHeatTLD.Location = New System.Drawing.Point(40, 23)
        Me.lblHeatTLD.Name = "lblHeatTLD"
        Me.lblHeatTLD.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatTLD.TabIndex = 31
        Me.lblHeatTLD.Text = "Load (Btu/Hr):"
        '
        'lblHeatLWT
        '
        Appearance102.TextHAlignAsString = "Right"
        Appearance102.TextVAlignAsString = "Middle"
        Me.lblHeatLWT.Appearance = Appearance102
        Me.lblHeatLWT.Location = New System.Drawing.Point(40, 2)
        Me.lblHeatLWT.Name = "lblHeatLWT"
        Me.lblHeatLWT.Size = New System.Drawing.Size(182, 23)
        Me.lblHeatLWT.TabIndex = 30
        Me.lblHeatLWT.Text = "Leaving Water Temp (°F):"
        '
        'txtSteamCond
        '
        Me.txtSteamCond.Enabled = False
        Me.txtSteamCond.Location = New System.Drawing.Point(293, 67)
        Me.txtSteamCond.Name = "txtSteamCond"
        Me.txtSteamCond.Size = New System.Drawing.Size(59, 21)
        Me.txtSteamCond.TabIndex = 29
        Me.txtSteamCond.Visible = False
        '
        'txtHeatWPD
        '
        Me.txtHeatWPD.Enabled = False
        Me.txtHeatWPD.Location = New System.Drawing.Point(228, 67)
        Me.txtHeatWPD.Name = "txtHeatWPD"
        Me.txtHeatWPD.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatWPD.TabIndex = 27
        '
        'txtHeatLDB
        '
        Me.txtHeatLDB.Enabled = False
        Me.txtHeatLDB.Location = New System.Drawing.Point(228, 45)
        Me.txtHeatLDB.Name = "txtHeatLDB"
        Me.txtHeatLDB.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatLDB.TabIndex = 26
        '
        'txtHeatTLD
        '
        Me.txtHeatTLD.Enabled = False
        Me.txtHeatTLD.Location = New System.Drawing.Point(228, 24)
        Me.txtHeatTLD.Name = "txtHeatTLD"
        Me.txtHeatTLD.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatTLD.TabIndex = 25
        '
        'txtHeatLWT
        '
        Me.txtHeatLWT.Enabled = False
        Me.txtHeatLWT.Location = New System.Drawing.Point(228, 3)
        Me.txtHeatLWT.Name = "txtHeatLWT"
        Me.txtHeatLWT.Size = New System.Drawing.Size(59, 21)
        Me.txtHeatLWT.TabIndex = 24
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.grpUnitConf)
        Me.SplitContainer2.Panel1MinSize = 110
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.tabConfPerf)
        Me.SplitContainer2.Panel2MinSize = 90
        Me.SplitContainer2.Size = New System.Drawing.Size(951, 656)
        Me.SplitContainer2.SplitterDistance = 110
        Me.SplitContainer2.TabIndex = 4
        '
        'grpUnitConf
        '
        Me.grpUnitConf.Controls.Add(Me.grpQuickShipExclusions)
        Me.grpUnitConf.Controls.Add(Me.lblUnlockInstructions)
        Me.grpUnitConf.Controls.Add(Me.chkDoPerformanceInput)
        Me.grpUnitConf.Controls.Add(Me.lblComments)
        Me.grpUnitConf.Controls.Add(Me.cmdCancel)
        Me.grpUnitConf.Controls.Add(Me.cmdAcceptUnit)
        Me.grpUnitConf.Controls.Add(Me.txtComments)
        Me.grpUnitConf.Controls.Add(Me.txtNet)
        Me.grpUnitConf.Controls.Add(Me.txtUnitPrice)
        Me.grpUnitConf.Controls.Add(Me.txtMultiplier)
        Me.grpUnitConf.Controls.Add(Me.lblMultiplier)
        Me.grpUnitConf.Controls.Add(Me.txtQty)
        Me.grpUnitConf.Controls.Add(Me.UltraLabel2)
        Me.grpUnitConf.Controls.Add(Me.txtTag)
        Me.grpUnitConf.Controls.Add(Me.UltraLabel1)
        Me.grpUnitConf.Controls.Add(Me.grpUnitPrice)
        Me.grpUnitConf.Controls.Add(Me.UltraGroupBox1)
        Me.grpUnitConf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpUnitConf.Location = New System.Drawing.Point(0, 0)
        Me.grpUnitConf.Name = "grpUnitConf"
        Me.grpUnitConf.Size = New System.Drawing.Size(951, 110)
        Me.grpUnitConf.TabIndex = 1
        '
        'grpQuickShipExclusions
        '
        Me.grpQuickShipExclusions.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Center
        Me.grpQuickShipExclusions.Controls.Add(Me.lblQSExcl)
        Appearance103.TextHAlignAsString = "Center"
        Me.grpQuickShipExclusions.HeaderAppearance = Appearance103
        Me.grpQuickShipExclusions.Location = New System.Drawing.Point(461, 50)
        Me.grpQuickShipExclusions.Name = "grpQuickShipExclusions"
        Me.grpQuickShipExclusions.Size = New System.Drawing.Size(135, 34)
        Me.grpQuickShipExclusions.TabIndex = 42
        Me.grpQuickShipExclusions.Text = "Quick Ship Exclusions"
        '
        'lblQSExcl
        '
        Appearance104.TextHAlignAsString = "Center"
        Me.lblQSExcl.Appearance = Appearance104
        Me.lblQSExcl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQSExcl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblQSExcl.Location = New System.Drawing.Point(3, 16)
        Me.lblQSExcl.Name = "lblQSExcl"
        Me.lblQSExcl.Size = New System.Drawing.Size(129, 15)
        Me.lblQSExcl.TabIndex = 10
        Me.lblQSExcl.Text = "lblQSExcl"
        '
        'lblUnlockInstructions
        '
        Appearance73.FontData.BoldAsString = "True"
        Appearance73.TextHAlignAsString = "Center"
        Me.lblUnlockInstructions.Appearance = Appearance73
        Me.lblUnlockInstructions.Location = New System.Drawing.Point(304, 3)
        Me.lblUnlockInstructions.Name = "lblUnlockInstructions"
        Me.lblUnlockInstructions.Size = New System.Drawing.Size(338, 19)
        Me.lblUnlockInstructions.TabIndex = 41
        Me.lblUnlockInstructions.Text = "Press F12 to Lock/Unlock Calculations, Alt-F11 to Show Info"
        '
        'chkDoPerformanceInput
        '
        Me.chkDoPerformanceInput.Checked = True
        Me.chkDoPerformanceInput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoPerformanceInput.Location = New System.Drawing.Point(472, 86)
        Me.chkDoPerformanceInput.Name = "chkDoPerformanceInput"
        Me.chkDoPerformanceInput.Size = New System.Drawing.Size(136, 19)
        Me.chkDoPerformanceInput.TabIndex = 40
        Me.chkDoPerformanceInput.Text = "Do Performance Input"
        '
        'lblComments
        '
        Appearance105.TextHAlignAsString = "Right"
        Me.lblComments.Appearance = Appearance105
        Me.lblComments.Location = New System.Drawing.Point(3, 26)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(68, 13)
        Me.lblComments.TabIndex = 39
        Me.lblComments.Text = "Comments:"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdCancel.Location = New System.Drawing.Point(867, 78)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(79, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdAcceptUnit
        '
        Me.cmdAcceptUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAcceptUnit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdAcceptUnit.Location = New System.Drawing.Point(782, 78)
        Me.cmdAcceptUnit.Name = "cmdAcceptUnit"
        Me.cmdAcceptUnit.Size = New System.Drawing.Size(79, 25)
        Me.cmdAcceptUnit.TabIndex = 16
        Me.cmdAcceptUnit.Text = "Accept Unit"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(77, 23)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(368, 43)
        Me.txtComments.TabIndex = 2
        Me.txtComments.Text = "txtComments"
        '
        'txtNet
        '
        Me.txtNet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance106.TextHAlignAsString = "Right"
        Me.txtNet.Appearance = Appearance106
        Me.txtNet.Enabled = False
        Me.txtNet.Location = New System.Drawing.Point(851, 26)
        Me.txtNet.Name = "txtNet"
        Me.txtNet.Size = New System.Drawing.Size(95, 21)
        Me.txtNet.TabIndex = 8
        Me.txtNet.Text = "txtNet"
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance107.TextHAlignAsString = "Right"
        Me.txtUnitPrice.Appearance = Appearance107
        Me.txtUnitPrice.Enabled = False
        Me.txtUnitPrice.Location = New System.Drawing.Point(851, 3)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(95, 21)
        Me.txtUnitPrice.TabIndex = 4
        Me.txtUnitPrice.Text = "txtUnitPrice"
        '
        'txtMultiplier
        '
        Me.txtMultiplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance108.TextHAlignAsString = "Center"
        Me.txtMultiplier.Appearance = Appearance108
        Me.txtMultiplier.Enabled = False
        Me.txtMultiplier.Location = New System.Drawing.Point(752, 26)
        Me.txtMultiplier.Name = "txtMultiplier"
        Me.txtMultiplier.Size = New System.Drawing.Size(95, 21)
        Me.txtMultiplier.TabIndex = 7
        Me.txtMultiplier.Text = "txtMultiplier"
        '
        'lblMultiplier
        '
        Me.lblMultiplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance109.TextHAlignAsString = "Right"
        Me.lblMultiplier.Appearance = Appearance109
        Me.lblMultiplier.Location = New System.Drawing.Point(683, 30)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(62, 21)
        Me.lblMultiplier.TabIndex = 32
        Me.lblMultiplier.Text = "Multiplier"
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance110.TextHAlignAsString = "Center"
        Me.txtQty.Appearance = Appearance110
        Me.txtQty.Location = New System.Drawing.Point(752, 3)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(95, 21)
        Me.txtQty.TabIndex = 3
        Me.txtQty.Text = "txtQty"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance111.TextHAlignAsString = "Right"
        Me.UltraLabel2.Appearance = Appearance111
        Me.UltraLabel2.Location = New System.Drawing.Point(684, 7)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(62, 21)
        Me.UltraLabel2.TabIndex = 28
        Me.UltraLabel2.Text = "Quantity:"
        '
        'txtTag
        '
        Me.txtTag.Location = New System.Drawing.Point(77, 3)
        Me.txtTag.Name = "txtTag"
        Me.txtTag.Size = New System.Drawing.Size(221, 21)
        Me.txtTag.TabIndex = 1
        '
        'UltraLabel1
        '
        Appearance112.TextHAlignAsString = "Right"
        Me.UltraLabel1.Appearance = Appearance112
        Me.UltraLabel1.Location = New System.Drawing.Point(3, 7)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(68, 13)
        Me.UltraLabel1.TabIndex = 26
        Me.UltraLabel1.Text = "Tag:"
        '
        'grpUnitPrice
        '
        Me.grpUnitPrice.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Center
        Me.grpUnitPrice.Controls.Add(Me.lblMLP)
        Appearance113.TextHAlignAsString = "Center"
        Me.grpUnitPrice.HeaderAppearance = Appearance113
        Me.grpUnitPrice.Location = New System.Drawing.Point(339, 72)
        Me.grpUnitPrice.Name = "grpUnitPrice"
        Me.grpUnitPrice.Size = New System.Drawing.Size(116, 34)
        Me.grpUnitPrice.TabIndex = 25
        Me.grpUnitPrice.Text = "Unit Price"
        '
        'lblMLP
        '
        Appearance114.TextHAlignAsString = "Center"
        Me.lblMLP.Appearance = Appearance114
        Me.lblMLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblMLP.Location = New System.Drawing.Point(3, 16)
        Me.lblMLP.Name = "lblMLP"
        Me.lblMLP.Size = New System.Drawing.Size(110, 15)
        Me.lblMLP.TabIndex = 10
        Me.lblMLP.Text = "lblMLP"
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Center
        Me.UltraGroupBox1.Controls.Add(Me.txtCodestring)
        Appearance21.TextHAlignAsString = "Center"
        Me.UltraGroupBox1.HeaderAppearance = Appearance21
        Me.UltraGroupBox1.Location = New System.Drawing.Point(8, 66)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(328, 40)
        Me.UltraGroupBox1.TabIndex = 24
        Me.UltraGroupBox1.Text = "CodeString"
        '
        'txtCodestring
        '
        Appearance22.FontData.BoldAsString = "True"
        Appearance22.TextHAlignAsString = "Center"
        Me.txtCodestring.Appearance = Appearance22
        Me.txtCodestring.Location = New System.Drawing.Point(27, 17)
        Me.txtCodestring.Name = "txtCodestring"
        Me.txtCodestring.ReadOnly = True
        Me.txtCodestring.Size = New System.Drawing.Size(272, 21)
        Me.txtCodestring.TabIndex = 9
        Me.txtCodestring.TabStop = False
        Me.txtCodestring.Text = "txtCodestring"
        '
        'tabConfPerf
        '
        Me.tabConfPerf.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabConfPerf.Controls.Add(Me.UltraTabPageControl1)
        Me.tabConfPerf.Controls.Add(Me.UltraTabPageControl2)
        Me.tabConfPerf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabConfPerf.Location = New System.Drawing.Point(0, 0)
        Me.tabConfPerf.Name = "tabConfPerf"
        Me.tabConfPerf.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabConfPerf.Size = New System.Drawing.Size(951, 542)
        Me.tabConfPerf.TabIndex = 5
        Tab1.TabPage = Me.UltraTabPageControl1
        Tab1.Text = "Configure"
        Tab2.TabPage = Me.UltraTabPageControl2
        Tab2.Text = "Performance"
        Me.tabConfPerf.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2})
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(947, 516)
        '
        'ToolTipManager
        '
        Appearance115.TextTrimming = CType(9, Infragistics.Win.TextTrimming)
        Me.ToolTipManager.Appearance = Appearance115
        Me.ToolTipManager.ContainingControl = Me
        Me.ToolTipManager.DisplayStyle = CType(2, Infragistics.Win.ToolTipDisplayStyle)
        Me.ToolTipManager.ToolTipTitle = "Limits"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(998, 650)
        '
        'LineItemsBindingSource
        '
        Me.LineItemsBindingSource.AllowNew = False
        Me.LineItemsBindingSource.DataMember = "LineItems"
        Me.LineItemsBindingSource.DataSource = Me.Unit_Configurator_SelectionsDataSet
        '
        'LineItemDetailsBindingSource
        '
        Me.LineItemDetailsBindingSource.DataMember = "LineItemDetails"
        Me.LineItemDetailsBindingSource.DataSource = Me.Unit_Configurator_SelectionsDataSet
        Me.LineItemDetailsBindingSource.Filter = ""
        '
        'LineItemDetailsTableAdapter
        '
        Me.LineItemDetailsTableAdapter.ClearBeforeFill = True
        '
        'LineItemsTableAdapter
        '
        Me.LineItemsTableAdapter.ClearBeforeFill = True
        '
        'InfoProvider
        '
        Me.InfoProvider.ContainerControl = Me
        '
        'dlgConfigurator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 656)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 690)
        Me.Name = "dlgConfigurator"
        Me.Text = "Configurator"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.grdSelections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.lstOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.SplitPerf.Panel1.ResumeLayout(False)
        Me.SplitPerf.Panel2.ResumeLayout(False)
        CType(Me.SplitPerf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPerf.ResumeLayout(False)
        CType(Me.fraPerformanceDesc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPerformanceDesc.ResumeLayout(False)
        Me.fraPerformanceDesc.PerformLayout()
        CType(Me.txtWatts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNoHeatingPerformance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxTSP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSCFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTSP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtISP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpRPMBHP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRPMBHP.ResumeLayout(False)
        Me.grpRPMBHP.PerformLayout()
        CType(Me.txtBrakeHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFanRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoil2Rows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoil1Rows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtESP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCoilsBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCoilsBackground.ResumeLayout(False)
        CType(Me.fraPerformanceCoils, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPerformanceCoils.ResumeLayout(False)
        Me.SplitCoils.Panel1.ResumeLayout(False)
        Me.SplitCoils.Panel2.ResumeLayout(False)
        CType(Me.SplitCoils, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCoils.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.fraCoolPerf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCoolPerf.ResumeLayout(False)
        Me.fraCoolPerf.PerformLayout()
        CType(Me.txtCoil1Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolEWB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolSAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolSCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolGPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolEWT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraCoolPerfO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCoolPerfO.ResumeLayout(False)
        Me.fraCoolPerfO.PerformLayout()
        CType(Me.txtCoolLDP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolTubeVelocity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCalcInformation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolAPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtErrorCoil1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolLWB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolSLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolWPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolLDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolTLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolLWT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.fraHeatPerf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHeatPerf.ResumeLayout(False)
        Me.fraHeatPerf.PerformLayout()
        CType(Me.txtCoil2Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSteamPressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtElectricKW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatGPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatEWT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnlock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lblUnlock.ResumeLayout(False)
        Me.lblUnlock.PerformLayout()
        CType(Me.txtHeatTubeVelocity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCalcInformation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatAPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtErrorCoil2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSteamCond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatWPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatLDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatTLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatLWT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.grpUnitConf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnitConf.ResumeLayout(False)
        Me.grpUnitConf.PerformLayout()
        CType(Me.grpQuickShipExclusions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpQuickShipExclusions.ResumeLayout(False)
        CType(Me.chkDoPerformanceInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnitPrice.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.txtCodestring, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabConfPerf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabConfPerf.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineItemsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineItemDetailsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        ' Sorted once the DataSet has ended its initialization: under Mono a binding source sorts only a bound list.
        Me.LineItemDetailsBindingSource.Sort = "LineItemID"
        CType(Me.InfoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class dlgOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSubmittalsFolder = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtIPMModelsFolder = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDXFFilesFolder = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblDatabaseFolder = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDatabaseFolder = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblFaxNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFaxNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cboState = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCompanyEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCompanyName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtZipCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtMailingAddress = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.grpCompanyLogo = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdUploadImage = New Infragistics.Win.Misc.UltraButton()
        Me.picBanner = New System.Windows.Forms.PictureBox()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.groupProductsPricing = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkOriginalSettings = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpCompanySetup = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblExpires = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtKeyCompanyName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtPriceKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdSetUserKey = New Infragistics.Win.Misc.UltraButton()
        Me.chkShowPricing = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpNetMultiplier = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdAssignMultipliersToJob = New Infragistics.Win.Misc.UltraButton()
        Me.cmdResetToFactory = New Infragistics.Win.Misc.UltraButton()
        Me.cmdLoadDefMult = New Infragistics.Win.Misc.UltraButton()
        Me.grdMultipliers = New System.Windows.Forms.DataGridView()
        Me.LTStd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LT2day = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LT5day = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LT10day = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LT15day = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdSaveDefMult = New Infragistics.Win.Misc.UltraButton()
        Me.grpDBVersion = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtVersion = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtDBDateCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.grpSubmittalEmail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtSubmittalEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkOptionEmail = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraGroupBox6 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraGroupBox5 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtDSteamPressure = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolSAT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolSCT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEWB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDHeatEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmbHeatFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.cmbCoolFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblGlycol = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkDLockFluid = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtHeatGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCoolGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtDAltitude = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDHeatEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtFTPBaseDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.LabelBaseDate = New Infragistics.Win.Misc.UltraLabel()
        Me.grpSelectedFiles = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdFTPUpdate = New Infragistics.Win.Misc.UltraButton()
        Me.progUpdatedFiles = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.lblQueuedFiles = New Infragistics.Win.Misc.UltraLabel()
        Me.grpUnitTypes = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lstUnitTypes = New Infragistics.Win.UltraWinListView.UltraListView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        Me.cmdApply = New Infragistics.Win.Misc.UltraButton()
        Me.grpOptionsBG = New Infragistics.Win.Misc.UltraGroupBox()
        Me.tabOptions = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.SSTab1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdFTPUnitListUpdate = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.txtSubmittalsFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIPMModelsFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDXFFilesFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatabaseFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.txtFaxNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanyEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanyName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailingAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCompanyLogo.SuspendLayout()
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.groupProductsPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupProductsPricing.SuspendLayout()
        CType(Me.chkOriginalSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCompanySetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCompanySetup.SuspendLayout()
        CType(Me.txtKeyCompanyName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpNetMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNetMultiplier.SuspendLayout()
        CType(Me.grdMultipliers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpDBVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDBVersion.SuspendLayout()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDBDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSubmittalEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSubmittalEmail.SuspendLayout()
        CType(Me.txtSubmittalEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOptionEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox6.SuspendLayout()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        CType(Me.txtDSteamPressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolSAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolSCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEWB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDHeatEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDLockFluid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDHeatEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtFTPBaseDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSelectedFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectedFiles.SuspendLayout()
        CType(Me.grpUnitTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnitTypes.SuspendLayout()
        CType(Me.lstUnitTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.grpOptionsBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptionsBG.SuspendLayout()
        CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOptions.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl1.Controls.Add(Me.txtSubmittalsFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl1.Controls.Add(Me.txtIPMModelsFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Controls.Add(Me.txtDXFFilesFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.lblDatabaseFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.txtDatabaseFolder)
        Me.UltraTabPageControl1.Enabled = False
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(557, 351)
        '
        'UltraLabel3
        '
        Appearance1.TextHAlignAsString = "Center"
        Me.UltraLabel3.Appearance = Appearance1
        Me.UltraLabel3.AutoSize = True
        Me.UltraLabel3.Location = New System.Drawing.Point(10, 194)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(84, 14)
        Me.UltraLabel3.TabIndex = 26
        Me.UltraLabel3.Text = "Submittals pdf's"
        '
        'txtSubmittalsFolder
        '
        Me.txtSubmittalsFolder.Location = New System.Drawing.Point(39, 216)
        Me.txtSubmittalsFolder.Name = "txtSubmittalsFolder"
        Me.txtSubmittalsFolder.Size = New System.Drawing.Size(468, 21)
        Me.txtSubmittalsFolder.TabIndex = 25
        Me.txtSubmittalsFolder.Text = "txtSubmittalsFolder"
        '
        'UltraLabel2
        '
        Appearance2.TextHAlignAsString = "Center"
        Me.UltraLabel2.Appearance = Appearance2
        Me.UltraLabel2.AutoSize = True
        Me.UltraLabel2.Location = New System.Drawing.Point(10, 90)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(366, 14)
        Me.UltraLabel2.TabIndex = 24
        Me.UltraLabel2.Text = " IPMModels.dat  (CoilPC and CoilDesigner coil performance model files)"
        '
        'txtIPMModelsFolder
        '
        Me.txtIPMModelsFolder.Location = New System.Drawing.Point(39, 112)
        Me.txtIPMModelsFolder.Name = "txtIPMModelsFolder"
        Me.txtIPMModelsFolder.Size = New System.Drawing.Size(468, 21)
        Me.txtIPMModelsFolder.TabIndex = 23
        Me.txtIPMModelsFolder.Text = "txtIPMModelsFolder"
        '
        'UltraLabel1
        '
        Appearance3.TextHAlignAsString = "Center"
        Me.UltraLabel1.Appearance = Appearance3
        Me.UltraLabel1.AutoSize = True
        Me.UltraLabel1.Location = New System.Drawing.Point(10, 142)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(184, 14)
        Me.UltraLabel1.TabIndex = 22
        Me.UltraLabel1.Text = "DXFFiles.dat (Smart Submittals file) "
        '
        'txtDXFFilesFolder
        '
        Me.txtDXFFilesFolder.Location = New System.Drawing.Point(39, 164)
        Me.txtDXFFilesFolder.Name = "txtDXFFilesFolder"
        Me.txtDXFFilesFolder.Size = New System.Drawing.Size(468, 21)
        Me.txtDXFFilesFolder.TabIndex = 21
        Me.txtDXFFilesFolder.Text = "txtDXFFilesFolder"
        '
        'lblDatabaseFolder
        '
        Appearance4.TextHAlignAsString = "Center"
        Me.lblDatabaseFolder.Appearance = Appearance4
        Me.lblDatabaseFolder.AutoSize = True
        Me.lblDatabaseFolder.Location = New System.Drawing.Point(10, 38)
        Me.lblDatabaseFolder.Name = "lblDatabaseFolder"
        Me.lblDatabaseFolder.Size = New System.Drawing.Size(88, 14)
        Me.lblDatabaseFolder.TabIndex = 20
        Me.lblDatabaseFolder.Text = "Database Folder"
        '
        'txtDatabaseFolder
        '
        Me.txtDatabaseFolder.Location = New System.Drawing.Point(39, 60)
        Me.txtDatabaseFolder.Name = "txtDatabaseFolder"
        Me.txtDatabaseFolder.Size = New System.Drawing.Size(468, 21)
        Me.txtDatabaseFolder.TabIndex = 19
        Me.txtDatabaseFolder.Text = "txtDatabaseFolder"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.lblFaxNumber)
        Me.UltraTabPageControl2.Controls.Add(Me.txtFaxNumber)
        Me.UltraTabPageControl2.Controls.Add(Me.cboState)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel11)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCompanyEmail)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel10)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCompanyName)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel7)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel8)
        Me.UltraTabPageControl2.Controls.Add(Me.txtZipCode)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCity)
        Me.UltraTabPageControl2.Controls.Add(Me.txtMailingAddress)
        Me.UltraTabPageControl2.Controls.Add(Me.grpCompanyLogo)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(557, 351)
        '
        'lblFaxNumber
        '
        Appearance5.TextHAlignAsString = "Right"
        Me.lblFaxNumber.Appearance = Appearance5
        Me.lblFaxNumber.Location = New System.Drawing.Point(39, 133)
        Me.lblFaxNumber.Name = "lblFaxNumber"
        Me.lblFaxNumber.Size = New System.Drawing.Size(99, 19)
        Me.lblFaxNumber.TabIndex = 24
        Me.lblFaxNumber.Text = "FAX Number:"
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.Location = New System.Drawing.Point(151, 131)
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.Size = New System.Drawing.Size(135, 21)
        Me.txtFaxNumber.TabIndex = 23
        Me.txtFaxNumber.Text = "txtFaxNumber"
        '
        'cboState
        '
        Me.cboState.Location = New System.Drawing.Point(352, 102)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(62, 21)
        Me.cboState.TabIndex = 22
        Me.cboState.Text = "cboState"
        '
        'UltraLabel11
        '
        Appearance6.TextHAlignAsString = "Right"
        Me.UltraLabel11.Appearance = Appearance6
        Me.UltraLabel11.Location = New System.Drawing.Point(39, 38)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(99, 19)
        Me.UltraLabel11.TabIndex = 21
        Me.UltraLabel11.Text = "Email Address:"
        '
        'txtCompanyEmail
        '
        Me.txtCompanyEmail.Location = New System.Drawing.Point(151, 34)
        Me.txtCompanyEmail.Name = "txtCompanyEmail"
        Me.txtCompanyEmail.Size = New System.Drawing.Size(299, 21)
        Me.txtCompanyEmail.TabIndex = 20
        Me.txtCompanyEmail.Text = "txtCompanyEmail"
        '
        'UltraLabel10
        '
        Appearance7.TextHAlignAsString = "Right"
        Me.UltraLabel10.Appearance = Appearance7
        Me.UltraLabel10.Location = New System.Drawing.Point(39, 14)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(99, 19)
        Me.UltraLabel10.TabIndex = 19
        Me.UltraLabel10.Text = "Company Name:"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(151, 10)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(299, 21)
        Me.txtCompanyName.TabIndex = 18
        Me.txtCompanyName.Text = "txtCompanyName"
        '
        'UltraLabel9
        '
        Appearance8.TextHAlignAsString = "Right"
        Me.UltraLabel9.Appearance = Appearance8
        Me.UltraLabel9.Location = New System.Drawing.Point(292, 133)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(46, 19)
        Me.UltraLabel9.TabIndex = 17
        Me.UltraLabel9.Text = "Zip:"
        '
        'UltraLabel6
        '
        Appearance9.TextHAlignAsString = "Right"
        Me.UltraLabel6.Appearance = Appearance9
        Me.UltraLabel6.Location = New System.Drawing.Point(257, 106)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(81, 19)
        Me.UltraLabel6.TabIndex = 15
        Me.UltraLabel6.Text = "State:"
        '
        'UltraLabel7
        '
        Appearance10.TextHAlignAsString = "Right"
        Me.UltraLabel7.Appearance = Appearance10
        Me.UltraLabel7.Location = New System.Drawing.Point(39, 109)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(99, 19)
        Me.UltraLabel7.TabIndex = 14
        Me.UltraLabel7.Text = "City:"
        '
        'UltraLabel8
        '
        Appearance11.TextHAlignAsString = "Right"
        Me.UltraLabel8.Appearance = Appearance11
        Me.UltraLabel8.Location = New System.Drawing.Point(39, 63)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(99, 19)
        Me.UltraLabel8.TabIndex = 13
        Me.UltraLabel8.Text = "Mailing Address:"
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(352, 131)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(97, 21)
        Me.txtZipCode.TabIndex = 12
        Me.txtZipCode.Text = "txtZipCode"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(151, 105)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(100, 21)
        Me.txtCity.TabIndex = 11
        Me.txtCity.Text = "txtCity"
        '
        'txtMailingAddress
        '
        Me.txtMailingAddress.Location = New System.Drawing.Point(151, 59)
        Me.txtMailingAddress.Multiline = True
        Me.txtMailingAddress.Name = "txtMailingAddress"
        Me.txtMailingAddress.Size = New System.Drawing.Size(299, 40)
        Me.txtMailingAddress.TabIndex = 10
        Me.txtMailingAddress.Text = "txtMailingAddress"
        '
        'grpCompanyLogo
        '
        Me.grpCompanyLogo.Controls.Add(Me.cmdUploadImage)
        Me.grpCompanyLogo.Controls.Add(Me.picBanner)
        Me.grpCompanyLogo.Location = New System.Drawing.Point(33, 167)
        Me.grpCompanyLogo.Name = "grpCompanyLogo"
        Me.grpCompanyLogo.Size = New System.Drawing.Size(464, 147)
        Me.grpCompanyLogo.TabIndex = 0
        Me.grpCompanyLogo.Text = "Company Logo"
        '
        'cmdUploadImage
        '
        Me.cmdUploadImage.Location = New System.Drawing.Point(353, 107)
        Me.cmdUploadImage.Name = "cmdUploadImage"
        Me.cmdUploadImage.Size = New System.Drawing.Size(92, 23)
        Me.cmdUploadImage.TabIndex = 1
        Me.cmdUploadImage.Text = "Upload Image"
        '
        'picBanner
        '
        Me.picBanner.Image = My.Resources.Resources.CRESTLogo
        Me.picBanner.InitialImage = My.Resources.Resources.MALogo
        Me.picBanner.Location = New System.Drawing.Point(29, 19)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(301, 122)
        Me.picBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBanner.TabIndex = 0
        Me.picBanner.TabStop = False
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.groupProductsPricing)
        Me.UltraTabPageControl3.Controls.Add(Me.grpNetMultiplier)
        Me.UltraTabPageControl3.Controls.Add(Me.grpDBVersion)
        Me.UltraTabPageControl3.Controls.Add(Me.grpSubmittalEmail)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(557, 351)
        '
        'groupProductsPricing
        '
        Me.groupProductsPricing.Controls.Add(Me.chkOriginalSettings)
        Me.groupProductsPricing.Controls.Add(Me.grpCompanySetup)
        Me.groupProductsPricing.Location = New System.Drawing.Point(19, 205)
        Me.groupProductsPricing.Name = "groupProductsPricing"
        Me.groupProductsPricing.Size = New System.Drawing.Size(525, 134)
        Me.groupProductsPricing.TabIndex = 20
        Me.groupProductsPricing.Text = "Products && Pricing"
        '
        'chkOriginalSettings
        '
        Me.chkOriginalSettings.Location = New System.Drawing.Point(18, 14)
        Me.chkOriginalSettings.Name = "chkOriginalSettings"
        Me.chkOriginalSettings.Size = New System.Drawing.Size(377, 22)
        Me.chkOriginalSettings.TabIndex = 21
        Me.chkOriginalSettings.Text = "Original Software Settings"
        '
        'grpCompanySetup
        '
        Me.grpCompanySetup.Controls.Add(Me.lblExpires)
        Me.grpCompanySetup.Controls.Add(Me.UltraLabel23)
        Me.grpCompanySetup.Controls.Add(Me.txtKeyCompanyName)
        Me.grpCompanySetup.Controls.Add(Me.txtPriceKey)
        Me.grpCompanySetup.Controls.Add(Me.cmdSetUserKey)
        Me.grpCompanySetup.Controls.Add(Me.chkShowPricing)
        Me.grpCompanySetup.Location = New System.Drawing.Point(18, 42)
        Me.grpCompanySetup.Name = "grpCompanySetup"
        Me.grpCompanySetup.Size = New System.Drawing.Size(458, 85)
        Me.grpCompanySetup.TabIndex = 20
        Me.grpCompanySetup.Text = "Company Settings"
        '
        'lblExpires
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblExpires.Appearance = Appearance12
        Me.lblExpires.Location = New System.Drawing.Point(316, 50)
        Me.lblExpires.Name = "lblExpires"
        Me.lblExpires.Size = New System.Drawing.Size(118, 22)
        Me.lblExpires.TabIndex = 21
        Me.lblExpires.Text = "Expires:"
        '
        'UltraLabel23
        '
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance13
        Me.UltraLabel23.Location = New System.Drawing.Point(131, 53)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(56, 22)
        Me.UltraLabel23.TabIndex = 20
        Me.UltraLabel23.Text = "User Key:"
        Me.UltraLabel23.Visible = False
        '
        'txtKeyCompanyName
        '
        Appearance14.TextHAlignAsString = "Center"
        Me.txtKeyCompanyName.Appearance = Appearance14
        Me.txtKeyCompanyName.Location = New System.Drawing.Point(21, 19)
        Me.txtKeyCompanyName.Name = "txtKeyCompanyName"
        Me.txtKeyCompanyName.ReadOnly = True
        Me.txtKeyCompanyName.Size = New System.Drawing.Size(276, 21)
        Me.txtKeyCompanyName.TabIndex = 19
        Me.txtKeyCompanyName.Text = "txtKeyCompanyName"
        '
        'txtPriceKey
        '
        Me.txtPriceKey.Location = New System.Drawing.Point(197, 53)
        Me.txtPriceKey.Name = "txtPriceKey"
        Me.txtPriceKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPriceKey.Size = New System.Drawing.Size(113, 21)
        Me.txtPriceKey.TabIndex = 6
        Me.txtPriceKey.Text = "txtPriceKey"
        Me.txtPriceKey.UseAppStyling = False
        Me.txtPriceKey.Visible = False
        '
        'cmdSetUserKey
        '
        Appearance15.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.cmdSetUserKey.Appearance = Appearance15
        Me.cmdSetUserKey.ImageSize = New System.Drawing.Size(60, 20)
        Me.cmdSetUserKey.Location = New System.Drawing.Point(21, 47)
        Me.cmdSetUserKey.Name = "cmdSetUserKey"
        Me.cmdSetUserKey.Size = New System.Drawing.Size(104, 28)
        Me.cmdSetUserKey.TabIndex = 5
        Me.cmdSetUserKey.Text = "Set User Key..."
        Me.cmdSetUserKey.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDI
        '
        'chkShowPricing
        '
        Me.chkShowPricing.Location = New System.Drawing.Point(330, 16)
        Me.chkShowPricing.Name = "chkShowPricing"
        Me.chkShowPricing.Size = New System.Drawing.Size(87, 28)
        Me.chkShowPricing.TabIndex = 4
        Me.chkShowPricing.Text = "Show Pricing"
        Me.chkShowPricing.Visible = False
        '
        'grpNetMultiplier
        '
        Me.grpNetMultiplier.Controls.Add(Me.cmdAssignMultipliersToJob)
        Me.grpNetMultiplier.Controls.Add(Me.cmdResetToFactory)
        Me.grpNetMultiplier.Controls.Add(Me.cmdLoadDefMult)
        Me.grpNetMultiplier.Controls.Add(Me.grdMultipliers)
        Me.grpNetMultiplier.Controls.Add(Me.cmdSaveDefMult)
        Me.grpNetMultiplier.Location = New System.Drawing.Point(187, 3)
        Me.grpNetMultiplier.Name = "grpNetMultiplier"
        Me.grpNetMultiplier.Size = New System.Drawing.Size(357, 129)
        Me.grpNetMultiplier.TabIndex = 3
        Me.grpNetMultiplier.Text = "Report Net Multipliers"
        '
        'cmdAssignMultipliersToJob
        '
        Me.cmdAssignMultipliersToJob.Location = New System.Drawing.Point(61, 106)
        Me.cmdAssignMultipliersToJob.Name = "cmdAssignMultipliersToJob"
        Me.cmdAssignMultipliersToJob.Size = New System.Drawing.Size(241, 20)
        Me.cmdAssignMultipliersToJob.TabIndex = 9
        Me.cmdAssignMultipliersToJob.Text = "Assign these Multipliers to Current Job"
        '
        'cmdResetToFactory
        '
        Me.cmdResetToFactory.Location = New System.Drawing.Point(302, 7)
        Me.cmdResetToFactory.Name = "cmdResetToFactory"
        Me.cmdResetToFactory.Size = New System.Drawing.Size(49, 21)
        Me.cmdResetToFactory.TabIndex = 8
        Me.cmdResetToFactory.Text = "Reset"
        '
        'cmdLoadDefMult
        '
        Me.cmdLoadDefMult.Location = New System.Drawing.Point(119, 8)
        Me.cmdLoadDefMult.Name = "cmdLoadDefMult"
        Me.cmdLoadDefMult.Size = New System.Drawing.Size(80, 21)
        Me.cmdLoadDefMult.TabIndex = 7
        Me.cmdLoadDefMult.Text = "Load Defaults"
        '
        'grdMultipliers
        '
        Me.grdMultipliers.AllowUserToAddRows = False
        Me.grdMultipliers.AllowUserToDeleteRows = False
        Me.grdMultipliers.AllowUserToResizeColumns = False
        Me.grdMultipliers.AllowUserToResizeRows = False
        Me.grdMultipliers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMultipliers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTStd, Me.LT2day, Me.LT5day, Me.LT10day, Me.LT15day})
        Me.grdMultipliers.Location = New System.Drawing.Point(6, 33)
        Me.grdMultipliers.MultiSelect = False
        Me.grdMultipliers.Name = "grdMultipliers"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMultipliers.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMultipliers.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.grdMultipliers.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.grdMultipliers.RowTemplate.DefaultCellStyle.Format = "N3"
        Me.grdMultipliers.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.grdMultipliers.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMultipliers.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdMultipliers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdMultipliers.ShowEditingIcon = False
        Me.grdMultipliers.ShowRowErrors = False
        Me.grdMultipliers.Size = New System.Drawing.Size(345, 70)
        Me.grdMultipliers.TabIndex = 6
        '
        'LTStd
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N3"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTStd.DefaultCellStyle = DataGridViewCellStyle2
        Me.LTStd.HeaderText = "STD"
        Me.LTStd.Name = "LTStd"
        Me.LTStd.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTStd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTStd.Width = 50
        '
        'LT2day
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N3"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LT2day.DefaultCellStyle = DataGridViewCellStyle3
        Me.LT2day.HeaderText = "2 Day"
        Me.LT2day.Name = "LT2day"
        Me.LT2day.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LT2day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LT2day.Width = 50
        '
        'LT5day
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N3"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LT5day.DefaultCellStyle = DataGridViewCellStyle4
        Me.LT5day.HeaderText = "5 Day"
        Me.LT5day.Name = "LT5day"
        Me.LT5day.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LT5day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LT5day.Width = 50
        '
        'LT10day
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N3"
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LT10day.DefaultCellStyle = DataGridViewCellStyle5
        Me.LT10day.HeaderText = "10 Day"
        Me.LT10day.Name = "LT10day"
        Me.LT10day.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LT10day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LT10day.Width = 50
        '
        'LT15day
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N3"
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LT15day.DefaultCellStyle = DataGridViewCellStyle6
        Me.LT15day.HeaderText = "15 Day"
        Me.LT15day.Name = "LT15day"
        Me.LT15day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LT15day.Width = 50
        '
        'cmdSaveDefMult
        '
        Me.cmdSaveDefMult.Location = New System.Drawing.Point(201, 7)
        Me.cmdSaveDefMult.Name = "cmdSaveDefMult"
        Me.cmdSaveDefMult.Size = New System.Drawing.Size(95, 21)
        Me.cmdSaveDefMult.TabIndex = 1
        Me.cmdSaveDefMult.Text = "Save as Default"
        '
        'grpDBVersion
        '
        Me.grpDBVersion.Controls.Add(Me.txtVersion)
        Me.grpDBVersion.Controls.Add(Me.txtDBDateCode)
        Me.grpDBVersion.Location = New System.Drawing.Point(19, 3)
        Me.grpDBVersion.Name = "grpDBVersion"
        Me.grpDBVersion.Size = New System.Drawing.Size(162, 129)
        Me.grpDBVersion.TabIndex = 2
        Me.grpDBVersion.Text = "Current Database Version"
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(18, 69)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(128, 21)
        Me.txtVersion.TabIndex = 1
        Me.txtVersion.Text = "txtVersion"
        '
        'txtDBDateCode
        '
        Me.txtDBDateCode.Location = New System.Drawing.Point(18, 30)
        Me.txtDBDateCode.Name = "txtDBDateCode"
        Me.txtDBDateCode.ReadOnly = True
        Me.txtDBDateCode.Size = New System.Drawing.Size(128, 21)
        Me.txtDBDateCode.TabIndex = 0
        Me.txtDBDateCode.Text = "txtDBDateCode"
        '
        'grpSubmittalEmail
        '
        Me.grpSubmittalEmail.Controls.Add(Me.txtSubmittalEmail)
        Me.grpSubmittalEmail.Controls.Add(Me.chkOptionEmail)
        Me.grpSubmittalEmail.Location = New System.Drawing.Point(19, 138)
        Me.grpSubmittalEmail.Name = "grpSubmittalEmail"
        Me.grpSubmittalEmail.Size = New System.Drawing.Size(525, 61)
        Me.grpSubmittalEmail.TabIndex = 1
        Me.grpSubmittalEmail.Text = "Job Submittal Email Address"
        '
        'txtSubmittalEmail
        '
        Me.txtSubmittalEmail.Location = New System.Drawing.Point(16, 21)
        Me.txtSubmittalEmail.Name = "txtSubmittalEmail"
        Me.txtSubmittalEmail.Size = New System.Drawing.Size(299, 21)
        Me.txtSubmittalEmail.TabIndex = 1
        Me.txtSubmittalEmail.Text = "txtSubmittalEmail"
        '
        'chkOptionEmail
        '
        Me.chkOptionEmail.Location = New System.Drawing.Point(348, 19)
        Me.chkOptionEmail.Name = "chkOptionEmail"
        Me.chkOptionEmail.Size = New System.Drawing.Size(104, 28)
        Me.chkOptionEmail.TabIndex = 0
        Me.chkOptionEmail.Text = "Use Default"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.UltraGroupBox6)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(557, 351)
        '
        'UltraGroupBox6
        '
        Me.UltraGroupBox6.Controls.Add(Me.UltraGroupBox5)
        Me.UltraGroupBox6.Controls.Add(Me.UltraGroupBox4)
        Me.UltraGroupBox6.Location = New System.Drawing.Point(22, 23)
        Me.UltraGroupBox6.Name = "UltraGroupBox6"
        Me.UltraGroupBox6.Size = New System.Drawing.Size(510, 294)
        Me.UltraGroupBox6.TabIndex = 2
        Me.UltraGroupBox6.Text = "System Defaults (Applied for all New Jobs)"
        '
        'UltraGroupBox5
        '
        Me.UltraGroupBox5.Controls.Add(Me.txtDSteamPressure)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel17)
        Me.UltraGroupBox5.Controls.Add(Me.txtDCoolSAT)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel16)
        Me.UltraGroupBox5.Controls.Add(Me.txtDCoolSCT)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel15)
        Me.UltraGroupBox5.Controls.Add(Me.txtDCoolEWB)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel14)
        Me.UltraGroupBox5.Controls.Add(Me.txtDCoolEDB)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel13)
        Me.UltraGroupBox5.Controls.Add(Me.txtDHeatEDB)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox5.Location = New System.Drawing.Point(8, 167)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(477, 114)
        Me.UltraGroupBox5.TabIndex = 1
        Me.UltraGroupBox5.Text = "Defaults"
        '
        'txtDSteamPressure
        '
        Me.txtDSteamPressure.Location = New System.Drawing.Point(343, 72)
        Me.txtDSteamPressure.Name = "txtDSteamPressure"
        Me.txtDSteamPressure.Size = New System.Drawing.Size(87, 21)
        Me.txtDSteamPressure.TabIndex = 11
        Me.txtDSteamPressure.Text = "5"
        '
        'UltraLabel17
        '
        Appearance16.TextHAlignAsString = "Right"
        Me.UltraLabel17.Appearance = Appearance16
        Me.UltraLabel17.Location = New System.Drawing.Point(247, 76)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel17.TabIndex = 10
        Me.UltraLabel17.Text = "Steam Pressure:"
        '
        'txtDCoolSAT
        '
        Me.txtDCoolSAT.Location = New System.Drawing.Point(343, 45)
        Me.txtDCoolSAT.Name = "txtDCoolSAT"
        Me.txtDCoolSAT.Size = New System.Drawing.Size(87, 21)
        Me.txtDCoolSAT.TabIndex = 9
        Me.txtDCoolSAT.Text = "45"
        '
        'UltraLabel16
        '
        Appearance17.TextHAlignAsString = "Right"
        Me.UltraLabel16.Appearance = Appearance17
        Me.UltraLabel16.Location = New System.Drawing.Point(231, 49)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(106, 17)
        Me.UltraLabel16.TabIndex = 8
        Me.UltraLabel16.Text = "DX Sat Evap Temp:"
        '
        'txtDCoolSCT
        '
        Me.txtDCoolSCT.Location = New System.Drawing.Point(343, 19)
        Me.txtDCoolSCT.Name = "txtDCoolSCT"
        Me.txtDCoolSCT.Size = New System.Drawing.Size(87, 21)
        Me.txtDCoolSCT.TabIndex = 7
        Me.txtDCoolSCT.Text = "95"
        '
        'UltraLabel15
        '
        Appearance18.TextHAlignAsString = "Right"
        Me.UltraLabel15.Appearance = Appearance18
        Me.UltraLabel15.Location = New System.Drawing.Point(224, 23)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(113, 17)
        Me.UltraLabel15.TabIndex = 6
        Me.UltraLabel15.Text = "DX Sat Cond Temp:"
        '
        'txtDCoolEWB
        '
        Me.txtDCoolEWB.Location = New System.Drawing.Point(117, 72)
        Me.txtDCoolEWB.Name = "txtDCoolEWB"
        Me.txtDCoolEWB.Size = New System.Drawing.Size(87, 21)
        Me.txtDCoolEWB.TabIndex = 5
        Me.txtDCoolEWB.Text = "67"
        '
        'UltraLabel14
        '
        Appearance19.TextHAlignAsString = "Right"
        Me.UltraLabel14.Appearance = Appearance19
        Me.UltraLabel14.Location = New System.Drawing.Point(21, 76)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel14.TabIndex = 4
        Me.UltraLabel14.Text = "Cool EWB:"
        '
        'txtDCoolEDB
        '
        Me.txtDCoolEDB.Location = New System.Drawing.Point(117, 45)
        Me.txtDCoolEDB.Name = "txtDCoolEDB"
        Me.txtDCoolEDB.Size = New System.Drawing.Size(87, 21)
        Me.txtDCoolEDB.TabIndex = 3
        Me.txtDCoolEDB.Text = "80"
        '
        'UltraLabel13
        '
        Appearance20.TextHAlignAsString = "Right"
        Me.UltraLabel13.Appearance = Appearance20
        Me.UltraLabel13.Location = New System.Drawing.Point(21, 49)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel13.TabIndex = 2
        Me.UltraLabel13.Text = "Cool EDB:"
        '
        'txtDHeatEDB
        '
        Me.txtDHeatEDB.Location = New System.Drawing.Point(117, 19)
        Me.txtDHeatEDB.Name = "txtDHeatEDB"
        Me.txtDHeatEDB.Size = New System.Drawing.Size(87, 21)
        Me.txtDHeatEDB.TabIndex = 1
        Me.txtDHeatEDB.Text = "55"
        '
        'UltraLabel12
        '
        Appearance21.TextHAlignAsString = "Right"
        Me.UltraLabel12.Appearance = Appearance21
        Me.UltraLabel12.Location = New System.Drawing.Point(21, 26)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel12.TabIndex = 0
        Me.UltraLabel12.Text = "Heat EDB:"
        '
        'UltraGroupBox4
        '
        Me.UltraGroupBox4.Controls.Add(Me.cmbHeatFluidType)
        Me.UltraGroupBox4.Controls.Add(Me.cmbCoolFluidType)
        Me.UltraGroupBox4.Controls.Add(Me.lblGlycol)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel22)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel21)
        Me.UltraGroupBox4.Controls.Add(Me.chkDLockFluid)
        Me.UltraGroupBox4.Controls.Add(Me.txtHeatGlycol)
        Me.UltraGroupBox4.Controls.Add(Me.txtCoolGlycol)
        Me.UltraGroupBox4.Controls.Add(Me.txtDAltitude)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel20)
        Me.UltraGroupBox4.Controls.Add(Me.txtDHeatEWT)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel19)
        Me.UltraGroupBox4.Controls.Add(Me.txtDCoolEWT)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel18)
        Me.UltraGroupBox4.Location = New System.Drawing.Point(8, 30)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(478, 126)
        Me.UltraGroupBox4.TabIndex = 0
        Me.UltraGroupBox4.Text = "System Information:"
        '
        'cmbHeatFluidType
        '
        Me.cmbHeatFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbHeatFluidType.Location = New System.Drawing.Point(210, 65)
        Me.cmbHeatFluidType.Name = "cmbHeatFluidType"
        Me.cmbHeatFluidType.Size = New System.Drawing.Size(110, 21)
        Me.cmbHeatFluidType.TabIndex = 36
        '
        'cmbCoolFluidType
        '
        Me.cmbCoolFluidType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCoolFluidType.Location = New System.Drawing.Point(210, 39)
        Me.cmbCoolFluidType.Name = "cmbCoolFluidType"
        Me.cmbCoolFluidType.Size = New System.Drawing.Size(110, 21)
        Me.cmbCoolFluidType.TabIndex = 35
        '
        'lblGlycol
        '
        Appearance22.TextHAlignAsString = "Center"
        Me.lblGlycol.Appearance = Appearance22
        Me.lblGlycol.Location = New System.Drawing.Point(328, 18)
        Me.lblGlycol.Name = "lblGlycol"
        Me.lblGlycol.Size = New System.Drawing.Size(54, 17)
        Me.lblGlycol.TabIndex = 19
        Me.lblGlycol.Text = "Glycol %"
        '
        'UltraLabel22
        '
        Appearance23.TextHAlignAsString = "Center"
        Me.UltraLabel22.Appearance = Appearance23
        Me.UltraLabel22.Location = New System.Drawing.Point(210, 19)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(101, 17)
        Me.UltraLabel22.TabIndex = 18
        Me.UltraLabel22.Text = "Fluid Type"
        '
        'UltraLabel21
        '
        Appearance24.TextHAlignAsString = "Center"
        Me.UltraLabel21.Appearance = Appearance24
        Me.UltraLabel21.Location = New System.Drawing.Point(117, 18)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(87, 17)
        Me.UltraLabel21.TabIndex = 17
        Me.UltraLabel21.Text = "EWT"
        '
        'chkDLockFluid
        '
        Me.chkDLockFluid.Location = New System.Drawing.Point(398, 66)
        Me.chkDLockFluid.Name = "chkDLockFluid"
        Me.chkDLockFluid.Size = New System.Drawing.Size(65, 20)
        Me.chkDLockFluid.TabIndex = 16
        Me.chkDLockFluid.Text = "Override"
        '
        'txtHeatGlycol
        '
        Me.txtHeatGlycol.Location = New System.Drawing.Point(328, 66)
        Me.txtHeatGlycol.Name = "txtHeatGlycol"
        Me.txtHeatGlycol.Size = New System.Drawing.Size(54, 21)
        Me.txtHeatGlycol.TabIndex = 15
        Me.txtHeatGlycol.Text = "0"
        '
        'txtCoolGlycol
        '
        Me.txtCoolGlycol.Location = New System.Drawing.Point(328, 41)
        Me.txtCoolGlycol.Name = "txtCoolGlycol"
        Me.txtCoolGlycol.Size = New System.Drawing.Size(54, 21)
        Me.txtCoolGlycol.TabIndex = 14
        Me.txtCoolGlycol.Text = "0"
        '
        'txtDAltitude
        '
        Me.txtDAltitude.Location = New System.Drawing.Point(210, 95)
        Me.txtDAltitude.Name = "txtDAltitude"
        Me.txtDAltitude.Size = New System.Drawing.Size(87, 21)
        Me.txtDAltitude.TabIndex = 11
        Me.txtDAltitude.Text = "0"
        '
        'UltraLabel20
        '
        Appearance25.TextHAlignAsString = "Right"
        Me.UltraLabel20.Appearance = Appearance25
        Me.UltraLabel20.Location = New System.Drawing.Point(114, 99)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel20.TabIndex = 10
        Me.UltraLabel20.Text = "Altitude:"
        '
        'txtDHeatEWT
        '
        Me.txtDHeatEWT.Location = New System.Drawing.Point(117, 65)
        Me.txtDHeatEWT.Name = "txtDHeatEWT"
        Me.txtDHeatEWT.Size = New System.Drawing.Size(87, 21)
        Me.txtDHeatEWT.TabIndex = 9
        Me.txtDHeatEWT.Text = "170"
        '
        'UltraLabel19
        '
        Appearance26.TextHAlignAsString = "Right"
        Me.UltraLabel19.Appearance = Appearance26
        Me.UltraLabel19.Location = New System.Drawing.Point(21, 69)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel19.TabIndex = 8
        Me.UltraLabel19.Text = "Heating:"
        '
        'txtDCoolEWT
        '
        Me.txtDCoolEWT.Location = New System.Drawing.Point(117, 41)
        Me.txtDCoolEWT.Name = "txtDCoolEWT"
        Me.txtDCoolEWT.Size = New System.Drawing.Size(87, 21)
        Me.txtDCoolEWT.TabIndex = 7
        Me.txtDCoolEWT.Text = "45"
        '
        'UltraLabel18
        '
        Appearance27.TextHAlignAsString = "Right"
        Me.UltraLabel18.Appearance = Appearance27
        Me.UltraLabel18.Location = New System.Drawing.Point(21, 45)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(90, 17)
        Me.UltraLabel18.TabIndex = 6
        Me.UltraLabel18.Text = "Cooling:"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.cmdFTPUnitListUpdate)
        Me.UltraTabPageControl5.Controls.Add(Me.txtFTPBaseDate)
        Me.UltraTabPageControl5.Controls.Add(Me.LabelBaseDate)
        Me.UltraTabPageControl5.Controls.Add(Me.grpSelectedFiles)
        Me.UltraTabPageControl5.Controls.Add(Me.grpUnitTypes)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(557, 351)
        '
        'txtFTPBaseDate
        '
        Me.txtFTPBaseDate.Location = New System.Drawing.Point(354, 1)
        Me.txtFTPBaseDate.Name = "txtFTPBaseDate"
        Me.txtFTPBaseDate.Size = New System.Drawing.Size(62, 21)
        Me.txtFTPBaseDate.TabIndex = 6
        Me.txtFTPBaseDate.Text = "1/31/2020"
        '
        'LabelBaseDate
        '
        Appearance28.TextHAlignAsString = "Right"
        Me.LabelBaseDate.Appearance = Appearance28
        Me.LabelBaseDate.Location = New System.Drawing.Point(283, 5)
        Me.LabelBaseDate.Name = "LabelBaseDate"
        Me.LabelBaseDate.Size = New System.Drawing.Size(65, 17)
        Me.LabelBaseDate.TabIndex = 5
        Me.LabelBaseDate.Text = "Base Date:"
        '
        'grpSelectedFiles
        '
        Me.grpSelectedFiles.Controls.Add(Me.cmdFTPUpdate)
        Me.grpSelectedFiles.Controls.Add(Me.progUpdatedFiles)
        Me.grpSelectedFiles.Controls.Add(Me.lblQueuedFiles)
        Me.grpSelectedFiles.Location = New System.Drawing.Point(35, 262)
        Me.grpSelectedFiles.Name = "grpSelectedFiles"
        Me.grpSelectedFiles.Size = New System.Drawing.Size(497, 75)
        Me.grpSelectedFiles.TabIndex = 2
        Me.grpSelectedFiles.Text = "Selected Files"
        '
        'cmdFTPUpdate
        '
        Me.cmdFTPUpdate.Location = New System.Drawing.Point(387, 20)
        Me.cmdFTPUpdate.Name = "cmdFTPUpdate"
        Me.cmdFTPUpdate.Size = New System.Drawing.Size(89, 24)
        Me.cmdFTPUpdate.TabIndex = 2
        Me.cmdFTPUpdate.Text = "Retrieve Files"
        '
        'progUpdatedFiles
        '
        Me.progUpdatedFiles.Location = New System.Drawing.Point(14, 49)
        Me.progUpdatedFiles.Name = "progUpdatedFiles"
        Me.progUpdatedFiles.Size = New System.Drawing.Size(465, 19)
        Me.progUpdatedFiles.TabIndex = 1
        Me.progUpdatedFiles.Text = "[Formatted]"
        '
        'lblQueuedFiles
        '
        Me.lblQueuedFiles.Location = New System.Drawing.Point(17, 19)
        Me.lblQueuedFiles.Name = "lblQueuedFiles"
        Me.lblQueuedFiles.Size = New System.Drawing.Size(364, 26)
        Me.lblQueuedFiles.TabIndex = 0
        Me.lblQueuedFiles.Text = "lblQueuedFiles"
        '
        'grpUnitTypes
        '
        Me.grpUnitTypes.Controls.Add(Me.lstUnitTypes)
        Me.grpUnitTypes.HeaderBorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.grpUnitTypes.Location = New System.Drawing.Point(35, 28)
        Me.grpUnitTypes.Name = "grpUnitTypes"
        Me.grpUnitTypes.Size = New System.Drawing.Size(497, 228)
        Me.grpUnitTypes.TabIndex = 1
        Me.grpUnitTypes.Text = "Drawing Files available for Creation/Update:"
        '
        'lstUnitTypes
        '
        Me.lstUnitTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUnitTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lstUnitTypes.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.lstUnitTypes.Location = New System.Drawing.Point(3, 20)
        Me.lstUnitTypes.Name = "lstUnitTypes"
        Me.lstUnitTypes.ShowGroups = False
        Me.lstUnitTypes.Size = New System.Drawing.Size(491, 205)
        Me.lstUnitTypes.TabIndex = 0
        Me.lstUnitTypes.Text = "Unit Types Available"
        Me.lstUnitTypes.UseAppStyling = False
        Me.lstUnitTypes.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.List
        Me.lstUnitTypes.ViewSettingsList.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Me.lstUnitTypes.ViewSettingsList.MultiColumn = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdApply, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(410, 386)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.Location = New System.Drawing.Point(3, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 23)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdApply
        '
        Me.cmdApply.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdApply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdApply.Location = New System.Drawing.Point(76, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(67, 23)
        Me.cmdApply.TabIndex = 1
        Me.cmdApply.Text = "OK"
        '
        'grpOptionsBG
        '
        Me.grpOptionsBG.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle3D
        Me.grpOptionsBG.Controls.Add(Me.TableLayoutPanel1)
        Me.grpOptionsBG.Controls.Add(Me.tabOptions)
        Me.grpOptionsBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOptionsBG.Location = New System.Drawing.Point(0, 0)
        Me.grpOptionsBG.Name = "grpOptionsBG"
        Me.grpOptionsBG.Size = New System.Drawing.Size(565, 418)
        Me.grpOptionsBG.TabIndex = 1
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.SSTab1)
        Me.tabOptions.Controls.Add(Me.UltraTabPageControl1)
        Me.tabOptions.Controls.Add(Me.UltraTabPageControl2)
        Me.tabOptions.Controls.Add(Me.UltraTabPageControl3)
        Me.tabOptions.Controls.Add(Me.UltraTabPageControl4)
        Me.tabOptions.Controls.Add(Me.UltraTabPageControl5)
        Me.tabOptions.Location = New System.Drawing.Point(1, 5)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SharedControlsPage = Me.SSTab1
        Me.tabOptions.Size = New System.Drawing.Size(561, 377)
        Me.tabOptions.TabIndex = 0
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "File Locations"
        UltraTab1.Visible = False
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Company Information"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Settings"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Performance Defaults"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Drawing Files"
        Me.tabOptions.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        '
        'SSTab1
        '
        Me.SSTab1.Location = New System.Drawing.Point(-10000, -10000)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(557, 351)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cmdFTPUnitListUpdate
        '
        Me.cmdFTPUnitListUpdate.Location = New System.Drawing.Point(425, 0)
        Me.cmdFTPUnitListUpdate.Name = "cmdFTPUnitListUpdate"
        Me.cmdFTPUnitListUpdate.Size = New System.Drawing.Size(89, 24)
        Me.cmdFTPUnitListUpdate.TabIndex = 7
        Me.cmdFTPUnitListUpdate.Text = "Update List"
        '
        'dlgOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 418)
        Me.Controls.Add(Me.grpOptionsBG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.txtSubmittalsFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIPMModelsFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDXFFilesFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatabaseFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.txtFaxNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompanyEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompanyName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailingAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCompanyLogo.ResumeLayout(False)
        CType(Me.picBanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.groupProductsPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupProductsPricing.ResumeLayout(False)
        CType(Me.chkOriginalSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCompanySetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCompanySetup.ResumeLayout(False)
        Me.grpCompanySetup.PerformLayout()
        CType(Me.txtKeyCompanyName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowPricing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpNetMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNetMultiplier.ResumeLayout(False)
        CType(Me.grdMultipliers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpDBVersion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDBVersion.ResumeLayout(False)
        Me.grpDBVersion.PerformLayout()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDBDateCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSubmittalEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSubmittalEmail.ResumeLayout(False)
        Me.grpSubmittalEmail.PerformLayout()
        CType(Me.txtSubmittalEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOptionEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox6.ResumeLayout(False)
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox5.ResumeLayout(False)
        Me.UltraGroupBox5.PerformLayout()
        CType(Me.txtDSteamPressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolSAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolSCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEWB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDHeatEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox4.ResumeLayout(False)
        Me.UltraGroupBox4.PerformLayout()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDLockFluid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDHeatEWT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEWT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtFTPBaseDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSelectedFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectedFiles.ResumeLayout(False)
        CType(Me.grpUnitTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnitTypes.ResumeLayout(False)
        CType(Me.lstUnitTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.grpOptionsBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptionsBG.ResumeLayout(False)
        CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

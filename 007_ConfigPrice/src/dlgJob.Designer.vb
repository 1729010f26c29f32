<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgJob
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tabPageJob = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtJobName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFileName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtClient = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtContact = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSalesPerson = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPO = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.medEntryDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.medOrderDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblList = New Infragistics.Win.Misc.UltraLabel()
        Me.txtList = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.tabPagePerformance = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEWB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolSCT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDCoolSAT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDHeatEDB = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDHeatEWT = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDSteamPressure = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDAltitude = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbCoolFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbHeatFluidType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblGlycol = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCoolGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtHeatGlycol = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkDLockFluid = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.tabPageShipTo = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ckhShipTo = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipToContact = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipToAddress = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipToCity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboShipToState = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.txtShipToZipCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.medShipToPhone = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel()
        Me.medShipToFax = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipToEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipToComments = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCarrierCall = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCarrierCallName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.medCarrierCallPhone = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboCarrierCallTime = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblSpecialInstructions = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSpecialInstructions = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.tabPageCustomer = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel30 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtClient2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel31 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtContactName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel32 = New Infragistics.Win.Misc.UltraLabel()
        Me.medClientPhone = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel()
        Me.medClientFax = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtEMail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel35 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtAccountNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel36 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtComments = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMailingStreet1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtMailingStreet2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel38 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMailingCity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel39 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboMailingState = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.txtMailingZipCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkSameAsAbove = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel40 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtBillingStreet1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtBillingStreet2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel41 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtBillingCity = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel42 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboBillingState = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.txtBillingZipCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.sstJob = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grdLineItems = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grdMultipliers = New System.Windows.Forms.DataGridView()
        Me.colJob = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdAddUnit = New Infragistics.Win.Misc.UltraButton()
        Me.cmdAddByModelCode = New Infragistics.Win.Misc.UltraButton()
        Me.cmdEditUnit = New Infragistics.Win.Misc.UltraButton()
        Me.cmdDeleteUnit = New Infragistics.Win.Misc.UltraButton()
        Me.cmdDrawings = New Infragistics.Win.Misc.UltraButton()
        Me.Unit_Configurator_SelectionsDataSet = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
        Me.LineItemsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter()
        Me.LineItemDetailsTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter()
        Me.LineItemPerformanceTableAdapter = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter()
        CType(Me.grdMultipliers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalesPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medEntryDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medOrderDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEWB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolSCT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDCoolSAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDHeatEDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDHeatEWT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDSteamPressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDLockFluid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckhShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboShipToState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medShipToPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medShipToFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipToComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCarrierCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCarrierCallName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medCarrierCallPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCarrierCallTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSpecialInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecialInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClient2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContactName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medClientPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.medClientFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailingStreet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailingStreet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailingCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboMailingState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailingZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSameAsAbove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillingStreet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillingStreet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillingCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraLabel42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBillingState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBillingZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sstJob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLineItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAddUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAddByModelCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEditUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeleteUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDrawings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageJob.SuspendLayout()
        Me.tabPagePerformance.SuspendLayout()
        Me.tabPageShipTo.SuspendLayout()
        Me.tabPageCustomer.SuspendLayout()
        Me.sstJob.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPageJob
        '
        Me.tabPageJob.Controls.Add(Me.UltraLabel1)
        Me.tabPageJob.Controls.Add(Me.txtJobName)
        Me.tabPageJob.Controls.Add(Me.UltraLabel2)
        Me.tabPageJob.Controls.Add(Me.txtFileName)
        Me.tabPageJob.Controls.Add(Me.UltraLabel3)
        Me.tabPageJob.Controls.Add(Me.txtClient)
        Me.tabPageJob.Controls.Add(Me.UltraLabel4)
        Me.tabPageJob.Controls.Add(Me.txtContact)
        Me.tabPageJob.Controls.Add(Me.UltraLabel5)
        Me.tabPageJob.Controls.Add(Me.txtSalesPerson)
        Me.tabPageJob.Controls.Add(Me.UltraLabel6)
        Me.tabPageJob.Controls.Add(Me.txtPO)
        Me.tabPageJob.Controls.Add(Me.UltraLabel7)
        Me.tabPageJob.Controls.Add(Me.medEntryDate)
        Me.tabPageJob.Controls.Add(Me.UltraLabel8)
        Me.tabPageJob.Controls.Add(Me.medOrderDate)
        Me.tabPageJob.Controls.Add(Me.lblList)
        Me.tabPageJob.Controls.Add(Me.txtList)
        Me.tabPageJob.Controls.Add(Me.grdMultipliers)
        Me.tabPageJob.Location = New System.Drawing.Point(1, 23)
        Me.tabPageJob.Name = "tabPageJob"
        Me.tabPageJob.Size = New System.Drawing.Size(780, 236)
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(5, 15)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Job Name:"
        '
        'txtJobName
        '
        Me.txtJobName.Location = New System.Drawing.Point(110, 12)
        Me.txtJobName.Name = "txtJobName"
        Me.txtJobName.Size = New System.Drawing.Size(300, 21)
        Me.txtJobName.TabIndex = 1
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(5, 41)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "File Name:"
        '
        'txtFileName
        '
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Location = New System.Drawing.Point(110, 38)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(300, 21)
        Me.txtFileName.TabIndex = 3
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(5, 67)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel3.TabIndex = 4
        Me.UltraLabel3.Text = "Client:"
        '
        'txtClient
        '
        Me.txtClient.Location = New System.Drawing.Point(110, 64)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(300, 21)
        Me.txtClient.TabIndex = 5
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(5, 93)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel4.TabIndex = 6
        Me.UltraLabel4.Text = "Contact:"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(110, 90)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(300, 21)
        Me.txtContact.TabIndex = 7
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(5, 119)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel5.TabIndex = 8
        Me.UltraLabel5.Text = "Sales Person:"
        '
        'txtSalesPerson
        '
        Me.txtSalesPerson.Location = New System.Drawing.Point(110, 116)
        Me.txtSalesPerson.Name = "txtSalesPerson"
        Me.txtSalesPerson.Size = New System.Drawing.Size(300, 21)
        Me.txtSalesPerson.TabIndex = 9
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(5, 145)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel6.TabIndex = 10
        Me.UltraLabel6.Text = "P.O. Number:"
        '
        'txtPO
        '
        Me.txtPO.Location = New System.Drawing.Point(110, 142)
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(300, 21)
        Me.txtPO.TabIndex = 11
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(425, 15)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel7.TabIndex = 12
        Me.UltraLabel7.Text = "Entry Date:"
        '
        'medEntryDate
        '
        Me.medEntryDate.Location = New System.Drawing.Point(530, 12)
        Me.medEntryDate.Name = "medEntryDate"
        Me.medEntryDate.Size = New System.Drawing.Size(110, 21)
        Me.medEntryDate.TabIndex = 13
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(425, 41)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel8.TabIndex = 14
        Me.UltraLabel8.Text = "Order Date:"
        '
        'medOrderDate
        '
        Me.medOrderDate.Location = New System.Drawing.Point(530, 38)
        Me.medOrderDate.Name = "medOrderDate"
        Me.medOrderDate.Size = New System.Drawing.Size(110, 21)
        Me.medOrderDate.TabIndex = 15
        '
        'lblList
        '
        Me.lblList.Location = New System.Drawing.Point(425, 67)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(100, 18)
        Me.lblList.TabIndex = 16
        Me.lblList.Text = "Equipment List:"
        '
        'txtList
        '
        Me.txtList.ReadOnly = True
        Me.txtList.Location = New System.Drawing.Point(530, 64)
        Me.txtList.Name = "txtList"
        Me.txtList.Size = New System.Drawing.Size(110, 21)
        Me.txtList.TabIndex = 17
        '
        'tabPagePerformance
        '
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel9)
        Me.tabPagePerformance.Controls.Add(Me.txtDCoolEDB)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel10)
        Me.tabPagePerformance.Controls.Add(Me.txtDCoolEWB)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel11)
        Me.tabPagePerformance.Controls.Add(Me.txtDCoolEWT)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel12)
        Me.tabPagePerformance.Controls.Add(Me.txtDCoolSCT)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel13)
        Me.tabPagePerformance.Controls.Add(Me.txtDCoolSAT)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel14)
        Me.tabPagePerformance.Controls.Add(Me.txtDHeatEDB)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel15)
        Me.tabPagePerformance.Controls.Add(Me.txtDHeatEWT)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel16)
        Me.tabPagePerformance.Controls.Add(Me.txtDSteamPressure)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel17)
        Me.tabPagePerformance.Controls.Add(Me.txtDAltitude)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel18)
        Me.tabPagePerformance.Controls.Add(Me.cmbCoolFluidType)
        Me.tabPagePerformance.Controls.Add(Me.UltraLabel19)
        Me.tabPagePerformance.Controls.Add(Me.cmbHeatFluidType)
        Me.tabPagePerformance.Controls.Add(Me.lblGlycol)
        Me.tabPagePerformance.Controls.Add(Me.txtCoolGlycol)
        Me.tabPagePerformance.Controls.Add(Me.txtHeatGlycol)
        Me.tabPagePerformance.Controls.Add(Me.chkDLockFluid)
        Me.tabPagePerformance.Location = New System.Drawing.Point(1, 23)
        Me.tabPagePerformance.Name = "tabPagePerformance"
        Me.tabPagePerformance.Size = New System.Drawing.Size(780, 236)
        '
        'UltraLabel9
        '
        Me.UltraLabel9.Location = New System.Drawing.Point(5, 15)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel9.TabIndex = 18
        Me.UltraLabel9.Text = "Cool EDB:"
        '
        'txtDCoolEDB
        '
        Me.txtDCoolEDB.Location = New System.Drawing.Point(110, 12)
        Me.txtDCoolEDB.Name = "txtDCoolEDB"
        Me.txtDCoolEDB.Size = New System.Drawing.Size(60, 21)
        Me.txtDCoolEDB.TabIndex = 19
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Location = New System.Drawing.Point(5, 41)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel10.TabIndex = 20
        Me.UltraLabel10.Text = "Cool EWB:"
        '
        'txtDCoolEWB
        '
        Me.txtDCoolEWB.Location = New System.Drawing.Point(110, 38)
        Me.txtDCoolEWB.Name = "txtDCoolEWB"
        Me.txtDCoolEWB.Size = New System.Drawing.Size(60, 21)
        Me.txtDCoolEWB.TabIndex = 21
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(5, 67)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel11.TabIndex = 22
        Me.UltraLabel11.Text = "Cool EWT:"
        '
        'txtDCoolEWT
        '
        Me.txtDCoolEWT.Location = New System.Drawing.Point(110, 64)
        Me.txtDCoolEWT.Name = "txtDCoolEWT"
        Me.txtDCoolEWT.Size = New System.Drawing.Size(60, 21)
        Me.txtDCoolEWT.TabIndex = 23
        '
        'UltraLabel12
        '
        Me.UltraLabel12.Location = New System.Drawing.Point(5, 93)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel12.TabIndex = 24
        Me.UltraLabel12.Text = "Cool SCT:"
        '
        'txtDCoolSCT
        '
        Me.txtDCoolSCT.Location = New System.Drawing.Point(110, 90)
        Me.txtDCoolSCT.Name = "txtDCoolSCT"
        Me.txtDCoolSCT.Size = New System.Drawing.Size(60, 21)
        Me.txtDCoolSCT.TabIndex = 25
        '
        'UltraLabel13
        '
        Me.UltraLabel13.Location = New System.Drawing.Point(5, 119)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel13.TabIndex = 26
        Me.UltraLabel13.Text = "Cool SAT:"
        '
        'txtDCoolSAT
        '
        Me.txtDCoolSAT.Location = New System.Drawing.Point(110, 116)
        Me.txtDCoolSAT.Name = "txtDCoolSAT"
        Me.txtDCoolSAT.Size = New System.Drawing.Size(60, 21)
        Me.txtDCoolSAT.TabIndex = 27
        '
        'UltraLabel14
        '
        Me.UltraLabel14.Location = New System.Drawing.Point(185, 15)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel14.TabIndex = 28
        Me.UltraLabel14.Text = "Heat EDB:"
        '
        'txtDHeatEDB
        '
        Me.txtDHeatEDB.Location = New System.Drawing.Point(290, 12)
        Me.txtDHeatEDB.Name = "txtDHeatEDB"
        Me.txtDHeatEDB.Size = New System.Drawing.Size(60, 21)
        Me.txtDHeatEDB.TabIndex = 29
        '
        'UltraLabel15
        '
        Me.UltraLabel15.Location = New System.Drawing.Point(185, 41)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel15.TabIndex = 30
        Me.UltraLabel15.Text = "Heat EWT:"
        '
        'txtDHeatEWT
        '
        Me.txtDHeatEWT.Location = New System.Drawing.Point(290, 38)
        Me.txtDHeatEWT.Name = "txtDHeatEWT"
        Me.txtDHeatEWT.Size = New System.Drawing.Size(60, 21)
        Me.txtDHeatEWT.TabIndex = 31
        '
        'UltraLabel16
        '
        Me.UltraLabel16.Location = New System.Drawing.Point(185, 67)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel16.TabIndex = 32
        Me.UltraLabel16.Text = "Steam Pressure:"
        '
        'txtDSteamPressure
        '
        Me.txtDSteamPressure.Location = New System.Drawing.Point(290, 64)
        Me.txtDSteamPressure.Name = "txtDSteamPressure"
        Me.txtDSteamPressure.Size = New System.Drawing.Size(60, 21)
        Me.txtDSteamPressure.TabIndex = 33
        '
        'UltraLabel17
        '
        Me.UltraLabel17.Location = New System.Drawing.Point(185, 93)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel17.TabIndex = 34
        Me.UltraLabel17.Text = "Altitude:"
        '
        'txtDAltitude
        '
        Me.txtDAltitude.Location = New System.Drawing.Point(290, 90)
        Me.txtDAltitude.Name = "txtDAltitude"
        Me.txtDAltitude.Size = New System.Drawing.Size(60, 21)
        Me.txtDAltitude.TabIndex = 35
        '
        'UltraLabel18
        '
        Me.UltraLabel18.Location = New System.Drawing.Point(375, 27)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel18.TabIndex = 36
        Me.UltraLabel18.Text = "Cooling Fluid:"
        '
        'cmbCoolFluidType
        '
        Me.cmbCoolFluidType.Location = New System.Drawing.Point(480, 24)
        Me.cmbCoolFluidType.Name = "cmbCoolFluidType"
        Me.cmbCoolFluidType.Size = New System.Drawing.Size(100, 21)
        Me.cmbCoolFluidType.TabIndex = 37
        '
        'UltraLabel19
        '
        Me.UltraLabel19.Location = New System.Drawing.Point(375, 53)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel19.TabIndex = 38
        Me.UltraLabel19.Text = "Heating Fluid:"
        '
        'cmbHeatFluidType
        '
        Me.cmbHeatFluidType.Location = New System.Drawing.Point(480, 50)
        Me.cmbHeatFluidType.Name = "cmbHeatFluidType"
        Me.cmbHeatFluidType.Size = New System.Drawing.Size(100, 21)
        Me.cmbHeatFluidType.TabIndex = 39
        '
        'lblGlycol
        '
        Me.lblGlycol.Location = New System.Drawing.Point(590, 2)
        Me.lblGlycol.Name = "lblGlycol"
        Me.lblGlycol.Size = New System.Drawing.Size(150, 18)
        Me.lblGlycol.TabIndex = 40
        Me.lblGlycol.Text = "Glycol %"
        '
        'txtCoolGlycol
        '
        Me.txtCoolGlycol.Location = New System.Drawing.Point(590, 24)
        Me.txtCoolGlycol.Name = "txtCoolGlycol"
        Me.txtCoolGlycol.Size = New System.Drawing.Size(50, 21)
        Me.txtCoolGlycol.TabIndex = 41
        '
        'txtHeatGlycol
        '
        Me.txtHeatGlycol.Location = New System.Drawing.Point(590, 50)
        Me.txtHeatGlycol.Name = "txtHeatGlycol"
        Me.txtHeatGlycol.Size = New System.Drawing.Size(50, 21)
        Me.txtHeatGlycol.TabIndex = 42
        '
        'chkDLockFluid
        '
        Me.chkDLockFluid.Text = "Override"
        Me.chkDLockFluid.Location = New System.Drawing.Point(650, 50)
        Me.chkDLockFluid.Name = "chkDLockFluid"
        Me.chkDLockFluid.Size = New System.Drawing.Size(90, 20)
        Me.chkDLockFluid.TabIndex = 43
        '
        'tabPageShipTo
        '
        Me.tabPageShipTo.Controls.Add(Me.ckhShipTo)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel20)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToContact)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel21)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToAddress)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel22)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToCity)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel23)
        Me.tabPageShipTo.Controls.Add(Me.cboShipToState)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToZipCode)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel24)
        Me.tabPageShipTo.Controls.Add(Me.medShipToPhone)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel25)
        Me.tabPageShipTo.Controls.Add(Me.medShipToFax)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel26)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToEmail)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel27)
        Me.tabPageShipTo.Controls.Add(Me.txtShipToComments)
        Me.tabPageShipTo.Controls.Add(Me.lblCarrierCall)
        Me.tabPageShipTo.Controls.Add(Me.txtCarrierCallName)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel28)
        Me.tabPageShipTo.Controls.Add(Me.medCarrierCallPhone)
        Me.tabPageShipTo.Controls.Add(Me.UltraLabel29)
        Me.tabPageShipTo.Controls.Add(Me.cboCarrierCallTime)
        Me.tabPageShipTo.Controls.Add(Me.lblSpecialInstructions)
        Me.tabPageShipTo.Controls.Add(Me.txtSpecialInstructions)
        Me.tabPageShipTo.Location = New System.Drawing.Point(1, 23)
        Me.tabPageShipTo.Name = "tabPageShipTo"
        Me.tabPageShipTo.Size = New System.Drawing.Size(780, 236)
        '
        'ckhShipTo
        '
        Me.ckhShipTo.Text = "Same as Customer"
        Me.ckhShipTo.Location = New System.Drawing.Point(110, 8)
        Me.ckhShipTo.Name = "ckhShipTo"
        Me.ckhShipTo.Size = New System.Drawing.Size(200, 20)
        Me.ckhShipTo.TabIndex = 44
        '
        'UltraLabel20
        '
        Me.UltraLabel20.Location = New System.Drawing.Point(5, 37)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel20.TabIndex = 45
        Me.UltraLabel20.Text = "Contact:"
        '
        'txtShipToContact
        '
        Me.txtShipToContact.Location = New System.Drawing.Point(110, 34)
        Me.txtShipToContact.Name = "txtShipToContact"
        Me.txtShipToContact.Size = New System.Drawing.Size(250, 21)
        Me.txtShipToContact.TabIndex = 46
        '
        'UltraLabel21
        '
        Me.UltraLabel21.Location = New System.Drawing.Point(5, 63)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel21.TabIndex = 47
        Me.UltraLabel21.Text = "Address:"
        '
        'txtShipToAddress
        '
        Me.txtShipToAddress.Location = New System.Drawing.Point(110, 60)
        Me.txtShipToAddress.Name = "txtShipToAddress"
        Me.txtShipToAddress.Size = New System.Drawing.Size(250, 21)
        Me.txtShipToAddress.TabIndex = 48
        '
        'UltraLabel22
        '
        Me.UltraLabel22.Location = New System.Drawing.Point(5, 89)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel22.TabIndex = 49
        Me.UltraLabel22.Text = "City:"
        '
        'txtShipToCity
        '
        Me.txtShipToCity.Location = New System.Drawing.Point(110, 86)
        Me.txtShipToCity.Name = "txtShipToCity"
        Me.txtShipToCity.Size = New System.Drawing.Size(250, 21)
        Me.txtShipToCity.TabIndex = 50
        '
        'UltraLabel23
        '
        Me.UltraLabel23.Location = New System.Drawing.Point(5, 115)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel23.TabIndex = 51
        Me.UltraLabel23.Text = "State / Zip:"
        '
        'cboShipToState
        '
        Me.cboShipToState.Location = New System.Drawing.Point(110, 112)
        Me.cboShipToState.Name = "cboShipToState"
        Me.cboShipToState.Size = New System.Drawing.Size(60, 21)
        Me.cboShipToState.TabIndex = 52
        '
        'txtShipToZipCode
        '
        Me.txtShipToZipCode.Location = New System.Drawing.Point(180, 112)
        Me.txtShipToZipCode.Name = "txtShipToZipCode"
        Me.txtShipToZipCode.Size = New System.Drawing.Size(90, 21)
        Me.txtShipToZipCode.TabIndex = 53
        '
        'UltraLabel24
        '
        Me.UltraLabel24.Location = New System.Drawing.Point(5, 141)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel24.TabIndex = 54
        Me.UltraLabel24.Text = "Phone:"
        '
        'medShipToPhone
        '
        Me.medShipToPhone.Location = New System.Drawing.Point(110, 138)
        Me.medShipToPhone.Name = "medShipToPhone"
        Me.medShipToPhone.Size = New System.Drawing.Size(120, 21)
        Me.medShipToPhone.TabIndex = 55
        '
        'UltraLabel25
        '
        Me.UltraLabel25.Location = New System.Drawing.Point(5, 167)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel25.TabIndex = 56
        Me.UltraLabel25.Text = "FAX:"
        '
        'medShipToFax
        '
        Me.medShipToFax.Location = New System.Drawing.Point(110, 164)
        Me.medShipToFax.Name = "medShipToFax"
        Me.medShipToFax.Size = New System.Drawing.Size(120, 21)
        Me.medShipToFax.TabIndex = 57
        '
        'UltraLabel26
        '
        Me.UltraLabel26.Location = New System.Drawing.Point(5, 193)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel26.TabIndex = 58
        Me.UltraLabel26.Text = "E-Mail:"
        '
        'txtShipToEmail
        '
        Me.txtShipToEmail.Location = New System.Drawing.Point(110, 190)
        Me.txtShipToEmail.Name = "txtShipToEmail"
        Me.txtShipToEmail.Size = New System.Drawing.Size(250, 21)
        Me.txtShipToEmail.TabIndex = 59
        '
        'UltraLabel27
        '
        Me.UltraLabel27.Location = New System.Drawing.Point(375, 11)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel27.TabIndex = 60
        Me.UltraLabel27.Text = "Comments:"
        '
        'txtShipToComments
        '
        Me.txtShipToComments.Location = New System.Drawing.Point(480, 8)
        Me.txtShipToComments.Name = "txtShipToComments"
        Me.txtShipToComments.Size = New System.Drawing.Size(260, 21)
        Me.txtShipToComments.TabIndex = 61
        '
        'lblCarrierCall
        '
        Me.lblCarrierCall.Location = New System.Drawing.Point(375, 63)
        Me.lblCarrierCall.Name = "lblCarrierCall"
        Me.lblCarrierCall.Size = New System.Drawing.Size(100, 18)
        Me.lblCarrierCall.TabIndex = 62
        Me.lblCarrierCall.Text = "Carrier Call:"
        '
        'txtCarrierCallName
        '
        Me.txtCarrierCallName.Location = New System.Drawing.Point(480, 60)
        Me.txtCarrierCallName.Name = "txtCarrierCallName"
        Me.txtCarrierCallName.Size = New System.Drawing.Size(260, 21)
        Me.txtCarrierCallName.TabIndex = 63
        '
        'UltraLabel28
        '
        Me.UltraLabel28.Location = New System.Drawing.Point(375, 89)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel28.TabIndex = 64
        Me.UltraLabel28.Text = "Phone:"
        '
        'medCarrierCallPhone
        '
        Me.medCarrierCallPhone.Location = New System.Drawing.Point(480, 86)
        Me.medCarrierCallPhone.Name = "medCarrierCallPhone"
        Me.medCarrierCallPhone.Size = New System.Drawing.Size(120, 21)
        Me.medCarrierCallPhone.TabIndex = 65
        '
        'UltraLabel29
        '
        Me.UltraLabel29.Location = New System.Drawing.Point(375, 115)
        Me.UltraLabel29.Name = "UltraLabel29"
        Me.UltraLabel29.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel29.TabIndex = 66
        Me.UltraLabel29.Text = "Notification:"
        '
        'cboCarrierCallTime
        '
        Me.cboCarrierCallTime.Location = New System.Drawing.Point(480, 112)
        Me.cboCarrierCallTime.Name = "cboCarrierCallTime"
        Me.cboCarrierCallTime.Size = New System.Drawing.Size(120, 21)
        Me.cboCarrierCallTime.TabIndex = 67
        '
        'lblSpecialInstructions
        '
        Me.lblSpecialInstructions.Location = New System.Drawing.Point(480, 142)
        Me.lblSpecialInstructions.Name = "lblSpecialInstructions"
        Me.lblSpecialInstructions.Size = New System.Drawing.Size(150, 18)
        Me.lblSpecialInstructions.TabIndex = 68
        Me.lblSpecialInstructions.Text = "Special Instructions"
        '
        'txtSpecialInstructions
        '
        Me.txtSpecialInstructions.Location = New System.Drawing.Point(480, 164)
        Me.txtSpecialInstructions.Name = "txtSpecialInstructions"
        Me.txtSpecialInstructions.Size = New System.Drawing.Size(260, 21)
        Me.txtSpecialInstructions.TabIndex = 69
        '
        'tabPageCustomer
        '
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel30)
        Me.tabPageCustomer.Controls.Add(Me.txtClient2)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel31)
        Me.tabPageCustomer.Controls.Add(Me.txtContactName)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel32)
        Me.tabPageCustomer.Controls.Add(Me.medClientPhone)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel33)
        Me.tabPageCustomer.Controls.Add(Me.medClientFax)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel34)
        Me.tabPageCustomer.Controls.Add(Me.txtEMail)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel35)
        Me.tabPageCustomer.Controls.Add(Me.txtAccountNumber)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel36)
        Me.tabPageCustomer.Controls.Add(Me.txtComments)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel37)
        Me.tabPageCustomer.Controls.Add(Me.txtMailingStreet1)
        Me.tabPageCustomer.Controls.Add(Me.txtMailingStreet2)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel38)
        Me.tabPageCustomer.Controls.Add(Me.txtMailingCity)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel39)
        Me.tabPageCustomer.Controls.Add(Me.cboMailingState)
        Me.tabPageCustomer.Controls.Add(Me.txtMailingZipCode)
        Me.tabPageCustomer.Controls.Add(Me.chkSameAsAbove)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel40)
        Me.tabPageCustomer.Controls.Add(Me.txtBillingStreet1)
        Me.tabPageCustomer.Controls.Add(Me.txtBillingStreet2)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel41)
        Me.tabPageCustomer.Controls.Add(Me.txtBillingCity)
        Me.tabPageCustomer.Controls.Add(Me.UltraLabel42)
        Me.tabPageCustomer.Controls.Add(Me.cboBillingState)
        Me.tabPageCustomer.Controls.Add(Me.txtBillingZipCode)
        Me.tabPageCustomer.Location = New System.Drawing.Point(1, 23)
        Me.tabPageCustomer.Name = "tabPageCustomer"
        Me.tabPageCustomer.Size = New System.Drawing.Size(780, 236)
        '
        'UltraLabel30
        '
        Me.UltraLabel30.Location = New System.Drawing.Point(5, 11)
        Me.UltraLabel30.Name = "UltraLabel30"
        Me.UltraLabel30.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel30.TabIndex = 70
        Me.UltraLabel30.Text = "Company:"
        '
        'txtClient2
        '
        Me.txtClient2.Location = New System.Drawing.Point(110, 8)
        Me.txtClient2.Name = "txtClient2"
        Me.txtClient2.Size = New System.Drawing.Size(250, 21)
        Me.txtClient2.TabIndex = 71
        '
        'UltraLabel31
        '
        Me.UltraLabel31.Location = New System.Drawing.Point(5, 37)
        Me.UltraLabel31.Name = "UltraLabel31"
        Me.UltraLabel31.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel31.TabIndex = 72
        Me.UltraLabel31.Text = "Contact:"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(110, 34)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(250, 21)
        Me.txtContactName.TabIndex = 73
        '
        'UltraLabel32
        '
        Me.UltraLabel32.Location = New System.Drawing.Point(5, 63)
        Me.UltraLabel32.Name = "UltraLabel32"
        Me.UltraLabel32.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel32.TabIndex = 74
        Me.UltraLabel32.Text = "Phone:"
        '
        'medClientPhone
        '
        Me.medClientPhone.Location = New System.Drawing.Point(110, 60)
        Me.medClientPhone.Name = "medClientPhone"
        Me.medClientPhone.Size = New System.Drawing.Size(120, 21)
        Me.medClientPhone.TabIndex = 75
        '
        'UltraLabel33
        '
        Me.UltraLabel33.Location = New System.Drawing.Point(5, 89)
        Me.UltraLabel33.Name = "UltraLabel33"
        Me.UltraLabel33.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel33.TabIndex = 76
        Me.UltraLabel33.Text = "FAX:"
        '
        'medClientFax
        '
        Me.medClientFax.Location = New System.Drawing.Point(110, 86)
        Me.medClientFax.Name = "medClientFax"
        Me.medClientFax.Size = New System.Drawing.Size(120, 21)
        Me.medClientFax.TabIndex = 77
        '
        'UltraLabel34
        '
        Me.UltraLabel34.Location = New System.Drawing.Point(5, 115)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel34.TabIndex = 78
        Me.UltraLabel34.Text = "E-Mail:"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(110, 112)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(250, 21)
        Me.txtEMail.TabIndex = 79
        '
        'UltraLabel35
        '
        Me.UltraLabel35.Location = New System.Drawing.Point(5, 141)
        Me.UltraLabel35.Name = "UltraLabel35"
        Me.UltraLabel35.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel35.TabIndex = 80
        Me.UltraLabel35.Text = "Account:"
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Location = New System.Drawing.Point(110, 138)
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(120, 21)
        Me.txtAccountNumber.TabIndex = 81
        '
        'UltraLabel36
        '
        Me.UltraLabel36.Location = New System.Drawing.Point(5, 167)
        Me.UltraLabel36.Name = "UltraLabel36"
        Me.UltraLabel36.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel36.TabIndex = 82
        Me.UltraLabel36.Text = "Comments:"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(110, 164)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(250, 21)
        Me.txtComments.TabIndex = 83
        '
        'UltraLabel37
        '
        Me.UltraLabel37.Location = New System.Drawing.Point(375, 11)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel37.TabIndex = 84
        Me.UltraLabel37.Text = "Mailing:"
        '
        'txtMailingStreet1
        '
        Me.txtMailingStreet1.Location = New System.Drawing.Point(480, 8)
        Me.txtMailingStreet1.Name = "txtMailingStreet1"
        Me.txtMailingStreet1.Size = New System.Drawing.Size(260, 21)
        Me.txtMailingStreet1.TabIndex = 85
        '
        'txtMailingStreet2
        '
        Me.txtMailingStreet2.Location = New System.Drawing.Point(480, 34)
        Me.txtMailingStreet2.Name = "txtMailingStreet2"
        Me.txtMailingStreet2.Size = New System.Drawing.Size(260, 21)
        Me.txtMailingStreet2.TabIndex = 86
        '
        'UltraLabel38
        '
        Me.UltraLabel38.Location = New System.Drawing.Point(375, 63)
        Me.UltraLabel38.Name = "UltraLabel38"
        Me.UltraLabel38.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel38.TabIndex = 87
        Me.UltraLabel38.Text = "City:"
        '
        'txtMailingCity
        '
        Me.txtMailingCity.Location = New System.Drawing.Point(480, 60)
        Me.txtMailingCity.Name = "txtMailingCity"
        Me.txtMailingCity.Size = New System.Drawing.Size(260, 21)
        Me.txtMailingCity.TabIndex = 88
        '
        'UltraLabel39
        '
        Me.UltraLabel39.Location = New System.Drawing.Point(375, 89)
        Me.UltraLabel39.Name = "UltraLabel39"
        Me.UltraLabel39.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel39.TabIndex = 89
        Me.UltraLabel39.Text = "State / Zip:"
        '
        'cboMailingState
        '
        Me.cboMailingState.Location = New System.Drawing.Point(480, 86)
        Me.cboMailingState.Name = "cboMailingState"
        Me.cboMailingState.Size = New System.Drawing.Size(60, 21)
        Me.cboMailingState.TabIndex = 90
        '
        'txtMailingZipCode
        '
        Me.txtMailingZipCode.Location = New System.Drawing.Point(550, 86)
        Me.txtMailingZipCode.Name = "txtMailingZipCode"
        Me.txtMailingZipCode.Size = New System.Drawing.Size(90, 21)
        Me.txtMailingZipCode.TabIndex = 91
        '
        'chkSameAsAbove
        '
        Me.chkSameAsAbove.Text = "Billing Same as Above"
        Me.chkSameAsAbove.Location = New System.Drawing.Point(480, 112)
        Me.chkSameAsAbove.Name = "chkSameAsAbove"
        Me.chkSameAsAbove.Size = New System.Drawing.Size(200, 20)
        Me.chkSameAsAbove.TabIndex = 92
        '
        'UltraLabel40
        '
        Me.UltraLabel40.Location = New System.Drawing.Point(375, 141)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel40.TabIndex = 93
        Me.UltraLabel40.Text = "Billing:"
        '
        'txtBillingStreet1
        '
        Me.txtBillingStreet1.Location = New System.Drawing.Point(480, 138)
        Me.txtBillingStreet1.Name = "txtBillingStreet1"
        Me.txtBillingStreet1.Size = New System.Drawing.Size(260, 21)
        Me.txtBillingStreet1.TabIndex = 94
        '
        'txtBillingStreet2
        '
        Me.txtBillingStreet2.Location = New System.Drawing.Point(480, 164)
        Me.txtBillingStreet2.Name = "txtBillingStreet2"
        Me.txtBillingStreet2.Size = New System.Drawing.Size(260, 21)
        Me.txtBillingStreet2.TabIndex = 95
        '
        'UltraLabel41
        '
        Me.UltraLabel41.Location = New System.Drawing.Point(375, 193)
        Me.UltraLabel41.Name = "UltraLabel41"
        Me.UltraLabel41.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel41.TabIndex = 96
        Me.UltraLabel41.Text = "City:"
        '
        'txtBillingCity
        '
        Me.txtBillingCity.Location = New System.Drawing.Point(480, 190)
        Me.txtBillingCity.Name = "txtBillingCity"
        Me.txtBillingCity.Size = New System.Drawing.Size(260, 21)
        Me.txtBillingCity.TabIndex = 97
        '
        'UltraLabel42
        '
        Me.UltraLabel42.Location = New System.Drawing.Point(375, 219)
        Me.UltraLabel42.Name = "UltraLabel42"
        Me.UltraLabel42.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel42.TabIndex = 98
        Me.UltraLabel42.Text = "State / Zip:"
        '
        'cboBillingState
        '
        Me.cboBillingState.Location = New System.Drawing.Point(480, 216)
        Me.cboBillingState.Name = "cboBillingState"
        Me.cboBillingState.Size = New System.Drawing.Size(60, 21)
        Me.cboBillingState.TabIndex = 99
        '
        'txtBillingZipCode
        '
        Me.txtBillingZipCode.Location = New System.Drawing.Point(550, 216)
        Me.txtBillingZipCode.Name = "txtBillingZipCode"
        Me.txtBillingZipCode.Size = New System.Drawing.Size(90, 21)
        Me.txtBillingZipCode.TabIndex = 100
        '
        'grdMultipliers
        '
        Me.grdMultipliers.AllowUserToAddRows = False
        Me.grdMultipliers.AllowUserToDeleteRows = False
        Me.grdMultipliers.AllowUserToResizeColumns = False
        Me.grdMultipliers.AllowUserToResizeRows = False
        Me.grdMultipliers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMultipliers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colJob})
        Me.grdMultipliers.Location = New System.Drawing.Point(425, 92)
        Me.grdMultipliers.Name = "grdMultipliers"
        Me.grdMultipliers.ReadOnly = True
        Me.grdMultipliers.RowHeadersWidth = 110
        Me.grdMultipliers.Size = New System.Drawing.Size(215, 72)
        Me.grdMultipliers.TabIndex = 101
        '
        'colJob
        '
        Me.colJob.HeaderText = "Job"
        Me.colJob.Name = "colJob"
        Me.colJob.ReadOnly = True
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(780, 236)
        '
        'sstJob
        '
        Me.sstJob.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.sstJob.Controls.Add(Me.tabPageJob)
        Me.sstJob.Controls.Add(Me.tabPagePerformance)
        Me.sstJob.Controls.Add(Me.tabPageShipTo)
        Me.sstJob.Controls.Add(Me.tabPageCustomer)
        Me.sstJob.Dock = System.Windows.Forms.DockStyle.Top
        Me.sstJob.Location = New System.Drawing.Point(0, 0)
        Me.sstJob.Name = "sstJob"
        Me.sstJob.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.sstJob.Size = New System.Drawing.Size(784, 262)
        Me.sstJob.TabIndex = 0
        UltraTab1.TabPage = Me.tabPageJob
        UltraTab1.Text = "Job"
        UltraTab2.TabPage = Me.tabPagePerformance
        UltraTab2.Text = "Performance Defaults"
        UltraTab3.TabPage = Me.tabPageShipTo
        UltraTab3.Text = "Ship To"
        UltraTab4.TabPage = Me.tabPageCustomer
        UltraTab4.Text = "Customer"
        Me.sstJob.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'grdLineItems
        '
        Me.grdLineItems.DataMember = "LineItems"
        Me.grdLineItems.DataSource = Me.Unit_Configurator_SelectionsDataSet
        Me.grdLineItems.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdLineItems.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdLineItems.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdLineItems.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdLineItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLineItems.Location = New System.Drawing.Point(0, 262)
        Me.grdLineItems.Name = "grdLineItems"
        Me.grdLineItems.Size = New System.Drawing.Size(784, 202)
        Me.grdLineItems.TabIndex = 1
        Me.grdLineItems.Text = "Line Items"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.cmdAddUnit)
        Me.pnlButtons.Controls.Add(Me.cmdAddByModelCode)
        Me.pnlButtons.Controls.Add(Me.cmdEditUnit)
        Me.pnlButtons.Controls.Add(Me.cmdDeleteUnit)
        Me.pnlButtons.Controls.Add(Me.cmdDrawings)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 464)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(784, 36)
        Me.pnlButtons.TabIndex = 2
        '
        'cmdAddUnit
        '
        Me.cmdAddUnit.Name = "cmdAddUnit"
        Me.cmdAddUnit.Size = New System.Drawing.Size(120, 26)
        Me.cmdAddUnit.TabIndex = 0
        Me.cmdAddUnit.Text = "Add Unit"
        '
        'cmdAddByModelCode
        '
        Me.cmdAddByModelCode.Name = "cmdAddByModelCode"
        Me.cmdAddByModelCode.Size = New System.Drawing.Size(120, 26)
        Me.cmdAddByModelCode.TabIndex = 1
        Me.cmdAddByModelCode.Text = "Add by Model Code"
        '
        'cmdEditUnit
        '
        Me.cmdEditUnit.Name = "cmdEditUnit"
        Me.cmdEditUnit.Size = New System.Drawing.Size(120, 26)
        Me.cmdEditUnit.TabIndex = 2
        Me.cmdEditUnit.Text = "Edit Unit"
        '
        'cmdDeleteUnit
        '
        Me.cmdDeleteUnit.Name = "cmdDeleteUnit"
        Me.cmdDeleteUnit.Size = New System.Drawing.Size(120, 26)
        Me.cmdDeleteUnit.TabIndex = 3
        Me.cmdDeleteUnit.Text = "Delete Unit"
        '
        'cmdDrawings
        '
        Me.cmdDrawings.Name = "cmdDrawings"
        Me.cmdDrawings.Size = New System.Drawing.Size(120, 26)
        Me.cmdDrawings.TabIndex = 4
        Me.cmdDrawings.Text = "Drawings"
        '
        'Unit_Configurator_SelectionsDataSet
        '
        Me.Unit_Configurator_SelectionsDataSet.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'LineItemsTableAdapter
        '
        Me.LineItemsTableAdapter.ClearBeforeFill = True
        '
        'LineItemDetailsTableAdapter
        '
        Me.LineItemDetailsTableAdapter.ClearBeforeFill = True
        '
        'LineItemPerformanceTableAdapter
        '
        Me.LineItemPerformanceTableAdapter.ClearBeforeFill = True
        '
        'dlgJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 500)
        Me.Controls.Add(Me.grdLineItems)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.sstJob)
        Me.Name = "dlgJob"
        Me.Text = "Job"
        CType(Me.grdMultipliers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJobName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalesPerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medEntryDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medOrderDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEWB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolEWT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolSCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDCoolSAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDHeatEDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDHeatEWT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDSteamPressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCoolFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHeatFluidType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoolGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeatGlycol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDLockFluid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckhShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboShipToState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medShipToPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medShipToFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipToComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCarrierCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCarrierCallName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medCarrierCallPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCarrierCallTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSpecialInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecialInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClient2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContactName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medClientPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.medClientFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailingStreet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailingStreet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailingCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboMailingState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailingZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSameAsAbove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillingStreet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillingStreet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillingCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraLabel42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBillingState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBillingZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sstJob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLineItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAddUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAddByModelCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEditUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeleteUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDrawings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageJob.ResumeLayout(False)
        Me.tabPageJob.PerformLayout()
        Me.tabPagePerformance.ResumeLayout(False)
        Me.tabPagePerformance.PerformLayout()
        Me.tabPageShipTo.ResumeLayout(False)
        Me.tabPageShipTo.PerformLayout()
        Me.tabPageCustomer.ResumeLayout(False)
        Me.tabPageCustomer.PerformLayout()
        Me.sstJob.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabPageJob As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtJobName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFileName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtClient As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtContact As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSalesPerson As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPO As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medEntryDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medOrderDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblList As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtList As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents tabPagePerformance As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDCoolEDB As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDCoolEWB As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDCoolEWT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDCoolSCT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDCoolSAT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDHeatEDB As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDHeatEWT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDSteamPressure As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDAltitude As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel18 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbCoolFluidType As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbHeatFluidType As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblGlycol As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCoolGlycol As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatGlycol As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkDLockFluid As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents tabPageShipTo As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ckhShipTo As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel20 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipToContact As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel21 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipToAddress As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipToCity As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboShipToState As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtShipToZipCode As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel24 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medShipToPhone As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel25 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medShipToFax As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel26 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipToEmail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipToComments As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCarrierCall As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCarrierCallName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medCarrierCallPhone As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel29 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboCarrierCallTime As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblSpecialInstructions As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpecialInstructions As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents tabPageCustomer As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel30 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtClient2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel31 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtContactName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel32 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medClientPhone As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel33 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents medClientFax As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel34 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtEMail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel35 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAccountNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel36 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtComments As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel37 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMailingStreet1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtMailingStreet2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel38 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMailingCity As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel39 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboMailingState As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtMailingZipCode As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkSameAsAbove As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel40 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtBillingStreet1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtBillingStreet2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel41 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtBillingCity As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel42 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboBillingState As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtBillingZipCode As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents sstJob As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents grdLineItems As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdMultipliers As System.Windows.Forms.DataGridView
    Friend WithEvents colJob As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdAddUnit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdAddByModelCode As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdEditUnit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdDeleteUnit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdDrawings As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Unit_Configurator_SelectionsDataSet As ConfigPrice.Unit_Configurator_SelectionsDataSet
    Friend WithEvents LineItemsTableAdapter As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Friend WithEvents LineItemDetailsTableAdapter As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
    Friend WithEvents LineItemPerformanceTableAdapter As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
End Class

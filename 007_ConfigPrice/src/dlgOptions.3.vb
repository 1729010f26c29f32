' Runs the options dialog, where company details, default fluid and design conditions, the job
' submittal address and the pricing key are edited, checked and saved. Load copies global settings
' into the controls. UpdateFluidControls keeps the heating fluid inputs matched to the cooling
' ones unless chkDLockFluid is checked. Apply runs CheckDialog, then UpdateFluidControls, then
' DoSaveSettings, then reprices the job and refreshes dlgJob and dlgConfigurator when they are
' visible. IsInitializing is shared with the control handlers and makes them do nothing while the
' designer builds the controls.
Partial Public Class dlgOptions
    Inherits System.Windows.Forms.Form

    Private strPictureFolder As String = ""
    Dim cancelledFTP As Boolean = False

#Region "Form"

    Private Sub dlgOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.MdiParent = frmMain
        ' From here on, any statement that fails is skipped and loading goes on, so one bad global
        ' value leaves its control at the designer default.
        On Error Resume Next
        Call FillCombos()
        Me.txtDBDateCode.Text = gDBDateCode
        Me.txtVersion.Text = gDBVersion
        Me.txtPriceKey.Text = gsPricingKey
        Me.txtFTPBaseDate.Text = gFtpClient.BaseDate.ToShortDateString
        cmdFTPUnitListUpdate.Visible = gFtpClient.BaseDate.ToShortDateString <> Me.txtFTPBaseDate.Text And gFtpClient.FTPAvailable
        ' ValidatePricing checks the stored key and also sets the visibility of the pricing
        ' controls. The saved ShowPricing value is used only for a valid key. It is the CheckState
        ' number written by DoSaveSettings, and its default "1" gives Checked.
        If ValidatePricing(gsPricingKey) Then
            Me.chkShowPricing.CheckState = CInt(Val(GetSetting(My.Application.Info.Title, "Settings", "ShowPricing", "1")))
        Else
            Me.chkShowPricing.CheckState = CheckState.Unchecked
        End If
        ' Pricing is shown only when the box is checked and gbAllowPricing is also set.
        gbShowPricing = chkShowPricing.Checked And gbAllowPricing
        With Me.grdMultipliers
            ' Both rows must exist before PopulateMultiplierGrid runs. Row 0 is headed Sales Order
            ' and row 1 Quote.
            .Rows.Add({".5", ".6", ".7", ".8", ".9"})
            .Rows.Add({".15", ".16", ".17", ".18", ".19"})
            .Rows(0).HeaderCell.Value = "Sales Order"
            .Rows(1).HeaderCell.Value = "Quote"
            Call PopulateMultiplierGrid()
        End With
        Me.txtCompanyName.Text = gsCompanyName
        Me.txtCompanyEmail.Text = gsCompanyEmail
        Me.txtMailingAddress.Text = gsMailingAddress
        Me.txtCity.Text = gsCity
        Me.cboState.Text = gsState
        Me.txtZipCode.Text = gsZipCode
        Me.txtFaxNumber.Text = gsFAXNumber
        Me.picBanner.Image = gVersionpicBannerQuote
        Me.txtSubmittalEmail.Text = JobSubmittalAddress
        ' The checkbox marks whether the stored address equals gVersionSubmittalEmail. The textbox
        ' can be edited only when it does not.
        If JobSubmittalAddress <> gVersionSubmittalEmail Then
            Me.chkOptionEmail.Checked = False
            Me.txtSubmittalEmail.Enabled = True
        Else
            Me.chkOptionEmail.Checked = True
            Me.txtSubmittalEmail.Enabled = False
        End If

        ' These assignments can raise the control handlers once IsInitializing is False. The call
        ' to UpdateFluidControls at the end applies the final matching and visibility either way.
        chkDLockFluid.Checked = gDLockFluid
        Me.txtCoolGlycol.Text = GetGlycolPercent(cmbCoolFluidType, gDCoolPCT)
        Me.txtHeatGlycol.Text = GetGlycolPercent(cmbHeatFluidType, gDHeatPCT)
        Me.txtDCoolEWT.Text = gDCoolEWT
        Me.txtDCoolEDB.Text = gDCoolEDB
        Me.txtDCoolEWB.Text = gDCoolEWB
        Me.txtDCoolSCT.Text = gDCoolSCT
        Me.txtDCoolSAT.Text = gDCoolSAT
        Me.txtDHeatEWT.Text = gDHeatEWT
        Me.txtDHeatEDB.Text = gDHeatEDB
        Me.txtDSteamPressure.Text = gDPressure
        Me.txtDAltitude.Text = gDAltitude
        Me.txtDBDateCode.Text = gDBDateCode
        Me.txtVersion.Text = gDBVersion
        Me.txtKeyCompanyName.Text = gKeyCompanyName
        ' For one gVersionCompany value the submittal address group is hidden.
        If gVersionCompany = "JALBERIO" Then Me.grpSubmittalEmail.Visible = False
        Call UpdateFluidControls()

    End Sub

    ''' <summary>
    ''' Both combos must list Water first. UpdateFluidControls treats index 0 as plain water and
    ''' hides the glycol percent box for it.
    ''' </summary>
    Private Sub FillCombos()
        With Me.cmbCoolFluidType
            .Items.Clear()
            .Items.Add("Water")
            .Items.Add("Ethylene")
            .Items.Add("Propylene")
            .SelectedIndex = 0
        End With
        With Me.cmbHeatFluidType
            .Items.Clear()
            .Items.Add("Water")
            .Items.Add("Ethylene")
            .Items.Add("Propylene")
            .SelectedIndex = 0
        End With
        Call LoadStateAbr(cboState)
    End Sub

    ''' <summary>
    ''' A blank entry falls back to gVersionSubmittalEmail with the box left unchecked. Typing the
    ''' default address back in checks the box, and the CheckedChanged handler then locks the
    ''' textbox.
    ''' </summary>
    Private Sub txtSubmittalEmail_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSubmittalEmail.Leave
        If IsInitializing Then Exit Sub
        If Trim(txtSubmittalEmail.Text) = "" Then
            txtSubmittalEmail.Text = gVersionSubmittalEmail
            chkOptionEmail.Checked = False
            Exit Sub
        End If
        If txtSubmittalEmail.Text = gVersionSubmittalEmail Then
            chkOptionEmail.Checked = True
        End If
    End Sub

    Private Sub chkOptionEmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOptionEmail.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Checking the box restores and locks the default address. The warning, clearing and focus
        ' on uncheck happen only while the form is Visible. An uncheck while it is hidden leaves
        ' the textbox as it is.
        If Me.chkOptionEmail.Checked Then
            Me.txtSubmittalEmail.Enabled = False
            Me.txtSubmittalEmail.Text = gVersionSubmittalEmail
        ElseIf Not Me.chkOptionEmail.Checked And Me.Visible Then
            MyMsgBox("Caution: Do not change this value" & vbNewLine & " without direction from the factory.", vbExclamation, "Job Submittal Address Change")
            Me.txtSubmittalEmail.Enabled = True
            Me.txtSubmittalEmail.Text = ""
            Me.txtSubmittalEmail.Focus()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        IsInitializing = True
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' The MDI parent is set before the window exists, as Load's own setting recreates the window under Mono.
        Me.MdiParent = frmMain
        IsInitializing = False
    End Sub
#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If IsInitializing Then Exit Sub
        ' dlgJob is shown again only if it is already visible.
        If dlgJob.Visible Then dlgJob.Show()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Call Me.Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        If IsInitializing Then Exit Sub
        ' Each step must succeed before the next. A failed check or save returns early, so the
        ' form stays open and the job is not repriced.
        If Not CheckDialog() Then Exit Sub
        ' UpdateFluidControls runs before saving so that, when the boxes are tied, the heating
        ' values copied to globals match the cooling ones.
        Call UpdateFluidControls()
        If Not DoSaveSettings() Then Exit Sub
        ' gbShowPricing is worked out after the save, from the checkbox and gbAllowPricing. It
        ' also decides whether the sales order print menu item is visible.
        gbShowPricing = chkShowPricing.Checked And gbAllowPricing
        If Not gbShowPricing Then
            frmMain.mnuPrintPrevSalesOrder.Visible = False
        Else
            frmMain.mnuPrintPrevSalesOrder.Visible = True
        End If
        Call PriceJob(True)
        If dlgJob.Visible Then
            Call dlgJob.RefreshJobControls()
        End If
        If dlgConfigurator.Visible Then
            Call dlgConfigurator.RefreshConfigurator()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Validation uses error text that ErrorProvider1 already holds for the multiplier grid. Any
    ''' text makes the check fail and switches to the third tab (index 2), where the grid is.
    ''' </summary>
    Private Function CheckDialog() As Boolean
        '1st checks:
        CheckDialog = True
        If ErrorProvider1.GetError(Me.grdMultipliers) <> "" Then
            MyMsgBox(ErrorProvider1.GetError(Me.grdMultipliers), MsgBoxStyle.Critical, "Illegal Value")
            tabOptions.SelectedTab = tabOptions.Tabs(2)
            CheckDialog = False
        End If
    End Function

    Public Function DoSaveSettings() As Boolean
        Dim strTest As String
        ' Any exception ends the save with a message and False, and settings after the failing step
        ' are neither copied to globals nor written to the registry.
        Try
            ' Company Setup
            gsCompanyName = txtCompanyName.Text
            gsCompanyEmail = txtCompanyEmail.Text
            gsMailingAddress = txtMailingAddress.Text
            gsCity = txtCity.Text
            gsState = cboState.Text
            gsZipCode = txtZipCode.Text
            gsFAXNumber = txtFaxNumber.Text
            ' The banner file is written only when an image is present, but the global is assigned
            ' either way, so it can become Nothing.
            If picBanner.Image IsNot Nothing Then picBanner.Image.Save(gsImageFileName)
            gVersionpicBannerQuote = picBanner.Image

            gTheJob.QuickShipOption = gTheJob.QuickShipOption

            Call SaveSetting(My.Application.Info.Title, "Options", "JobFileDir", gsJobFileDir)
            Call SaveSetting(My.Application.Info.Title, "Options", "DatabaseDir", gsDBDataFileDir)
            Call SaveSetting(My.Application.Info.Title, "Options", "MainTitle", gVersionFrmMainTitle)
            Call SaveSetting(My.Application.Info.Title, "Options", "CompanyName", gsCompanyName)
            Call SaveSetting(My.Application.Info.Title, "Options", "CompanyEmail", gsCompanyEmail)
            Call SaveSetting(My.Application.Info.Title, "Options", "MailingAddress", gsMailingAddress)
            Call SaveSetting(My.Application.Info.Title, "Options", "City", gsCity)
            Call SaveSetting(My.Application.Info.Title, "Options", "State", gsState)
            Call SaveSetting(My.Application.Info.Title, "Options", "ZipCode", gsZipCode)
            Call SaveSetting(My.Application.Info.Title, "Options", "FaxNumber", gsFAXNumber)
            ' The CheckState is stored as its number (0, 1 or 2) and read back with Val at Load.
            Call SaveSetting(My.Application.Info.Title, "Settings", "ShowPricing", chkShowPricing.CheckState)

            Call SaveSetting(My.Application.Info.Title, "Data", "CurrentDataFileVersion", txtVersion.Text)
            Call SaveSetting(My.Application.Info.Title, "Options", "JobSubmittalAddress", txtSubmittalEmail.Text)

            ' Defaults Setup
            gDCoolPCT = Val(txtCoolGlycol.Text) * GetGlycolFactor(cmbCoolFluidType.Text)
            gDHeatPCT = Val(txtHeatGlycol.Text) * GetGlycolFactor(cmbHeatFluidType.Text)
            gDCoolEWT = txtDCoolEWT.Text
            gDCoolEDB = txtDCoolEDB.Text
            gDCoolEWB = txtDCoolEWB.Text
            gDCoolSCT = txtDCoolSCT.Text
            gDCoolSAT = txtDCoolSAT.Text
            gDHeatEWT = txtDHeatEWT.Text
            gDHeatEDB = txtDHeatEDB.Text
            gDPressure = txtDSteamPressure.Text
            gDAltitude = txtDAltitude.Text
            gDLockFluid = chkDLockFluid.Checked
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolPCT", CStr(gDCoolPCT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "HeatPCT", CStr(gDHeatPCT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolEWT", CStr(gDCoolEWT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolEDB", CStr(gDCoolEDB))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolEWB", CStr(gDCoolEWB))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolSCT", CStr(gDCoolSCT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "CoolSAT", CStr(gDCoolSAT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "HeatEWT", CStr(gDHeatEWT))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "HeatEDB", CStr(gDHeatEDB))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "Pressure", CStr(gDPressure))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "Altitude", CStr(gDAltitude))
            Call SaveSetting(My.Application.Info.Title, "Defaults", "LockFluid", CStr(gDLockFluid))
            ' A fixed prefix is joined to the current pricing key, the result is passed through
            ' encrypt, and it is stored under Defaults/GUID.
            strTest = "00000000-0000-0000-0000-000000000000"
            strTest = strTest & gsPricingKey
            strTest = encrypt(strTest)
            Call SaveSetting(My.Application.Info.Title, "Defaults", "GUID", strTest)
            ' This is reached only when every earlier step succeeded. The function result starts
            ' as False, so the Catch path returns False.
            If dlgJob.Visible Then Call dlgJob.SetSaveData(True)
            frmMain.RevertCaption()
            DoSaveSettings = True
        Catch ex As Exception
            MyMsgBox("DoSaveSettings - Error: " & ex.Message, MsgBoxStyle.Critical, "Illegal Value")
        End Try
    End Function

    Private Sub cmbCoolFluidType_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCoolFluidType.ValueChanged
        If IsInitializing Then Exit Sub
        Call UpdateFluidControls()
    End Sub

    Private Sub cmbHeatFluidType_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHeatFluidType.ValueChanged
        If IsInitializing Then Exit Sub
        Call UpdateFluidControls()
    End Sub

    Private Sub txtCoolGlycol_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoolGlycol.ValueChanged
        If IsInitializing Then Exit Sub
        Call UpdateFluidControls()
    End Sub

    Private Sub chkDLockFluid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDLockFluid.CheckedChanged
        If IsInitializing Then Exit Sub
        Call UpdateFluidControls()
    End Sub

    Public Sub UpdateFluidControls()
        ' When the box is unchecked, heating copies the cooling fluid index and glycol text and is
        ' disabled. When checked, the heating inputs become editable and keep their own values.
        If Me.chkDLockFluid.Checked = False Then
            Me.cmbHeatFluidType.SelectedIndex = Me.cmbCoolFluidType.SelectedIndex
            Me.txtHeatGlycol.Text = Me.txtCoolGlycol.Text

            Me.cmbHeatFluidType.Enabled = False
            Me.txtHeatGlycol.Enabled = False
        Else
            Me.cmbHeatFluidType.Enabled = True
            Me.txtHeatGlycol.Enabled = True
        End If
        ' The shared glycol label is hidden first and then shown if either side uses a non-water
        ' fluid. For example, cooling Ethylene (index 1) with the box unchecked copies index 1 to
        ' heating, so both percent boxes and the label become visible.
        Me.lblGlycol.Visible = False
        If Me.cmbCoolFluidType.SelectedIndex <> 0 Then
            Me.txtCoolGlycol.Visible = True
            Me.lblGlycol.Visible = True
        Else
            Me.txtCoolGlycol.Visible = False
        End If
        If Me.cmbHeatFluidType.SelectedIndex <> 0 Then
            Me.txtHeatGlycol.Visible = True
            Me.lblGlycol.Visible = True
        Else
            Me.txtHeatGlycol.Visible = False
        End If
    End Sub

    Private Sub cmdSetUserKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetUserKey.Click
        Dim theResponse As String
        Dim thePricingKey As String
        ' The prompt is prefilled with the current key in upper case. Giving back the same text
        ' does nothing.
        thePricingKey = txtPriceKey.Text.ToUpper
        theResponse = MyMsgBoxResponse("Enter Your USER Key:", thePricingKey, "Company Key Code")
        If theResponse <> thePricingKey Then
            ' Entering RESET turns into an empty key, which is then checked like any other entry.
            If theResponse = "RESET" Then
                theResponse = ""
            End If
            gbShowExpirationMsg = True
            ' ValidatePricing refills txtPriceKey from gsPricingKey. On failure that is the
            ' previous key, which is then cleared from the box. The saved key is changed only by
            ' DoSaveSettings.
            If ValidatePricing(theResponse) Then
                FTPInitialization()
                Dim strPriceDisplay As String = "  Check 'Show Pricing' to activate display of pricing."
                If Not gbAllowPricing Then strPriceDisplay = ""
                MyMsgBox("Successful key entered for " & gKeyCompanyName & "." & strPriceDisplay, vbOKOnly + vbInformation, "Company Key Code")
            Else
                MyMsgBox("Key not found.  Please try again.", vbOKOnly + vbExclamation, "Company Key Code")
                txtPriceKey.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The key is looked up with PricingKeyLookup. A hit stores it in gsPricingKey and shows the
    ''' Show Pricing box only when gbAllowPricing is set. A miss leaves gsPricingKey unchanged but
    ''' hides and unchecks the box. In both cases the key text, company name and expiry label are
    ''' then refreshed.
    ''' </summary>
    Public Function ValidatePricing(ByVal thePricingKey As String) As Boolean

        Try
            If PricingKeyLookup(thePricingKey) Then
                chkShowPricing.Visible = gbAllowPricing
                gsPricingKey = thePricingKey
                ValidatePricing = True
            Else
                chkShowPricing.Visible = False
                chkShowPricing.Checked = False
                ValidatePricing = False
            End If
            txtPriceKey.Text = gsPricingKey
            txtKeyCompanyName.Text = gKeyCompanyName
            lblExpires.Text = "Expires: " & GetExpirationDate()
            ' The net multiplier group needs both the pricing permission and the checked box.
            grpNetMultiplier.Visible = gbAllowPricing And chkShowPricing.Checked
        Catch ex As Exception
            chkShowPricing.Visible = False
            chkShowPricing.Checked = False
            grpNetMultiplier.Visible = False
            ValidatePricing = False
        End Try

    End Function

End Class

Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The job screen: the job, performance-default, ship-to and customer fields that ModFileAccess
''' saves and reads, and the line items of the Selections database with their details (child band
''' 0) and performance (child band 1). Units are added and edited through dlgConfigurator.
''' </summary>
Public Class dlgJob

    ''' <summary>
    ''' The active line item. dlgConfigurator copies it for a cancelled edit, and selects it again
    ''' after RefreshLineItemGrid.
    ''' </summary>
    Public goRowJobLineItem As UltraGridRow

    ' Set while the form fills its own fields, so those changes do not mark the job changed.
    Private mbLoading As Boolean

    Public Sub New()
        mbLoading = True
        InitializeComponent()
        ' The fluid combos need their items before ReadFromFile's GetGlycolPercent selects one, and
        ' WriteToFile reads the equipment net from the second multiplier row.
        FillCombos()
        grdMultipliers.Rows.Add(2)
        grdMultipliers.Rows(0).HeaderCell.Value = "Multiplier"
        grdMultipliers.Rows(1).HeaderCell.Value = "Equipment Net"
        ' The MDI parent is set before the window exists: under Mono a parent set in Load recreates the window.
        Me.MdiParent = frmMain
        mbLoading = False
    End Sub

#Region "Form"

    Private Sub dlgJob_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mbLoading = True
        lblCarrierCall.Text = gVersionJobCarrierCall
        lblSpecialInstructions.Text = gVersionJobSpecialInstructions
        ' A job read by FileLoad already holds its fields; a new job starts from the defaults.
        If CurrentFilename = "" Then SetJobDefaults()
        UpdateFluidControls()
        RefreshLineItemGrid()
        RefreshJobControls()
        mbLoading = False
    End Sub

    Private Sub dlgJob_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' The start-up screen makes way for the job, and Save is possible while a job is open.
            dlgStartUp.Hide()
            frmMain.mnuFileSave.Enabled = True
        End If
    End Sub

    Private Sub dlgJob_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Adding a unit clears the active line item; it comes back from the grid when the job is
        ' shown again.
        If goRowJobLineItem Is Nothing Then grdLineItems_AfterRowActivate(sender, e)
    End Sub

    Private Sub dlgJob_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window asks about unsaved changes as File > Close does.
        If e.CloseReason = CloseReason.UserClosing AndAlso Not CheckForSave() Then e.Cancel = True
    End Sub

    Private Sub dlgJob_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CurrentFilename = ""
        SetSaveData(False)
        If e.CloseReason = CloseReason.UserClosing Then
            frmMain.RevertCaption()
            ' The start screen comes back, unless the main window, on its way out, has closed it
            ' already (Mono closes MDI children as the user would).
            Dim f As Form
            For Each f In frmMain.MdiChildren
                If TypeOf f Is dlgStartUp Then f.Show()
            Next
        End If
    End Sub

    Private Sub FillCombos()
        Dim cmb As Infragistics.Win.UltraWinEditors.UltraComboEditor
        For Each cmb In New Infragistics.Win.UltraWinEditors.UltraComboEditor() {cmbCoolFluidType, cmbHeatFluidType}
            cmb.Items.Add("Water")
            cmb.Items.Add("Ethylene")
            cmb.Items.Add("Propylene")
            cmb.SelectedIndex = 0
        Next
        Call LoadStateAbr(cboMailingState)
        Call LoadStateAbr(cboBillingState)
        Call LoadStateAbr(cboShipToState)
        With cboCarrierCallTime
            .Items.Add("Not Required")
            .Items.Add("1 Hour")
            .Items.Add("24 Hours")
        End With
    End Sub

    Private Sub SetJobDefaults()
        medEntryDate.Text = Format(Today, "d")
        txtList.Text = Format(0, "$##,##0")
        chkDLockFluid.Checked = gDLockFluid
        txtCoolGlycol.Text = GetGlycolPercent(cmbCoolFluidType, gDCoolPCT)
        txtHeatGlycol.Text = GetGlycolPercent(cmbHeatFluidType, gDHeatPCT)
        txtDCoolEWT.Text = gDCoolEWT
        txtDCoolEDB.Text = gDCoolEDB
        txtDCoolEWB.Text = gDCoolEWB
        txtDCoolSCT.Text = gDCoolSCT
        txtDCoolSAT.Text = gDCoolSAT
        txtDHeatEWT.Text = gDHeatEWT
        txtDHeatEDB.Text = gDHeatEDB
        txtDSteamPressure.Text = gDPressure
        txtDAltitude.Text = gDAltitude
    End Sub

    ''' <summary>
    ''' Without the fluid override the heating fluid follows the cooling fluid, as in dlgOptions.
    ''' </summary>
    Private Sub UpdateFluidControls()
        If Not chkDLockFluid.Checked Then
            cmbHeatFluidType.SelectedIndex = cmbCoolFluidType.SelectedIndex
            txtHeatGlycol.Text = txtCoolGlycol.Text
        End If
        cmbHeatFluidType.Enabled = chkDLockFluid.Checked
        txtHeatGlycol.Enabled = chkDLockFluid.Checked
    End Sub

    Private Sub Fluid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDLockFluid.CheckedChanged, cmbCoolFluidType.ValueChanged, txtCoolGlycol.ValueChanged
        If mbLoading Then Exit Sub
        UpdateFluidControls()
    End Sub

    ''' <summary>
    ''' Any change of a field the job file keeps marks the job changed.
    ''' </summary>
    Private Sub JobField_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtJobName.TextChanged, txtClient.TextChanged, txtContact.TextChanged, txtSalesPerson.TextChanged, txtPO.TextChanged,
        medEntryDate.TextChanged, medOrderDate.TextChanged,
        txtDCoolEDB.TextChanged, txtDCoolEWB.TextChanged, txtDCoolEWT.TextChanged, txtDCoolSCT.TextChanged, txtDCoolSAT.TextChanged,
        txtDHeatEDB.TextChanged, txtDHeatEWT.TextChanged, txtDSteamPressure.TextChanged, txtDAltitude.TextChanged,
        cmbCoolFluidType.TextChanged, cmbHeatFluidType.TextChanged, txtCoolGlycol.TextChanged, txtHeatGlycol.TextChanged, chkDLockFluid.CheckedChanged,
        txtShipToContact.TextChanged, txtShipToAddress.TextChanged, txtShipToCity.TextChanged, cboShipToState.TextChanged, txtShipToZipCode.TextChanged,
        medShipToPhone.TextChanged, medShipToFax.TextChanged, txtShipToEmail.TextChanged, txtShipToComments.TextChanged,
        txtCarrierCallName.TextChanged, medCarrierCallPhone.TextChanged, cboCarrierCallTime.TextChanged, txtSpecialInstructions.TextChanged,
        txtClient2.TextChanged, txtContactName.TextChanged, medClientPhone.TextChanged, medClientFax.TextChanged, txtEMail.TextChanged,
        txtAccountNumber.TextChanged, txtComments.TextChanged,
        txtMailingStreet1.TextChanged, txtMailingStreet2.TextChanged, txtMailingCity.TextChanged, cboMailingState.TextChanged, txtMailingZipCode.TextChanged,
        txtBillingStreet1.TextChanged, txtBillingStreet2.TextChanged, txtBillingCity.TextChanged, cboBillingState.TextChanged, txtBillingZipCode.TextChanged,
        chkSameAsAbove.CheckedChanged, ckhShipTo.CheckedChanged
        If mbLoading Then Exit Sub
        SetSaveData(True)
    End Sub

    Private Sub chkSameAsAbove_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSameAsAbove.CheckedChanged
        ' Only a click copies; a job being read sets the box with its fields.
        If Not (chkSameAsAbove.Focused And chkSameAsAbove.Checked) Then Exit Sub
        txtBillingStreet1.Text = txtMailingStreet1.Text
        txtBillingStreet2.Text = txtMailingStreet2.Text
        txtBillingCity.Text = txtMailingCity.Text
        cboBillingState.Text = cboMailingState.Text
        txtBillingZipCode.Text = txtMailingZipCode.Text
    End Sub

    Private Sub ckhShipTo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckhShipTo.CheckedChanged
        If Not (ckhShipTo.Focused And ckhShipTo.Checked) Then Exit Sub
        txtShipToContact.Text = txtContactName.Text
        txtShipToAddress.Text = Trim(txtMailingStreet1.Text & " " & txtMailingStreet2.Text)
        txtShipToCity.Text = txtMailingCity.Text
        cboShipToState.Text = cboMailingState.Text
        txtShipToZipCode.Text = txtMailingZipCode.Text
        medShipToPhone.Text = medClientPhone.Text
        medShipToFax.Text = medClientFax.Text
        txtShipToEmail.Text = txtEMail.Text
    End Sub

#End Region

#Region "Job state"

    ''' <summary>
    ''' Marks the job changed or saved; the main window's title shows "(Modified)" while it is
    ''' changed.
    ''' </summary>
    Public Sub SetSaveData(ByVal bSaveData As Boolean)
        gbSaveData = bSaveData
        gTheJob.SaveData = bSaveData
        frmMain.SetFormTitle()
    End Sub

    ''' <summary>
    ''' Asks to save a changed job. False means the caller must stop: the user cancelled, or the
    ''' save did not happen.
    ''' </summary>
    Public Function CheckForSave() As Boolean
        If Not (gbSaveData Or gTheJob.SaveData) Then Return True
        Select Case MyMsgBox("The job has changed. Do you want to save it?", MsgBoxStyle.YesNoCancel, "Save Job")
            Case MsgBoxResult.Yes
                FileSave(False)
                Return Not gbSaveData
            Case MsgBoxResult.No
                SetSaveData(False)
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True when a line item of the job has this unit type (the first ":" part of its UnitType).
    ''' </summary>
    Public Function CheckForUnitType(ByVal sUnitType As String) As Boolean
        Dim row As UltraGridRow
        For Each row In grdLineItems.Rows
            If String.Compare(Trim(GetStrPart(row.Cells("UnitType").Text, 1, ":")), Trim(sUnitType), True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Empties the Selections database and the grid for a new job, which has no file yet.
    ''' </summary>
    Public Sub ClearGridDataAdapters()
        Dim table As DataTable
        Dim row As DataRow
        With Unit_Configurator_SelectionsDataSet
            LineItemDetailsTableAdapter.Fill(.LineItemDetails)
            LineItemPerformanceTableAdapter.Fill(.LineItemPerformance)
            LineItemsTableAdapter.Fill(.LineItems)
            For Each table In .Tables
                For Each row In table.Select()
                    row.Delete()
                Next
            Next
            LineItemDetailsTableAdapter.Update(.LineItemDetails)
            LineItemPerformanceTableAdapter.Update(.LineItemPerformance)
            LineItemsTableAdapter.Update(.LineItems)
        End With
        goRowJobLineItem = Nothing
        gLineItemID = 0
        CurrentFilename = ""
        ' A new job is kept in the current file layout, as WriteToFile writes it; the configurator's
        ' copy of an edited unit (tmp.tmp) is written and read back for Cancel in that layout too.
        gFileVersion = "B"
        ' A reset job has no delivery option (-1); as in dlgOptions, setting the option to itself
        ' gives it standard delivery and its multipliers.
        gTheJob.QuickShipOption = gTheJob.QuickShipOption
        SetSaveData(False)
    End Sub

#End Region

#Region "Files"

    ''' <summary>
    ''' Saves to the job's file, asking for a name on Save As or when the job has none yet.
    ''' </summary>
    Public Sub FileSave(ByVal isSaveAs As Boolean)
        Dim sFileName As String = CurrentFilename
        If isSaveAs Or sFileName = "" Then
            frmMain.dlgCommonDialogSave.FileName = IIf(sFileName = "", txtJobName.Text, sFileName)
            sFileName = GetOutputfileName(gVersionSaveFileExt)
            If sFileName = "" Then Exit Sub
        End If
        Dim dtWritten As Date = IO.File.GetLastWriteTimeUtc(sFileName)
        WriteToFile(sFileName)
        ' WriteToFile shows its own error box: a failed save leaves the file as it was, or leaves
        ' its .BKP copy behind, and the job stays unsaved.
        If IO.File.GetLastWriteTimeUtc(sFileName) = dtWritten Or IO.File.Exists(sFileName & ".BKP") Then Exit Sub
        CurrentFilename = sFileName
        txtFileName.Text = IO.Path.GetFileNameWithoutExtension(sFileName)
        SetSaveData(False)
        frmMain.ChangeCaption(txtFileName.Text)
    End Sub

    ''' <summary>
    ''' Opens a job file in place of the current job.
    ''' </summary>
    Public Sub FileLoad()
        Dim sFileName As String
        With frmMain.dlgCommonDialogOpen
            .InitialDirectory = gsJobFileDir
            .Filter = UCase(gVersionSaveFileExt) & " Files (*" & gVersionSaveFileExt & ")|*" & gVersionSaveFileExt
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            sFileName = .FileName
        End With
        mbLoading = True
        Try
            gTheJob.ResetJob()
            ClearGridDataAdapters()
            ReadFromFile(sFileName)
            ' Likewise for a file saved with no delivery option.
            gTheJob.QuickShipOption = gTheJob.QuickShipOption
            CurrentFilename = sFileName
            txtFileName.Text = IO.Path.GetFileNameWithoutExtension(sFileName)
            UpdateFluidControls()
            ' ReadFromFile marks a file it had to convert as changed.
            RefreshLineItemGrid()
        Finally
            mbLoading = False
        End Try
        Me.Show()
        frmMain.ChangeCaption(txtFileName.Text)
    End Sub

#End Region

#Region "Line items"

    ''' <summary>
    ''' Reads the line items with their details and performance again, selects the line item
    ''' gLineItemID (or the first) and prices the job. Outside loading this marks the job changed:
    ''' dlgConfigurator calls it after accepting a unit.
    ''' </summary>
    Public Sub RefreshLineItemGrid()
        Dim row As UltraGridRow
        With Unit_Configurator_SelectionsDataSet
            LineItemDetailsTableAdapter.Fill(.LineItemDetails)
            LineItemPerformanceTableAdapter.Fill(.LineItemPerformance)
            LineItemsTableAdapter.Fill(.LineItems)
        End With
        goRowJobLineItem = Nothing
        For Each row In grdLineItems.Rows
            If row.Cells("LineItemID").Value = gLineItemID Then goRowJobLineItem = row
        Next
        If goRowJobLineItem Is Nothing AndAlso grdLineItems.Rows.Count > 0 Then goRowJobLineItem = grdLineItems.Rows(0)
        grdLineItems.ActiveRow = goRowJobLineItem
        PriceJob(False)
        RefreshMultipliers()
        ' Pricing alone (gTheJob.ListPrice) leaves a job being opened as it was read.
        SetSaveData(gbSaveData Or Not mbLoading)
    End Sub

    ''' <summary>
    ''' Prices every line item at the job's multiplier, in the grid and the Selections database.
    ''' </summary>
    Public Sub RecalcPricingLineItemGrid()
        Dim i As Short
        For i = 0 To grdLineItems.Rows.Count - 1
            grdLineItems.Rows(i).Cells("Multiplier").Value = gTheJob.Multiplier
            grdLineItems.Rows(i).Cells("ItemNet").Value = CalcLineItemNet(i)
        Next
        LineItemsTableAdapter.Update(Unit_Configurator_SelectionsDataSet.LineItems)
        RefreshMultipliers()
    End Sub

    ''' <summary>
    ''' Shows or hides the prices as the pricing key and options allow, and the job's multiplier and
    ''' equipment net.
    ''' </summary>
    Public Sub RefreshJobControls()
        Dim sKey As String
        lblList.Visible = gbShowPricing
        txtList.Visible = gbShowPricing
        grdMultipliers.Visible = gbShowPricing
        If grdLineItems.DisplayLayout.Bands.Count > 0 Then
            For Each sKey In New String() {"ItemList", "Multiplier", "ItemNet", "Commission"}
                grdLineItems.DisplayLayout.Bands(0).Columns(sKey).Hidden = Not gbShowPricing
            Next
        End If
        RefreshMultipliers()
    End Sub

    Private Sub RefreshMultipliers()
        Dim dblNet As Double = 0
        Dim row As UltraGridRow
        For Each row In grdLineItems.Rows
            dblNet = dblNet + GetDollarValueFromString(row.Cells("ItemNet").Text)
        Next
        grdMultipliers.Rows(0).Cells(0).Value = RFormat(gTheJob.Multiplier, 1, 4)
        grdMultipliers.Rows(1).Cells(0).Value = Format(dblNet, "$##,##0")
    End Sub

    Private Sub grdLineItems_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles grdLineItems.InitializeLayout
        Dim sKey As String
        For Each sKey In New String() {"UnitType", "LineItemParameters", "Coil1Parameters", "Coil2Parameters", "SortOrderID"}
            e.Layout.Bands(0).Columns(sKey).Hidden = True
        Next
    End Sub

    Private Sub grdLineItems_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLineItems.AfterRowActivate
        ' A detail or performance row stands for its line item.
        Dim row As UltraGridRow = grdLineItems.ActiveRow
        If row IsNot Nothing AndAlso row.ParentRow IsNot Nothing Then row = row.ParentRow
        goRowJobLineItem = row
    End Sub

    ''' <summary>
    ''' One unit is configured at a time: an open configurator is brought forward instead.
    ''' </summary>
    Private Function ConfiguratorIsOpen() As Boolean
        If dlgConfigurator.Visible Then
            dlgConfigurator.Activate()
            Return True
        End If
        Return False
    End Function

    Private Sub ShowConfigurator()
        ' The MDI parent is set before the window exists: under Mono a parent set in Load recreates
        ' the window and leaves the first one behind.
        dlgConfigurator.MdiParent = frmMain
        dlgConfigurator.Show()
    End Sub

    Private Sub cmdAddUnit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddUnit.Click
        If ConfiguratorIsOpen() Then Exit Sub
        ' Line item 0 makes the configurator start a new record; with no active row it keeps no
        ' copy to restore on cancel.
        gLineItemID = 0
        gstrCodestring = ""
        goRowJobLineItem = Nothing
        ShowConfigurator()
    End Sub

    Private Sub cmdAddByModelCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddByModelCode.Click
        Dim sModelCode As String
        If ConfiguratorIsOpen() Then Exit Sub
        sModelCode = Trim(InputBox("Model code of the unit to add:", "Add by Model Code"))
        If sModelCode = "" Then Exit Sub
        ' A line item with no record makes the configurator build its selections from the model
        ' code. A complete code is accepted at once; otherwise the configurator stays open.
        gLineItemID = -1
        gstrCodestring = sModelCode
        goRowJobLineItem = Nothing
        gbAddByModelCode = True
        Try
            ShowConfigurator()
            If UnitType = "" Then
                ' A code whose unit type is not found decodes to nothing: the configurator closes as
                ' Cancel does, which removes its new line item, and the user gets the decoding's message.
                dlgConfigurator.Close()
                gbAddByModelCode = False
                MyMsgBox("There was a problem decoding the Codestring:" & vbCrLf & sModelCode, MsgBoxStyle.OkOnly, Nothing)
            ElseIf dlgConfigurator.AcceptUnit() Then
                gbAddByModelCode = False
                RefreshLineItemGrid()
            End If
        Finally
            gbAddByModelCode = False
        End Try
    End Sub

    Private Sub cmdEditUnit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUnit.Click, grdLineItems.DoubleClick
        If ConfiguratorIsOpen() Or goRowJobLineItem Is Nothing Then Exit Sub
        gLineItemID = goRowJobLineItem.Cells("LineItemID").Value
        gSortOrderID = Val(goRowJobLineItem.Cells("SortOrderID").Text)
        gstrCodestring = ""
        ' The configurator shows the performance of the selected line item, as dlgDrawings does.
        oSelectedLineItem.SelectItemFromGrid(goRowJobLineItem)
        ShowConfigurator()
    End Sub

    Private Sub cmdDeleteUnit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteUnit.Click
        Dim iLineItemID As Integer
        If ConfiguratorIsOpen() Or goRowJobLineItem Is Nothing Then Exit Sub
        If MyMsgBox("Delete unit " & goRowJobLineItem.Cells("ModelCode").Text & "?", MsgBoxStyle.YesNo, "Delete Unit") <> MsgBoxResult.Yes Then Exit Sub
        iLineItemID = goRowJobLineItem.Cells("LineItemID").Value
        LineItemDetailsTableAdapter.DeleteQuerybyLineItemID(iLineItemID)
        LineItemPerformanceTableAdapter.DeleteQuerybyLineItemID(iLineItemID)
        Unit_Configurator_SelectionsDataSet.LineItems.FindByLineItemID(iLineItemID).Delete()
        LineItemsTableAdapter.Update(Unit_Configurator_SelectionsDataSet.LineItems)
        gLineItemID = 0
        RefreshLineItemGrid()
    End Sub

    Private Sub cmdDrawings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDrawings.Click
        If goRowJobLineItem Is Nothing Then Exit Sub
        ' dlgDrawings starts on the selected line item.
        oSelectedLineItem.SelectItemFromGrid(goRowJobLineItem)
        dlgDrawings.Show()
    End Sub

#End Region

End Class

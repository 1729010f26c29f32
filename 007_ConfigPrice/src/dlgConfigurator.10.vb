' Handles the configurator dialog's performance tab and the accept/cancel flow for a job line
' item. SetPerformanceFromLineItem copies the selected line item's coil, airflow and fan data into
' the performance controls, then recalculates. Tab changes move data both ways: entering
' Performance builds the code string and line item before loading the fields, and leaving it
' recalculates and maps the results back to the option fields. AcceptUnit runs the same
' recalculation and mapping, checks that the unit is fully configured, prices it, saves the line
' item and performance records, and returns to the job dialog. Input handlers set bDirtyFlag and
' call SetRecalc(True) so the results are marked stale until the next recalculation.
Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    Public Sub SetPerformanceFromLineItem()
        ' Sets all calculated performance fields from currently selected line item
        ' from row in LineItemsDataGridView

        ' Set object variables for to LineItem fields
        Dim oLineItem As clsJobLineItem = oSelectedLineItem

        ' bSkipCalcs is raised while the fields are loaded, so a nested call made in that time
        ' returns without doing anything. It is lowered before SetRecalc and reCalc run.
        If Not bSkipCalcs Then

            bSkipCalcs = True

            ' A line item with UnLockCalc set gets the UNLOCKED suffix on the coil configuration
            ' label.
            If oSelectedLineItem.UnLockCalc Then strUnLocked = UNLOCKED Else strUnLocked = ""

            chkNoHeatingPerformance.Checked = oSelectedLineItem.HideHeatingCalcs

            CurrentConfigString = oLineItem.CoilConfig

            lblCoilConfig.Text = CurrentConfigString & strUnLocked

            SetCoilConfiguration()

            ' A valve package has no airflow, so only the fluid flow and glycol come from Coil1.
            ' ESP is zeroed and the ESP and fan speed controls are hidden.
            If CurrentConfigString = "Valve Package" Then


                With oLineItem.Coil1

                    txtCoolGPM.Text = CStr(.GPM)
                    ' GetGlycolPercent takes the fluid type combo along with the stored percent.
                    ' Cooling uses cmbCoolFluidType here and heating uses cmbHeatFluidType below.
                    txtCoolGlycol.Text = CStr(GetGlycolPercent(cmbCoolFluidType, .PCT))

                End With
                CurrentCoolingPerfType = PerformanceTypes.ValvePackage
                CurrentHeatingPerfType = PerformanceTypes.ValvePackage

                txtCoil1Description.Text = "Valve Package"
                txtCoil2Description.Text = "Valve Package"

                txtESP.Text = CDbl(0)
                txtESP.Visible = False
                cmbFanSpeed.Visible = False
                lblESP.Visible = False
                lblFanSpeed.Visible = False

            Else

                txtCoil1Description.Text = oLineItem.Coil1.Description.ToString
                txtCoil2Description.Text = oLineItem.Coil2.Description.ToString

                txtESP.Text = CStr(oLineItem.ESP)

                ' CFM is reset before the ESP adjustments below, which change oLineItem.ESP.
                ResetCFM()

                If bAddByModelCode Then
                    ' In add-by-model-code mode the line item's ESP is raised to at least MinESP.
                    ' A nonzero target TSP above ISP then overrides it, e.g. target 1.5 with ISP
                    ' 0.4 gives ESP 1.1. txtESP is refreshed whenever either step changes ESP.
                    If oLineItem.ESP < oLineItem.MinESP Then
                        oLineItem.ESP = oLineItem.MinESP
                        txtESP.Text = CStr(oLineItem.ESP)
                    End If
                    If ABMC_TargetTSP <> 0 And ABMC_TargetTSP > oLineItem.ISP Then
                        oLineItem.ESP = ABMC_TargetTSP - oLineItem.ISP
                        txtESP.Text = CStr(oLineItem.ESP)
                    End If
                End If

                ' Coil1 supplies the cooling inputs and results, and its CoilType sets the current
                ' cooling performance type.
                With oLineItem.Coil1
                    txtCoolEDB.Text = CStr(.EDB)
                    txtCoolEWB.Text = CStr(.EWB)
                    txtCoolEWT.Text = CStr(.EWT)
                    txtCoolGlycol.Text = CStr(GetGlycolPercent(cmbCoolFluidType, .PCT))

                    txtCoolGPM.Text = CStr(.GPM)
                    txtCoolLDB.Text = CStr(.LDB)
                    txtCoolLWB.Text = CStr(.LWB)
                    txtCoolLWT.Text = CStr(.LWT)
                    txtCoolSAT.Text = CStr(.SAT)
                    txtCoolSCT.Text = CStr(.SCT)
                    txtCoolLDP.Text = CStr(.LDP)

                    CurrentCoolingPerfType = .CoilType
                    txtCoil1Rows.Text = CStr(.Rows)
                    txtCoolTubeVelocity.Text = CStr(.TubeVelocity)

                End With

                ' Coil2 supplies the heating side, including steam pressure and electric kW, and
                ' its CoilType sets the current heating performance type.
                With oLineItem.Coil2

                    txtHeatEDB.Text = CStr(.EDB)
                    txtHeatEWT.Text = CStr(.EWT)
                    txtHeatGlycol.Text = CStr(GetGlycolPercent(cmbHeatFluidType, .PCT))

                    txtHeatGPM.Text = CStr(.GPM)
                    txtHeatLDB.Text = CStr(.LDB)
                    txtHeatLWT.Text = CStr(.LWT)
                    txtHeatTLD.Text = CStr(.TLD)
                    txtHeatWPD.Text = CStr(.WPD)

                    txtSteamPressure.Text = CStr(.Pressure)
                    txtElectricKW.Text = CStr(.KW)

                    CurrentHeatingPerfType = .CoilType
                    txtCoil2Rows.Text = CStr(.Rows)
                    txtHeatTubeVelocity.Text = CStr(.TubeVelocity)
                End With
            End If
            bSkipCalcs = False

            ' The loaded inputs are marked stale and recalculated at once, so the results shown
            ' match the values just placed in the text boxes.
            SetRecalc(True)
            reCalc()
            oLineItem = Nothing

            ' The coil configuration is applied again and the heating rows refilled after reCalc,
            ' which may have changed the line item.
            SetCoilConfiguration()
            FillHeatingRows()

            ' Belt drive shows the RPM/BHP group and fan RPM. It hides Watts only when the blower
            ' reports Watts as -1. Other drives hide the group, except unit type ND, which shows
            ' it without fan RPM. AEH hides Watts.
            If oSelectedLineItem.DriveType = "Belt" Then
                grpRPMBHP.Visible = True
                lblFanRPM.Visible = True
                txtFanRPM.Visible = True
                If oSelectedLineItem.Blower.Watts = -1 Then
                    lblWatts.Visible = False
                    txtWatts.Visible = False
                End If
            Else
                grpRPMBHP.Visible = False
                'Check unit type
                If UnitType = "ND" Then
                    grpRPMBHP.Visible = True
                    lblFanRPM.Visible = False
                    txtFanRPM.Visible = False
                End If
                'AEH does not use RPM/BHP/Watts
                If UnitType = "AEH" Then
                    lblWatts.Visible = False
                    txtWatts.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        If Not IsInitializing Then
            ' Button clicks while the form is still initializing are ignored.
            Select_Option("")
        End If
    End Sub
    Private Sub LineItemDetailsBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Validate commits the focused control's edit, EndEdit pushes the binding source's pending
        ' row into the data set, and Update then writes the changed rows. Done in a different
        ' order, the last edit would not be saved.
        Me.Validate()
        Me.LineItemDetailsBindingSource.EndEdit()
        Me.LineItemDetailsTableAdapter.Update(Me.Unit_Configurator_SelectionsDataSet.LineItemDetails)

    End Sub

    Private Sub cmdAcceptUnit_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles cmdAcceptUnit.Click
        AcceptUnit()
    End Sub


    ''' <summary>
    ''' Returns True only when the line item has been saved and the dialog closed. Every early exit,
    ''' and the crossplot branch, which has no Return, yields the Boolean default of False.
    ''' </summary>
    Public Function AcceptUnit() As Boolean
        Dim bNoError As Boolean = True

        ' get unit tag
        strTag = txtTag.Text()

        ' With the performance tab enabled, results are recalculated with the warning shown, then
        ' mapped back to the option fields through SetConfiguratorOFields.
        If tabConfPerf.Tabs(1).Enabled Then
            bShowRecalcWarning = True
            If cmdRecalc.Visible = True Then reCalc()
            bShowRecalcWarning = False
            GetCurrentCodeString(-1)

            Dim bConfigSet As Boolean = SetConfiguratorOFields(False)
            If Not bConfigSet Then
                ' When the performance tab is already selected, it is first switched to Configure,
                ' so that selecting it again is a real change and the tab-change handler runs for
                ' both moves.
                If tabConfPerf.SelectedTab.Index = 1 And Not bConfigSet Then tabConfPerf.SelectedTab = tabConfPerf.Tabs(0)

                tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)

                ' Code has to remain, maps original input from performance tab to offf fields.
                ' but does not mas back to original configurator screen fields the first time.
                ' program must be run, input entered, fields mapped to other screen, 
                ' new program window opened, and the new screen must show the fields mapped
                ' properly.
                bNoError = False
                Exit Function
            End If


            ' A recalculation still pending while the performance tab is shown blocks acceptance.
            If bNeedRecalc = True AndAlso tabConfPerf.SelectedTab.Index = 1 Then
                bNoError = False
                Exit Function
            End If

        Else ' from crossplot dialog at performance page
            ' When the performance tab is disabled, only a pending recalculation is run, and no
            ' option-field mapping takes place.
            If bNeedRecalc Then reCalc()
        End If


        ' Stale crossplot data stops acceptance and sends the user to the performance tab.
        If bNeedNewDXXplot = True Then
            MyMsgBox("You must update the Crossplot data before proceeding....", MsgBoxStyle.OkOnly, Nothing)
            tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)
            bNoError = False

        Else
            strCodestring = GetCurrentCodeString(-1)
            ' Any "x" in the code string is treated as an unset field. The performance input
            ' checkbox is cleared and the Configure tab is shown.
            If InStr(strCodestring, "x") > 0 Then
                MyMsgBox("You must fully configure all fields before Accepting Unit.", MsgBoxStyle.OkOnly, Nothing)
                If chkDoPerformanceInput.Checked Then chkDoPerformanceInput.Checked = False
                tabConfPerf.SelectedTab = tabConfPerf.Tabs(0)
                bNoError = False
            End If

            If bNoError = True Then
                'Check for High LAT condition
                'Run SetLineItemData() first to set LAT for validation.
                With oSelectedLineItem.ElectricData
                    ' The electric data is rebuilt from the current code string and kW before
                    ' Parameters and HighLATWarning are read from the line item.
                    .Reset(True)
                    .UnitType = oSelectedLineItem.UnitType
                    .Codestring = strCodestring
                    .KW = Val(txtElectricKW.Value)
                End With
                strLineItemParameters = oSelectedLineItem.Parameters
                oSelectedLineItem.QuickShipExclusions = gstrCurrentUnitQSExcl

                ' Pricing: MLP 1000, quantity 3 and multiplier 0.5 give a list price of 3000 and a
                ' net of 1500. Commission is always 0, and non-numeric quantity text gives 0
                ' through Val.
                intQuantity = CInt(Val(txtQty.Text))
                dblMLP = GetCurrentMLP()
                dblItemlist = dblMLP * intQuantity
                dblMultiplier = gTheJob.Multiplier
                dlbNet = dblItemlist * dblMultiplier
                dblComm = dblItemlist * 0
                strComments = txtComments.Text

                'If High LAT exists, check with user whether to proceed or not.
                If oSelectedLineItem.HighLATWarning.Length > 0 Then
                    ' In add-by-model-code mode the High LAT warning is not shown and acceptance
                    ' goes ahead. Cancel sends the user back to the performance tab.
                    If bAddByModelCode = False Then
                        Select Case MyMsgBox(oSelectedLineItem.HighLATWarning, MsgBoxStyle.OkCancel, Nothing)
                            Case MsgBoxResult.Ok
                            Case MsgBoxResult.Cancel
                                tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)
                                bNoError = False
                        End Select
                    End If

                End If
            End If

            ' A validation error set on the code string box gets the same OK/Cancel treatment. OK
            ' accepts anyway.
            Dim errString As String = InfoProvider.GetError(txtCodestring)
            If errString.Length > 0 Then
                If bAddByModelCode = False Then
                    Select Case MyMsgBox(errString, MsgBoxStyle.OkCancel, Nothing)
                        Case MsgBoxResult.Ok
                        Case MsgBoxResult.Cancel
                            tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)
                            bNoError = False
                    End Select
                End If
            End If

            If bNoError = True Then
                ' The line item and its performance record are saved. The job grid is refreshed
                ' unless gbAddByModelCode is set, and the saved row is then selected again from
                ' the grid.
                SetLineItemRecord(CInt(gLineItemID), CInt(gSortOrderID), strTag, strCodestring, intQuantity, dblMLP, dblItemlist, dblMultiplier, dlbNet, gstrCurrentUnitQSExcl, dblComm, strComments, strLongCodestring, dblUnitSize, strCoil1, strCoil2, strLineItemParameters, strCoil1Parameters, strCoil2Parameters)
                SetLinePerformanceRecord(CInt(gLineItemID), Nothing)
                If gbAddByModelCode = False Then dlgJob.RefreshLineItemGrid()
                oSelectedLineItem.SelectItemFromGrid(dlgJob.goRowJobLineItem)
                bCancelChanges = False
                bDirtyFlag = False
                ' A tmp.tmp in the current directory is deleted, and any failure is ignored so it
                ' cannot stop acceptance.
                Try
                    Dim filename As String = "tmp.tmp"

                    If Dir(filename, FileAttribute.Normal) <> "" Then
                        Kill(filename)
                    End If
                Catch ex As Exception
                    'Do nothing
                End Try
                ' The dialog is closed before the job dialog is shown again.
                Me.Close()
                dlgJob.Show()
            End If

            Return bNoError
        End If

    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel closes without saving anything and returns to the job dialog.
        Me.Close()
        dlgJob.Show()

    End Sub


    Private Sub txtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        If Not IsInitializing Then UpdateControls()
    End Sub

    Private Sub tabConfPerf_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabConfPerf.SelectedTabChanged
        If Not IsInitializing Then
            Dim oPrevTab As Infragistics.Win.UltraWinTabControl.UltraTab = e.PreviousSelectedTab
            ' Every tab change marks the option fields for checking and hides the crossplot popup.
            bNeedtoCheckOFields = True

            ' If the user had crossplots displayed, then remove them.
            dlgInfoPopup.Hide()

            ' ####### Tab Change from Configure to Peformance #######
            If e.Tab.Text = "Performance" Then
                ' The code string and line item data are built before the performance fields are
                ' loaded from that line item.
                GetCurrentCodeString(-1)
                SetLineItemData()

                ' Originally designed to get CFM from selected row in grid
                ' if CFM not already set in line item.
                ' Feature not currently being used.
                ' If bUsesFlowRate = "1" and CFM is not otherwise set, 
                ' Get CFM and get out.
                If oSelectedLineItem.CFM <= 0 AndAlso oSelectedLineItem.UnitType <> "MASC" Then
                    ' With no CFM set, a default comes from the unit size, for example size 20
                    ' gives 2000 CFM. Results of 99999 or more are not used, and MASC units are
                    ' skipped.
                    Dim dblCFM As Double = dblUnitSize * 100
                    If dblCFM < 99999 Then oSelectedLineItem.CFM = dblCFM
                End If

                SetPerformanceFromLineItem()
                If bNeedRecalc = True Then reCalc()

                ' Non-belt drives hide ISP and TSP, and also hide ESP for "CFM Only" and
                ' "Unknown". Belt drives compute RPM and BHP and show ISP and TSP.
                If oSelectedLineItem.DriveType <> "Belt" Then
                    Dim bShowESP As Boolean = True

                    'Check unit type
                    If oSelectedLineItem.DriveType = "CFM Only" Or oSelectedLineItem.DriveType = "Unknown" Then bShowESP = False
                    lblESP.Visible = bShowESP
                    txtESP.Visible = bShowESP

                    lblISP.Visible = False
                    lblTSP.Visible = False
                    txtISP.Visible = False
                    txtTSP.Visible = False
                Else
                    SetRPMBHP()

                    lblISP.Visible = True
                    lblTSP.Visible = True

                    txtISP.Visible = True
                    txtTSP.Visible = True
                End If
                ' "#0.#" keeps one decimal place, so 12.34 watts shows as 12.3.
                txtWatts.Text = Format(oSelectedLineItem.Watts, "#0.#")

                ' ####### Tab Change from Performance to Configure   #######
            ElseIf e.Tab.Text = "Configure" Then
                ' First need to have current codestring, first parameters, go to line item
                ' and then populate unit option fields.
                bShowRecalcWarning = True
                If bNeedRecalc = True Then reCalc()
                bShowRecalcWarning = False

                GetCurrentCodeString(-1)
                ' If mapping succeeds, the first selection row is activated. If it fails, the
                ' performance tab is selected again, which runs this handler's Performance branch.
                If SetConfiguratorOFields(False) Then
                    SetSelectionsActiveRow(1)
                Else
                    tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)
                End If
                ' The code string and line item are rebuilt after mapping, because the option
                ' fields may have changed.
                GetCurrentCodeString(-1)
                SetLineItemData()
            End If
        End If
    End Sub

    Private Sub cmdRecalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecalc.Click
        ' A manual recalculation shows the recalc warning, and the flag is cleared afterwards.
        bShowRecalcWarning = True
        reCalc()
        bShowRecalcWarning = False
    End Sub

    Private Sub txtCoolGPM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoolGPM.TextChanged
        If Not IsInitializing Then
            ' A fluid flow change updates the dependent fluid controls and marks results stale.
            UpdateFluidControls()
            SetRecalc(True)
        End If
    End Sub

    Private Sub txtESP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtESP.TextChanged
        If Not IsInitializing Then

            ' Belt drive recomputes RPM and BHP from the new ESP. Direct drive resets CFM and
            ' shows BHP with up to three decimals.
            If oSelectedLineItem.DriveType = "Belt" Then
                SetRPMBHP()
            ElseIf oSelectedLineItem.DriveType = "Direct" Then
                ResetCFM()
                txtBrakeHP.Text = Format(oSelectedLineItem.BHP, "#0.###")
            End If
            txtWatts.Text = Format(oSelectedLineItem.Watts, "#0.#")


            lblESPWarning.Text = oSelectedLineItem.ESPWarning
            ' The text length converts to Boolean, so an empty warning hides the label and any
            ' text shows it.
            lblESPWarning.Visible = lblESPWarning.Text.Length

            SetRecalc(True)
            bDirtyFlag = True
        End If
    End Sub
    Private Sub cmbFanSpeed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFanSpeed.TextChanged
        '  This sub handles changes in esp, and the cmbFanSpeed combo.
        '  formerly, all of these changes where handled in the txtESP changed sub,
        ' and also the cmbFanSpeedTextchanged sub would 
        ' may 2019 culled Fanrpm from config database.
        If Not IsInitializing Then
            ' For Direct and "CFM Only" drives the combo text is the CFM, read with Val, so "1200"
            ' gives 1200 and non-numeric text gives 0. Belt drive recomputes RPM and BHP instead.
            If oSelectedLineItem.DriveType = "Belt" Then
                SetRPMBHP()

            ElseIf oSelectedLineItem.DriveType = "Direct" Or oSelectedLineItem.DriveType = "CFM Only" Then
                'Set CFM for CFM Only unit
                oSelectedLineItem.CFM = CDbl(Val(cmbFanSpeed.Text))
                txtBrakeHP.Text = Format(oSelectedLineItem.BHP, "#0.###")
            End If
            txtWatts.Text = Format(oSelectedLineItem.Watts, "#0.#")
            txtSCFM.Text = CStr(oSelectedLineItem.SCFM)
            lblESPWarning.Text = oSelectedLineItem.ESPWarning
            lblESPWarning.Visible = lblESPWarning.Text.Length

            SetRecalc(True)
            bDirtyFlag = True
        End If
    End Sub
    ''' <summary>
    ''' Clears the computed result boxes and resets coil results on the given line item, or on the
    ''' selected one when none is passed. The crossplot button and High LAT message are also hidden,
    ''' because they refer to the cleared results.
    ''' </summary>
    Private Sub ClearPerformanceResults(Optional ByRef jobLineItem As clsJobLineItem = Nothing)

        txtCoolLWB.Text = ""
        txtCoolSLD.Text = ""
        txtCoolWPD.Text = ""
        txtCoolLDB.Text = ""
        txtCoolTLD.Text = ""
        txtCoolLWT.Text = ""
        txtCoolAPD.Text = ""
        txtCoolLDP.Text = ""

        ' Cool tube velocity also has its min/max tooltip reset. The other boxes only lose their
        ' text.
        ClearPerformanceControl(txtCoolTubeVelocity)

        txtSteamCond.Text = ""

        txtHeatWPD.Text = ""
        txtHeatLDB.Text = ""
        txtHeatTLD.Text = ""
        txtHeatLWT.Text = ""


        txtHeatAPD.Text = ""
        txtHeatTubeVelocity.Text = ""

        If jobLineItem Is Nothing Then
            oSelectedLineItem.Coil1.ResetCoilResults()
            oSelectedLineItem.Coil2.ResetCoilResults()
        Else
            jobLineItem.Coil1.ResetCoilResults()
            jobLineItem.Coil2.ResetCoilResults()
        End If
        cmdCrossPlot.Visible = False
        lblHighLATMessage.Visible = False

    End Sub
    Private Sub ClearPerformanceControl(ByRef theControl As Control)

        theControl.Text = ""
        ' A 0 to 0 range clears the control's min/max tooltip.
        SetMinMaxToolTip(theControl, 0, 0)

    End Sub

    ''' <summary>
    ''' Every price display follows gbShowPricing, including the MLP and QSExclusions columns in the
    ''' selections grid.
    ''' </summary>
    Private Sub SetPricingControls()
        lblMultiplier.Visible = gbShowPricing
        txtUnitPrice.Visible = gbShowPricing
        txtNet.Visible = gbShowPricing
        txtMultiplier.Visible = gbShowPricing
        grpUnitPrice.Visible = gbShowPricing
        grpQuickShipExclusions.Visible = gbShowPricing

        grdSelections.DisplayLayout.Bands(0).Columns("MLP").Hidden = Not gbShowPricing
        grdSelections.DisplayLayout.Bands(0).Columns("QSExclusions").Hidden = Not gbShowPricing
    End Sub

    Private Sub cmbCoolFluidType_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoolFluidType.ValueChanged
        If Not IsInitializing Then
            ' Index 0 forces glycol to 0. Indexes 1 and 2, which are glycol fluids, take the job
            ' dialog's glycol percent when the current value is 0.
            If cmbCoolFluidType.SelectedIndex = 0 Then
                txtCoolGlycol.Text = 0
                'Need to make sure that if user changes from water to anything else, the percent isn't 0
            ElseIf cmbCoolFluidType.SelectedIndex = 1 Or _
            cmbCoolFluidType.SelectedIndex = 2 Then
                If CDbl(Me.txtCoolGlycol.Text) = 0 Then
                    Me.txtCoolGlycol.Text = CStr(Val(dlgJob.txtCoolGlycol.Text))
                End If
            End If

            bDirtyFlag = True

            UpdateFluidControls()
            SetRecalc(True)

        End If
    End Sub

    Private Sub cmbHeatFluidType_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHeatFluidType.ValueChanged
        If Not IsInitializing Then
            ' Same rules as the cooling side: index 0 forces heating glycol to 0, and indexes 1
            ' and 2 take the job's heating glycol when it is 0.
            If cmbHeatFluidType.SelectedIndex = 0 Then
                txtHeatGlycol.Text = 0
            ElseIf cmbHeatFluidType.SelectedIndex = 1 Or _
           cmbHeatFluidType.SelectedIndex = 2 Then
                If CDbl(Me.txtHeatGlycol.Text) = 0 Then
                    Me.txtHeatGlycol.Text = CStr(Val(dlgJob.txtHeatGlycol.Text))
                End If
            End If
            bDirtyFlag = True

            UpdateFluidControls()
            SetRecalc(True)

        End If

    End Sub

    Private Sub txtCoolGlycol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoolGlycol.ValueChanged
        If Not IsInitializing Then
            ' A glycol percent change updates the fluid controls and marks results stale.
            UpdateFluidControls()
            SetRecalc(True)
        End If
    End Sub

    Private Sub txtHeatGlycol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeatGlycol.ValueChanged
        If Not IsInitializing Then
            ' Same as the cooling glycol handler, for the heating fluid.
            UpdateFluidControls()
            SetRecalc(True)
        End If
    End Sub
End Class

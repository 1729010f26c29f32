' Recalculates and redraws the configurator's price fields and coil performance panels from the
' chosen coil configuration and the cooling and heating performance types. SetCoilConfiguration
' turns CurrentConfigString into CurrentConfigType, the two performance types and the
' CoolVisible/HeatVisible flags. It then shows or hides the two SplitCoils panels and calls
' UpdateFluidControls. UpdateFluidControls builds the fluid captions and glycol controls and, for
' two-pipe units, copies cooling fluid, flow and rows onto the heating side. UpdateControls fills
' the price boxes and switches the visibility and captions of every performance field. They share
' form-level state such as CurrentConfigString, both performance types, CoolVisible,
' bOverrideFluids and oSelectedLineItem.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the price, quick-ship and code-string boxes, then shows or relabels the performance
    ''' inputs for the current configuration, cooling type, heating type and blower drive.
    ''' </summary>
    Private Sub UpdateControls()
        ' Any failing statement is skipped and the next one still runs. A bad lookup or a missing
        ' line item can therefore leave some controls at their earlier state instead of stopping
        ' the refresh.
        On Error Resume Next

        Dim sngUnitLessMLP As Double
        Dim sQSExcl As String

        MLP = GetCurrentMLP
        ' Val returns 0 for an empty or non-numeric quantity, so the extended price then shows as
        ' $0.00 rather than raising an error.
        sngUnitLessMLP = MLP * Val(txtQty.Text)
        ' Traced example: MLP 125.5 and quantity 2 give 251, shown as "$251.00"; the mask always
        ' keeps two decimals.
        txtUnitPrice.Text = Format(sngUnitLessMLP, "$####0.00")
        lblMLP.Text = Format(MLP, "$####0.00")
        lblMLP.Visible = True

        sQSExcl = GetCurrentQSExcl()
        lblQSExcl.Text = ModCommonTasks.GetQuickShipString(sQSExcl)

        txtCodestring.Text = GetCurrentCodeString(-1)
        txtCodestring.Visible = True
        ' Net is the extended price times dblMultiplier; with 251 and a multiplier of 0.5 this
        ' shows "$125.50".
        txtNet.Text = Format((sngUnitLessMLP * dblMultiplier), "$####0.00")
        cmdAcceptUnit.Visible = True
        cmdPDFPerformance.Visible = False
        chkNoHeatingPerformance.Visible = False

        ' A valve package shows only flow, water pressure drop and valve Cv. The APD fields on
        ' both sides are relabelled to hold Cv, and every coil temperature, load and velocity
        ' field is hidden.
        If CurrentConfigString = "Valve Package" Then
            'flow and WPD only

            txtCoolEWT.Visible = False
            txtCoolSCT.Visible = False
            txtCoolGPM.Visible = True
            txtCoolSAT.Visible = False
            txtCoolLWT.Visible = False
            txtCoolEDB.Visible = False
            txtCoolEWB.Visible = False
            lblCoolEDBEWB.Visible = False
            lblCoolEWT.Text = "Entering Water Temp (°F):"
            lblCoolGPM.Text = "Flow Rate GPM (gallons/min):"
            lblCoolWPD.Text = "Valve Package Only WPD:"
            lblCoolEWT.Visible = False
            lblCoolLWT.Visible = False
            lblCoolLoad.Visible = False
            txtCoolTLD.Visible = False
            txtCoolSLD.Visible = False
            lblCoolLDBLWB.Visible = False
            txtCoolLDB.Visible = False
            txtCoolLWB.Visible = False
            lblCoolLDP.Visible = False
            txtCoolLDP.Visible = False

            lblCoolAPD.Text = "Control Valve Cv:"
            lblCoolAPD.Visible = True
            txtCoolAPD.Visible = True

            lblCoolWPD.Visible = True
            txtCoolWPD.Visible = True
            lblCoolTubeVelocity.Visible = False
            txtCoolTubeVelocity.Visible = False

            txtSteamPressure.Visible = False
            txtSteamCond.Visible = False

            txtElectricKW.Visible = False
            txtHeatEDB.Visible = False
            lblHeatEDB.Visible = False
            lblHeatGPM.Visible = False
            txtHeatGPM.Visible = False
            txtHeatEWT.Visible = False
            lblHeatEWT.Visible = False
            txtHeatLWT.Visible = False
            lblHeatLWT.Visible = False

            lblHeatTLD.Visible = False
            txtHeatTLD.Visible = False
            lblHeatLDB.Visible = False
            txtHeatLDB.Visible = False

            lblHeatAPD.Text = "Control Valve Cv:"
            lblHeatAPD.Visible = True
            txtHeatAPD.Visible = True

            lblHeatWPD.Text = "Valve Package Only WPD (ft w.g.):"
            lblHeatWPD.Visible = True
            txtHeatWPD.Visible = True
            lblHeatTubeVelocity.Visible = False
            txtHeatTubeVelocity.Visible = False
            lblWatts.Visible = False
            txtWatts.Visible = False
        Else
            ' The no-heating-performance checkbox is shown only for 2 Pipe. SetCoilConfiguration
            ' reads its Visible state, so this method must run first for that check to take
            ' effect.
            If CurrentConfigString = "2 Pipe" Then
                chkNoHeatingPerformance.Visible = True
            End If
            txtCoolEDB.Visible = True
            txtCoolEWB.Visible = True
            lblCoolEDBEWB.Visible = True
            txtHeatEDB.Visible = True
            lblHeatEDB.Visible = True
            lblCoolLoad.Visible = True
            lblCoolLDBLWB.Visible = True
            lblCoolLDP.Visible = True
            lblHeatTLD.Visible = True
            lblHeatLDB.Visible = True

            ' Cooling type 2 swaps the water inputs for refrigerant condensing and evaporating
            ' temperatures, and type 1 shows the water fields. Type 0 changes nothing, so those
            ' fields keep whatever visibility they had before.
            Select Case CurrentCoolingPerfType
                Case 2 'refrig
                    txtCoolEWT.Visible = False
                    txtCoolSCT.Visible = True

                    txtCoolGPM.Visible = False
                    txtCoolSAT.Visible = True
                    txtCoolLWT.Visible = False
                    lblCoolEWT.Text = "Saturated Cond Temp (°F):"
                    lblCoolGPM.Text = "Saturated Evap Temp (°F):"
                    lblCoolWPD.Text = "Refrig PD (psid):"
                    lblCoolAPD.Text = "APD (in w.g.):"
                    lblCoolEWT.Visible = True
                    lblCoolLWT.Visible = False
                    lblCoolTubeVelocity.Visible = False
                    txtCoolTubeVelocity.Visible = False
                Case 1 'water
                    txtCoolEWT.Visible = True
                    txtCoolSCT.Visible = False

                    txtCoolGPM.Visible = True
                    txtCoolSAT.Visible = False
                    txtCoolLWT.Visible = True
                    lblCoolEWT.Text = "Entering Water Temp (°F):"
                    lblCoolGPM.Text = "Flow Rate GPM (gallons/min):"
                    lblCoolWPD.Text = "WPD (ft w.g.):"
                    lblCoolAPD.Text = "APD (in w.g.):"
                    lblCoolEWT.Visible = True
                    lblCoolLWT.Visible = True
                    lblCoolTubeVelocity.Visible = True
                    txtCoolTubeVelocity.Visible = True
                Case 0 'None
            End Select

            ' Heating types 0, 1 and 2 fall through empty, leaving the heating fields as they
            ' were. Only 3, 4, 5 and 6 rearrange them.
            Select Case CurrentHeatingPerfType
                Case 4 'Steam
                    txtHeatGPM.Visible = False
                    txtSteamPressure.Visible = True
                    txtHeatWPD.Visible = False
                    txtElectricKW.Visible = False
                    lblHeatGPM.Text = "Steam Pressure (psig):"
                    lblHeatWPD.Text = "Condensate (lbs/hr):"
                    lblHeatAPD.Text = "APD (in w.g.):"
                    lblHeatWPD.Visible = False
                    lblHeatGPM.Visible = True

                    txtHeatEWT.Visible = False
                    lblHeatEWT.Visible = False
                    txtHeatLWT.Visible = False
                    lblHeatLWT.Visible = False

                    lblHeatTubeVelocity.Visible = False
                    txtHeatTubeVelocity.Visible = False
                ' Electric and the other heat source in this case reuse the entering-water label
                ' as a "KW:" caption next to txtElectricKW, and hide every flow, steam and
                ' leaving-temperature field.
                Case 5, 6 'Electric and VdiHeat
                    lblHeatEWT.Text = "KW:"
                    lblHeatAPD.Text = "APD (in w.g.):"
                    lblHeatEWT.Visible = True
                    txtElectricKW.Visible = True
                    txtHeatEWT.Visible = False
                    txtHeatGPM.Visible = False
                    lblHeatGPM.Visible = False
                    txtSteamPressure.Visible = False
                    txtHeatWPD.Visible = False
                    txtSteamCond.Visible = False
                    lblHeatWPD.Visible = False
                    txtHeatLWT.Visible = False
                    lblHeatLWT.Visible = False

                    lblHeatTubeVelocity.Visible = False
                    txtHeatTubeVelocity.Visible = False
                Case 3 'Water
                    txtHeatGPM.Visible = True
                    txtSteamPressure.Visible = False
                    txtHeatWPD.Visible = True
                    txtSteamCond.Visible = False
                    txtElectricKW.Visible = False
                    lblHeatEWT.Text = "Entering Water Temp (°F):"
                    lblHeatGPM.Text = "Flow Rate GPM (gallons/min):"
                    lblHeatWPD.Text = "WPD (ft w.g.):"
                    lblHeatAPD.Text = "APD (in w.g.):"
                    lblHeatGPM.Visible = True
                    lblHeatWPD.Visible = True
                    txtHeatEWT.Visible = True
                    lblHeatEWT.Visible = True
                    txtHeatLWT.Visible = True
                    lblHeatLWT.Visible = True

                    lblHeatTubeVelocity.Visible = True
                    txtHeatTubeVelocity.Visible = True

                Case 0 'None
                Case 1
                Case 2

            End Select
            ' Watts is shown here for every non-valve-package configuration. The drive-type block
            ' below runs afterwards and can hide it again.
            lblWatts.Visible = True
            txtWatts.Visible = True

        End If

        ' A belt drive shows the RPM/BHP group with fan RPM. A blower Watts value of -1 hides the
        ' watts pair, overriding the visibility set above.
        If oSelectedLineItem.DriveType = "Belt" Then
            grpRPMBHP.Visible = True
            lblFanRPM.Visible = True
            txtFanRPM.Visible = True
            If oSelectedLineItem.Blower.Watts = -1 Then
                lblWatts.Visible = False
                txtWatts.Visible = False
            End If
        Else
            ' Without a belt drive the RPM group stays hidden, except for unit type "ND". That
            ' type shows the group but hides the fan RPM pair, so only watts remains in it.
            grpRPMBHP.Visible = False
            'Always display watts, rpm only display for capacity estimator
            If UnitType = "ND" Then
                grpRPMBHP.Visible = True
                lblFanRPM.Visible = False
                txtFanRPM.Visible = False
            End If
            ' Unit type "AEH" hides watts regardless of the performance branch taken earlier.
            If UnitType = "AEH" Then
                lblWatts.Visible = False
                txtWatts.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Updates the fluid captions, glycol controls, heating flow and second-coil rows. It does
    ''' nothing while bSettingCombosFromRecordSet is set, so values being loaded into the combos are
    ''' not overwritten mid-load.
    ''' </summary>
    Sub UpdateFluidControls()
        Dim CoolCaption As String
        Dim HeatCaption As String
        Dim bFluidsVisible As Boolean
        If Not bSettingCombosFromRecordSet Then
            CoolCaption = "Cooling"
            HeatCaption = "Heating"
            bFluidsVisible = False
            bFluidsVisible = True
            ' A frame caption gains the fluid name and glycol percent only for water performance
            ' with a fluid index other than 0. Example: "Cooling (" + fluid text + " 30%)".
            If CurrentCoolingPerfType = CoolPerfType.Water And cmbCoolFluidType.SelectedIndex <> 0 Then
                CoolCaption = CoolCaption & " (" & cmbCoolFluidType.Text & " " & txtCoolGlycol.Text & "%)"
            End If
            If CurrentHeatingPerfType = HeatPerfType.Water And cmbHeatFluidType.SelectedIndex <> 0 Then
                HeatCaption = HeatCaption & " (" & cmbHeatFluidType.Text & " " & txtHeatGlycol.Text & "%)"
            End If
            fraCoolPerf.Text = CoolCaption
            fraHeatPerf.Text = HeatCaption
            cmbCoolFluidType.Enabled = bFluidsVisible
            txtCoolGlycol.Enabled = bFluidsVisible
            cmbHeatFluidType.Enabled = bFluidsVisible
            txtHeatGlycol.Enabled = bFluidsVisible
            txtHeatGPM.Enabled = bFluidsVisible
            ' In 2 Pipe the heating fluid is first enabled for water heating. If cooling is
            ' visible and bOverrideFluids is off, it is then forced to match the cooling fluid and
            ' glycol and locked, because both modes share one coil.
            If CurrentConfigType = ConfigType.TwoPipe Then
                If CurrentHeatingPerfType = HeatPerfType.Water Then
                    cmbHeatFluidType.Enabled = True
                    txtHeatGlycol.Enabled = True
                End If
                If CoolVisible Then
                    If CurrentHeatingPerfType = HeatPerfType.Water And Not bOverrideFluids Then
                        Dim iCoolIdx As Integer = cmbCoolFluidType.SelectedIndex
                        cmbHeatFluidType.SelectedIndex = iCoolIdx
                        txtHeatGlycol.Text = txtCoolGlycol.Text
                        cmbHeatFluidType.Enabled = False
                        txtHeatGlycol.Enabled = False

                    End If
                End If
            End If
            ' Cooling fluid controls show for water or valve-Cv cooling and hide for refrigerant.
            ' Any other cooling type leaves them untouched. The glycol percent box appears only
            ' when a fluid index other than 0 is selected.
            If CurrentCoolingPerfType = CoolPerfType.Water Or CurrentCoolingPerfType = CoolPerfType.ValveCv Then
                lblCoolFluidType.Visible = bFluidsVisible
                cmbCoolFluidType.Visible = bFluidsVisible
                If cmbCoolFluidType.SelectedIndex <> 0 Then
                    lblCoolPercent.Visible = bFluidsVisible
                    txtCoolGlycol.Visible = bFluidsVisible
                Else
                    lblCoolPercent.Visible = False
                    txtCoolGlycol.Visible = False
                End If
            ElseIf CurrentCoolingPerfType = CoolPerfType.Refrig Then
                lblCoolFluidType.Visible = False
                cmbCoolFluidType.Visible = False
                lblCoolPercent.Visible = False
                txtCoolGlycol.Visible = False
            End If

            ' Heating fluid controls show only for water heating; every other heating type hides
            ' all four of them.
            If CurrentHeatingPerfType = HeatPerfType.Water Then
                lblHeatFluidType.visible = bFluidsVisible
                cmbHeatFluidType.visible = bFluidsVisible
                If cmbHeatFluidType.SelectedIndex <> 0 Then
                    lblHeatPercent.visible = bFluidsVisible
                    txtHeatGlycol.visible = bFluidsVisible
                Else
                    lblHeatPercent.Visible = False
                    txtHeatGlycol.Visible = False
                End If
            Else
                lblHeatFluidType.Visible = False
                cmbHeatFluidType.Visible = False
                lblHeatPercent.Visible = False
                txtHeatGlycol.Visible = False
            End If
            ' Heating flow and the second rows box are re-enabled first. The two-pipe branch below
            ' may lock them again, so switching away from two-pipe frees them.
            lblHeatGPM.Enabled = True
            txtHeatGPM.Enabled = True
            txtCoil2Rows.enabled = True
            ' With both sides on water and cooling visible, 2 Pipe (unless overridden) copies
            ' cooling GPM and rows into heating and locks them. 4 Pipe only refreshes
            ' CurrentCoolingRows from txtCoil1Rows.
            If CurrentCoolingPerfType = CoolPerfType.Water And CurrentHeatingPerfType = HeatPerfType.Water And CoolVisible Then
                If CurrentConfigType = ConfigType.TwoPipe And Not bOverrideFluids Then
                    txtHeatGPM.Text = txtCoolGPM.Text
                    lblHeatGPM.enabled = False
                    txtHeatGPM.enabled = False
                    txtCoil2Rows.Text = txtCoil1Rows.Text
                    CurrentHeatingRows = CurrentCoolingRows
                    txtCoil2Rows.Enabled = False
                ElseIf CurrentConfigType = ConfigType.FourPipe Then
                    ' Empty or non-numeric rows text is skipped. Rows of 0 or less keep the
                    ' previous CurrentCoolingRows.
                    If IsNumeric(txtCoil1Rows.Text) AndAlso CDbl(txtCoil1Rows.Text) > 0 Then CurrentCoolingRows = CInt(txtCoil1Rows.Text)

                End If
            End If
            ' Electric and the other heat source in the same check reuse the second-coil rows box
            ' as a voltage input, so only its caption changes here.
            If CurrentHeatingPerfType = HeatPerfType.Electric Or CurrentHeatingPerfType = HeatPerfType.VdiHeat Then
                lblCoil2Rows.Text = "Voltage:"
            Else
                lblCoil2Rows.Text = "Rows:"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps CurrentConfigString to the config type, performance types and panel flags. It then
    ''' shows the cooling and heating panels and refreshes the fluid controls, which read
    ''' CoolVisible, so the flags must be settled before that call.
    ''' </summary>
    Private Sub SetCoilConfiguration()
        CoolVisible = True
        HeatVisible = True
        Select Case CurrentConfigString
            ' An empty configuration leaves early. Neither panel is shown or hidden and
            ' UpdateFluidControls is not called, even though both flags were just reset to True.
            Case ""
                Exit Sub
            Case "Valve Package"
                CurrentConfigType = ConfigType.ValvePackage
                CoolVisible = True
                HeatVisible = True
                ' Both performance types are set to the ValvePackage config-type value.
                ' UpdateControls then branches on CurrentConfigString, not on these types.
                CurrentCoolingPerfType = ConfigType.ValvePackage
                CurrentHeatingPerfType = ConfigType.ValvePackage
            Case "Cooling Only"
                CurrentConfigType = ConfigType.CoolOnly
                CoolVisible = True
                HeatVisible = False
                CurrentHeatingPerfType = CoolPerfType.None
            Case "Heating Only"
                CurrentConfigType = ConfigType.HeatOnly
                CoolVisible = False
                HeatVisible = True
                CurrentCoolingPerfType = CoolPerfType.None
            Case "2 Pipe"
                CurrentConfigType = ConfigType.TwoPipe
                CoolVisible = True
                HeatVisible = True
                'adjust visibility settings based on perf type
                'adjust perf type if heat/cool both selected and one switches to none
                If CurrentCoolingPerfType = CoolPerfType.Refrig Or CurrentHeatingPerfType = HeatPerfType.None Then
                    ' Reached when cooling is refrigerant or heating is none: heating types
                    ' ordered below Electric hide the heating panel, and a water heating type is
                    ' reset to the none value.
                    If CurrentHeatingPerfType < HeatPerfType.Electric Then
                        HeatVisible = False
                    End If
                    If CurrentHeatingPerfType = HeatPerfType.Water Then
                        CurrentHeatingPerfType = CoolPerfType.None
                    End If
                End If
                ' Steam heating or no cooling hides the cooling panel; a water cooling type is
                ' reset to none in that case.
                If CurrentHeatingPerfType = HeatPerfType.Steam Or CurrentCoolingPerfType = CoolPerfType.None Then
                    CoolVisible = False
                    If CurrentCoolingPerfType = CoolPerfType.Water Then
                        CurrentCoolingPerfType = CoolPerfType.None
                    End If
                End If
                ' The line item can suppress heating calculations, but only while the checkbox is
                ' visible. UpdateControls shows it just for 2 Pipe.
                If chkNoHeatingPerformance.Visible And oSelectedLineItem.HideHeatingCalcs Then
                    HeatVisible = False
                End If
            Case "4 Pipe"
                CurrentConfigType = ConfigType.FourPipe
                CoolVisible = True
                HeatVisible = True
            Case "No Coil"
                CurrentConfigType = ConfigType.NoCoil
                CoolVisible = False
                HeatVisible = False
        End Select
        ' Panel visibility follows the flags as finally settled by the Select above.
        SplitCoils.Panel1.Visible = CoolVisible
        SplitCoils.Panel2.Visible = HeatVisible
        UpdateFluidControls()
    End Sub
End Class

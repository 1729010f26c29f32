' Recalculates the selected line item's coil and fan performance from the dialog's inputs and
' writes the results, warnings and visibility back onto the form. The only method, reCalc, first
' clears old error labels and buttons and resets both fluid coils. It then takes one of two paths:
' a valve package priced at fixed 50 and 180 degree entering water temperatures, or coil runs
' chosen by the current cooling and heating performance types. Fan calculations, warnings,
' tooltips and the code string follow. Flags on the form (bFormLoaded,
' bSettingCombosFromRecordSet, bSkipCalcs, bOKtoCalculate) decide whether it runs, and whether
' results are kept or cleared.
Partial Class dlgConfigurator
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every early exit and the normal end set the cursor back to default, so a new exit path must
	''' do the same or the wait cursor stays on.
	''' </summary>
	Private Sub reCalc()

		' Error labels and the PDF and cross plot buttons start hidden, so only failures found in
		' this run show them again.
		txtErrorCoil1.Visible = False
		txtErrorCoil2.Visible = False

		cmdPDFPerformance.Visible = False
		cmdCrossPlot.Visible = False

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		' DoEvents lets the form repaint with the wait cursor before the calculations run.
		System.Windows.Forms.Application.DoEvents()

		bNeedNewDXXplot = False

		' The guard uses Or, which does not short-circuit, so all three flags are read. Any one
		' set skips the whole calculation, such as while combos are being filled from a record
		' set.
		If Not bFormLoaded Or bSettingCombosFromRecordSet Or bSkipCalcs Then
			System.Windows.Forms.Cursor.Current = Cursors.Default
			Exit Sub
		End If

		' Both fluid coils are reset before CalcInformation is set and before any Execute, so no
		' state from an earlier run is carried over.
		oSelectedLineItem.Coil1.FluidCoil.ResetCoil()
		oSelectedLineItem.Coil2.FluidCoil.ResetCoil()
		' The comment match ignores case, and ".CHX" is tested first. A comment such as "see a.chx
		' and b.cpc" therefore gives "CHX", and neither tag gives an empty string with the info
		' boxes hidden.
		If txtComments.Text.ToUpper.Contains(".CHX") Then
			txtCalcInformation1.Visible = True
			txtCalcInformation2.Visible = True
			oSelectedLineItem.Coil1.CalcInformation = "CHX"
			oSelectedLineItem.Coil2.CalcInformation = "CHX"
		Else
			If txtComments.Text.ToUpper.Contains(".CPC") Then
				txtCalcInformation1.Visible = True
				txtCalcInformation2.Visible = True
				oSelectedLineItem.Coil1.CalcInformation = "CPC"
				oSelectedLineItem.Coil2.CalcInformation = "CPC"
			Else
				txtCalcInformation1.Visible = False
				txtCalcInformation2.Visible = False
				oSelectedLineItem.Coil1.CalcInformation = ""
				oSelectedLineItem.Coil2.CalcInformation = ""
			End If
		End If

		System.Windows.Forms.Application.DoEvents()

		Try

			' A valve package runs no coil or fan calculation here. It only reads WPD and Cv from
			' the package at two entering water temperatures.
			If oSelectedLineItem.CoilConfig = "Valve Package" Then

				strCodestring = GetCurrentCodeString(-1)
				With oSelectedLineItem.ValvePackage

					.VPCodeString = strCodestring
					.GPM = Val(txtCoolGPM.Text)
					' Val reads only the leading number, so "30%" gives 30 and blank text gives 0
					' before the glycol factor is applied.
					.PCT = Val(txtCoolGlycol.Text) * GetGlycolFactor(cmbCoolFluidType.Text)
					.EWT = 50.0#

					txtCoolWPD.Text = RFormat(.WPD, 1)
					txtCoolAPD.Text = RFormat(.Cv)

					' Coil1 is filled while EWT is still 50. Moving these lines below the change
					' to 180 would give Coil1 the heating values.
					oSelectedLineItem.Coil1.PCT = .PCT
					oSelectedLineItem.Coil1.EWT = .EWT
					oSelectedLineItem.Coil1.GPM = .GPM
					oSelectedLineItem.Coil1.WPD = .WPD

					.EWT = 180.0#
					txtHeatWPD.Text = RFormat(.WPD, 1)
					txtHeatAPD.Text = RFormat(.Cv)
					oSelectedLineItem.Coil2.PCT = .PCT
					oSelectedLineItem.Coil2.EWT = .EWT
					oSelectedLineItem.Coil2.GPM = .GPM
					oSelectedLineItem.Coil2.WPD = .WPD

				End With

			Else

				' Val of an empty or non-numeric fan speed gives 0, and then the method leaves
				' before any coil or fan work.
				Dim dblFanSpeed As Double = Val(cmbFanSpeed.Text)
				If dblFanSpeed = 0 Then
					System.Windows.Forms.Cursor.Current = Cursors.Default
					Exit Sub
				End If

				Dim dblAltitude As Double = Val(txtAltitude.Text)

				' Altitude and CFM must both be set before SCFM is read, since SCFM is read from
				' the line item right after them.
				oSelectedLineItem.Altitude = dblAltitude
				oSelectedLineItem.CFM = dblFanSpeed
				txtSCFM.Text = oSelectedLineItem.SCFM
				' The APD boxes get "0", which is non-empty. The later visibility check therefore
				' shows them unless a branch replaces the text with an empty string.
				txtCoolAPD.Text = 0
				txtHeatAPD.Text = 0

				Select Case CurrentCoolingPerfType

					Case 2

						txtCoolTLD.Visible = True
						txtCoolSLD.Visible = True
						txtCoolWPD.Visible = True
						txtCoolLDB.Visible = True
						txtCoolLWB.Visible = True
						txtCoolAPD.Visible = True
						txtCoolLDP.Visible = True

						With oSelectedLineItem.Coil1
							.SCT = Val(txtCoolSCT.Text)
							.SAT = Val(txtCoolSAT.Text)
							.EWB = Val(txtCoolEWB.Text)
							.EDB = Val(txtCoolEDB.Text)
							' Execute returning True is treated as failure here. A False return
							' with TLD of 0 still fills the boxes but flags that performance could
							' not be calculated.
							If .Execute Then
								txtErrorCoil1.Text = "ERROR - No Data Available"
								txtErrorCoil1.Visible = True
								txtCoolTLD.Visible = False
								txtCoolSLD.Visible = False
								txtCoolWPD.Visible = False
								txtCoolLDB.Visible = False
								txtCoolLWB.Visible = False
								txtCoolLDP.Visible = False
								cmdPDFPerformance.Visible = True
							Else
								If .TLD = 0 Then
									txtErrorCoil1.Text = "ERROR - Could not calculate Performance"
									txtErrorCoil1.Visible = True
								End If
								txtCoolTLD.Text = RFormat(.TLD, , -1)
								txtCoolSLD.Text = RFormat(.SLD)
								' For this cooling type the WPD box shows the coil's RPD value.
								txtCoolWPD.Text = RFormat(.RPD, , -1)
								txtCoolLDB.Text = RFormat(.LDB)
								txtCoolLWB.Text = RFormat(.LWB, , -1)
								txtCoolAPD.Text = RFormat(.APD)
								txtCoolLDP.Text = RFormat(.LDP)
							End If
							txtCalcInformation1.Text = .CalcInformation
						End With

						' Determine if 'Cross Plot' button should be visible
						If txtCalcInformation1.Text.Length = 0 Then
							' The result of this block only affects txtCalcInformation1. Its cross
							' plot setting is always replaced by the TLD test below. For example,
							' with "CHX" and TLD 12, the info box is first shown, the button is
							' then shown, and the info box is hidden again.
							cmdCrossPlot.Visible = True
						Else
							cmdCrossPlot.Visible = False
							txtCalcInformation1.Visible = True
						End If

						' If the calc has failed than we do NOT want to do a cross plot.
						If oSelectedLineItem.Coil1.TLD = 0 Then
							cmdCrossPlot.Visible = False

						Else
							cmdCrossPlot.Visible = True
						End If
						If txtCalcInformation1.Visible Then
							txtCalcInformation1.Visible = Not cmdCrossPlot.Visible
						End If

						' A new DX cross plot is needed only when XPCondC1 times XPCondC2 is
						' positive and the product of SCT, EWB and EDB differs from
						' dblDXBaseXPInputs. For example, 105 × 67 × 80 = 562800 is compared with
						' the stored value. Input sets with equal products are treated as
						' unchanged.
						bNeedNewDXXplot = False
						With oSelectedLineItem.Coil1.DXCoil
							If .XPCondC1 * .XPCondC2 > 0 Then
								If .SCT * .EWB * .EDB <> dblDXBaseXPInputs Then
									bNeedNewDXXplot = True
								End If
							End If
						End With

					Case 1

						txtCoolTLD.Visible = True
						txtCoolSLD.Visible = True
						txtCoolWPD.Visible = True
						txtCoolLDB.Visible = True
						txtCoolLWB.Visible = True
						txtCoolLWT.Visible = True
						txtCoolAPD.Visible = True
						txtCoolTubeVelocity.Visible = True
						txtCoolLDP.Visible = True

						With oSelectedLineItem.Coil1
							' SCT and SAT are zeroed so refrigerant inputs left from the other
							' cooling type do not reach this Execute.
							.SCT = 0
							.SAT = 0
							.EWT = Val(txtCoolEWT.Text)
							.GPM = Val(txtCoolGPM.Text)
							.EWB = Val(txtCoolEWB.Text)
							.EDB = Val(txtCoolEDB.Text)
							.PCT = Val(txtCoolGlycol.Text) * GetGlycolFactor(cmbCoolFluidType.Text)
							.Ref = 0
							' The tag test is case-sensitive, and Ref goes to -1 only when the tag
							' contains "NM4-DLL".
							If txtTag.Text.Contains("NM4-DLL") Then .Ref = -1
							If .Execute Then
								txtErrorCoil1.Text = "ERROR - No Data Available"
								txtErrorCoil1.Visible = True
								cmdPDFPerformance.Visible = True
								txtCoolLWT.Visible = False
								txtCoolTLD.Visible = False
								txtCoolSLD.Visible = False
								txtCoolWPD.Visible = False
								txtCoolLDB.Visible = False
								txtCoolLWB.Visible = False
								txtCoolAPD.Visible = False
								txtCoolTubeVelocity.Visible = False
								txtCoolLDP.Visible = False
							Else
								If .TLD = 0 Then
									txtErrorCoil1.Text = "ERROR - Could not calculate Performance"
									txtErrorCoil1.Visible = True
								End If
								txtCoolLWT.Text = RFormat(.LWT, , -1)
								txtCoolTLD.Text = RFormat(.TLD, , -1)
								txtCoolSLD.Text = RFormat(.SLD)
								txtCoolWPD.Text = RFormat(.WPD, , -1)
								txtCoolLDB.Text = RFormat(.LDB)
								txtCoolLWB.Text = RFormat(.LWB, , -1)
								txtCoolAPD.Text = RFormat(.APD)
								txtCoolLDP.Text = RFormat(.LDP)
								txtCoolTubeVelocity.Text = RFormat(.TubeVelocity)
							End If
							txtCalcInformation1.Text = .CalcInformation
						End With

					' Type 7 runs nothing, so the cooling boxes keep whatever text they already
					' had.
					Case 7

				End Select

				' For "Cooling Only" units the heating coil is not run, and its boxes keep their
				' earlier text.
				If oSelectedLineItem.CoilConfig <> "Cooling Only" Then

					Select Case CurrentHeatingPerfType

						Case 4
							txtHeatTLD.Visible = True
							txtHeatLDB.Visible = True
							With oSelectedLineItem.Coil2
								.EDB = Val(txtHeatEDB.Text)
								.Pressure = Val(txtSteamPressure.Text)
								' Each heating type zeroes the input it does not use, either KW or
								' Pressure, so a value left from another heating type is not
								' passed to Execute.
								.KW = 0
								If .Execute Then
									txtErrorCoil2.Text = "ERROR - No Data Available"
									txtErrorCoil2.Visible = True
									cmdPDFPerformance.Visible = True
									txtHeatTLD.Visible = False
									txtHeatLDB.Visible = False
								Else
									If .TLD = 0 Then
										txtErrorCoil2.Text = "ERROR - Could not calculate Performance"
										txtErrorCoil2.Visible = True
									End If
									txtHeatTLD.Text = RFormat(.TLD, , -1)
									txtHeatLDB.Text = RFormat(.LDB)
								End If
								txtCalcInformation2.Text = .CalcInformation
							End With

						Case 5, 6
							txtHeatTLD.Visible = True
							txtHeatLDB.Visible = True
							With oSelectedLineItem.Coil2
								.EDB = Val(txtHeatEDB.Text)
								.KW = Val(txtElectricKW.Text)
								.Pressure = 0
								If .Execute Then
									txtErrorCoil2.Text = "ERROR - No Data Available"
									txtErrorCoil2.Visible = True
									cmdPDFPerformance.Visible = True
									txtHeatTLD.Visible = False
									txtHeatLDB.Visible = False
								Else
									If .TLD = 0 Then
										txtErrorCoil2.Text = "ERROR - Could not calculate Performance"
										txtErrorCoil2.Visible = True
									End If
									txtHeatTLD.Text = RFormat(.TLD, , -1)
									txtHeatLDB.Text = RFormat(.LDB)
								End If
								txtCalcInformation2.Text = .CalcInformation
							End With

						Case 3
							txtHeatTLD.Visible = True
							txtHeatLDB.Visible = True
							txtHeatLWT.Visible = True
							txtHeatWPD.Visible = True
							txtHeatAPD.Visible = True
							txtHeatTubeVelocity.Visible = True

							With oSelectedLineItem.Coil2
								.Pressure = 0
								.KW = 0
								.EWT = Val(txtHeatEWT.Text)
								.GPM = Val(txtHeatGPM.Text)
								.EDB = Val(txtHeatEDB.Text)
								' The heating wet bulb is set equal to the entered dry bulb.
								.EWB = .EDB()
								.PCT = Val(txtHeatGlycol.Text) * GetGlycolFactor(cmbHeatFluidType.Text)
								.Ref = 0
								If txtTag.Text.Contains("NM4-DLL") Then .Ref = -1

								' When CurrentConfigType is 0, Coil2's fluid coil takes Coil1's
								' performance data file, geometry and rows. The heating result is
								' then computed on the same physical coil.
								If CurrentConfigType = 0 Then
									.FluidCoil.SetCoilPCData(oSelectedLineItem.Coil1.FluidCoil.CPCFileName, CLng(oSelectedLineItem.Coil1.FluidCoil.CPCFPI), oSelectedLineItem.Coil1.FluidCoil.CPCSqFt, oSelectedLineItem.Coil1.FluidCoil.CPCWPDC1, oSelectedLineItem.Coil1.FluidCoil.CPCWPDC2, oSelectedLineItem.Coil1.FluidCoil.CPCWPDB, oSelectedLineItem.Coil1.FluidCoil.CPCTubeSize, oSelectedLineItem.Coil1.FluidCoil.CPCCircuits, oSelectedLineItem.Coil1.FluidCoil.CPCRows, oSelectedLineItem.Coil1.FluidCoil.CPCInsideTubeDiameter, oSelectedLineItem.Coil1.FluidCoil.TubeVelocity, oSelectedLineItem.Coil1.FluidCoil.CPCFinPattern)
									.Rows = oSelectedLineItem.Coil1.Rows
								End If

								If .Execute Then
									txtErrorCoil2.Text = "ERROR - No Data Available"
									txtErrorCoil2.Visible = True
									cmdPDFPerformance.Visible = True
									txtHeatLWT.Visible = False
									txtHeatTLD.Visible = False
									txtHeatWPD.Visible = False
									txtHeatLDB.Visible = False
									txtHeatAPD.Visible = False
									txtHeatTubeVelocity.Visible = False
									' The texts are emptied on failure so the non-empty checks
									' below hide the APD and tube velocity fields with their
									' labels.
									txtHeatLWT.Text = ""
									txtHeatTLD.Text = ""
									txtHeatWPD.Text = ""
									txtHeatLDB.Text = ""
									txtHeatAPD.Text = ""
									txtHeatTubeVelocity.Text = ""
								Else
									If .TLD = 0 Then
										txtErrorCoil2.Text = "ERROR - Could not calculate Performance"
										txtErrorCoil2.Visible = True
									End If
									txtHeatLWT.Text = RFormat(.LWT, , -1)
									txtHeatTLD.Text = RFormat(.TLD, , -1)
									txtHeatWPD.Text = RFormat(.WPD, , -1)
									txtHeatLDB.Text = RFormat(.LDB)
									txtHeatAPD.Text = RFormat(.APD)
									txtHeatTubeVelocity.Text = RFormat(.TubeVelocity)
								End If
								txtCalcInformation2.Text = .CalcInformation
							End With

					End Select

				End If

				' Each label and box is hidden first, then shown only when its text is non-empty.
				' Branches that emptied the text keep it hidden.
				lblCoolAPD.Visible = False
				txtCoolAPD.Visible = False
				lblHeatAPD.Visible = False
				txtHeatAPD.Visible = False
				If txtCoolAPD.Text <> "" Then
					lblCoolAPD.Visible = True
					txtCoolAPD.Visible = True
				End If
				If txtHeatAPD.Text <> "" Then
					lblHeatAPD.Visible = True
					txtHeatAPD.Visible = True
				End If

				lblCoolTubeVelocity.Visible = False
				txtCoolTubeVelocity.Visible = False
				lblHeatTubeVelocity.Visible = False
				txtHeatTubeVelocity.Visible = False
				If txtCoolTubeVelocity.Text <> "" Then
					lblCoolTubeVelocity.Visible = True
					txtCoolTubeVelocity.Visible = True
				End If
				If txtHeatTubeVelocity.Text <> "" Then
					lblHeatTubeVelocity.Visible = True
					txtHeatTubeVelocity.Visible = True
				End If

			End If

			If oSelectedLineItem.DriveType = "Direct" Then

				oSelectedLineItem.NeedFanRecalc = True
				' NeedFanRecalc is set before DoFanCalcs in every drive type.
				oSelectedLineItem.DoFanCalcs(False)
				txtISP.Text = Format(oSelectedLineItem.ISP, "#0.###")
				' TSP adds the already rounded ISP text to ESP. For example, ISP 0.4567 formats to
				' "0.457", and with ESP "0.5" this gives "0.957".
				txtTSP.Text = Format((Val(txtISP.Text) + Val(txtESP.Text)), "#0.###")

			ElseIf oSelectedLineItem.DriveType = "Belt" Then

				' Only the belt path also sets the form's DriveType field.
				DriveType = "Belt"
				oSelectedLineItem.NeedFanRecalc = True
				oSelectedLineItem.DoFanCalcs(False)
				txtISP.Text = Format(oSelectedLineItem.ISP, "#0.###")
				txtTSP.Text = Format((Val(txtISP.Text) + Val(txtESP.Text)), "#0.###")
				txtWatts.Text = Format(oSelectedLineItem.Watts, "#0.#")
				' A blower Watts of -1 hides the watts label and box.
				Dim bShowWatts As Boolean = Not oSelectedLineItem.Blower.Watts = -1
				lblWatts.Visible = bShowWatts
				txtWatts.Visible = bShowWatts

			ElseIf oSelectedLineItem.DriveType = "CFM Only" Then

				oSelectedLineItem.NeedFanRecalc = True
				oSelectedLineItem.DoFanCalcs(False)

			End If

			lblESPWarning.Text = oSelectedLineItem.ESPWarning
			lblESPWarning.Visible = (lblESPWarning.Text.Length <> 0)

			' The line item and coil parameter strings are stored just before SetToolTips is
			' called.
			strLineItemParameters = oSelectedLineItem.Parameters
			strCoil1Parameters = oSelectedLineItem.Coil1.Parameters
			strCoil2Parameters = oSelectedLineItem.Coil2.Parameters
			SetToolTips()
			lblCoilSpec1.Text = GetCoilSpec(oSelectedLineItem.Coil1, 0)
			lblCoilSpec2.Text = GetCoilSpec(oSelectedLineItem.Coil2, 0)
			lblHighLATMessage.Text = oSelectedLineItem.HighLATWarning
			lblHighLATMessage.Visible = (lblHighLATMessage.Text.Length > 0)
			' Each warning is asked for twice: False gives the label text and True gives the
			' tooltip text. The tooltip is set only when the label has text.
			lblWarningTubeVelocity1.Text = oSelectedLineItem.Coil1.FluidCoil.WarningTubeVelocity(oSelectedLineItem.ModelNumber, False)
			lblWarningTubeVelocity1.Visible = (lblWarningTubeVelocity1.Text.Length > 0)
			If lblWarningTubeVelocity1.Text.Length > 0 Then SetToolTip(lblWarningTubeVelocity1, oSelectedLineItem.Coil1.FluidCoil.WarningTubeVelocity(oSelectedLineItem.ModelNumber, True))
			lblWarningTubeVelocity2.Text = oSelectedLineItem.Coil2.FluidCoil.WarningTubeVelocity(oSelectedLineItem.ModelNumber, False)
			lblWarningTubeVelocity2.Visible = (lblWarningTubeVelocity2.Text.Length > 0)
			If lblWarningTubeVelocity2.Text.Length > 0 Then SetToolTip(lblWarningTubeVelocity2, oSelectedLineItem.Coil2.FluidCoil.WarningTubeVelocity(oSelectedLineItem.ModelNumber, True))
			lblWarningWPD1.Text = oSelectedLineItem.Coil1.FluidCoil.WarningWPD(oSelectedLineItem.ModelNumber, False)
			lblWarningWPD1.Visible = (lblWarningWPD1.Text.Length > 0)
			If lblWarningWPD1.Text.Length > 0 Then SetToolTip(lblWarningWPD1, oSelectedLineItem.Coil1.FluidCoil.WarningWPD(oSelectedLineItem.ModelNumber, True))
			lblWarningWPD2.Text = oSelectedLineItem.Coil2.FluidCoil.WarningWPD(oSelectedLineItem.ModelNumber, False)
			lblWarningWPD2.Visible = (lblWarningWPD2.Text.Length > 0)
			If lblWarningWPD2.Text.Length > 0 Then SetToolTip(lblWarningWPD2, oSelectedLineItem.Coil2.FluidCoil.WarningWPD(oSelectedLineItem.ModelNumber, True))

			' bOKtoCalculate is checked after all calculations. When it is False, the results just
			' shown are cleared, and the message appears only if bShowRecalcWarning is set.
			' Otherwise the code string box is refreshed and SetRecalc(False) is called.
			If bOKtoCalculate = False Then
				ClearPerformanceResults(Nothing)
				If bShowRecalcWarning Then
					MyMsgBox("You must correct your inputs before calculating the Performance for this unit.", MsgBoxStyle.OkOnly, Nothing)
				End If
				System.Windows.Forms.Cursor.Current = Cursors.Default
				Exit Sub
			Else
				txtCodestring.Text = GetCurrentCodeString(-1)
				SetRecalc(False)
			End If

		Catch ex As Exception
			' Any exception in the calculations shows only this generic message. Control then
			' falls through to restore the cursor.
			MyMsgBox("There was an Error in recalc():", MsgBoxStyle.OkOnly, Nothing)
		End Try

		System.Windows.Forms.Cursor.Current = Cursors.Default

	End Sub

End Class

' Fills a detailed performance report for one job line item and shows only the columns that fit
' the coils that item has. ReportStart loads the performance rows for gLineItemID and reads the
' line item's parameter strings. It builds the cooling and heating coil objects and saves their
' specs, rounded velocities and pressure drops in the private fields. It also sets label, warning
' and column visibility. Detail1_Format runs when each detail section is formatted and writes
' those saved values into text boxes, so it depends on ReportStart having filled the fields first.
' Errors in either handler go to MyMsgBox and do not stop the report.
Partial Public Class rptDetailPerf
  ''' <summary>
  ''' Coil spec strings from dlgConfigurator.GetCoilSpec. Detail1_Format and the Rows header text
  ''' use them only when they are longer than three characters.
  ''' </summary>
  Private coolCoilSpec As String = ""
  Private heatCoilSpec As String = ""
  ''' <summary>
  ''' Velocities rounded to one decimal by RFormat in ReportStart. Detail1_Format shows a zero value
  ''' as a blank cell.
  ''' </summary>
  Private coolTubeVelocity As Double
  Private heatTubeVelocity As Double
  Private coolFaceVelocity As Double
  Private heatFaceVelocity As Double
  ''' <summary>
  ''' Pressure drops copied onto the line item's fluid coils before their warning text is requested.
  ''' </summary>
  Private coolWPD As Double
  Private heatWPD As Double

  ''' <summary>
  ''' The outer Try only surrounds the first table fill. The inner Try catches everything after it,
  ''' and its message also includes the full exception text.
  ''' </summary>
  Private Sub rptPerfDetail_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
    Dim li As New clsJobLineItem
    Dim coilCool As New clsCoil
    Dim coilHeat As New clsCoil
    Try
      Dim LineItemID As Long = gLineItemID
      Dim Parameters As String

      Dim ModelCode As String
      Dim i As Double
      Dim hasHeating As Boolean
      Dim hasLTWCCoil As Boolean

      Dim hasSteamCoil As Boolean
      Dim hasElectricCoil As Boolean
      Dim hasFluidCoolingCoil As Boolean
      Dim hasSteamOrElectricCoil As Boolean


      ' A LineItemID of zero or less fills the whole performance table. Any other value fills only
      ' that item's rows.
      If LineItemID <= 0 Then
        Me.LineItemPerformanceTableAdapter1.Fill(Me.Unit_Configurator_SelectionsDataSet1.LineItemPerformance)
      Else
        Me.LineItemPerformanceTableAdapter1.FillByLineItemID(Me.Unit_Configurator_SelectionsDataSet1.LineItemPerformance, LineItemID)
      End If


      Dim LineItemAdapter As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
      ' Both sections start visible, so the ACCA test below is the only thing here that hides
      ' them.
      ghDetails.Visible = True
      Detail1.Visible = True
      Try
        ' Work continues only when exactly one line item row matches. With zero or duplicate rows,
        ' the whole coil and visibility block is skipped.
        If LineItemAdapter.GetDataByLineItem(LineItemID).Count = 1 Then
          ' gets the line item

          Dim li_ds As New Unit_Configurator_SelectionsDataSet.LineItemsDataTable

          LineItemAdapter.FillByLineItem(li_ds, LineItemID)

          Dim row As DataRow = li_ds.Rows(0)
          ' For ACCA models no has* flag is ever set, so the flag-driven block at the end hides
          ' every coil column.
          If Microsoft.VisualBasic.Left(row("ModelCode").ToString, 4) = "ACCA" Then
            ghDetails.Visible = False
            Detail1.Visible = False
          Else
            hasHeating = False
            hasSteamOrElectricCoil = False
            hasLTWCCoil = False
            hasSteamCoil = False
            hasFluidCoolingCoil = False

            ModelCode = CType(row("ModelCode"), String)
            Parameters = CType(row("LineItemParameters"), String)
            li.Parameters = Parameters

            ' Belt drives show the TSP, BHP, RPM and FLA fields, and other drives hide them. The
            ' ND check below runs after this and re-shows BHP whatever the drive type.
            If li.DriveType = "Belt" Then
              txtTSP.Value = li.TSP
              txtTSP.Visible = True
              lblTSP.Visible = True

              lblBHP.Visible = True
              txtHP1.Visible = True
              lblRPM.Visible = True
              txtFLA1.Visible = True
            Else
              txtTSP.Visible = False
              lblTSP.Visible = False
              lblBHP.Visible = False
              txtHP1.Visible = False
              lblRPM.Visible = False
              txtFLA1.Visible = False
            End If

            If li.UnitType = "ND" Then
              lblBHP.Visible = True
              txtHP1.Visible = True
            End If

            lblWatts.Visible = True
            txtWatts.Visible = True

            txtESP.Value = li.ESP
            txtESP.Visible = True
            lblESP.Visible = True

            txtAltitude.Value = li.Altitude
            txtSCFM.Value = li.SCFM

            ' Fluid fields start hidden. Only coil types that carry a fluid percentage turn them
            ' back on.
            lblCoolFluid.Visible = False
            txtCoolFluid.Visible = False
            lblHeatFluid.Visible = False
            txtHeatFluid.Visible = False

            coilCool.Parameters = CType(row("Coil1Parameters"), String)

            ' Coil1 gets the same parameters so that the warning checks below see this coil.
            li.Coil1.Parameters = coilCool.Parameters
            coilCool.FillCoilPCData()
            coolCoilSpec = dlgConfigurator.GetCoilSpec(coilCool, 1)
            coolTubeVelocity = RFormat((coilCool.TubeVelocity), 1, -1)
            coolFaceVelocity = RFormat((coilCool.FaceVelocity), 1, -1)
            coolWPD = coilCool.WPD
            ' Cooling coil type 7 marks a fluid cooling coil, 1 marks LTWC and 2 marks steam. For
            ' types 7 and 1, PCT is passed to GetFluidTypeStr to label the fluid.
            If coilCool.CoilType = 7 Then
              hasFluidCoolingCoil = True
              lblCoolFluid.Visible = True
              txtCoolFluid.Visible = True
              i = coilCool.PCT
              txtCoolFluid.Text = GetFluidTypeStr(i)

            ElseIf coilCool.CoilType = 1 Then
              hasLTWCCoil = True
              lblCoolFluid.Visible = True
              txtCoolFluid.Visible = True
              i = coilCool.PCT
              txtCoolFluid.Text = GetFluidTypeStr(i)
            ElseIf coilCool.CoilType = 2 Then
              hasSteamCoil = True
            End If


            coilHeat.Parameters = CType(row("Coil2Parameters"), String)

            li.Coil2.Parameters = coilHeat.Parameters
            With coilHeat
              ' In the "2 Pipe" layout the heating coil reuses the cooling coil's performance data
              ' and row count instead of loading its own. That only works because
              ' coilCool.FillCoilPCData has already run.
              If li.CoilConfig = "2 Pipe" Then
                .FluidCoil.SetCoilPCData(coilCool.FluidCoil.CPCFileName, coilCool.FluidCoil.CPCFPI, coilCool.FluidCoil.CPCSqFt, coilCool.FluidCoil.CPCWPDC1, coilCool.FluidCoil.CPCWPDC2, coilCool.FluidCoil.CPCWPDB, coilCool.FluidCoil.CPCTubeSize, coilCool.FluidCoil.CPCCircuits, coilCool.FluidCoil.CPCRows, coilCool.FluidCoil.CPCInsideTubeDiameter, coilCool.FluidCoil.TubeVelocity, coilCool.FluidCoil.CPCFinPattern)
                .Rows = coilCool.Rows
              Else
                coilHeat.FillCoilPCData()
              End If
            End With
            heatCoilSpec = dlgConfigurator.GetCoilSpec(coilHeat, 1)
            heatTubeVelocity = RFormat((coilHeat.TubeVelocity), 1, -1)
            heatFaceVelocity = RFormat((coilHeat.FaceVelocity), 1, -1)
            heatWPD = coilHeat.WPD
            ' Heating type 7 is tested before the ">= 5" branch, so it never counts as electric,
            ' and it hides the watts fields. Type 3 is hot water heating, 4 sets the
            ' steam-or-electric flag, and 5 or higher sets the electric flag.
            If coilHeat.CoilType = 7 Then
              hasFluidCoolingCoil = True
              lblHeatFluid.Visible = True
              txtHeatFluid.Visible = True
              i = coilHeat.PCT
              txtHeatFluid.Text = GetFluidTypeStr(i)

              lblWatts.Visible = False
              txtWatts.Visible = False

            ElseIf coilHeat.CoilType = 3 Then
              hasHeating = True
              lblHeatFluid.Visible = True
              txtHeatFluid.Visible = True
              i = coilHeat.PCT
              txtHeatFluid.Text = GetFluidTypeStr(i)
            ElseIf coilHeat.CoilType = 4 Then
              hasSteamOrElectricCoil = True
            ElseIf coilHeat.CoilType >= 5 Then
              hasElectricCoil = True
            End If

            ' The header changes when either spec is longer than three characters. This matches
            ' the substitution Detail1_Format makes in the row cells.
            If coolCoilSpec.Length > 3 Or heatCoilSpec.Length > 3 Then
              lblRows.Text = "Row-FPI-Tube"
            Else
              lblRows.Text = "Rows"
            End If


            ' Blower watts of zero or less hide the watts fields, even if an earlier step showed
            ' them.
            If li.Blower.Watts <= 0 Then
              lblWatts.Visible = False
              txtWatts.Visible = False
            End If

            Dim sMsg1 As String

            Dim sMsg2 As String

            Dim sMsg As String = ""

            ' The fan calculations run before the two warnings are read.
            li.DoFanCalcs(True)
            sMsg1 = li.HighLATWarning
            sMsg2 = li.FanPowerWarning
            ' The product of the two lengths is positive only when both messages are non-empty.
            ' For example, lengths 12 and 0 give 0, so no line break goes between them.
            If sMsg1.Length * sMsg2.Length > 0 Then
              sMsg = vbCrLf
            Else
              sMsg = ""
            End If


            sMsg1 = sMsg1 & sMsg & sMsg2
            txtWarning.Text = sMsg1
            txtWarning.Visible = (txtWarning.Text.Length > 0)

            ' One text-row height serves as the height of each warning box and as the distance the
            ' heating row is shifted.
            Dim iHtCool As Double = txtCoolRows1.Height

            Dim sCoolWarningTubeVelocity As String
            Dim sCoolWarningWPD As String

            ' The rounded velocity and WPD go onto Coil1's fluid coil before its warning methods
            ' are called.
            li.Coil1.FluidCoil.TubeVelocity = coolTubeVelocity
            li.Coil1.FluidCoil.WPD = coolWPD

            sCoolWarningTubeVelocity = li.Coil1.FluidCoil.WarningTubeVelocity(ModelCode, True)
            sCoolWarningWPD = li.Coil1.FluidCoil.WarningWPD(ModelCode, True)
            ' Whether a line break is added depends only on the tube velocity message.
            If sCoolWarningTubeVelocity.Length > 0 Then
              sMsg = vbCrLf
            Else
              sMsg = ""
            End If
            txtCoolWarning.Text = sCoolWarningTubeVelocity & sMsg & sCoolWarningWPD

            txtCoolWarning.Visible = (txtCoolWarning.Text.Length > 0)
            ' When the cooling warning shows, every control tagged "HEATING_ROW" moves down one
            ' row height so the warning does not overlap it. Otherwise the height is set to 0 so
            ' the box takes no space.
            If txtCoolWarning.Visible Then

              txtCoolWarning.Height = CSng(iHtCool)
              ' it is visible so we need to move the heating row text boxes down a line

              Dim ptLoc As New PointF

              For iCtrl As Integer = 0 To Detail1.Controls.Count - 1
                If Detail1.Controls(iCtrl).Tag = "HEATING_ROW" Then
                  ptLoc = Detail1.Controls(iCtrl).Location
                  ptLoc.Y += iHtCool
                  Detail1.Controls(iCtrl).Location = ptLoc
                End If
              Next iCtrl

            Else
              txtCoolWarning.Height = 0
            End If

            ' The heating coil goes through the same steps, reusing the cooling variable names. No
            ' controls are moved for this warning.
            li.Coil2.FluidCoil.TubeVelocity = heatTubeVelocity
            li.Coil2.FluidCoil.WPD = heatWPD
            sCoolWarningTubeVelocity = li.Coil2.FluidCoil.WarningTubeVelocity(ModelCode, True)
            sCoolWarningWPD = li.Coil2.FluidCoil.WarningWPD(ModelCode, True)
            If sCoolWarningTubeVelocity.Length > 0 Then
              sMsg = vbCrLf
            Else
              sMsg = ""
            End If
            txtHeatWarning.Text = sCoolWarningTubeVelocity & sMsg & sCoolWarningWPD

            txtHeatWarning.Visible = (txtHeatWarning.Text.Length > 0)
            If txtHeatWarning.Visible Then
              txtHeatWarning.Height = CSng(iHtCool)
            Else
              txtHeatWarning.Height = 0
            End If
            ' after the coilheat and coolheat has been selected the perfdate can be accessed.


            Dim sPerfDate As String

            ' The performance date comes from the line item. If it is blank, GetDriveTypePerfTrack
            ' is called with the unit type, and whatever sPerfDate then holds is shown.
            sPerfDate = Trim(li.UnitPerfDate)
            If sPerfDate.Length = 0 Then
              GetDriveTypePerfTrack(li.UnitType, sPerfDate)
            End If

            lblPerfDate.Text = sPerfDate

            lblAltitude.Visible = False
            txtAltitude.Visible = False
            lblSCFM.Visible = False
            txtSCFM.Visible = False

            ' Altitude and SCFM are shown only for a nonzero altitude.
            If li.Altitude <> 0 Then
              lblAltitude.Visible = True
              txtAltitude.Visible = True
              lblSCFM.Visible = True
              txtSCFM.Visible = True
            End If
          End If

          ' HideHeatingCalcs clears only hasHeating. Steam-or-electric and electric columns still
          ' follow their own flags.
          If li.HideHeatingCalcs = True Then
            hasHeating = False
          End If


          ' Each column below is shown when the flag of any coil type that produces its value is
          ' set. The fan speed and several labels are hidden whenever a fluid cooling coil exists.
          lblFanSpeed.Visible = Not hasFluidCoolingCoil
          txtFanSpeed1.Visible = Not hasFluidCoolingCoil

          lblCooling.Visible = hasLTWCCoil Or hasSteamCoil Or hasFluidCoolingCoil
          txtCoolFV.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolEDB1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolEWB1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolEWT1.Visible = hasLTWCCoil Or hasFluidCoolingCoil
          txtCoolGPM1.Visible = hasLTWCCoil Or hasFluidCoolingCoil
          txtCoolTubeVelocity.Visible = hasLTWCCoil Or hasFluidCoolingCoil
          txtCoolLDB1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolLWB1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolLDP1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolLWT1.Visible = hasLTWCCoil
          txtCoolRows1.Visible = hasLTWCCoil Or hasSteamCoil

          txtCoolSAT1.Visible = hasSteamCoil
          txtCoolSCT1.Visible = hasSteamCoil
          txtCoolSLD1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolTLD1.Visible = hasLTWCCoil Or hasSteamCoil
          txtCoolWPD1.Visible = hasLTWCCoil Or hasFluidCoolingCoil
          ' This overrides the text-length visibility set earlier, so a cooling warning shows only
          ' for an LTWC coil.
          txtCoolWarning.Visible = hasLTWCCoil

          lblHeating.Visible = hasHeating Or hasSteamOrElectricCoil Or hasElectricCoil Or hasFluidCoolingCoil
          txtHeatFV.Visible = hasHeating Or hasSteamOrElectricCoil
          txtHeatEDB1.Visible = hasHeating Or hasSteamOrElectricCoil Or hasElectricCoil
          txtHeatEWT1.Visible = hasHeating Or hasFluidCoolingCoil
          txtHeatGPM1.Visible = hasHeating Or hasFluidCoolingCoil
          txtHeatTubeVelocity.Visible = hasHeating Or hasFluidCoolingCoil
          txtHeatLDB1.Visible = hasHeating Or hasSteamOrElectricCoil Or hasElectricCoil
          txtHeatLWT1.Visible = hasHeating
          txtHeatRows1.Visible = hasHeating Or hasSteamOrElectricCoil

          txtHeatTLD1.Visible = hasHeating Or hasSteamOrElectricCoil Or hasElectricCoil
          txtHeatWPD1.Visible = hasHeating Or hasFluidCoolingCoil
          txtSteamPressure1.Visible = hasSteamOrElectricCoil


          ' Likewise, the heating warning shows only when hasHeating is still True, which is after
          ' the HideHeatingCalcs check.
          txtHeatWarning.Visible = hasHeating


          lblRows.Visible = Not hasFluidCoolingCoil
          lblEDB.Visible = Not hasFluidCoolingCoil
          lblEWB.Visible = hasLTWCCoil Or hasSteamCoil
          lblTLD.Visible = Not hasFluidCoolingCoil
          lblSLD.Visible = hasLTWCCoil Or hasSteamCoil
          lblLDB.Visible = Not hasFluidCoolingCoil
          lblLWB.Visible = hasLTWCCoil Or hasSteamCoil
          lblLDP.Visible = hasLTWCCoil Or hasSteamCoil
          lblGPM.Visible = hasLTWCCoil Or hasHeating Or hasFluidCoolingCoil
          lblTubeVelocity.Visible = hasLTWCCoil Or hasHeating Or hasFluidCoolingCoil
          lblEWT.Visible = hasLTWCCoil Or hasHeating Or hasFluidCoolingCoil
          lblLWT.Visible = hasLTWCCoil Or hasHeating
          lblWPD.Visible = hasLTWCCoil Or hasHeating Or hasFluidCoolingCoil
          lblSCT.Visible = hasSteamCoil
          lblSAT.Visible = hasSteamCoil
          lblSteam.Visible = hasSteamOrElectricCoil

        End If
      Catch ex As Exception
        MyMsgBox($"rptDetailPerf->ReportStart Level 2 Error=[{ex.Message}], {ex.ToString}", MsgBoxStyle.OkOnly, Nothing)
      End Try

    Catch ex As Exception
      MyMsgBox($"rptDetailPerf->ReportStart Level 1 Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)

    End Try

  End Sub

  ''' <summary>
  ''' Writes the values ReportStart saved in the fields into the current detail row.
  ''' </summary>
  Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
    Try
      Dim iHeatRow As Integer
      iHeatRow = CInt(Me.txtHeatRows1.Value)
      ' Heating row counts above 10 have 10 taken off, so a stored 12 is shown as 2.
      If iHeatRow > 10 Then
        iHeatRow = iHeatRow - 10
      End If
      Me.txtHeatRows1.Text = iHeatRow.ToString()

      ' A spec longer than three characters replaces the plain row count. This also replaces the
      ' adjusted heating value above.
      If coolCoilSpec.Length > 3 Then
        Me.txtCoolRows1.Text = coolCoilSpec
      End If

      If heatCoilSpec.Length > 3 Then
        Me.txtHeatRows1.Text = heatCoilSpec
      End If

      ' A zero velocity or face velocity is shown as an empty cell instead of 0.
      Me.txtCoolTubeVelocity.Text = CStr(IIf(coolTubeVelocity <> 0, coolTubeVelocity, ""))
      Me.txtHeatTubeVelocity.Text = CStr(IIf(heatTubeVelocity <> 0, heatTubeVelocity, ""))
      Me.txtCoolFV.Text = CStr(IIf(coolFaceVelocity <> 0, coolFaceVelocity, ""))
      Me.txtHeatFV.Text = CStr(IIf(heatFaceVelocity <> 0, heatFaceVelocity, ""))
    Catch ex As Exception
      MyMsgBox($"rptDetailPerf->Detail_Format Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
    End Try


  End Sub
End Class

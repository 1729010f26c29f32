' Saves and deletes a line item's stored performance data, recalculates a line item and handles
' several configurator form events. FileSetLinePerformanceRecord first sets to "0" the heating and
' cooling fields that the chosen heat and cool types do not use. It then either rewrites the
' existing LineItemPerformance row for modGlobal.gLineItemID or inserts a new one.
' DeleteLineItemRecords clears the detail and performance rows, and optionally the parent
' LineItems row, in one connection. ReCalcJobLineItem clears results and then either copies valve
' package values into both coils or reruns fan and coil calculations; other handlers read and
' write form fields such as oSelectedLineItem, bDirtyFlag and bOverrideFluids.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Persists one line item's performance record and returns the adapter's result: on the update
    ''' path the count returned by Update on the row, on the insert path the count returned by
    ''' Insert. The argument is ByRef, so the zeroing below also changes the caller's copy.
    ''' Exceptions are caught and ignored, so a failure before the write returns 0.
    ''' </summary>
    Public Function FileSetLinePerformanceRecord(ByRef TmpLineItemPerformance As ModFileAccess.tLineItemPerformance) As Integer
        Dim TmpLineItemPerformanceTableAdapter As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
        Dim i As Integer = 0
        Dim aryLineItemPerformance As Unit_Configurator_SelectionsDataSet.LineItemPerformanceDataTable
        Dim NewItemPerformanceRow As Data.DataRow
        Dim strConfiguration As String
        ' These Double locals exist only for the insert path, where each field is converted once
        ' and passed to Insert in the adapter's parameter order.
        Dim sngFanSpeed As Double
        Dim sngHeatType As Double
        Dim sngHeatRows As Double
        Dim sngHeatEDB As Double
        Dim sngHeatGPM As Double
        Dim sngHeatGlycol As Double
        Dim sngHeatEWT As Double
        Dim sngHeatTLD As Double
        Dim sngHeatWPD As Double
        Dim sngHeatLWT As Double
        Dim sngHeatLDB As Double
        Dim sngSteamPressure As Double
        Dim sngHP As Double
        Dim strMotorHP As String
        Dim sngRPM As Double
        Dim sngCoolType As Double
        Dim sngCoolRows As Double
        Dim sngCoolEDB As Double
        Dim sngCoolEWB As Double
        Dim sngCoolGPM As Double
        Dim sngCoolGlycol As Double
        Dim sngCoolEWT As Double
        Dim sngCoolSLD As Double
        Dim sngCoolTLD As Double
        Dim sngCoolLWT As Double
        Dim sngCoolLWB As Double
        Dim sngCoolWPD As Double
        Dim sngCoolLDB As Double
        Dim sngCoolSCT As Double
        Dim sngCoolSAT As Double
        Dim sngVoltage1 As Double
        Dim sngKW1 As Double
        Dim sngMCA1 As Double
        Dim sngMOPD1 As Double
        Dim sngPhase As Double
        Dim sngFrequency As Double
        Dim sngMotorFLA1 As Double
        Dim sngEHFLA1 As Double
        Dim sngVoltage2 As Double
        Dim sngKW2 As Double
        Dim sngMotorFLA2 As Double
        Dim sngEHFLA2 As Double
        Dim sngMCA2 As Double
        Dim sngMOPD2 As Double
        ' A new record always starts with interlock status 0; the update path never writes this
        ' column.
        Dim intInterlockStatus As Integer
        Dim sngCoolLDP As Double
        Dim sngWatts As Double

        Try
            ' Update cooling and heating performance info
            If TmpLineItemPerformance.HeatType = 3 Then
                ' Heat type 3 keeps all water-side fields and clears only steam pressure.
                TmpLineItemPerformance.SteamPressure = "0"
            ElseIf TmpLineItemPerformance.HeatType = 4 Then ' Steam
                ' Steam heat has no water flow, so every water-side heating value is cleared;
                ' rows, EDB, TLD, LDB and steam pressure are kept.
                TmpLineItemPerformance.HeatGPM = "0"
                TmpLineItemPerformance.HeatGlycol = "0"
                TmpLineItemPerformance.HeatEWT = "0"
                TmpLineItemPerformance.HeatWPD = "0"
                TmpLineItemPerformance.HeatLWT = "0"
            ElseIf TmpLineItemPerformance.HeatType = 5 Or TmpLineItemPerformance.HeatType = 6 Then ' Electric (PSC or ECM); the valve package (7) keeps its values
                ' Heat types not matched here (1, 2, 7 and any others) pass through with their
                ' values unchanged.
                TmpLineItemPerformance.HeatRows = "0"
                TmpLineItemPerformance.HeatGPM = "0"
                TmpLineItemPerformance.HeatGlycol = "0"
                TmpLineItemPerformance.HeatEWT = "0"
                TmpLineItemPerformance.HeatWPD = "0"
                TmpLineItemPerformance.HeatLWT = "0"
                TmpLineItemPerformance.SteamPressure = "0"
            ElseIf TmpLineItemPerformance.HeatType = 0 Then
                ' No heat: every heating field is cleared, so the stored record carries zeros
                ' instead of leftover values from an earlier selection.
                TmpLineItemPerformance.HeatRows = "0"
                TmpLineItemPerformance.HeatEDB = "0"
                TmpLineItemPerformance.HeatTLD = "0"
                TmpLineItemPerformance.HeatLDB = "0"
                TmpLineItemPerformance.HeatGPM = "0"
                TmpLineItemPerformance.HeatGlycol = "0"
                TmpLineItemPerformance.HeatEWT = "0"
                TmpLineItemPerformance.HeatWPD = "0"
                TmpLineItemPerformance.HeatLWT = "0"
                TmpLineItemPerformance.SteamPressure = "0"
            End If
            ' Each cleared field is set to the text "0", which Val later turns into 0 when it is
            ' stored.
            If TmpLineItemPerformance.CoolType = 2 Then ' DX
                TmpLineItemPerformance.CoolGPM = "0"
                TmpLineItemPerformance.CoolGlycol = "0"
                TmpLineItemPerformance.CoolEWT = "0"
                TmpLineItemPerformance.CoolLWT = "0"
                TmpLineItemPerformance.CoolWPD = "0"
            ElseIf TmpLineItemPerformance.CoolType = 1 Then
                TmpLineItemPerformance.CoolSCT = "0"
                TmpLineItemPerformance.CoolSAT = "0"
            ElseIf TmpLineItemPerformance.CoolType = 0 Then ' None
                ' No cooling clears every cooling field, including CoolLDP and Watts, which no
                ' other cool type clears; other cool type values pass through unchanged.
                TmpLineItemPerformance.CoolRows = "0"
                TmpLineItemPerformance.CoolEDB = "0"
                TmpLineItemPerformance.CoolEWB = "0"
                TmpLineItemPerformance.CoolGPM = "0"
                TmpLineItemPerformance.CoolGlycol = "0"
                TmpLineItemPerformance.CoolEWT = "0"
                TmpLineItemPerformance.CoolSLD = "0"
                TmpLineItemPerformance.CoolTLD = "0"
                TmpLineItemPerformance.CoolLWT = "0"
                TmpLineItemPerformance.CoolLWB = "0"
                TmpLineItemPerformance.CoolWPD = "0"
                TmpLineItemPerformance.CoolLDB = "0"
                TmpLineItemPerformance.CoolSCT = "0"
                TmpLineItemPerformance.CoolSAT = "0"
                TmpLineItemPerformance.CoolLDP = "0"
                TmpLineItemPerformance.Watts = "0"
            End If

            ' A nonzero row count is treated as True, so any existing row for the line item
            ' selects the update path and a count of 0 selects insert. The table is queried again
            ' just below to get an editable copy.
            If TmpLineItemPerformanceTableAdapter.GetDataByLineItemID(modGlobal.gLineItemID).Count Then
                aryLineItemPerformance = New Unit_Configurator_SelectionsDataSet.LineItemPerformanceDataTable
                TmpLineItemPerformanceTableAdapter.FillByLineItemID(aryLineItemPerformance, modGlobal.gLineItemID)

                ' Only the first row is edited, even if the query returns more than one for this
                ' line item.
                NewItemPerformanceRow = aryLineItemPerformance.Rows(0)

                ' Configuration and MotorHP are stored as text; every other field goes through
                ' Val, so "12abc" is stored as 12 and empty or non-numeric text as 0.
                NewItemPerformanceRow("Configuration") = TmpLineItemPerformance.Configuration
                NewItemPerformanceRow("FanSpeed") = Val(TmpLineItemPerformance.FanSpeed)
                NewItemPerformanceRow("HeatType") = Val(TmpLineItemPerformance.HeatType)
                NewItemPerformanceRow("HeatRows") = Val(TmpLineItemPerformance.HeatRows)
                NewItemPerformanceRow("HeatEDB") = Val(TmpLineItemPerformance.HeatEDB)
                NewItemPerformanceRow("HeatGPM") = Val(TmpLineItemPerformance.HeatGPM)
                NewItemPerformanceRow("HeatGlycol") = Val(TmpLineItemPerformance.HeatGlycol)
                NewItemPerformanceRow("HeatEWT") = Val(TmpLineItemPerformance.HeatEWT)
                NewItemPerformanceRow("HeatTLD") = Val(TmpLineItemPerformance.HeatTLD)
                NewItemPerformanceRow("HeatWPD") = Val(TmpLineItemPerformance.HeatWPD)
                NewItemPerformanceRow("HeatLWT") = Val(TmpLineItemPerformance.HeatLWT)
                NewItemPerformanceRow("HeatLDB") = Val(TmpLineItemPerformance.HeatLDB)
                NewItemPerformanceRow("SteamPressure") = Val(TmpLineItemPerformance.SteamPressure)
                NewItemPerformanceRow("VOLTAGE1") = Val(TmpLineItemPerformance.VOLTAGE1)
                NewItemPerformanceRow("HP") = Val(TmpLineItemPerformance.HP)
                NewItemPerformanceRow("KW1") = Val(TmpLineItemPerformance.KW1)
                NewItemPerformanceRow("MotorHP") = TmpLineItemPerformance.MotorHP
                NewItemPerformanceRow("RPM") = Val(TmpLineItemPerformance.RPM)
                NewItemPerformanceRow("MCA1") = Val(TmpLineItemPerformance.MCA1)
                NewItemPerformanceRow("MOPD1") = Val(TmpLineItemPerformance.MOPD1)
                NewItemPerformanceRow("CoolType") = Val(TmpLineItemPerformance.CoolType)
                NewItemPerformanceRow("CoolRows") = Val(TmpLineItemPerformance.CoolRows)
                NewItemPerformanceRow("CoolEDB") = Val(TmpLineItemPerformance.CoolEDB)
                NewItemPerformanceRow("CoolEWB") = Val(TmpLineItemPerformance.CoolEWB)
                NewItemPerformanceRow("CoolGPM") = Val(TmpLineItemPerformance.CoolGPM)
                NewItemPerformanceRow("CoolGlycol") = Val(TmpLineItemPerformance.CoolGlycol)
                NewItemPerformanceRow("CoolEWT") = Val(TmpLineItemPerformance.CoolEWT)
                NewItemPerformanceRow("CoolSLD") = Val(TmpLineItemPerformance.CoolSLD)
                NewItemPerformanceRow("CoolTLD") = Val(TmpLineItemPerformance.CoolTLD)
                NewItemPerformanceRow("CoolLWT") = Val(TmpLineItemPerformance.CoolLWT)
                NewItemPerformanceRow("CoolLWB") = Val(TmpLineItemPerformance.CoolLWB)
                NewItemPerformanceRow("CoolWPD") = Val(TmpLineItemPerformance.CoolWPD)
                NewItemPerformanceRow("CoolLDB") = Val(TmpLineItemPerformance.CoolLDB)
                NewItemPerformanceRow("CoolSCT") = Val(TmpLineItemPerformance.CoolSCT)
                NewItemPerformanceRow("CoolSAT") = Val(TmpLineItemPerformance.CoolSAT)
                NewItemPerformanceRow("Phase") = Val(TmpLineItemPerformance.Phase)
                NewItemPerformanceRow("Frequency") = Val(TmpLineItemPerformance.Frequency)
                NewItemPerformanceRow("MotorFLA1") = Val(TmpLineItemPerformance.MotorFLA1)
                NewItemPerformanceRow("EHFLA1") = Val(TmpLineItemPerformance.EHFLA1)
                NewItemPerformanceRow("VOLTAGE2") = Val(TmpLineItemPerformance.VOLTAGE2)
                NewItemPerformanceRow("KW2") = Val(TmpLineItemPerformance.KW2)
                NewItemPerformanceRow("MotorFLA2") = Val(TmpLineItemPerformance.MotorFLA2)
                NewItemPerformanceRow("EHFLA2") = Val(TmpLineItemPerformance.EHFLA2)
                NewItemPerformanceRow("MCA2") = Val(TmpLineItemPerformance.MCA2)
                NewItemPerformanceRow("MOPD2") = Val(TmpLineItemPerformance.MOPD2)
                NewItemPerformanceRow("CoolLDP") = Val(TmpLineItemPerformance.CoolLDP)
                NewItemPerformanceRow("Watts") = Val(TmpLineItemPerformance.Watts)

                ' The row-level Update writes the edited row, and its return becomes the
                ' function's result.
                i = TmpLineItemPerformanceTableAdapter.Update(NewItemPerformanceRow)

                ' The table-level call sends any other pending changes in aryLineItemPerformance;
                ' its return value is not kept.
                TmpLineItemPerformanceTableAdapter.Update(aryLineItemPerformance)
            Else
                ' Insert path: the line item has no performance row yet, so each field is
                ' converted into a typed local first.
                strConfiguration = TmpLineItemPerformance.Configuration
                sngFanSpeed = Val(TmpLineItemPerformance.FanSpeed)
                sngHeatType = Val(TmpLineItemPerformance.HeatType)
                sngHeatRows = Val(TmpLineItemPerformance.HeatRows)
                sngHeatEDB = Val(TmpLineItemPerformance.HeatEDB)
                sngHeatGPM = Val(TmpLineItemPerformance.HeatGPM)
                sngHeatGlycol = Val(TmpLineItemPerformance.HeatGlycol)
                sngHeatEWT = Val(TmpLineItemPerformance.HeatEWT)
                sngHeatTLD = Val(TmpLineItemPerformance.HeatTLD)
                sngHeatWPD = Val(TmpLineItemPerformance.HeatWPD)
                sngHeatLWT = Val(TmpLineItemPerformance.HeatLWT)
                sngHeatLDB = Val(TmpLineItemPerformance.HeatLDB)
                sngSteamPressure = Val(TmpLineItemPerformance.SteamPressure)
                sngHP = Val(TmpLineItemPerformance.HP)
                strMotorHP = TmpLineItemPerformance.MotorHP
                sngRPM = Val(TmpLineItemPerformance.RPM)
                sngCoolType = Val(TmpLineItemPerformance.CoolType)
                sngCoolRows = Val(TmpLineItemPerformance.CoolRows)
                sngCoolEDB = Val(TmpLineItemPerformance.CoolEDB)
                sngCoolEWB = Val(TmpLineItemPerformance.CoolEWB)
                sngCoolGPM = Val(TmpLineItemPerformance.CoolGPM)
                sngCoolGlycol = Val(TmpLineItemPerformance.CoolGlycol)
                sngCoolEWT = Val(TmpLineItemPerformance.CoolEWT)
                sngCoolSLD = Val(TmpLineItemPerformance.CoolSLD)
                sngCoolTLD = Val(TmpLineItemPerformance.CoolTLD)
                sngCoolLWT = Val(TmpLineItemPerformance.CoolLWT)
                sngCoolLWB = Val(TmpLineItemPerformance.CoolLWB)
                sngCoolWPD = Val(TmpLineItemPerformance.CoolWPD)
                sngCoolLDB = Val(TmpLineItemPerformance.CoolLDB)
                sngCoolSCT = Val(TmpLineItemPerformance.CoolSCT)
                sngCoolSAT = Val(TmpLineItemPerformance.CoolSAT)
                sngVoltage1 = Val(TmpLineItemPerformance.VOLTAGE1)
                sngKW1 = Val(TmpLineItemPerformance.KW1)
                sngMCA1 = Val(TmpLineItemPerformance.MCA1)
                sngMOPD1 = Val(TmpLineItemPerformance.MOPD1)
                sngPhase = Val(TmpLineItemPerformance.Phase)
                sngFrequency = Val(TmpLineItemPerformance.Frequency)
                sngMotorFLA1 = Val(TmpLineItemPerformance.MotorFLA1)
                sngEHFLA1 = Val(TmpLineItemPerformance.EHFLA1)
                sngVoltage2 = Val(TmpLineItemPerformance.VOLTAGE2)
                sngKW2 = Val(TmpLineItemPerformance.KW2)
                sngMotorFLA2 = Val(TmpLineItemPerformance.MotorFLA2)
                sngEHFLA2 = Val(TmpLineItemPerformance.EHFLA2)
                sngMCA2 = Val(TmpLineItemPerformance.MCA2)
                sngMOPD2 = Val(TmpLineItemPerformance.MOPD2)
                intInterlockStatus = 0
                sngCoolLDP = Val(TmpLineItemPerformance.CoolLDP)
                sngWatts = Val(TmpLineItemPerformance.Watts)

                ' Arguments follow the adapter's Insert signature, not the field order above. For
                ' example, MOPD1 is passed after MCA2 rather than after MCA1, so any change to the
                ' signature must be mirrored here.
                i = TmpLineItemPerformanceTableAdapter.Insert(modGlobal.gLineItemID,
                                                               strConfiguration, sngFanSpeed, sngHeatType,
                                                               sngHeatRows, sngHeatEDB, sngHeatGPM, sngHeatGlycol,
                                                               sngHeatEWT, sngHeatTLD, sngHeatWPD, sngHeatLWT,
                                                               sngHeatLDB, sngSteamPressure, sngHP, strMotorHP,
                                                               sngRPM, sngCoolType, sngCoolRows, sngCoolEDB,
                                                               sngCoolEWB, sngCoolGPM, sngCoolGlycol, sngCoolEWT,
                                                               sngCoolSLD, sngCoolTLD, sngCoolLWT, sngCoolLWB,
                                                               sngCoolWPD, sngCoolLDB, sngCoolSCT, sngCoolSAT,
                                                               sngVoltage1, sngKW1, sngMCA1, sngPhase, sngFrequency, sngMotorFLA1,
                                                               sngEHFLA1, sngVoltage2, sngKW2, sngMotorFLA2,
                                                               sngEHFLA2, sngMCA2, sngMOPD1, sngMOPD2, intInterlockStatus,
                                                               sngCoolLDP, sngWatts)
                ' Sends any pending changes in the form's own dataset through this adapter; the
                ' new row has already been written by Insert.
                TmpLineItemPerformanceTableAdapter.Update(Me.Unit_Configurator_SelectionsDataSet)
            End If
        Catch ex As Exception

        End Try

        Return i

    End Function

    ''' <summary>
    ''' Tries up to three PDF names built from the first three characters of the code string, moving
    ''' to the next only when LaunchPDF returns False. For code string "ABC..." the names are "ABC
    ''' Capacities.pdf", then "ABC DX Capacities.pdf", then a refrigerant-specific name.
    ''' </summary>
    Private Sub cmdPDFPerformance_Click(sender As Object, e As EventArgs) Handles cmdPDFPerformance.Click

        If Not ModCommonTasks.LaunchPDF(Strings.Left(txtCodestring.Text, 3) & " Capacities.pdf") Then
            If Not ModCommonTasks.LaunchPDF(Strings.Left(txtCodestring.Text, 3) & " DX Capacities.pdf") Then
                Dim sngSuctionTemp As String = ""
                ' "22" is tested before "410", so a description containing both gives "R22". With
                ' neither, the name becomes "ABC R DX Capacities.pdf".
                If InStr(txtCoil1Description.Text, "22") > 0 Then
                    sngSuctionTemp = "22"
                ElseIf InStr(txtCoil1Description.Text, "410") > 0 Then
                    sngSuctionTemp = "410"
                End If
                ' A message is shown only after all three names have failed.
                If Not ModCommonTasks.LaunchPDF(Strings.Left(txtCodestring.Text, 3) & " R" & sngSuctionTemp & " DX Capacities.pdf") Then
                    ModCommonTasks.MyMsgBox("No Data Available for this Unit Type.", MsgBoxStyle.OkOnly, Nothing)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes all stored data for a line item. Detail and performance rows are deleted first and
    ''' the LineItems row last, only when bDeleteParentRecord is True. With the default False the
    ''' parent row stays and only its child rows are cleared.
    ''' </summary>
    Public Sub DeleteLineItemRecords(ByVal LineItemID As Integer,
                                     Optional ByVal bDeleteParentRecord As Boolean = False)
        ' All deletes share one connection with no transaction, so deletes that ran before a
        ' failing one stay in effect.
        Try
            'First delete the LineItemDetail records
            Using oConnection As New OleDb.OleDbConnection(My.Settings.Unit_Configurator_SelectionsConnectionString)
                Dim sCn As String
                Dim oCm As OleDb.OleDbCommand
                Dim rw As Integer

                ' OLE DB binds "?" placeholders by position; the "@LineItemID" name is only a
                ' label for the single value.
                sCn = "DELETE from [LineItemDetails] WHERE LineItemID = ?"
                oCm = New OleDbCommand(sCn, oConnection)
                oCm.Parameters.AddWithValue("@LineItemID", LineItemID)

                ' open the connection
                oConnection.Open()
                rw = oCm.ExecuteNonQuery

                'Now lets delete then LineItemPerformance record
                sCn = "DELETE from [LineItemPerformance] WHERE LineItemID = ?"
                ' A new command is built for each statement, so each one carries only its own
                ' parameter.
                oCm = New OleDbCommand(sCn, oConnection)
                oCm.Parameters.AddWithValue("@LineItemID", LineItemID)
                rw = oCm.ExecuteNonQuery

                If bDeleteParentRecord Then
                    sCn = "DELETE from [LineItems] WHERE LineItemID = ?"
                    oCm = New OleDbCommand(sCn, oConnection)
                    oCm.Parameters.AddWithValue("@LineItemID", LineItemID)
                    rw = oCm.ExecuteNonQuery
                End If

                ' finished with the connection. Close it
                oConnection.Close()
            End Using
        Catch ex As Exception
            ' The same message is shown whichever of the deletes failed.
            ModCommonTasks.MyMsgBox(">>>>>  ERROR <<<<<<" & " Delete from [LineItemDetails] Failed", MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the Width column of definition row i as text and converts it with Val, so empty or
    ''' non-numeric text gives 0. The Double result is then rounded to Long: 12.5 becomes 12 and
    ''' 13.5 becomes 14, because halves round to the even number.
    ''' </summary>
    Private Function GetTheOptionWidth(ByVal i As Integer) As Long
        Return Val(theDefinitionRows(i).Item("Width").ToString)
    End Function
    ''' <summary>
    ''' Returns False only when there are unsaved changes and the user clicks Cancel; otherwise it
    ''' returns True, so callers can discard the item.
    ''' </summary>
    Private Function CheckForSave() As Boolean

        If bDirtyFlag Then
            If ModCommonTasks.MyMsgBox("Warning - Any changes to this item will be lost!", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub ApplyJobDefaults()

        ' Fluid controls are refreshed and a recalculation flagged only when the job's fluid lock
        ' differs from the form's, which avoids a needless recalculation.
        If bOverrideFluids <> dlgJob.chkDLockFluid.Checked Then
            bOverrideFluids = dlgJob.chkDLockFluid.Checked
            UpdateFluidControls()
            SetRecalc(True)
        End If
        If txtAltitude.Text <> dlgJob.txtDAltitude.Text Then
            txtAltitude.Text = dlgJob.txtDAltitude.Text
        End If
        ' A job altitude of 0, or empty or non-numeric text (Val gives 0), hides both the altitude
        ' and SCFM controls; any other value shows them.
        If Val(dlgJob.txtDAltitude.Text) = 0 Then
            lblAltitude.Visible = False
            txtAltitude.Visible = False
            lblSCFM.Visible = False
            txtSCFM.Visible = False
        Else
            lblAltitude.Visible = True
            txtAltitude.Visible = True
            lblSCFM.Visible = True
            txtSCFM.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets column widths after a resize. The Count check skips the work before any columns exist,
    ''' and the empty Catch ignores failures such as a missing column key.
    ''' </summary>
    Private Sub grdSelections_Resize(sender As Object, e As EventArgs) Handles grdSelections.Resize
        Try
            With grdSelections

                Dim iBandCols As Infragistics.Win.UltraWinGrid.ColumnsCollection = .DisplayLayout.Bands(0).Columns
                If iBandCols.Count > 0 Then
                    .DisplayLayout.Bands(0).Override.AllowRowLayoutCellSizing = Infragistics.Win.UltraWinGrid.RowLayoutSizing.Horizontal
                    .DisplayLayout.Bands(0).Override.AllowRowLayoutLabelSizing = Infragistics.Win.UltraWinGrid.RowLayoutSizing.Horizontal
                    ' Only widths are preferred; with horizontal sizing enabled just above, the
                    ' user can still drag columns wider or narrower.
                    iBandCols("Screen").RowLayoutColumnInfo.PreferredCellSize = New Size(60, 0)
                    iBandCols("OptionCode").RowLayoutColumnInfo.PreferredCellSize = New Size(20, 0)
                    iBandCols("MLP").RowLayoutColumnInfo.PreferredCellSize = New Size(20, 0)
                    iBandCols("Weight").RowLayoutColumnInfo.PreferredCellSize = New Size(20, 0)
                    iBandCols("PerfFlag").RowLayoutColumnInfo.PreferredCellSize = New Size(20, 0)
                    iBandCols("Description").RowLayoutColumnInfo.SpanX = 0
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCrossPlot_Click(sender As Object, e As EventArgs) Handles cmdCrossPlot.Click
        Try
            Dim theEvap As PribeVo.clsEvap

            ' Form state is changed only when the dialog returns OK; cancelling leaves the stored
            ' inputs and bNeedNewDXXplot as they were.
            If dlgXPlot.ShowDialog = DialogResult.OK Then
                strCoil1Parameters = oSelectedLineItem.Coil1.Parameters
                theEvap = oSelectedLineItem.Coil1.DXCoil
                ' The three coil inputs are multiplied into one number, for example SCT 100, EWB
                ' 67 and EDB 80 give 536000, and stored with the coil parameter string.
                dblDXBaseXPInputs = theEvap.SCT * theEvap.EWB * theEvap.EDB
                theEvap = Nothing
                ' The flag is cleared because a crossplot has just been shown for the current
                ' inputs.
                bNeedNewDXXplot = False
            End If
        Catch ex As Exception
            ModCommonTasks.MyMsgBox("Problems displaying the Crossplot Dialog. Message=}" & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the checkbox into the selected line item and refreshes the performance display.
    ''' </summary>
    Private Sub chkNoHeatingPerformance_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoHeatingPerformance.CheckedChanged

        ' While the form is initializing, setting the checkbox does not write back to the line
        ' item or trigger a refresh.
        If Not IsInitializing Then
            oSelectedLineItem.HideHeatingCalcs = chkNoHeatingPerformance.Checked
            SetPerformanceFromLineItem()
        End If

    End Sub
    ''' <summary>
    ''' Recalculates one line item in place. It shows a wait cursor, clears both coils' calculation
    ''' text and the previous results, then runs the calculation path for the coil configuration.
    ''' </summary>
    Public Sub ReCalcJobLineItem(ByRef jobLineItem As clsJobLineItem)

        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor and any pending repaint appear before the long calculation
        ' begins.
        System.Windows.Forms.Application.DoEvents()

        jobLineItem.Coil1.CalcInformation = ""
        jobLineItem.Coil2.CalcInformation = ""

        System.Windows.Forms.Application.DoEvents()
        ' Results are cleared before the calculation, so if it fails the line item keeps cleared
        ' results rather than stale ones.
        ClearPerformanceResults(jobLineItem)

        Try

            ' The valve package path runs no fan or coil calculations and leaves ElectricData
            ' unchanged.
            If jobLineItem.CoilConfig = "Valve Package" Then
                With jobLineItem.ValvePackage
                    ' GPM and WPD are read after each EWT assignment: 50 for Coil1, then 180 for
                    ' Coil2. Keep this set-then-copy order, which also leaves the package's EWT at
                    ' 180 afterwards.
                    .EWT = 50
                    jobLineItem.Coil1.PCT = .PCT
                    jobLineItem.Coil1.EWT = .EWT
                    jobLineItem.Coil1.GPM = .GPM
                    jobLineItem.Coil1.WPD = .WPD
                    .EWT = 180
                    jobLineItem.Coil2.PCT = .PCT
                    jobLineItem.Coil2.EWT = .EWT
                    jobLineItem.Coil2.GPM = .GPM
                    jobLineItem.Coil2.WPD = .WPD
                End With
            Else
                ' Fan calculations are forced first, then Coil1 runs unless its coil type is 7,
                ' and Coil2 runs unless the configuration is "Cooling Only".
                With jobLineItem
                    .NeedFanRecalc = True
                    .DoFanCalcs(True)
                    If .Coil1.CoilType <> 7 Then .Coil1.Execute()
                    If .CoilConfig <> "Cooling Only" Then .Coil2.Execute()
                End With

                With jobLineItem.ElectricData
                    ' The code string is saved in the form field strCodestring before Reset(True)
                    ' and restored after it, and the unit type and Coil2's KW are then copied in.
                    ' KW is copied after Coil2 has run, so it reflects the new calculation.
                    strCodestring = .Codestring
                    .Reset(True)
                    .UnitType = jobLineItem.UnitType
                    .Codestring = strCodestring
                    .KW = jobLineItem.Coil2.KW
                End With
            End If
        Catch ex As Exception
            ' The error is reported but not rethrown, so the cursor reset below still runs.
            ModCommonTasks.MyMsgBox("There was an Error in RecalcCoil():", MsgBoxStyle.OkOnly, Nothing)
        End Try

        Cursor.Current = Cursors.Default

    End Sub


End Class

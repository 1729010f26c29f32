' Recalculates fan airflow figures for the globally selected job line item and fills the option
' list for the current step of a unit's definition rows. The fan-speed combo is rebuilt from the
' line item's drive type and fan data, and the selected CFM, ESP and watts are written back to the
' line item. Its fan calculations then refresh the pressure, RPM and horsepower boxes. Option
' loading advances the shared definition-row index, appends to the shared code string and queries
' the configurator database for options matching the code string so far.
' modGlobal.oSelectedLineItem, currentDefinitionRow and Codestring are state that these methods
' read and change in place.
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListView

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

#Region "  Private variables    "
#End Region

#Region "  Heating Specific methods "

    ''' <summary>
    ''' Rebuilds the fan-speed combo after altitude, ESP or drive changes and pushes the chosen CFM
    ''' and watts back into the selected line item.
    ''' </summary>
    Private Sub ResetCFM()
        Dim dAltitude As Double
        Dim i As Integer
        Dim iCurSelectedIndex As Integer
        Dim dCurCFM As Double
        Dim oLine As clsJobLineItem
        Dim iResult As Integer

        ' Val returns 0 for empty or non-numeric text, so a blank altitude box sets altitude 0.
        dAltitude = Val(txtAltitude.Text)

        oLine = modGlobal.oSelectedLineItem
        oLine.Altitude = dAltitude

        oLine.ESP = Val(txtESP.Text)

        ' SelectedIndex is -1 when nothing is chosen; Math.Max turns that into 0 so later Min and
        ' equality checks work on a valid position.
        iCurSelectedIndex = Math.Max(0, cmbFanSpeed.SelectedIndex)
        'Save the current selection index
        dCurCFM = Val(cmbFanSpeed.Text)
        ' Val reads only the leading number, so an entry such as "1200  (Speed 3)" gives 1200 and
        ' text with no leading digits gives 0.
        If dCurCFM = 0 And oLine.CFM > 0 Then
            'Clearing combo box drops CFM value, which we need if net hp is used to determine wattage
            dCurCFM = oLine.CFM

        End If

        cmbFanSpeed.Items.Clear()

        ' Belt, CFM-only and unlocked lines use an editable combo holding a single entry, the
        ' preserved CFM, instead of a fixed list of speeds.
        If oLine.DriveType = "Belt" Or oLine.DriveType = "CFM Only" Or oLine.UnLockCalc Then
            cmbFanSpeed.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
            oLine.CFM = dCurCFM
            cmbFanSpeed.Items.Add(oLine.CFM.ToString)
            cmbFanSpeed.SelectedIndex = 0
            oLine.NeedFanRecalc = True
            oLine.DoFanCalcs(False)
            lblMaxTSP.Visible = False
            txtMaxTSP.Visible = False

        ElseIf oLine.DriveType = "Direct" Then
            ' Direct-drive fan data needs a model number, so the form's code string is used when
            ' the line item has none.
            If oLine.ModelNumber.Length = 0 And strCodestring.Length > 0 Then
                oLine.ModelNumber = strCodestring
            End If
            oLine.DDFan.NeedFanData = True
            oLine.NeedFanRecalc = True
            oLine.DoFanCalcs(True)
            cmbFanSpeed.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
            If oLine.DDFan.ECMFanType Then
                Dim dRPM, dWATTS As Double
                Dim iRCMD As Integer
                Dim iCFM As Integer

                ' Counting down from speed 5 lists the highest speed first; speeds with zero CFM
                ' are left out, so the list can hold fewer than five entries.
                For i = 5 To 1 Step -1
                    iCFM = oLine.DDFan.ECMCFM(i)
                    dRPM = oLine.DDFan.ECMRPM(i)
                    dWATTS = oLine.DDFan.ECMWatts(i)
                    iRCMD = oLine.DDFan.ECMRcmd(i)
                    If iCFM > 0 Then
                        Dim s As String
                        s = String.Format("{0}  (Speed {1})", iCFM, i)
                        If iRCMD <> 0 Then
                            s &= " Not Rcmd"
                        End If
                        cmbFanSpeed.Items.Add(s)
                        iResult = i
                        ' Only when the saved position was 0 is it moved to the entry whose CFM
                        ' equals the old CFM, e.g. old CFM 900 matching speed 2 points it at that
                        ' entry.
                        If iCurSelectedIndex = 0 And iCFM = dCurCFM Then
                            iCurSelectedIndex = cmbFanSpeed.Items.Count - 1
                        End If
                    End If
                Next i
            Else
                cmbFanSpeed.Items.Add(Str(oLine.CFMHigh) & " (High)")
                cmbFanSpeed.Items.Add(Str(oLine.CFMMed) & " (Med)")
                cmbFanSpeed.Items.Add(Str(oLine.CFMLow) & " (Low)")
            End If
            ' Str puts a leading space before a positive number, e.g. Str(1200) is " 1200",
            ' matching the High/Med/Low entries, which are also built with Str; FindString returns
            ' -1 when no entry starts with that text.
            i = cmbFanSpeed.FindString(Str(oLine.CFM))

            If i <> -1 Then
                cmbFanSpeed.SelectedIndex = i 'FIND CURRENT CFM in list.....
            Else
                ' Items.Count - 1 is the last index in the list; this keeps the saved index inside the list.
                cmbFanSpeed.SelectedIndex = Math.Min(iCurSelectedIndex, cmbFanSpeed.Items.Count - 1) 'Select the next highest if present
            End If

            ' Watts are taken by list position, 0, 1 and 2 meaning High, Med and Low; any other
            ' position leaves txtWatts as it was.
            Select Case cmbFanSpeed.SelectedIndex
                Case 0
                    txtWatts.Text = Format(oLine.WATTSHigh, "#0.#")
                Case 1
                    txtWatts.Text = Format(oLine.WATTSMed, "#0.#")
                Case 2
                    txtWatts.Text = Format(oLine.WATTSLow, "#0.#")
            End Select
            ' Reading watts back from the formatted text stores the value rounded to one decimal.
            oLine.Watts = Val(txtWatts.Text)
            oLine.CFM = Val(cmbFanSpeed.Text)  'Get around dropdown 0 value in ESP.

            txtISP.Text = Format(oLine.ISP, "#0.###")
            txtTSP.Text = Format(oLine.TSP, "#0.###")
            txtMaxTSP.Text = Format(oLine.TSPMax, "#0.###")
            lblMaxTSP.Visible = False
            txtMaxTSP.Visible = False

        End If

        txtSCFM.Text = CStr(oLine.SCFM)

        ' Only the local reference is released; the line item itself stays referenced from
        ' modGlobal.
        oLine = Nothing

    End Sub

    ''' <summary>
    ''' Applies the combo's CFM and the ESP box to the line item, reruns fan calculations and
    ''' refreshes the code string, watts, BHP, RPM and pressure boxes.
    ''' </summary>
    Private Sub SetRPMBHP()
        ' The flag makes a nested call return at once while an earlier call is still running.
        If bSettingRPMBHP Then Exit Sub
        bSettingRPMBHP = True
        Dim i As Integer
        Dim bValidCFM As Boolean

        Dim oLine As clsJobLineItem = modGlobal.oSelectedLineItem
        'BHP, etc are based on SELECTED CFM.  Even under code string input.....

        txtMaxTSP.Visible = False
        lblMaxTSP.Visible = False
        ' A CFM of zero or non-numeric combo text skips all updates, leaving the line item and
        ' boxes unchanged.
        bValidCFM = (Val(cmbFanSpeed.Text) > 0)
        If bValidCFM Then
            oLine.CFM = Val(cmbFanSpeed.Text)
            oLine.ESP = Val(txtESP.Text)
            ' Fan calculations, the code string and the watts box are refreshed only when
            ' SetConfiguratorOFields(True) returns True.
            If SetConfiguratorOFields(True) Then
                modGlobal.oSelectedLineItem.DoFanCalcs(False)
                txtCodestring.Text = GetCurrentCodeString(-1)
                txtWatts.Text = Format(modGlobal.oSelectedLineItem.Watts, "#0.#")
                ' A blower watts value of -1 hides the watts label and box.
                Dim bShowWatts As Boolean = (modGlobal.oSelectedLineItem.Blower.Watts <> -1)
                lblWatts.Visible = bShowWatts
                txtWatts.Visible = bShowWatts
            End If
            If bAddByModelCode Then
                For i = 0 To 2
                    ' When adding by model code, ESP is raised by 0.05 up to three times until BHP
                    ' times RPM is positive, e.g. 0.5 becomes 0.55, then 0.6, then 0.65.
                    If (oLine.BHP * oLine.RPM) > 0 Then Exit For Else oLine.ESP += 0.05
                    'Possibly limit these checks if has chosen a fixed CFM with a higher CFM fan curve.
                Next
                ' i stays 0 when the first check passed, so the ESP box is rewritten only when ESP
                ' was actually raised; after three failed checks i is 3.
                If i > 0 Then
                    txtESP.Text = Format(oLine.ESP, "#0.###")
                End If


            End If
            txtBrakeHP.Text = Format(oLine.BHP, "#0.###")
            txtFanRPM.Text = Format(oLine.RPM, "#####")
            txtISP.Text = Format(oLine.ISP, "#0.###")
            txtTSP.Text = Format(oLine.TSP, "#0.###")
            ' Marks the O fields for a later check, since CFM and ESP on the line item have just
            ' changed.
            bNeedtoCheckOFields = True
        End If
        oLine = Nothing
        bSettingRPMBHP = False
    End Sub

    Private Sub FillHeatingRows()
        '  Might be needed for determining which heating row to fill....
        Select Case CurrentHeatingPerfType

            Case 3 'G

            Case 4 'H

            Case 5 'E

            Case 6 'F

        End Select

    End Sub

#End Region

#Region "  Form Behaviour and Methods "

    ''' <summary>
    ''' Fills lstOptions with the database options for the current definition row, first skipping
    ''' any FutureUse rows; passing True for blnBuildingRecords suppresses the info popup and error
    ''' message boxes.
    ''' </summary>
    Public Sub LoadLstOptions(Optional ByVal blnBuildingRecords As Boolean = False)
        ' This method will take the current database record passed to it and load all the available screen options
        '  for the current selected record

        Dim strPopupKey As String
        Dim strMule As String
        Dim strOptionCode As String
        Dim bHasWeight As Boolean
        Dim bHasQS As Boolean

        ' Empty lstOptions
        Do While lstOptions.Items.Count
            ' Items are removed from the front until the list is empty, so nothing from the
            ' previous table remains.
            lstOptions.Items.RemoveAt(0)
        Loop


        ' Definition rows are loaded on first use.
        If theDefinitionRows Is Nothing Then LoadUnitTypeDefinitions()

        theDefinitionRow = theDefinitionRows(currentDefinitionRow)
        strMule = theDefinitionRow("TableName").ToString

        ' Each FutureUse row gets a details record with option "A" and adds "A" to the code
        ' string, keeping the code string's positions in step with the definition rows; reaching
        ' the last row exits with the list left empty.
        Do While theDefinitionRow("TableName").ToString = "FutureUse"
            If currentDefinitionRow >= totalDefinitionRows - 1 Then
                ' At the end of the records for that table
                Exit Sub
            Else
                Call SetDetailsRecord(gLineItemID, currentDefinitionRow, "A", "FutureUse", 0, 0, "", "FutureUse" & theDefinitionRow("Bit").ToString)
                currentDefinitionRow += 1
                theDefinitionRow = theDefinitionRows(currentDefinitionRow)
                Codestring &= "A"
            End If

        Loop
        strMule = theDefinitionRow("Description").ToString
        ' The info popup is shown only for interactive loads once the form is loaded, and only
        ' when the row has a popup key and the user has not ticked "don't show".
        If Not blnBuildingRecords And bFormLoaded Then
            strPopupKey = theDefinitionRow("PopupKey").ToString
            If strPopupKey.Length > 0 And Not dlgInfoPopup.chkDontShow.Checked Then
                dlgInfoPopup.txtPopupKey.Text = strPopupKey
                dlgInfoPopup.Show()
            Else
                dlgInfoPopup.Hide()
                dlgInfoPopup.txtPopupKey.Text = ""
            End If
        End If


        lblOptionsPrompt.Text = theDefinitionRow("Description").ToString
        TableName = theDefinitionRow("TableName").ToString
        modGlobal.Screen = TableName
        ' Set the screen name to whatever the current table is called
        Codestring = GetCurrentCodeString(currentDefinitionRow)
        ' Make sure that the codestring is complete for the current table


        ' First, check if this is a future use record
        If InStr(TableName, "FutureUse") = 0 Then

            sqlString = BuildSQLDefinitionQuery(Codestring, TableName, UnitType, "")

            ' Try/Finally disposes the connection even when the query or reading throws.
            Dim dbConn As New OleDbConnection(My.Settings.Unit_ConfiguratorConnectionString)
            Try
                Dim SqlCmd As New OleDbCommand(sqlString, dbConn)

                Dim drRecords As OleDbDataReader
                dbConn.Open()
                drRecords = SqlCmd.ExecuteReader()

                If drRecords.HasRows Then

                    bHasWeight = False
                    bHasQS = False
                    ' The column scan lets Weight and NotQSQual be read only when the query
                    ' actually returns those columns.
                    For i As Int64 = 0 To drRecords.FieldCount - 1
                        If drRecords.GetName(i) = "Weight" Then
                            bHasWeight = True
                        End If
                        If drRecords.GetName(i) = "NotQSQual" Then
                            bHasQS = True
                        End If
                    Next
                    Do While drRecords.Read

                        Dim lvItem As New UltraListViewItem
                        Dim strWeight As String = CStr(0)
                        If bHasWeight Then
                            ' A null weight is stored as "0".
                            If Convert.IsDBNull(drRecords.Item("Weight")) Then
                                strWeight = CStr(0)

                            Else
                                strWeight = CStr(Convert.ToInt32(drRecords.Item("Weight")))
                            End If
                        End If

                        Dim strQSEx As String = ""
                        If bHasQS Then strQSEx = GetDBFieldStr(drRecords, "NotQSQual")

                        strOptionCode = CStr(drRecords.Item("OptionCode"))

                        'check option field to make sure it has not been previously selected - if it has, do not add it to the listview
                        If LstOptionNeverSelected(modGlobal.Screen, strOptionCode) Then
                            strMule = CStr(strOptionCode & ": " & drRecords.Item("Description"))
                            If gbShowPricing Then
                                Dim dMLP As Double = GetDBFieldDbl(drRecords, "MLP")
                                strMule &= ", List Price: " & Format(dMLP, "$####0.00")
                                If strQSEx.Length > 0 Then strMule &= ", (QuickShip Exclusions: " & GetQuickShipString(strQSEx) & ")"
                            End If
                            lvItem.Value = strMule
                            ' The tag packs list price, weight and QuickShip exclusions as
                            ' colon-separated text, e.g. "125.5:40:" when there are no exclusions.
                            lvItem.Tag = GetDBFieldDbl(drRecords, "MLP") & ":" & strWeight & ":" & strQSEx
                            lstOptions.Items.Add(lvItem)
                        End If
                    Loop
                Else

                    ' Reached only when the query returned no rows; the list was emptied at the
                    ' start, so the count is 0 here.
                    If lstOptions.Items.Count = 0 Then
                        If Not blnBuildingRecords And bFormLoaded Then
                            If MyMsgBox("Error - No Options available for this combination. More Information?", MsgBoxStyle.YesNo, "Configuration Error") = MsgBoxResult.Yes Then
                                MyMsgBox("This is what we are looking for:" & vbLf & sqlString, MsgBoxStyle.Information, "Configuration Error")
                            End If
                        End If
                    End If
                End If

                drRecords.Close()
                dbConn.Close()
            Finally
                If dbConn IsNot Nothing Then
                    DirectCast(dbConn, IDisposable).Dispose()
                End If
            End Try
            ' A belt-drive motor step with no options means no motor matched the required
            ' horsepower and voltage/phase, so the user is told to reconfigure.
            If TableName = "Motor" And DriveType = "Belt" Then
                If lstOptions.Items.Count = 0 Then
                    If Not blnBuildingRecords And bFormLoaded Then
                        response = MyMsgBox("A motor with the required Minimum Horsepower (" & BHP & " HP) and Voltage/Phase is not available. Please reconfigure the unit with either a different Voltage/Phase or CFM/TSP combination.", MsgBoxStyle.OkOnly, "Motor Error")
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the first definition row whose TableName matches, or Nothing when none does; on a
    ''' match it also sets currentDefinitionRow to that row's index.
    ''' </summary>
    Private Function FindTheDefinitionRow(ByVal tableName As String) As DataRow
        ' Returns the row in the table for the given table name
        Dim i As Integer

        FindTheDefinitionRow = Nothing
        For i = 0 To totalDefinitionRows - 1
            If theDefinitionRows.Item(i)("TableName").ToString = tableName Then
                currentDefinitionRow = i
                FindTheDefinitionRow = theDefinitionRows.Item(i)
                Exit For
            End If
        Next
    End Function

#End Region

End Class

' Builds and drives the unit configurator dialog, which turns a series of list picks into stored
' line item detail records and a codestring. On load the form restores or resets the job line
' item, fills the unit type list, rebuilds the configuration and performance controls, then
' recalculates. The first pick in Select_Option fixes UnitType, and LoadUnitTypeDefinitions then
' writes one detail record per definition row. Each later pick fills the record at
' currentDefinitionRow and moves to the next row. currentDefinitionRow, totalDefinitionRows,
' theDefinitionRows, UnitType and TableName are form state shared across these steps.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb


Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    'Menu Variables

    'flag borrowed from VB6 version to prevent cycling through unit type definitions after each selection 
    'when loading optioncodes during grdSelections.UpdateData()


    Private Sub frmConfigurator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        bFirstPaint = True

        Try

            ' The form becomes an MDI child of frmMain and is first placed at frmMain's width and
            ' height; the saved position and size read at the end of load overwrite this.
            MdiParent = My.Forms.frmMain
            Me.Left = My.Forms.frmMain.Width

            Me.Top = My.Forms.frmMain.Height
            Me.Refresh()

            ' DoEvents lets the refreshed window paint before the long setup below runs.
            My.Application.DoEvents()

            'If screen metrics for the end user are not 96 DPI then disable SplitterFixed.
            Using myGraphics As System.Drawing.Graphics = Me.CreateGraphics
                If CInt(myGraphics.DpiX) <> 96 Then SplitContainer2.IsSplitterFixed = False
            End Using


            bOKtoCalculate = False
            bCancelChanges = True
            bDirtyFlag = False
            ' The label is shown only when bit 256 of giProductMask is set; the And result is
            ' nonzero only in that case, which converts to True.
            lblUnlockInstructions.Visible = (giProductMask And 256)

            Cursor.Current = Cursors.WaitCursor

            Try
                ' The current job row is written to tmp.tmp in binary mode when it has a model
                ' code. Otherwise any leftover tmp.tmp is deleted. File errors are swallowed so
                ' the load continues.
                Dim strControlFile As String = "tmp.tmp"
                Dim myLineItem As UltraGridRow
                Dim iFileNo As Short
                myLineItem = dlgJob.goRowJobLineItem
                If myLineItem.Cells("ModelCode").Text.Length = 0 Then
                    If Dir(strControlFile) <> "" Then
                        Kill(strControlFile)
                    End If
                Else
                    iFileNo = FreeFile()
                    FileOpen(iFileNo, strControlFile, OpenMode.Binary, OpenAccess.Write)
                    WriteLineItemToFile(iFileNo, myLineItem)
                    FileClose(iFileNo)


                End If
            Catch ex As Exception

            End Try

            ' UnitType is cleared so that the first pick in Select_Option is handled as the unit
            ' type choice.
            UnitType = ""
            dblMultiplier = gTheJob.Multiplier

            txtMultiplier.Text = CStr(dblMultiplier)
            SetPricingControls()


            oSelectedLineItem.DatabasePath = gsDBDataFileDir


            'Initialize the form
            cmdContinue.Visible = True
            txtQty.Text = "1"
            txtComments.Text = ""
            txtTag.Text = ""
            TableName = "UnitTypes"


            ApplyJobDefaults()

            ' GetLineItemRecord must receive a string, not Nothing.
            If gstrCodestring Is Nothing Then
                gstrCodestring = ""
            End If

            ' The record is reloaded only when the requested line item differs from the one this
            ' form last loaded, which is stored below. The tag, quantity and comments come from
            ' the fields that GetLineItemRecord fills.
            If Not localLineItemID = gLineItemID Then
                If GetLineItemRecord(gLineItemID, gstrCodestring) Then
                    bNoRecords = False
                Else

                    bNoRecords = True

                End If

                txtTag.Text = strTag
                txtQty.Text = CStr(intQuantity)
                txtComments.Text = strComments


            End If

            ' A new line item (ID 0), or one whose long codestring has at most two characters, is
            ' reset and saved again with its sort order equal to its line item ID.
            If gLineItemID = 0 Or strLongCodestring.Length <= 2 Then

                oSelectedLineItem.ResetJobLineItem()
                gSortOrderID = gLineItemID
                SetLineItemRecord(gLineItemID, gSortOrderID, strTag, " ", intQuantity, dblMLP, dblItemlist, dblMultiplier, dlbNet, strQSExclusions, dblComm, strComments, strLongCodestring, dblUnitSize, strCoil1, strCoil2, strLineItemParameters, strCoil1Parameters, strCoil2Parameters)
            End If
            ' The codestring is cleared after use so a later load does not reuse it.
            gstrCodestring = ""
            RefreshSelectionsGrid()

            localLineItemID = gLineItemID
            localSortOrderID = gSortOrderID

            MLP = 0

            Codestring = ""

            DriveType = ""

            txtCodestring.Visible = False
            lblMLP.Visible = False


            OptionsLoadUnitTypes()

            InitializeConfigurationFromLineItem(bNoRecords)


            ' The steam, SCT/SAT and electric kW boxes are stacked at the same positions as the
            ' water coil boxes, so whichever set is visible takes the same place.
            txtCoolSCT.Top = txtCoolEWT.Top
            txtCoolSCT.Left = txtCoolEWT.Left
            txtCoolSAT.Top = txtCoolGPM.Top
            txtCoolSAT.Left = txtCoolGPM.Left
            txtSteamPressure.Top = txtHeatGPM.Top
            txtSteamPressure.Left = txtHeatGPM.Left
            txtSteamCond.Top = txtHeatWPD.Top
            txtSteamCond.Left = txtHeatWPD.Left


            txtElectricKW.Top = txtHeatEWT.Top
            txtElectricKW.Left = txtHeatEWT.Left


            ' The flag is raised only while FillCombos and SetPerformanceFromLineItem run. This
            ' marks those values as loaded from the record rather than entered by the user.
            bSettingCombosFromRecordSet = True
            FillCombos()
            SetPerformanceFromLineItem()
            bSettingCombosFromRecordSet = False


            ' Tab index 1 is shown when gbShowPerformance is set, otherwise tab index 0.
            If gbShowPerformance Then
                tabConfPerf.SelectedTab = tabConfPerf.Tabs(1)
            Else
                tabConfPerf.SelectedTab = tabConfPerf.Tabs(0)
            End If


            RefreshSelectionsGrid()
            UpdateControls()

            With oSelectedLineItem.Coil1 ' Coil1 could vary between the original FinalUnit and the fake one SH just for find any capacity.
                ' Coil1's SCT, EWB and EDB are multiplied into one value, captured after the line
                ' item is loaded and before the first reCalc.
                dblDXBaseXPInputs = .SCT * .EWB * .EDB
            End With
            ' bFormLoaded is set before reCalc so the calculation runs against a fully initialized
            ' form.
            bFormLoaded = True
            reCalc()
            bAddByModelCode = False

        Catch exc As Exception
            ' Any failure above shows one generic message and skips the remaining setup steps; the
            ' window placement below still runs because it sits outside the Try.
            MyMsgBox("There was an Error Opening frmConfigurator_Load:", MsgBoxStyle.OkOnly, Nothing)
            Cursor.Current = Cursors.Default
        End Try


        ' The saved position and size are read from the application's settings, defaulting to 0
        ' for the position and to the current size.
        Me.Left = CShort(GetSetting(My.Application.Info.Title, "Settings", "ConfigLeft", 0))
        Me.Top = CShort(GetSetting(My.Application.Info.Title, "Settings", "ConfigTop", 0))
        Me.Width = CShort(GetSetting(My.Application.Info.Title, "Settings", "ConfigWidth", Me.Width))
        Me.Height = CShort(GetSetting(My.Application.Info.Title, "Settings", "ConfigHeight", Me.Height))

        SetSelectionsActiveRow(1)

        ' The dirty flag is cleared last so changes made while loading do not count as user edits.
        bDirtyFlag = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub dlgConfigurator_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Only the pricing controls are reapplied; the selections and performance controls are left
    ''' unchanged.
    ''' </summary>
    Public Sub RefreshConfigurator()
        SetPricingControls()
    End Sub

    ''' <summary>
    ''' The list is rebuilt from the UnitTypes table. Each entry reads "UnitType (DriveType,
    ''' Generation: N)". A row is added only when ProductCategory shares a bit with both
    ''' giProductMask and gDBProductMask. For example, category 3 with masks 1 and 7 gives 1, so it
    ''' is shown; with giProductMask 4 it gives 0 and is hidden. The item key is the table row
    ''' index, not the list position.
    ''' </summary>
    Private Sub OptionsLoadUnitTypes()
        Dim counter As Integer
        Dim taUnitTypes As New Unit_ConfiguratorDataSetTableAdapters.UnitTypesTableAdapter

        On Error GoTo ErrHandler
        ' Items are removed from the front one at a time until the list is empty.
        Do While lstOptions.Items.Count <> 0
            lstOptions.Items.RemoveAt(0)
        Loop

        Dim theRowCount As Integer = taUnitTypes.GetData().Count()
        Dim theRows As DataRowCollection = taUnitTypes.GetData.Rows
        Dim theRow As DataRow

        For counter = 0 To theRowCount - 1
            theRow = theRows(counter)
            theString = theRow("UnitType") & " (" & theRow("DriveType") & ", Generation: " & theRow("CurrentGeneration") & ")"

            If (CInt(theRow("ProductCategory")) And giProductMask And gDBProductMask) > 0 Then

                lstOptions.Items.Add(counter, theString)
            End If

        Next

        lblOptionsPrompt.Text = "Please select the unit to be configured " & _
        "from the list below and then press the ""Continue"" button."


        Exit Sub
' On error, a generic message is shown first and then the error details.
ErrHandler:
        MyMsgBox("There was an Error in OptionsLoadUnitTypes():", MsgBoxStyle.OkOnly, Nothing)
        MyMsgBox(Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError, MsgBoxStyle.OkOnly, Nothing)
    End Sub


    ''' <summary>
    ''' Chooses the unit type's definition rows and stores them in theDefinitionRows and
    ''' totalDefinitionRows. It writes a detail record per definition when a unit type was just
    ''' picked. It then pads or extends the details so they match the grid, and refreshes the grid.
    ''' </summary>
    Private Sub LoadUnitTypeDefinitions()
        Try
            Dim iRowCounter As Long
            Dim strOptionCode As String
            Dim bUnitTypeLoaded_Renamed As Boolean

            bUnitTypeLoaded_Renamed = True

            Dim myRow As DataRow
            Dim tempTableName As String

            ' When UnitType is empty, it is recovered from the first grid row with a negative
            ' OrderDetailID, the unit type row written at -1. In that case the existing detail
            ' records are kept and not rewritten.
            If UnitType = "" Then
                For iRowCounter = 0 To grdSelections.Rows.Count - 1
                    If grdSelections.Rows(iRowCounter).Cells("OrderDetailID").Value < 0 Then
                        strOptionCode = grdSelections.Rows(iRowCounter).Cells("OptionCode").Text
                        UnitType = ParseCS(strOptionCode, "UNITTYPE")
                        bUnitTypeLoaded_Renamed = False
                        Exit For
                    End If
                Next iRowCounter
            End If

            ' "HB" is used when the unit type has no definition rows.
            If taDefinitions.GetDataByUnitType(UnitType).Count < 1 Then
                UnitType = "HB"
            End If
            theDefinitionRows = taDefinitions.GetDataByUnitType(UnitType).Rows
            maxDefinitionRows = theDefinitionRows.Count
            totalDefinitionRows = maxDefinitionRows


            ' A header is written at -1, then one detail per definition at its index. FutureUse
            ' table names get the Bit value appended so each is distinct, for example Bit 3 gives
            ' "FutureUse3".
            If bUnitTypeLoaded_Renamed Then
                IsLoadingUnitTypeDefinitions = True
                SetDetailsRecord(gLineItemID, -1, "UnitTypes", " Unit Type", "", "I")
                For iRowCounter = 0 To totalDefinitionRows - 1
                    myRow = theDefinitionRows(iRowCounter)
                    tempTableName = myRow("TableName").ToString
                    If tempTableName = "FutureUse" Then tempTableName &= myRow("Bit").ToString
                    SetDetailsRecord(gLineItemID, iRowCounter, tempTableName, myRow("Description").ToString, myRow("PopupKey").ToString, myRow("PerfFlag").ToString)
                Next
                IsLoadingUnitTypeDefinitions = False
            End If


            ' When the grid has more rows than definitions, the loop relies on each
            ' DuplicateDefinitionRow call bringing totalDefinitionRows closer to the grid row
            ' count.
            If totalDefinitionRows < grdSelections.Rows.Count Then
                Do While totalDefinitionRows < grdSelections.Rows.Count
                    DuplicateDefinitionRow(-99)
                Loop
            ElseIf totalDefinitionRows = grdSelections.Rows.Count Then
                IsLoadingUnitTypeDefinitions = True
                SetDetailsRecord(gLineItemID, grdSelections.Rows.Count - 1, "Accessories", "Accessories", "", "")
                IsLoadingUnitTypeDefinitions = False
            End If
            RefreshSelectionsGrid()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Applies SelectedText from lstOptions to the detail record at currentDefinitionRow and
    ''' returns the option code. It returns "" when nothing is selected or an error occurs. Passing
    ''' "SKIP" behaves like an empty selection but leaves the active grid row where it is.
    ''' </summary>
    Private Function Select_Option(Optional ByVal strSelection As String = "") As String
        Dim strOptionCode As String
        Dim DoSelect_Option As Boolean = True

        DoSelect_Option = True
        If strSelection = "SKIP" Then
            DoSelect_Option = False
            strSelection = ""
        End If

        ' Price, weight and exclusions are reset on each call, so a selection without pricing
        ' stores zeros.
        strOptionCode = ""
        dblMLP = 0
        dblWeight = 0
        strQSExclusions = ""

        Select_Option = strOptionCode

        Try

            'No option selected. Exit.
            If strSelection = "" AndAlso (lstOptions.CheckedItems.Count <= 0 Or Len(SelectedText) = 0) Then


                'The CheckItems change via a 'chain reaction' that I can't seem to control via the checkbox... So WF there is not an acceptable way to programatically set a checked in version.  
                Dim tmpRow As DataRow
                ' When nothing is chosen on an Accessories screen, the current accessory detail is
                ' blanked and its Screen renamed; on any other screen the user is only prompted.
                If TableName = "Accessories" Then
                    tmpRow = theDefinitionRows(currentDefinitionRow)

                    Dim tempScreen As String
                    ' The new Screen name depends on the PerfFlag of the next grid row: "I" gives
                    ' "Accessories", anything else gives "AccessoriesFutureUse" plus the row
                    ' index, for example "AccessoriesFutureUse12".
                    If grdSelections.Rows(currentDefinitionRow + 1).Cells("PerfFlag").Text = "I" Then
                        tempScreen = "Accessories"
                    Else
                        tempScreen = "AccessoriesFutureUse" & currentDefinitionRow.ToString
                    End If


                    Using conn As New OleDbConnection(My.Settings.Unit_Configurator_SelectionsConnectionString)

                        ' OleDb binds ? parameters by position, so the AddWithValue calls must
                        ' stay in the order Screen, LineItemID, OrderDetailID; the parameter names
                        ' are ignored.
                        Dim sqlString As String = String.Format("Update [LineItemDetails] set [MLP] = 0, [OptionCode] = """", [Description] = """", [PerfFlag] = """", [Weight] = 0, [Screen]=? WHERE LineItemID = ?  AND OrderDetailID = ?  AND Screen = ""Accessories""")
                        Dim cmd As OleDbCommand = New OleDbCommand(sqlString, conn)
                        cmd.Parameters.AddWithValue("@Screen", tempScreen)
                        cmd.Parameters.AddWithValue("@LineItemID", CInt(gLineItemID))
                        cmd.Parameters.AddWithValue("@OrderDetailID", currentDefinitionRow)
                        conn.Open()
                        Dim aNumber As Integer = cmd.ExecuteNonQuery()
                        conn.Close()
                        ' The affected row count is subtracted, so clearing one record steps back
                        ' one row and clearing none leaves the row unchanged.
                        currentDefinitionRow -= aNumber
                    End Using
                    ' The in-memory definition row is renamed to match the updated record.
                    tmpRow("TableName") = tempScreen

                    RefreshSelectionsGrid()
                    SetSelectionsActiveRow(currentDefinitionRow)
                Else
                    response = MyMsgBox("Please Select an Item from the List Before Pressing ""Continue.""", MsgBoxStyle.OkOnly, "Error")

                End If
                Exit Function
            End If

            bDirtyFlag = True

            ' The first pick sets the unit type, starts the codestring with it and looks up the
            ' drive type.
            If UnitType = "" Then
                UnitType = ParseCS(SelectedText, "UNITTYPE")
                Codestring = UnitType
                strOptionCode = Codestring

                DriveType = GetDriveTypePerfTrack(UnitType, "")

            Else

                ' For later picks, the option code is the text before the first colon for
                ' Accessories or options wider than 2, for example "ABC: text" gives "ABC".
                ' Otherwise it is the first two characters.
                Codestring = GetCurrentCodeString(-1)

                If TableName = "Accessories" Or GetTheOptionWidth(currentDefinitionRow) > 2 Then
                    strOptionCode = Trim(Strings.Left(SelectedText, InStr(SelectedText, ":") - 1))
                Else
                    strOptionCode = Trim(Strings.Left(SelectedText, 2))
                End If

            End If

            If Strings.Right(Codestring, 1) = ":" Then
                Codestring = Strings.Left(Codestring, Len(Codestring) - 1)
            End If

            If Strings.Right(strOptionCode, 1) = ":" Then
                strOptionCode = Strings.Left(strOptionCode, Len(strOptionCode) - 1)
            End If

            ' Right after the unit type is picked, the second-to-last character of the selected
            ' text is appended unless the type starts with "X". For a list entry "HB (Belt,
            ' Generation: 2)" this gives "HB2".
            If Codestring = UnitType Then
                'Add another character to the codestring.  Grab the last position from the selection text string.
                If Strings.Left(Codestring, 1) = "X" Then
                Else
                    Codestring = Codestring & Mid(SelectedText, Len(SelectedText) - 1, 1)
                    strOptionCode = Codestring
                End If
            Else

                ' SelectedTextPrice holds colon-separated price, weight and exclusions, so
                ' "125:40:X1" gives MLP 125, weight 40 and exclusions "X1". Val yields 0 for
                ' non-numeric parts.
                dblMLP = Val(GetStrPart(SelectedTextPrice, 1, ":"))
                dblWeight = Val(GetStrPart(SelectedTextPrice, 2, ":"))
                strQSExclusions = GetStrPart(SelectedTextPrice, 3, ":")

            End If

            ' Picking a unit type deletes the old details and reloads the definitions.
            ' currentDefinitionRow is set to -1 so the record below is written at -1 and the
            ' increment lands on row 0.
            If TableName = "UnitTypes" Then
                Cursor.Current = Cursors.WaitCursor
                DeleteLineItemRecords(gLineItemID, False)
                LoadUnitTypeDefinitions()
                currentDefinitionRow = -1
                Cursor.Current = Cursors.Default
            End If

            'If we're reconfiguring w/o a heating coil
            If TableName = "Coil2" Then
                oSelectedLineItem.Coil2.KW = 0

            End If

            ' For ND belt-drive units, a motor whose text contains "ECM-VE" makes the drive Direct
            ' and any other motor makes it Belt. InStr returns a nonzero position when the text is
            ' found.
            If TableName = "Motor" Then
                If GetDriveTypePerfTrack(UnitType, "") = "Belt" Then
                    If UnitType = "ND" Then
                        If InStr(SelectedText.ToUpper, "ECM-VE") Then
                            oSelectedLineItem.DriveType = "Direct"
                        Else
                            oSelectedLineItem.DriveType = "Belt"
                        End If
                        DriveType = oSelectedLineItem.DriveType
                    End If
                End If

            End If
            ' For an SH basic unit, the face area is read from the text and rounded up, and it
            ' sets CFM and Coil2 GPM only while Coil2.CFM is still 0. For example, 4.3 becomes 5,
            ' giving CFM 1000 and GPM 15.
            If TableName = "BasicUnit" And UnitType = "SH" Then
                Dim strSearchText As String = "Face Area "
                Dim sFaceArea As String

                sFaceArea = ModCommonTasks.GetValueFromString(SelectedText, strSearchText)

                If oSelectedLineItem.Coil2.CFM = 0 And sFaceArea <> "" Then
                    Dim dblFaceArea As Double = Val(sFaceArea)

                    dblFaceArea = System.Math.Ceiling(dblFaceArea)
                    oSelectedLineItem.CFM = dblFaceArea * 200
                    oSelectedLineItem.Coil2.GPM = dblFaceArea * 3

                End If

            End If


            ' The next row's existing option code is captured before the write so a change can be
            ' detected; it is "" when no such grid row exists.
            Dim strNextOptionCode As String
            Try
                strNextOptionCode = grdSelections.Rows(currentDefinitionRow + 1).Cells("OptionCode").Text
            Catch ex As Exception
                strNextOptionCode = ""
            End Try

            SetDetailsRecord(gLineItemID, currentDefinitionRow, strOptionCode, SelectedText, dblMLP, dblWeight, strQSExclusions, Screen)

            ' Past the last definition, or for "ACC", the row is held at the last definition. Any
            ' other accessory pick appends a new Accessories detail at the new index, reusing the
            ' previous definition's description and popup key.
            currentDefinitionRow += 1
            If currentDefinitionRow >= totalDefinitionRows Or TableName = "Accessories" Then
                If TableName <> "Accessories" Then
                    currentDefinitionRow = totalDefinitionRows - 1

                ElseIf strOptionCode.ToUpper = "ACC" Then
                    currentDefinitionRow = totalDefinitionRows - 1

                Else
                    Dim tmpRow As DataRow
                    tmpRow = theDefinitionRows(currentDefinitionRow - 1)
                    SetDetailsRecord(gLineItemID, currentDefinitionRow, "Accessories", tmpRow("Description").ToString, tmpRow("PopupKey").ToString, "")

                End If

            End If

            Select_Option = strOptionCode

            ' For user picks, when the next row held a different non-empty code, every
            ' non-accessory detail from the new row onward is blanked because later choices may no
            ' longer fit. Performance results are cleared when CheckCompletedPerfFlag returns
            ' False.
            If strSelection = "" Then
                If UnitType <> "" Then
                    If currentDefinitionRow <> totalDefinitionRows - 1 Then
                        If strOptionCode <> strNextOptionCode And strNextOptionCode <> "" Then


                            Using cn As New OleDbConnection(My.Settings.Unit_Configurator_SelectionsConnectionString)
                                Dim cmd As OleDbCommand = New OleDbCommand("Update [LineItemDetails] set [OptionCode]="""", [Description]="""" " & "WHERE LineItemID = ?  AND OrderDetailID >= ?  AND Screen <> ""Accessories""", cn)
                                cmd.Parameters.AddWithValue("@LineItemID", CInt(gLineItemID))
                                cmd.Parameters.AddWithValue("@OrderDetailID", currentDefinitionRow)
                                cn.Open()
                                cmd.ExecuteNonQuery()
                                cn.Close()
                            End Using

                            RefreshSelectionsGrid()
                            If CheckCompletedPerfFlag() = False Then
                                ClearPerformanceResults(Nothing)
                            End If

                        End If
                    Else

                        RefreshSelectionsGrid()

                    End If
                Else
                    RefreshSelectionsGrid()

                End If
            End If

            If DoSelect_Option Then
                SetSelectionsActiveRow(currentDefinitionRow + 1)
            End If
            UpdateControls()

            Exit Function
        Catch exc As Exception

            ' On error the message includes Err.Description, and the function returns "" or the
            ' code already assigned.
            MyMsgBox("There was an Error - Select_Options():" & Err.Description, MsgBoxStyle.OkOnly, Nothing)

            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Both fluid combos are cleared first so repeated calls do not duplicate items, then get the
    ''' same three fluids with Water (index 0) selected.
    ''' </summary>
    Private Sub FillCombos()

        cmbCoolFluidType.Items.Clear()

        cmbCoolFluidType.Items.Add("Water")
        cmbCoolFluidType.Items.Add("Ethylene")
        cmbCoolFluidType.Items.Add("Propylene")
        cmbCoolFluidType.SelectedIndex = 0

        cmbHeatFluidType.Items.Clear()
        cmbHeatFluidType.Items.Add("Water")
        cmbHeatFluidType.Items.Add("Ethylene")
        cmbHeatFluidType.Items.Add("Propylene")
        cmbHeatFluidType.SelectedIndex = 0

    End Sub

End Class

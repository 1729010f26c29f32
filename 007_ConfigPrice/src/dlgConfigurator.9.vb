' Keeps a unit's configuration and its stored line item in step. Line item fields move between the
' LineItems table and form-level variables such as strCodestring and strLongCodestring, through a
' new table adapter on each call. InitializeConfigurationFromLineItem starts from strCodestring,
' which GetLineItemRecord sets. With no stored selections it decodes the model code string piece
' by piece through BuildCodestringRecords, and SetLineItemData then copies form values onto the
' selected line item and sizes CFM and GPM from its coils. The option list handlers store the
' chosen option in shared variables (Screen, SelectedText, SelectedTextPrice), which are set
' before Select_Option is called, and SetConfiguratorOFields later fits performance-driven code
' positions to the line item's CFM, pressure and horsepower.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class dlgConfigurator
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Appends a copy of one definition row to theDefinitionRows and refreshes totalDefinitionRows.
  ''' idefRow counts from 1, so the default of -99 selects the last row: with 12 rows it copies item
  ''' 11. NewRow gives the copy the same columns as the source table, and the listed fields are
  ''' copied one by one.
  ''' </summary>
  Private Function DuplicateDefinitionRow(Optional ByVal idefRow As Integer = -99) As Boolean

    Dim drThisDef As DataRow
    Dim drNewDef As DataRow

    If idefRow = -99 Then
      idefRow = theDefinitionRows.Count
    End If

    ' The 1-based position is turned into a 0-based index here, so idefRow 0 or a value above
    ' Count throws.
    drThisDef = theDefinitionRows.Item(idefRow - 1)
    drNewDef = drThisDef.Table.NewRow()

    drNewDef.Item("Bit") = drThisDef.Item("Bit")
    drNewDef.Item("Description") = drThisDef.Item("Description")
    drNewDef.Item("TableName") = drThisDef.Item("TableName")
    drNewDef.Item("Width") = drThisDef.Item("Width")
    drNewDef.Item("PerfFlag") = drThisDef.Item("PerfFlag")
    drNewDef.Item("PopUpKey") = drThisDef.Item("PopUpKey")
    drNewDef.Item("UnitType") = drThisDef.Item("UnitType")
    drNewDef.Item("Bit1") = drThisDef.Item("Bit1")
    drNewDef.Item("Bit2") = drThisDef.Item("Bit2")
    drNewDef.Item("Bit3") = drThisDef.Item("Bit3")
    drNewDef.Item("Bit4") = drThisDef.Item("Bit4")
    drNewDef.Item("Bit5") = drThisDef.Item("Bit5")

    theDefinitionRows.Add(drNewDef)
    totalDefinitionRows = theDefinitionRows.Count

  End Function

  ''' <summary>
  ''' Deletes every detail record for the line item and returns the count reported by the delete
  ''' query, then reloads the selections grid so it does not still show the deleted rows.
  ''' </summary>
  Public Function ClearLineItemDetailRecords(ByVal theLineItemID As Long) As Long

    ClearLineItemDetailRecords = 0
    ClearLineItemDetailRecords = Me.LineItemDetailsTableAdapter.DeleteQuerybyLineItemID(theLineItemID)

    Me.RefreshSelectionsGrid()

  End Function

  ''' <summary>
  ''' Inserts the line item when no row has LineItemID, or overwrites the existing row otherwise.
  ''' Returns the row count reported by Insert or Update, or 0 when any step throws, because the
  ''' exception is caught and dropped.
  ''' </summary>
  Public Function SetLineItemRecord(ByVal LineItemID As Integer, _
                                    ByVal SortOrderID As Integer, _
                                    ByVal strTag As String, _
                                    ByVal strCodestring As String, _
                                    ByVal intQuantity As Integer, _
                                    ByVal dblMLP As Double, _
                                    ByVal dblItemlist As Double, _
                                    ByVal dblMultiplier As Double, _
                                    ByVal dlbNet As Double, _
                                    ByVal strQSExcl As String, _
                                    ByVal dblComm As Double, _
                                    ByVal strComments As String, _
                                    ByVal strUnit As String, _
                                    ByVal dblUnitSize As Double, _
                                    ByVal strCoil1 As String, _
                                    ByVal strCoil2 As String, _
                                    ByVal strLineItemParameters As String, _
                                    ByVal strCoil1Parameters As String, _
                                    ByVal strCoil2Parameters As String) As Integer

    Dim Unit_Configurator_SelectionsTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Dim Unit_Configurator_SelectionsDataTable1 As ConfigPrice.Unit_Configurator_SelectionsDataSet.LineItemsDataTable

    Unit_Configurator_SelectionsTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter

    SetLineItemRecord = 0
    Try
      ' A new row is inserted with the next sort order, after every row so far; the caller's value
      ' is used only when updating.
      If Unit_Configurator_SelectionsTableAdapter1.GetDataByLineItem(LineItemID).Count() = 0 Then
        ' With a highest ID of 41, the new row gets sort order 42.
        SortOrderID = Unit_Configurator_SelectionsTableAdapter1.GetMaxLineItemId() + 1
        SetLineItemRecord = Unit_Configurator_SelectionsTableAdapter1.Insert(strTag, _
                                        strCodestring, _
                                        CDbl(intQuantity), _
                                        dblItemlist, _
                                        dblMultiplier, _
                                        dlbNet, _
                                        strQSExcl, _
                                        dblComm, _
                                        strComments, _
                                        strUnit, _
                                        dblUnitSize, _
                                        strCoil1, _
                                        strCoil2, _
                                        strLineItemParameters, _
                                        strCoil1Parameters, _
                                        strCoil2Parameters, _
                                        SortOrderID)

        ' The highest ID after the insert is taken as the new row's ID, and the global sort order
        ' is set to that same number.
        gLineItemID = Unit_Configurator_SelectionsTableAdapter1.GetMaxLineItemId()
        gSortOrderID = gLineItemID
        Unit_Configurator_SelectionsTableAdapter1.Update(Me.Unit_Configurator_SelectionsDataSet)

      Else
        Unit_Configurator_SelectionsDataTable1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet.LineItemsDataTable

        Unit_Configurator_SelectionsTableAdapter1.FillByLineItem(Unit_Configurator_SelectionsDataTable1, LineItemID)
        ' Only the first row that FillByLineItem returns is edited.
        With Unit_Configurator_SelectionsDataTable1.Rows(0)
          .Item("SortOrderID") = SortOrderID
          .Item("Tag") = strTag
          .Item("ModelCode") = strCodestring

          .Item("Quantity") = intQuantity
          .Item("ItemList") = dblItemlist
          .Item("Multiplier") = dblMultiplier
          .Item("ItemNet") = dlbNet
          .Item("QSExclusions") = strQSExcl
          .Item("Commission") = dblComm
          .Item("Comments") = strComments
          .Item("UnitType") = strUnit
          .Item("UnitSize") = dblUnitSize
          .Item("Coil1") = strCoil1
          .Item("Coil2") = strCoil2
          .Item("LineItemParameters") = strLineItemParameters
          .Item("Coil1Parameters") = strCoil1Parameters
          .Item("Coil2Parameters") = strCoil2Parameters

          SetLineItemRecord = Unit_Configurator_SelectionsTableAdapter1.Update(.Table.Rows(0))
          Unit_Configurator_SelectionsTableAdapter1.Update(Unit_Configurator_SelectionsDataTable1)

        End With
      End If
    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Loads the stored line item into the form-level fields and returns True when exactly one row
  ''' matches LineItemID. No match, or more than one, fills in defaults for a new item instead:
  ''' quantity 1, the job's multiplier, and strDefCodestring as the code string. Errors are
  ''' swallowed, so the function can return False with only some fields assigned.
  ''' </summary>
  Private Function GetLineItemRecord(ByVal LineItemID As Integer, _
                                    Optional ByVal strDefCodestring As String = "") As Boolean

    Dim Unit_Configurator_SelectionsTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
    Dim Unit_Configurator_SelectionsDataTable1 As ConfigPrice.Unit_Configurator_SelectionsDataSet.LineItemsDataTable
    Dim Unit_Configurator_SelectionsRow As DataRow


    Unit_Configurator_SelectionsTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter

    Try
      If Unit_Configurator_SelectionsTableAdapter1.GetDataByLineItem(LineItemID).Count() = 1 Then
        Unit_Configurator_SelectionsDataTable1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet.LineItemsDataTable
        Unit_Configurator_SelectionsTableAdapter1.FillByLineItem(Unit_Configurator_SelectionsDataTable1, LineItemID)
        Unit_Configurator_SelectionsRow = Unit_Configurator_SelectionsDataTable1.Rows(0)
        strTag = Unit_Configurator_SelectionsRow("Tag")
        strCodestring = Unit_Configurator_SelectionsRow("ModelCode")

        intQuantity = Unit_Configurator_SelectionsRow("Quantity")
        dblItemlist = Unit_Configurator_SelectionsRow("ItemList")
        dblMultiplier = Unit_Configurator_SelectionsRow("Multiplier")
        dlbNet = Unit_Configurator_SelectionsRow("ItemNet")
        strQSExclusions = Unit_Configurator_SelectionsRow("QSExclusions")
        dblComm = Unit_Configurator_SelectionsRow("Commission")
        strComments = Unit_Configurator_SelectionsRow("Comments")
        ' The UnitType column is loaded into strLongCodestring, the colon-separated string that
        ' SetLineItemData later splits.
        strLongCodestring = Unit_Configurator_SelectionsRow("UnitType")
        dblUnitSize = Unit_Configurator_SelectionsRow("UnitSize")
        strCoil1 = Unit_Configurator_SelectionsRow("Coil1")
        strCoil2 = Unit_Configurator_SelectionsRow("Coil2")
        strLineItemParameters = Unit_Configurator_SelectionsRow("LineItemParameters")
        strCoil1Parameters = Unit_Configurator_SelectionsRow("Coil1Parameters")
        strCoil2Parameters = Unit_Configurator_SelectionsRow("Coil2Parameters")

        GetLineItemRecord = True
      Else
        strTag = ""
        strCodestring = strDefCodestring
        intQuantity = 1
        dblItemlist = 0
        dblMultiplier = gTheJob.Multiplier
        dlbNet = 0
        strQSExclusions = ""
        dblComm = 0
        strComments = ""
        strLongCodestring = ""
        dblUnitSize = 0
        strCoil1 = ""
        strCoil2 = ""
        strLineItemParameters = ""
        strCoil1Parameters = ""
        strCoil2Parameters = ""

        GetLineItemRecord = False
      End If
    Catch ex As Exception
    End Try
  End Function

  ''' <summary>
  ''' Handles the list as single-choice. Only a change to Checked records the option, and every
  ''' other item is then unchecked, so at most one stays checked.
  ''' </summary>
  Private Sub lstOptions_ItemCheckStateChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemCheckStateChangedEventArgs) Handles lstOptions.ItemCheckStateChanged


    Dim lst As Infragistics.Win.UltraWinListView.UltraListViewItem

    If IsInitializing Then Return

    If e.Item IsNot Nothing Then

      If e.Item.CheckState = CheckState.Checked Then
        ' -------- Update Global Variables with this selection
        Screen = TableName
        SelectedText = e.Item.Value()
        ' The item Tag holds the price string, which BuildCodestringRecords reads as
        ' colon-separated MLP, weight and exclusions.
        SelectedTextPrice = e.Item.Tag

        For Each lst In lstOptions.Items
          If lst.Index <> e.Item.Index Then
            lst.CheckState = CheckState.Unchecked
          End If
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' A double click records the item like a check does, marks it checked, and applies it at once
  ''' through Select_Option with an empty code string.
  ''' </summary>
  Private Sub lstOptions_ItemDoubleClick(sender As Object, e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles lstOptions.ItemDoubleClick

    If IsInitializing Then Return

    If e.Item IsNot Nothing Then
      Screen = TableName
      SelectedText = e.Item.Value()
      SelectedTextPrice = e.Item.Tag
      e.Item.CheckState = CheckState.Checked

      Select_Option("")

    End If
  End Sub

  ''' <summary>
  ''' Activating an item only records it as the current choice. Nothing is applied until
  ''' Select_Option runs.
  ''' </summary>
  Private Sub lstOptions_ItemActivated(sender As Object, e As Infragistics.Win.UltraWinListView.ItemActivatedEventArgs) Handles lstOptions.ItemActivated

    Dim lst As Infragistics.Win.UltraWinListView.UltraListViewItem

    If IsInitializing Then Return

    lst = e.Item
    If Not lst Is Nothing Then

      ' -------- Update Global Variables with this selection
      Screen = TableName
      SelectedText = e.Item.Value()
      SelectedTextPrice = e.Item.Tag
    End If
  End Sub

  Private Sub lstOptions_ItemSelectionChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemSelectionChangedEventArgs) Handles lstOptions.ItemSelectionChanged
    Dim current As Infragistics.Win.UltraWinListView.UltraListViewItem

    If IsInitializing Then Return

    ' Only the first selected item is recorded, and the handler returns early when there is none.
    current = e.SelectedItems.First
    If current Is Nothing Then Return

    ' -------- Update Global Variables with this selection
    Screen = TableName
    SelectedText = current.Value
    SelectedTextPrice = current.Tag
  End Sub

  ''' <summary>
  ''' Only the UNITTYPE key is handled, and its lookup goes to GetUnitType. Any other key returns
  ''' the text "NOT DEFINED", not an empty string.
  ''' </summary>
  Private Function ParseCS(ByVal theString As String, _
                           Optional ByVal theKey As String = "UNITTYPE") As String

    Select Case theKey
      Case "UNITTYPE"
        ParseCS = GetUnitType(theString, "UNITTYPE")
      Case Else
        ParseCS = "NOT DEFINED"
    End Select

  End Function

  ''' <summary>
  ''' Does nothing when strCodestring is empty. bNoRecords True means no saved selections exist, so
  ''' they are rebuilt by decoding the code string, and the flag bAddByModelCode marks that path.
  ''' Otherwise the unit type definitions are loaded.
  ''' </summary>
  Public Sub InitializeConfigurationFromLineItem(ByVal bNoRecords As Boolean)

    Dim theCodestring As String

    Me.bAddByModelCode = False
    theCodestring = strCodestring
    If Len(theCodestring) > 0 Then

      If (bNoRecords) Then
        Me.bAddByModelCode = True
        Me.BuildCodestringRecords(theCodestring)
      Else
        Me.LoadUnitTypeDefinitions()
      End If

      Me.SetLineItemData()

    End If


  End Sub
  ''' <summary>
  ''' Rebuilds the selections by decoding theCodestring from left to right. Each decoded piece is
  ''' made the active option in the list, its MLP is summed, and Select_Option applies it. Returns 0
  ''' on completion, or -1 after a decoding failure or a runtime error, and it also returns 0 when
  ''' no unit type can be parsed. Existing records for localLineItemID are deleted first, so a
  ''' failure part way leaves only the pieces decoded so far.
  ''' </summary>
  Public Function BuildCodestringRecords(ByVal theCodestring As String) As Long

    On Error GoTo ErrHandler

    Dim strCodestringSoFar As String
    Dim SavedCodestringSoFar As String
    Dim strCurrentOption As String
    Dim theLength As Integer
    Dim strCodeSegment As String
    Dim intCol As Integer
    Dim theDefAmount As Long
    Dim theIndexx As Long
    Dim theSortOrderID As Long
    Dim dblTotalMLP As Double = 0
    Dim dPrice As Double

    BuildCodestringRecords = 0
    Me.chkDoPerformanceInput.Checked = False
    Screen = "UnitTypes"
    UnitType = ""

    ' The options list must hold unit types before the first piece, the unit type, can be made
    ' active.
    OptionsLoadUnitTypes()

    DeleteLineItemRecords(localLineItemID, False)

    strCodestringSoFar = theCodestring

    strCurrentOption = ParseCS(strCodestringSoFar)
    If strCurrentOption = "" Then Exit Function

    ' theIndexx equals currentDefinitionRow only once a decoding failure sets it so; -1 lets decoding go on.
    theIndexx = -1
    currentDefinitionRow = 2
    Do Until theIndexx = currentDefinitionRow
      If SetOptionsActiveRow(strCurrentOption) Then
        theDefAmount = currentDefinitionRow
        If lstOptions.Items.Count > 0 Then
          SelectedText = lstOptions.ActiveItem.Text
          SelectedTextPrice = lstOptions.ActiveItem.Tag
          ' The Tag is split on colons. For a Tag of "1250:340:X" the MLP is 1250, the weight 340
          ' and the exclusions "X".
          dblMLP = Val(GetStrPart(SelectedTextPrice, 1, ":"))
          dblWeight = Val(GetStrPart(SelectedTextPrice, 2, ":"))
          strQSExclusions = GetStrPart(SelectedTextPrice, 3, ":")
          dblTotalMLP += dblMLP
          Select_Option(strCodestringSoFar)
        Else
          'This Option is not available for this Model.
          SelectedText = "A"
          currentDefinitionRow = currentDefinitionRow + 1
        End If

        If Not Screen = "Accessories" Then
          ' The remainder is whatever follows the code built so far. With theCodestring "ABC12XY"
          ' and a built code of "ABC12", Mid from position 6 leaves "XY".
          SavedCodestringSoFar = GetCurrentCodeString(currentDefinitionRow)
          strCodestringSoFar = Mid(theCodestring, Len(SavedCodestringSoFar) + 1)
        Else
          If strCodestringSoFar.Trim.IndexOf(" ") > 0 Then
            ' In the accessory section, the remainder keeps its leading space from the first space
            ' on, which sends the next step down the accessory branch.
            strCodestringSoFar = strCodestringSoFar.Substring(strCodestringSoFar.Trim.IndexOf(" "))
          Else
            strCodestringSoFar = ""
          End If
        End If

        ' Get current String for definition parsing
        If Len(strCodestringSoFar) > 0 Then
          If Strings.Left(strCodestringSoFar, 1) = " " Then
            'This is an Accessory line
            strCodestringSoFar = strCodestringSoFar.Trim
            ' An accessory token runs to the next space. " FLT HG" trims to "FLT HG", which gives
            ' the option "FLT". With no space left, the whole rest is the token.
            theIndexx = strCodestringSoFar.IndexOf(" ")
            If theIndexx <= 0 Then theIndexx = strCodestringSoFar.Length
            strCurrentOption = Strings.Left(strCodestringSoFar.Trim, theIndexx)
          Else
            ' Standard positions are fixed-width, and the definition row supplies the number of
            ' characters to take.
            theLength = GetTheOptionWidth(currentDefinitionRow)
            strCurrentOption = Strings.Left(strCodestringSoFar, theLength)
          End If

        End If
      Else
        MyMsgBox("There was a problem decoding the Codestring:" & vbCrLf & theCodestring, MsgBoxStyle.OkOnly, Nothing)
        strCodestringSoFar = ""
        BuildCodestringRecords = -1
        ' Setting theIndexx equal to the current row ends the loop after a failure.
        theIndexx = currentDefinitionRow
      End If

      If theIndexx = currentDefinitionRow Then Exit Do
      ' After an accessory pass, the sentinel "Acc" is fed through once more, and the loop ends
      ' when "Acc" comes back as the current option.
      If Screen = "Accessories" Then
        If strCurrentOption = "Acc" Then Exit Do
        strCodestringSoFar = "Acc"
        strCurrentOption = "Acc"
      End If
      If strCodestringSoFar = "" Then Exit Do
    Loop
    ' The summed MLP of every decoded option becomes the unit's current list price.
    gdblCurrentUnitMLP = dblTotalMLP
    Exit Function

ErrHandler:
    BuildCodestringRecords = -1
    MyMsgBox("There was an Error BuildCodestringRecords:", MsgBoxStyle.OkOnly, Nothing)
    Exit Function

  End Function


  ''' <summary>
  ''' Copies the form's text fields and the loaded strings onto oSelectedLineItem, and then, only
  ''' when the item has no CFM yet, works out a CFM and coil GPM from the coil data. Does nothing
  ''' when strLongCodestring is 2 characters or shorter. With Option Strict Off, a non-numeric
  ''' quantity text fails only at run time.
  ''' </summary>
  Public Sub SetLineItemData()

    Dim dblAirQty As Double
    Dim dblNumQty As Double
    Dim dblCFMNeeded As Double
    Dim intCFMNeeded As Boolean
    Dim oColItem As clsJobLineItem


    If strLongCodestring.Length > 2 Then

      oColItem = oSelectedLineItem
      With oColItem
        .Tag = Me.txtTag.Text
        .ModelNumber = Me.txtCodestring.Text
        .Comments = Me.txtComments.Text
        .Quantity = Me.txtQty.Text
        .UnitType = GetStrPart(strLongCodestring, 1, ":")

        ' Stored parameters replace the item's only when their first 70 characters match the
        ' current ones (60 for coils), so parameters belonging to a different configuration are
        ' not applied.
        If Strings.Left(.Parameters, 70) = Strings.Left(strLineItemParameters, 70) Then
          .Parameters = strLineItemParameters
        End If

        If Strings.Left(.Coil1.Parameters, 60) = Strings.Left(strCoil1Parameters, 60) Then
          .Coil1.Parameters = strCoil1Parameters
        End If
        If Strings.Left(.Coil2.Parameters, 60) = Strings.Left(strCoil2Parameters, 60) Then
          .Coil2.Parameters = strCoil2Parameters
        End If
        .LongCodestring = strLongCodestring

        ' Whether CFM needs computing is decided before the coils are set up, so only a missing or
        ' zero CFM is replaced.
        intCFMNeeded = (.CFM <= 0)

        .UnitSize = dblUnitSize
        .Coil1.Description = strCoil1
        .Coil2.Description = strCoil2
        .Coil1.OptionCode = GetStrOption(strLongCodestring, "Coil1", ":")
        .Coil2.OptionCode = GetStrOption(strLongCodestring, "Coil2", ":")
        .SetCoilConfig()
        If UnitType = "ND" And DriveType <> "" Then
          oSelectedLineItem.DriveType = DriveType
        End If

        CurrentConfigString = .CoilConfig
        CurrentCoolingPerfType = .Coil1.CoilType
        CurrentHeatingPerfType = .Coil2.CoilType
        If intCFMNeeded Then
          If .Coil1.FillCoilPCData() Then
            ' Each started square foot of coil face allows 200 CFM. A CPCSqFt of 4.2 rounds up to
            ' 5, giving 1000 CFM and, when GPM is 0, 15 GPM.
            dblNumQty = System.Math.Ceiling(.Coil1.FluidCoil.CPCSqFt)
            dblAirQty = dblNumQty * 200
            dblCFMNeeded = dblAirQty
            If .Coil1.GPM = 0 Then
              ' Shortcut for GPM.
              .Coil1.GPM = dblNumQty * 3
            End If
          End If
          If .Coil2.FillCoilPCData() Then
            dblNumQty = System.Math.Ceiling(.Coil2.FluidCoil.CPCSqFt)
            dblAirQty = dblNumQty * 200
            ' The larger of the two coil airflows is used, and it stays 0 if neither coil fills
            ' its data.
            dblCFMNeeded = Math.Max(dblCFMNeeded, dblAirQty)
            If .Coil2.GPM = 0 Then
              .Coil2.GPM = dblNumQty * 3
            End If
          End If
          ' Belt drives clamp the airflow into the blower's range: a min of 1200 lifts 1000 to
          ' 1200, while a max is applied after it and wins if the two overlap.
          If .DriveType = "Belt" Then
            dblCFMNeeded = Math.Max(dblCFMNeeded, .Blower.CFMMin)
            dblCFMNeeded = Math.Min(dblCFMNeeded, .Blower.CFMMax)
          End If
          .CFM = dblCFMNeeded
        End If
      End With
      oColItem = Nothing

      Me.UpdateControls()

      Me.UpdateFluidControls()
    End If

  End Sub

  ''' <summary>
  ''' Sets each code position flagged "O" from the line item's performance values, and returns False
  ''' when a TSP or motor position cannot be matched while several options exist, or when anything
  ''' throws. bMotorSettingRPMBHP limits the pass to the Motor position. The check runs only when
  ''' bNeedtoCheckOFields is set and the grid has rows. The flag is cleared only on the normal path,
  ''' so after an exception the check runs again next time.
  ''' </summary>
  Public Function SetConfiguratorOFields(Optional ByVal bMotorSettingRPMBHP As Boolean = False) As Boolean

    Dim intBitCursor As Integer
    Dim theDefRow As DataRow
    Dim tblName As String
    Dim PerfFlag As String
    Dim strNewValue As String
    Dim strBHp As String
    Dim bBHPIsExact As Boolean
    Dim strActiveValue As String
    Dim strFeedback As String
    Dim strTSP As String

    ' Returns True if all fields preset properly

    SetConfiguratorOFields = True
    Try

      Call GetCurrentCodeString(-1)

      If bNeedtoCheckOFields And grdSelections.Rows.Count > 0 Then
        For intBitCursor = 0 To totalDefinitionRows - 1
          theDefRow = theDefinitionRows(intBitCursor)
          tblName = theDefRow("TableName").ToString()
          PerfFlag = theDefRow("PerfFlag").ToString()
          If (bMotorSettingRPMBHP And tblName = "Motor") Or (Not (bMotorSettingRPMBHP)) Then
            If PerfFlag = "O" Then

              strNewValue = GetDBFieldStr(theDefRow, "HP")
              strFeedback = ""
              strActiveValue = ""
              bBHPIsExact = False

              Select Case tblName
                Case "CFM"
                  ' Each kind of field gets its own lookup value and a feedback prefix, and only
                  ' the motor value is treated as exact.
                  strActiveValue = oSelectedLineItem.CFM.ToString
                  strFeedback = ""
                Case "TSP"
                  ' The pressure is scaled to tenths and lowered by one: a TSP of 1.25 gives
                  ' Int(12.5) = 12, then 11, and Str adds a leading space to give " 11".
                  strActiveValue = Str(Int(Val(oSelectedLineItem.TSP.ToString()) * 10) - 1)
                  strFeedback = "Range "
                Case "Motor"
                  strActiveValue = oSelectedLineItem.BHP.ToString
                  strFeedback = " ("
                  bBHPIsExact = True

                Case Else
                  MyMsgBox("Internal Error - We don't know how to set the Configurator for this field:" & tblName, MsgBoxStyle.OkOnly, Nothing)
              End Select

              Dim strMessage As String = ""

              If SetOptionsFromConfig(intBitCursor, strActiveValue, strFeedback, bBHPIsExact, strMessage, bMotorSettingRPMBHP) Then
                ' Succeeded
                InfoProvider.SetError(txtCodestring, "")
                If Not strMessage = "" Then
                  InfoProvider.Icon = My.Resources.icoInfo
                  InfoProvider.SetError(txtCodestring, strMessage)
                End If
              Else
                If tblName = "TSP" Then
                  strTSP = Format(Val(oSelectedLineItem.TSP.ToString()), "##.###")
                  If Me.chkDoPerformanceInput.Checked Then
                    Me.chkDoPerformanceInput.Checked = False
                  End If
                  ' The failing TSP position is made active so that lstOptions shows its choices.
                  ' A failure is reported only if more than one option exists, and the message box
                  ' appears only while the first tab is showing.
                  Call SetSelectionsActiveRow(intBitCursor + 1)
                  If lstOptions.Items.Count > 1 Then
                    SetConfiguratorOFields = False
                    If Me.tabConfPerf.SelectedTab.Index = 0 Then
                      MyMsgBox("Unable to set a valid Code for Total Static Pressure." & vbCrLf & _
                                "(TSP = " & strTSP & ") exceeds " & vbCrLf & _
                                theString & vbCrLf & _
                                "Please adjust the ESP on the Performance Tab.", MsgBoxStyle.OkOnly, Nothing)
                    End If
                  End If
                ElseIf tblName = "Motor" Then

                  Dim strHP As String = Format(Val(oSelectedLineItem.BHP.ToString()), "##.###")
                  If Me.chkDoPerformanceInput.Checked Then
                    Me.chkDoPerformanceInput.Checked = False
                  End If
                  ' As with TSP, a single available option is not treated as a failure.
                  If lstOptions.Items.Count > 1 Then
                    SetConfiguratorOFields = False
                    If Me.tabConfPerf.SelectedTab.Index = 0 Then
                      MyMsgBox("Unable to set a valid Code for Motor HP." & vbCrLf & _
                                "(HP = " & strHP & ") exceeds all" & vbCrLf & _
                                "available options." & vbCrLf & _
                                "Please adjust the CFM or ESP on the Performance Tab.", MsgBoxStyle.OkOnly, Nothing)
                    End If
                  End If
                End If    ' tblName = "TSP"
              End If ' setOptionsFromConfig
            End If ' PerfFlag
          End If ' bMotorSettingRPMBHP
        Next
      End If  ' bNeedtoCheckOFields

      ' The model number is rebuilt from the current selections whether or not the check above
      ' ran.
      oSelectedLineItem.ModelNumber = GetCurrentCodeString(-1)
      bNeedtoCheckOFields = False
    Catch ex As Exception
      SetConfiguratorOFields = False
    End Try

  End Function

End Class

' Handles edits on the fan, cooling and heating input controls of the configurator form and shows
' each control's allowed range as a tooltip, highlighting values that fall outside it. It also
' writes option detail records for the current line item, looking up price, weight and motor data
' through SQL queries on the definition tables. The code shares form-level state: IsInitializing
' suppresses event handling while the form loads, and bOKtoCalculate is set True by SetToolTips
' and then cleared by any failing SetMinMaxToolTip check. FileSetDetailsRecord depends on
' strItemUnitType, strItemUnitSize and theDefinitionRows, which are set when the UnitTypes and
' BasicUnit screens are filed, so rows for those screens must be filed before later screens can be
' priced.
Option Strict Off
Option Explicit On

Imports ConfigPrice.Unit_ConfiguratorDataSetTableAdapters
Imports ADODB
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win.UltraWinEditors
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Skipped while the form initializes. Otherwise it flags a recalculation and copies the line
    ''' item's current SCFM value into the SCFM box.
    ''' </summary>
    Private Sub cmbFanSpeed_ValueChanged(sender As Object, e As EventArgs) Handles cmbFanSpeed.ValueChanged
        If IsInitializing Then Return
        SetRecalc(True)
        txtSCFM.Text = CStr(oSelectedLineItem.SCFM)
    End Sub
    Private Sub txtCoolEWT_ValueChanged(sender As Object, e As EventArgs) Handles txtCoolEWT.ValueChanged
        If IsInitializing Then Return
        SetRecalc(True)
    End Sub

    ''' <summary>
    ''' Only rebuilds the selections grid. Unlike the numeric inputs, it does not flag a
    ''' recalculation.
    ''' </summary>
    Private Sub chkDoPerformanceInput_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoPerformanceInput.CheckedChanged
        If IsInitializing Then Return
        RefreshSelectionsGrid()
    End Sub

    Private Sub txtCoolGPM_ValueChanged(sender As Object, e As EventArgs) Handles txtCoolGPM.ValueChanged
        If IsInitializing Then Return
        SetRecalc(True)
    End Sub

    ''' <summary>
    ''' Sets bOKtoCalculate to True first, so any later range check can clear it. A visible ESP
    ''' warning whose text does not start with a space also clears it. UnLockCalc sets it back to
    ''' True after the fan checks but before the coil checks, so an out-of-range coil input still
    ''' blocks calculation.
    ''' </summary>
    Public Sub SetToolTips()
        If IsInitializing Then Return
        bOKtoCalculate = True
        Dim theValue As String, nMinESP As Double, nMaxESP As Double
        With oSelectedLineItem
            nMinESP = .MinESP
            ' The default ESP ceiling is total static pressure less internal static pressure; for
            ' example, TSPMax 2.0 and ISP 0.6 give 1.4.
            nMaxESP = .TSPMax - .ISP
            ' For UV or UH unit types, the Motor option in the long codestring overrides the ESP
            ' range: option 1 gives 0 to 0.09, option 2 gives 0.1 to TSPMax, and any other value
            ' gives 0 to TSPMax.
            If .UnitType.IndexOf("UV") >= 0 Or .UnitType.IndexOf("UH") >= 0 Then
                theValue = GetStrOption(.LongCodestring, "Motor", ":")
                If theValue = CStr(1) Then
                    nMinESP = 0
                    nMaxESP = 0.09
                ElseIf theValue = CStr(2) Then
                    nMinESP = 0.1
                    nMaxESP = .TSPMax
                Else
                    nMinESP = 0
                    nMaxESP = .TSPMax
                End If
            End If
            If lblESPWarning.Visible And Not lblESPWarning.Text.StartsWith(" ") Then bOKtoCalculate = False
            ' Belt drives use the unit's CFM limits. Direct and CFM Only drives pass 0 to 99999,
            ' which SetMinMaxToolTip displays as "(No data on limits.)". Other drive types get no
            ' fan or ESP tooltip.
            If .DriveType = "Belt" Then
                SetMinMaxToolTip(cmbFanSpeed, .CFMMin, .CFMMax)
                SetMinMaxToolTip(txtESP, nMinESP, nMaxESP)
            ElseIf .DriveType = "Direct" Or .DriveType = "CFM Only" Then
                SetMinMaxToolTip(cmbFanSpeed, 0, 99999)
                SetMinMaxToolTip(txtESP, nMinESP, nMaxESP)
            End If
        End With
        If oSelectedLineItem.UnLockCalc Then bOKtoCalculate = True

        ' Cooling coil type 7 only limits GPM to 0 to 5000. Type 1 adds water entering
        ' temperature, WPD and tube velocity limits, type 2 adds SCT and SAT limits, and type 0
        ' gets no limits at all. The glycol range of 10 to 50 applies only when PCT is nonzero.
        With oSelectedLineItem.Coil1
            If .CoilType = 7 Then
                SetMinMaxToolTip(txtCoolGPM, 0, 5000)
                If .PCT <> 0 Then SetMinMaxToolTip(txtCoolGlycol, 10, 50)
            ElseIf .CoilType <> 0 Then
                SetMinMaxToolTip(txtCoolEWB, .EWBMin, .EWBMax)
                SetMinMaxToolTip(txtCoolEDB, .EDBMin, .EDBMax)
                If .CoilType = 1 Then
                    SetMinMaxToolTip(txtCoolEWT, .EWTMin, .EWTMax)
                    SetMinMaxToolTip(txtCoolGPM, .GPMMin, .GPMMax)
                    If .PCT <> 0 Then SetMinMaxToolTip(txtCoolGlycol, 10, 50)
                    SetMinMaxToolTip(txtCoolWPD, 0, 15)
                    ' Tube velocity is checked only when its box already holds text, so an empty
                    ' box is never flagged against the 2 to 8 range.
                    If txtCoolTubeVelocity.TextLength <> 0 Then SetMinMaxToolTip(txtCoolTubeVelocity, 2, 8)
                ElseIf .CoilType = 2 Then
                    SetMinMaxToolTip(txtCoolSCT, .SCTMin, .SCTMax)
                    SetMinMaxToolTip(txtCoolSAT, .SATMin, .SATMax)
                End If
            End If
        End With
        ' The heating coil is skipped for Cooling Only configurations or when heating calcs are
        ' hidden. Coil types 0 and 7 get no heating limits.
        If oSelectedLineItem.CoilConfig <> "Cooling Only" And Not oSelectedLineItem.HideHeatingCalcs Then
            With oSelectedLineItem.Coil2
                If .CoilType <> 0 And .CoilType <> 7 Then
                    SetMinMaxToolTip(txtHeatEDB, .EDBMin, .EDBMax)
                    If .CoilType = 3 Then
                        SetMinMaxToolTip(txtHeatEWT, .EWTMin, .EWTMax)
                        SetMinMaxToolTip(txtHeatGPM, .GPMMin, .GPMMax)
                        If .PCT <> 0 Then SetMinMaxToolTip(txtHeatGlycol, 10, 50)
                        SetMinMaxToolTip(txtHeatWPD, 0, 15)
                        If txtHeatTubeVelocity.TextLength <> 0 Then SetMinMaxToolTip(txtHeatTubeVelocity, 2, 8)
                    ElseIf .CoilType = 4 Then
                        SetMinMaxToolTip(txtSteamPressure, .PRESSMin, .PRESSMax)
                    ' For types 5 and above, the kW ceiling is the coil's own KW when it is
                    ' positive and 25 otherwise, with a floor of 1.
                    ElseIf .CoilType >= 5 Then
                        'don't worry about allowing a minimum value
                        If .KW > 0 Then
                            SetMinMaxToolTip(txtElectricKW, 1, .KW)
                        Else
                            SetMinMaxToolTip(txtElectricKW, 1, 25)
                        End If
                    End If
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds the range text from the two formatted limits, for example "(10 - 50)". A minimum of 0
    ''' gives "( less than 50)", and any text containing 99999 becomes "(No data on limits.)". It
    ''' then colors the control and may clear bOKtoCalculate.
    ''' </summary>
    Private Sub SetMinMaxToolTip(ByVal theControl As System.Windows.Forms.Control, ByVal minValue As Double, ByVal maxValue As Double)
        Dim theText As String
        Dim theToolTipInfo As New UltraToolTipInfo
        Dim sMinVal As String, sMaxVal As String

        sMinVal = RFormat(minValue, 1, -1)
        sMaxVal = RFormat(maxValue, 1, -1)
        theText = "(" + sMinVal + " - " + sMaxVal + ")"
        If minValue = 0 Then
            theText = "( less than " + sMaxVal + ")"
        End If
        If InStr(theText, "99999") > 0 Then
            theText = "(No data on limits.)"
        End If

        theToolTipInfo.ToolTipText = theText
        theToolTipInfo.ToolTipImage = ToolTipImage.Info
        ToolTipManager.SetUltraToolTip(theControl, theToolTipInfo)

        ' Clears any earlier error on the control so that a value now in range loses its error
        ' icon.
        ErrorProvider1.SetError(theControl, "")
        ' True unless maxValue is 0. So a zero ceiling, whatever the minimum, turns off range
        ' checking and leaves the control white.
        If Not (minValue * maxValue = 0) Or (minValue = 0 And maxValue <> 0) Then
            If TypeOf theControl Is UltraTextEditor Or TypeOf theControl Is UltraComboEditor Then
                theControl.BackColor = Color.White
                ' Values are read with Val, so non-numeric text counts as 0. For example, a range
                ' of 10 to 50 with text "60" makes an enabled control yellow, sets the error and
                ' blocks calculation. Text containing "txt" is never flagged.
                If InStr(theControl.Text, "txt") = 0 AndAlso (Val(theControl.Text) < minValue Or Val(theControl.Text) > maxValue) Then
                    If theControl.Enabled Then
                        theControl.BackColor = Color.Yellow
                        ErrorProvider1.SetError(theControl, theText)
                        theToolTipInfo.ToolTipImage = ToolTipImage.Error
                        bOKtoCalculate = False
                    ElseIf bOKtoCalculate Then
                        theControl.BackColor = Color.Beige
                        theText = "Recommended Results: " & theText
                        ErrorProvider1.SetError(theControl, theText)
                        theToolTipInfo.ToolTipImage = ToolTipImage.Warning
                    End If

                End If
            End If
        Else
            theControl.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Hides the control when the text is empty and leaves its old Text in place. Tooltips over 50
    ''' characters are wrapped into paragraphs at width 55.
    ''' </summary>
    Private Sub SetToolTip(ByVal theControl As System.Windows.Forms.Control, ByVal theText As String)
        Dim theToolTipInfo As New UltraToolTipInfo
        theControl.Visible = theText.Length > 0
        If theText.Length > 0 Then
            theControl.Text = theText
        End If
        If theText.Length > 50 Then
            theToolTipInfo.ToolTipText = FormatStringtoParagraph(theText, 55)
        Else
            theToolTipInfo.ToolTipText = theText
        End If
        ToolTipManager.SetUltraToolTip(theControl, theToolTipInfo)
    End Sub
    ''' <summary>
    ''' Looks for an existing detail row keyed by the line item, the screen and ir - 1. It inserts a
    ''' new row when none exists and updates the row when exactly one exists. The result is the
    ''' Insert or Update return value, or 0 for an empty screen or a caught error.
    ''' </summary>
    Public Function FileSetDetailsRecord(ByVal ir As Integer) As Integer
        Try

            Dim taLineItemDetail As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
            Dim tlDetailTable As Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable, tlDetailTable2 As Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable
            Dim theScreen As String, tlDetail2Row As DataRow
            Dim strMLP As String, sMLP As String, sWeight As String, sAltCalc As String

            FileSetDetailsRecord = 0
            theScreen = TmpLineItemDetail.Screen
            If theScreen.Length = 0 Then Exit Function
            tlDetailTable2 = taLineItemDetail.GetDataByScreenOrderDetailID(gLineItemID, theScreen, ir - 1)
            If tlDetailTable2.Count = 0 Then
                With TmpLineItemDetail
                    ' MLP is held as "price:exclusions", so part 1 is the list price and part 2 is
                    ' the QS exclusions text.
                    strMLP = GetStrPart(.MLP, 1, ":") 'just in case we allow alternate pricing!
                    sWeight = .Weight
                    sAltCalc = GetStrPart(.MLP, 2, ":")
                    Select Case theScreen
                        ' UnitTypes sets the unit type, clears the size and reloads the definition
                        ' rows. BasicUnit sets the size. Both values persist for the calls that
                        ' file later screens.
                        Case "UnitTypes"
                            strItemUnitType = GetUnitType(.OptionCode, "UNITTYPE")
                            strItemUnitSize = ""
                            theDefinitionRows = taDefinitions.GetDataByUnitType(strItemUnitType).Rows
                            maxDefinitionRows = theDefinitionRows.Count
                            totalDefinitionRows = maxDefinitionRows
                        Case "BasicUnit"
                            strItemUnitSize = .OptionCode
                        Case "Motor"
                        Case Else
                    End Select

                    ' Prices are looked up only when MLP has no colon yet or global repricing is
                    ' on, and only when both unit type and size are non-empty, which the product
                    ' of their lengths tests.
                    If (InStr(.MLP, ":") = 0 Or gbUpdatePricing) AndAlso (strItemUnitType.Length * strItemUnitSize.Length) > 0 Then
                        Dim theWeight As Double = 0, theMLP As Double = 0, theQSExcl As String = ""
                        ' ir - 1 indexes the definition rows. With 10 rows, ir 1 through 9 is
                        ' accepted for any screen, while ir 10 is accepted only for Accessories.
                        If ir < theDefinitionRows.Count Or (ir = theDefinitionRows.Count And theScreen = "Accessories") Then
                            theDefinitionRow = theDefinitionRows(ir - 1)
                            If GetItemRecordValues(TmpLineItem.Model, strItemUnitType, strItemUnitSize, theScreen, .OptionCode, theWeight, theMLP, theQSExcl) Then
                                ' Without repricing, the stored price and weight are kept and only
                                ' the exclusions are refreshed. MLP then gains a colon, so later
                                ' calls skip the lookup unless repricing is on.
                                If gbUpdatePricing Then
                                    strMLP = theMLP
                                    sWeight = theWeight
                                End If
                                sAltCalc = theQSExcl
                                .MLP = strMLP & ":" & sAltCalc
                                .Weight = sWeight
                            End If
                        End If
                    End If
                    ' CDbl throws on a non-numeric price or weight; the outer Catch then reports
                    ' it and the function returns 0.
                    FileSetDetailsRecord = taLineItemDetail.Insert(gLineItemID, .OrderDetailID, .PerfFlag, .Prompt, .Popup, .OptionCode, .Description, CDbl(strMLP), CDbl(sWeight), sAltCalc, .Screen)
                    taLineItemDetail.Update(Unit_Configurator_SelectionsDataSet)
                End With
                Exit Function
            Else
                tlDetailTable = New Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable

                ' The fill must return exactly one row; zero or several matching rows only produce
                ' a message, and the function returns 0.
                If (taLineItemDetail.FillByScreenOrderDetailID(tlDetailTable, gLineItemID, theScreen, ir - 1)) = 1 Then
                    tlDetail2Row = tlDetailTable.Rows(0)
                    With tlDetail2Row
                        tlDetail2Row("LineItemID") = gLineItemID
                        tlDetail2Row("OrderDetailID") = TmpLineItemDetail.OrderDetailID
                        tlDetail2Row("OptionCode") = TmpLineItemDetail.OptionCode
                        tlDetail2Row("Description") = TmpLineItemDetail.Description
                        ' Here sMlp receives the price part and strMLP receives the exclusions
                        ' part. Val turns a non-numeric price into 0, whereas the insert path uses
                        ' CDbl.
                        sMlp = GetStrPart(TmpLineItemDetail.MLP, 1, ":")
                        strMLP = GetStrPart(TmpLineItemDetail.MLP, 2, ":")

                        tlDetail2Row("MLP") = Val(sMlp)
                        tlDetail2Row("Weight") = TmpLineItemDetail.Weight
                        tlDetail2Row("QSExclusions") = strMLP
                        tlDetail2Row("Screen") = TmpLineItemDetail.Screen
                        tlDetail2Row("PerfFlag") = TmpLineItemDetail.PerfFlag
                        tlDetail2Row("Prompt") = TmpLineItemDetail.Prompt
                        tlDetail2Row("Popup") = TmpLineItemDetail.Popup
                        Try
                            ' The row is updated first and its table second; a failure is reported
                            ' without rethrowing, and the function keeps 0.
                            FileSetDetailsRecord = taLineItemDetail.Update(tlDetail2Row)
                            taLineItemDetail.Update(tlDetailTable)
                        Catch
                            MyMsgBox("UpdateQueryByIDScreen FAILED!", MsgBoxStyle.OkOnly, Nothing)
                        End Try
                    End With
                Else
                    MyMsgBox("Reading from file - dlgConfigurator=>FileSetDetailsRecord() = Error - the Count <> 1", MsgBoxStyle.OkOnly, Nothing)
                End If
            End If
        Catch ex As Exception
            MyMsgBox("dlgConfigurator=>FileSetDetailsRecord() = Error - " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function
    ''' <summary>
    ''' Returns False for tables whose name contains "Future". It doubles single quotes in the
    ''' option code and ends the criterion with " AND " before BuildSQLDefinitionQuery appends its
    ''' own conditions. Success requires exactly one table with exactly one row. On failure the
    ''' ByRef outputs are left untouched, and empty price or weight fields become 0.
    ''' </summary>
    Private Function GetItemRecordValues(ByVal theCodeString As String, ByVal UnitType As String, ByVal Unitsize As String, ByVal TableName As String, ByVal OptionCode As String,
                            ByRef theWeight As Double, ByRef theMLP As Double, ByRef theQSExcl As String) As Boolean
        Dim sWeight As String = "", sMLP As String = "", sSQL As String, strNotQSQual As String, strCriteria As String = ""

        GetItemRecordValues = False
        If TableName.Contains("Future") Then Exit Function
        strCriteria = "(([" + TableName + "].OptionCode) = '" & Replace(OptionCode, "'", "''") & "') AND "
        sSQL = BuildSQLDefinitionQuery(theCodeString, TableName, UnitType, strCriteria)
        Try
            Dim tempDataSet As DataSet, tRow As DataRow
            tempDataSet = ConfiguratorRunQuery(sSQL)
            If tempDataSet.Tables.Count = 1 Then
                If tempDataSet.Tables(0).Rows.Count = 1 Then
                    '12/27/2010 - this is where I read the codestring part values from the Options table.
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sMLP = GetDBFieldStr(tRow, "MLP")
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sWeight = GetDBFieldStr(tRow, "Weight")
                    tRow = tempDataSet.Tables(0).Rows(0)
                    strNotQSQual = GetDBFieldStr(tRow, "NotQSQual")

                    If sWeight.Length = 0 Then sWeight = "0.0"
                    theWeight = Val(sWeight)
                    If sMLP.Length = 0 Then sMLP = "0.0"
                    theMLP = Val(sMLP)
                    theQSExcl = strNotQSQual
                    GetItemRecordValues = True
                End If
            End If
        Catch ex As Exception
            'should never execute - Just get on with the show
        End Try
    End Function

    'new for QS TIER 3
    Public Function GetItemMotorValues(Optional ByRef tmpSelectedLineItem As clsJobLineItem = Nothing, Optional ByVal OptionCode As String = "") As Boolean
        ' Falls back to the form's selected line item and assigns it back through the ByRef
        ' argument. The option code is the Motor option from the blower's long codestring unless
        ' the caller supplies one. On success it copies horsepower, VFD horsepower, efficiency and
        ' the AMCA code into the blower and sets NeedFanRecalc. Errors are swallowed, and the
        ' function returns False.
        Dim sCodestring As String, sUnitType As String, sUnitSize As String, sTableName As String, sOptionCode As String
        Dim nomHP As Double, nomVFDHP As Double, eff As Double, AMCAFanCode As Integer
        GetItemMotorValues = False
        Try
            If tmpSelectedLineItem Is Nothing Then tmpSelectedLineItem = oSelectedLineItem
            sCodestring = tmpSelectedLineItem.Blower.Codestring
            sUnitType = tmpSelectedLineItem.UnitType
            sUnitSize = tmpSelectedLineItem.UnitSize
            sTableName = "Motor"
            If OptionCode = "" Then
                sOptionCode = GetStrOption(tmpSelectedLineItem.Blower.LongCodestring, "Motor", ":")
            Else
                sOptionCode = OptionCode
            End If
            If GetItemMotorValues(sCodestring, sUnitType, sUnitSize, sTableName, sOptionCode, nomHP, nomVFDHP, eff, AMCAFanCode) Then
                tmpSelectedLineItem.Blower.NomHP = nomHP
                tmpSelectedLineItem.Blower.NomVFDHP = nomVFDHP
                tmpSelectedLineItem.Blower.MotorEff = eff
                tmpSelectedLineItem.Blower.EffAdjTableCode = AMCAFanCode
                tmpSelectedLineItem.NeedFanRecalc = True
                GetItemMotorValues = True
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Zeroes all outputs first, so a failed lookup leaves zeros rather than earlier values. An
    ''' empty option code drops the OptionCode filter, and the query then succeeds only if it
    ''' matches a single row on its own.
    ''' </summary>
    Public Function GetItemMotorValues(ByVal theCodeString As String, ByVal UnitType As String, ByVal Unitsize As String, ByVal TableName As String, ByVal OptionCode As String,
                                       ByRef nomHP As Double, ByRef nomVFDHP As Double, ByRef eff As Double, ByRef AMCA207Code As Integer) As Boolean
        Dim sEff As String = "", sHP As String = "", sHPVFD As String = "", sAMCAFanCode As String = "", sSQL As String, strCriteria As String

        GetItemMotorValues = False
        nomHP = 0 : nomVFDHP = 0 : eff = 0 : AMCA207Code = 0
        If TableName.Contains("Future") Then Exit Function
        If OptionCode <> "" Then
            strCriteria = "(([" + TableName + "].OptionCode) = '" & Replace(OptionCode, "'", "''") & "') AND "
        Else
            strCriteria = ""
        End If
        sSQL = BuildSQLDefinitionQuery(theCodeString, TableName, UnitType, strCriteria)
        Try
            Dim tempDataSet As DataSet, tRow As DataRow
            tempDataSet = ConfiguratorRunQuery(sSQL)
            If tempDataSet.Tables.Count = 1 Then
                If tempDataSet.Tables(0).Rows.Count = 1 Then
                    '12/27/2010 - this is where I read the codestring part values from the Options table.
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sHP = GetDBFieldStr(tRow, "HP")
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sEff = GetDBFieldStr(tRow, "Efficiency")
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sHPVFD = GetDBFieldStr(tRow, "HPVFD")
                    tRow = tempDataSet.Tables(0).Rows(0)
                    sAMCAFanCode = GetDBFieldStr(tRow, "AMCA207Code")

                    nomHP = Val(sHP)
                    nomVFDHP = Val(sHPVFD)
                    eff = Val(sEff)
                    ' CInt rounds the Val result to the nearest integer, with halves going to the
                    ' even value; for example, a code stored as "2.5" becomes 2.
                    AMCA207Code = CInt(Val(sAMCAFanCode))
                    GetItemMotorValues = True
                End If
            End If
        Catch ex As Exception
            'should never execute - Just get on with the show
        End Try
    End Function

End Class 'dlgConfigurator

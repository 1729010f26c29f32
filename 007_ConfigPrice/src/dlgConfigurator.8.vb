Imports Infragistics.Win

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ' holds the full coded string for each option type

    'June 2014
    'Aug 2015

    'April 2014
    'March 2015

    ''' <summary>
    ''' Picks from lstOptions the option whose srchstr value meets theTarget, stores it through
    ''' SetDetailsRecord and returns True when an option was set. Item text starts with the code
    ''' before ":", and Tag holds "price:weight:exclusions".
    ''' </summary>
    Private Function SetOptionsFromConfig(lngActiveRow As Long, theTarget As String, srchstr As String, bCheckMotorFamily As Boolean,
                                          ByRef strMotorWarning As String, Optional bMotorSettingRPMBHP As Boolean = False) As Boolean
        ' run this when after the grid is filled (for Unit type and popup changes)

        Dim blnSelectedSet As Boolean = False
        Dim i As Integer
        Dim dblTargetval As Double
        Dim currAccCode As String = ""
        Dim currText As String = ""
        Dim dblSrchval As Double
        Dim currMatchedText As String = ""
        Dim currMatchedName As String = ""
        Dim blnFirstLargerMatchFound As Boolean = False
        Dim blnFullShineSet As Boolean = False
        Dim bSavedSelectedOption As Boolean = False
        Dim notchesMotorFamily As String = ""

        ' An empty target returns False without touching the list or the record. A non-numeric
        ' target makes CDbl throw into the Catch below, with the same result.
        If Len(theTarget) = 0 Then Exit Function
        Try
            dblTargetval = CDbl(theTarget)
            currentDefinitionRow = lngActiveRow
            LoadLstOptions(True)
            ' Grid row lngActiveRow + 1 holds the selection for definition row lngActiveRow.
            ' GetCurrentCodeString uses the same one-row offset when it reads theDefinitionRows(i
            ' - 1).
            currAccCode = grdSelections.Rows(currentDefinitionRow + 1).Cells("OptionCode").Text
            ' An empty or "x" code turns off the family check, so the plain smallest-match loop
            ' below picks the option.
            If currAccCode.Length = 0 Or currAccCode = "x" Then
                blnFirstLargerMatchFound = True 'If not current, want to find correct option before checking motor family
                bCheckMotorFamily = False
            End If
            If bCheckMotorFamily Then
                notchesMotorFamily = Mid(currAccCode, 1, 1)
                currMatchedText = ""
                Dim iFirstLargerMatched As Integer = -1
                For i = 0 To lstOptions.Items.Count - 1
                    currText = GetStrPart(lstOptions.Items(i).Text, 1, ":")
                    ' The name starts at character 3, so the first two characters of the item text
                    ' are dropped whatever the code's length; "A:5 HP" gives "5 HP".
                    currMatchedName = Mid(lstOptions.Items(i).Text, 3)
                    dblSrchval = GetValueFromString(currMatchedName, srchstr)

                    ' Only items whose code starts with the same character as the current code are
                    ' considered. The smaller-motor warning is built when a qualifying item
                    ' follows an earlier qualifying one. currMatchedText keeps the first
                    ' qualifying code, which is the smallest when the list is in ascending order.
                    If Mid(currText, 1, 1) = notchesMotorFamily Then
                        ' MAR 2015 If found a motor better than or matching requirements, set it 
                        ' April 2016 - changed to use a personal Found flag rather than check active
                        If dblSrchval >= dblTargetval Then
                            If blnFirstLargerMatchFound Then currAccCode = currText 'Jan 2017
                            If Not blnFullShineSet And iFirstLargerMatched >= 0 Then
                                ' warning for motor size change
                                strMotorWarning = String.Format($"Specified motor [{currAccCode}] is acceptable but a smaller motor [{currMatchedText}] is available for this same CFM && TSP operating point.{vbCrLf} Smaller motors may be less expensive, be more efficient and have smaller electrical requirements.")

                            End If
                            If iFirstLargerMatched < 0 Or currAccCode = currText Then iFirstLargerMatched = i ' MAR 2015

                            'SKIP to retrieve the smallest if multiple OKs
                            If currMatchedText.Length = 0 Then currMatchedText = currText

                            ' JAN 2016 placed if in order to make additional tests
                            If Not (currAccCode = currText Or cmdRecalc.Visible) Then Continue For
                            blnFullShineSet = True 'JAN 2015
                            Exit For

                        Else
                            ' A current code found below the target marks the selection as too
                            ' small. That later shows the forced-change message and clears any
                            ' smaller-motor warning.
                            If currAccCode = currText Then bSavedSelectedOption = True
                        End If
                    End If
                Next
                ' iFirstLargerMatched holds the first qualifying item of the family, or the
                ' current code when it qualifies and the loop stopped there. While cmdRecalc is
                ' visible the loop stops at the first qualifying item.
                If iFirstLargerMatched >= 0 Then
                    SelectedText = lstOptions.Items(iFirstLargerMatched).Text
                    currText = GetStrPart(SelectedText, 1, ":")
                    SelectedTextPrice = lstOptions.Items(iFirstLargerMatched).Tag
                    dblMLP = Val(GetStrPart(SelectedTextPrice, 1, ":"))
                    dblWeight = Val(GetStrPart(SelectedTextPrice, 2, ":"))
                    strQSExclusions = GetStrPart(SelectedTextPrice, 3, ":")
                    blnFullShineSet = True
                    blnFirstLargerMatchFound = False
                    If bSavedSelectedOption Then
                        ModCommonTasks.MyMsgBox(String.Format($"Specified motor [{currAccCode}] is too small for CFM && TSP operating point.  Motor has been changed to a larger size [{currText}] in the same voltage and grouping.  Note that this will increase the product electrical requirements and price.  Refer to Equipment Details report or Configure tab for details."), MsgBoxStyle.OkOnly, Nothing)
                        strMotorWarning = String.Empty
                    End If
                End If
                blnSelectedSet = blnFullShineSet
                'MAR 2015
                If blnSelectedSet Then
                    ' The value is read from the selected item's text.
                    oSelectedLineItem.Blower.NomHP = GetValueFromString(Mid(SelectedText, 3), srchstr)
                    GetItemMotorValues(Nothing, currText)
                End If
            End If
            If Not blnSelectedSet Then

                For i = 0 To lstOptions.Items.Count - 1
                    lstOptions.Items(i).CheckState = CheckState.Unchecked
                    currText = GetStrPart(lstOptions.Items(i).Text, 1, ":")
                    currMatchedName = Mid(lstOptions.Items(i).Text, 3)
                    dblSrchval = GetValueFromString(currMatchedName, srchstr)
                    ' When the family branch ran without setting a selection, bCheckMotorFamily is
                    ' still True here, so this loop is also limited to the current family.
                    If Not (bCheckMotorFamily And Mid(currText, 1, 1) <> notchesMotorFamily) Then
                        If dblSrchval >= dblTargetval Then
                            'SKIP to retrieve the smallest if multiple OKs
                            If currAccCode.Length = 0 Then currAccCode = currText
                            If Not blnSelectedSet Then
                                SelectedText = lstOptions.Items(i).Text
                                SelectedTextPrice = lstOptions.Items(i).Tag
                                dblMLP = Val(GetStrPart(SelectedTextPrice, 1, ":"))
                                dblWeight = Val(GetStrPart(SelectedTextPrice, 2, ":"))
                                strQSExclusions = GetStrPart(SelectedTextPrice, 3, ":")
                                blnFullShineSet = True
                            End If
                            blnSelectedSet = True
                            Exit For
                        End If
                    End If
                Next
            End If
            'if no larger was found assume last option NOTE Does Not Work with bCheckMotorFamily
            If Not blnSelectedSet Then
                ' After a For loop runs to its end, i equals lstOptions.Items.Count. So i > 0 here
                ' means the list was not empty, and i - 1 is its last item. An empty list stores
                ' nothing, and the function returns False.
                If i > 0 Then
                    If lstOptions.Items.Count = 1 Then
                        blnFullShineSet = True
                        currText = GetStrPart(lstOptions.Items(0).Text, 1, ":")
                        SelectedText = lstOptions.Items(0).Text
                        SelectedTextPrice = lstOptions.Items(0).Tag
                    Else
                        ' Motor and TSP rows with no option reaching the target are stored as "x"
                        ' with zero price and weight, and the function returns False. Other
                        ' screens take the last item in the list. A single-item list is taken
                        ' whatever its value.
                        If Screen = "Motor" Then
                            ' SkipMAR 2015
                            blnFullShineSet = False
                            currText = "x"
                            SelectedText = ""
                            SelectedTextPrice = "0:0"
                            theString = currMatchedName
                        ElseIf Screen = "TSP" Then
                            ' March 2015 Skip
                            blnFullShineSet = False
                            currText = "x"
                            SelectedText = ""
                            SelectedTextPrice = "0:0"
                            theString = currMatchedName
                        Else
                            If lstOptions.Items.Count > 1 Then
                                blnFullShineSet = True
                                currText = GetStrPart(lstOptions.Items(i - 1).Text, 1, ":") 'Switch to get last size
                                SelectedText = lstOptions.Items(i - 1).Text
                                SelectedTextPrice = lstOptions.Items(i - 1).Tag
                            End If
                        End If
                    End If
                    dblMLP = Val(GetStrPart(SelectedTextPrice, 1, ":"))
                    dblWeight = Val(GetStrPart(SelectedTextPrice, 2, ":"))
                    strQSExclusions = GetStrPart(SelectedTextPrice, 3, ":")
                    blnSelectedSet = True
                End If
            End If
            If blnSelectedSet Then
                SetDetailsRecord(gLineItemID, lngActiveRow, currText, SelectedText, dblMLP, dblWeight, strQSExclusions, Screen)
            End If
        Catch ex As Exception
        End Try
        ' Every exception is swallowed, so the caller sees only the flag as it stood when the
        ' exception was raised.
        Return blnFullShineSet
    End Function
    Private Sub grdSelections_AfterRowActivate(sender As Object, e As EventArgs) Handles grdSelections.AfterRowActivate
        ' run this when a new row is selected.
        If Not IsInitializing Then

            If Me.grdSelections.ActiveRow Is Nothing Then

            Else
                Dim sw As Boolean = False
                Dim sRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdSelections.ActiveRow
                Dim tmp As String = sRow.Cells("OptionCode").Text
                ' A blank row is replaced by the top of the run of blank or filtered-out rows
                ' above it, not by the coded row above that run. If every row passed over was
                ' filtered out, the clicked row is kept.
                If tmp.Length = 0 Then
                    Dim prevOldRow As UltraWinGrid.UltraGridRow = sRow
                    'April 2015
                    ' Find any current selection just above the blank selection
                    While sRow.HasPrevSibling AndAlso
                        (sRow.GetSibling(UltraWinGrid.SiblingRow.Previous).Cells("OptionCode").Text = "" Or
                        sRow.GetSibling(UltraWinGrid.SiblingRow.Previous).IsFilteredOut)   'Sep 2015
                        sRow = sRow.GetSibling(UltraWinGrid.SiblingRow.Previous)
                        ' April 2015 Reposition to prior valid entry to prevent deletion if the blank was selected
                        If Not sRow.IsFilteredOut Then sw = True
                    End While
                    'If no current selection is found then move up to the blank or select entry
                    If Not sw Then sRow = prevOldRow
                End If

                ' OrderDetailID is converted to Long implicitly. The range check admits 0 through
                ' Rows.Count inclusive.
                Dim actRow As Long = sRow.Cells("OrderDetailID").Text
                Dim tstCode As String = sRow.Cells("OptionCode").Text
                If actRow >= 0 And actRow <= Me.grdSelections.Rows.Count Then
                    SelectedAccCode = sRow.Cells("OptionCode").Text 'JAN 2017
                    currentDefinitionRow = actRow
                    LoadLstOptions(False)
                    SetOptionsActiveRow(sRow.Cells("OptionCode").Text)
                End If
                Me.grdSelections.ActiveRow = sRow
            End If
        End If
    End Sub

    Private Sub grdSelections_BeforeRowDeactivate(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles grdSelections.BeforeRowDeactivate
        ' run this when the active row is about to be (but has not yet been deactivated)
        ' This allow the future code to accept the datachange and update the record
        If Not IsInitializing Then
            ' With no checked option there is nothing to keep, so leaving the row never selects
            ' SKIP.
            If lstOptions.CheckedItems.Count = 0 Then Exit Sub
            If Me.grdSelections.ActiveRow Is Nothing Then
                ' we must be deaging the row - exit action
            Else
                Dim sRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdSelections.ActiveRow
                Dim r = sRow.Cells("OptionCode").Text.Length
                ' The r = 0 test is needed because Left(SelectedText, 0) is "" and would match an
                ' empty code. Otherwise a code that prefixes SelectedText, such as "A2" against
                ' "A2: ...", counts as already chosen, and SKIP is not applied.
                If r = 0 Or sRow.Cells("OptionCode").Text <> Microsoft.VisualBasic.Left(SelectedText, r) Then Select_Option("SKIP")
            End If
        End If

    End Sub
    Private Sub grdSelections_LostFocus(sender As Object, e As EventArgs) Handles grdSelections.LostFocus
        'run this when any other object gets focus.
    End Sub

    Private Sub RefreshSelectionsGrid()
        Try
            ' Returns at once while definitions are loading, so SetDetailsRecord calls made then
            ' do not refill the grid.
            If IsLoadingUnitTypeDefinitions Then Exit Sub
            LineItemDetailsTableAdapter.FillByLineItem(Me.Unit_Configurator_SelectionsDataSet.LineItemDetails, gLineItemID)
            Me.grdSelections.DisplayLayout.Bands(0).ColumnFilters("Screen").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.DoesNotContain, "FutureUse")

            ' CheckCompletedPerfFlag reads the grid rows, so it must follow the fill. An
            ' incomplete performance set disables the performance tab and resets both fluid coils.
            If CheckCompletedPerfFlag() Then
                Me.tabConfPerf.Tabs(1).Enabled = True
                ' put performance check here for only having COOLCALC run when desired
            Else
                Me.tabConfPerf.Tabs(1).Enabled = False
                oSelectedLineItem.Coil1.FluidCoil.ResetCoil() 'March 2014 deletes coils when added /changed

                oSelectedLineItem.Coil2.FluidCoil.ResetCoil()
            End If
            ' Runs after the performance check, so ACC units always have the performance tab
            ' disabled.
            If UnitType.ToUpper = "ACC" Then
                Me.tabConfPerf.Tabs(1).Enabled = False
            End If

            If chkDoPerformanceInput.Checked Then
                Me.grdSelections.DisplayLayout.Bands(0).ColumnFilters("PerfFlag").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Contains, "I")
            Else
                Me.grdSelections.DisplayLayout.Bands(0).ColumnFilters("PerfFlag").FilterConditions.Clear()
            End If
            Me.grdSelections.DisplayLayout.Bands(0).ColumnFilters("Screen").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.DoesNotContain, "FutureUse")
        Catch ex As Exception
            MyMsgBox($"dlgConfigurator->RefreshSelectionsGrid Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Returns False for an empty grid. Otherwise it returns True unless a row flagged "I", outside
    ''' FutureUse, still has no option code.
    ''' </summary>
    Private Function CheckCompletedPerfFlag() As Boolean
        Dim uBand As UltraWinGrid.UltraGridBand = Me.grdSelections.DisplayLayout.Bands(0)
        CheckCompletedPerfFlag = False
        For Each row As UltraWinGrid.UltraGridRow In uBand.GetRowEnumerator(UltraWinGrid.GridRowType.DataRow)
            CheckCompletedPerfFlag = True
            If row.Cells("PerfFlag").Text = "I" And InStr(row.Cells("Screen").Text, "FutureUse") = 0 And row.Cells("OptionCode").Text = "" Then
                CheckCompletedPerfFlag = False
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Builds the model code by joining the option codes of rows 0 through maxCodes, leaving out
    ''' Accessories rows. The default -1 covers every row, enables cmdAcceptUnit, and also fills
    ''' strLongCodestring, dblUnitSize, strCoil1 and strCoil2.
    ''' </summary>
    Private Function GetCurrentCodeString(Optional maxCodes As Long = -1) As String
        Dim i, fieldWidth As Integer
        Dim parentScreen, codeValue, screenText As String
        Dim definitionText As String
        Dim theValue As String
        Dim completeDefinition As String
        Dim bdoTDefinitions As Boolean = False
        Dim lRows As Long = maxCodes

        If lRows < 0 Then
            lRows = Me.grdSelections.Rows.Count - 1
            bdoTDefinitions = True
            Me.cmdAcceptUnit.Enabled = True
        End If
        GetCurrentCodeString = ""
        If lRows >= 0 Then
            ' On an error the function returns whatever code had been built before the failing
            ' row.
            On Error GoTo l_Exit
            completeDefinition = ""
            ' clear out old global before creating a new value
            strLongCodestring = ""
            theValue = ""
            dblUnitSize = 0.0
            strCoil1 = ""
            strCoil2 = ""
            For i = 0 To lRows
                If i < Me.grdSelections.Rows.Count Then
                    parentScreen = Me.grdSelections.Rows(i).Cells("Screen").Text
                    codeValue = Me.grdSelections.Rows(i).Cells("OptionCode").Text
                    ' Blank codes after the first two rows are padded to the definition's width:
                    ' width 3 gives "xxx", or "AAA" for FutureUse. The pad strings cap widths at 7
                    ' and 6 characters.
                    If codeValue.Length = 0 And i > 1 Then 'skip Unit type
                        'April 20015
                        fieldWidth = Val(theDefinitionRows(i - 1).Item("Width").ToString)
                        If InStr(parentScreen, "FutureUse") > 0 Then
                            codeValue = Microsoft.VisualBasic.Left("AAAAAA", fieldWidth)
                        Else
                            codeValue = Microsoft.VisualBasic.Left("xxxxxxx", fieldWidth)
                        End If
                    End If
                    'July 2015 - skip accessories
                    If parentScreen.Trim <> "Accessories" Then GetCurrentCodeString = GetCurrentCodeString & codeValue
                    If bdoTDefinitions Then 'Only extract for Acceptance 
                        screenText = Me.grdSelections.Rows(i).Cells("Description").Text
                        fieldWidth = InStr(screenText, ": ")
                        If fieldWidth > 0 Then
                            definitionText = Mid(screenText, fieldWidth + 2)
                        Else
                            definitionText = screenText
                        End If

                        Select Case parentScreen
                            Case "UnitTypes"
                                ' Add any value which is not a pulldown/popup value
                                strLongCodestring = ParseCS(screenText, "UNITTYPE")
                            Case "BasicUnit"
                                dblUnitSize = Val(codeValue)
                            Case "CFM" 'STARTED JAN 11 (not dblCFM since we now only change code so all CFMs have same c code)
                                ' Val keeps only the leading number of the text after ": ", so
                                ' "2000 CFM" gives "2000".
                                theValue = Val(definitionText).ToString
                            Case "Coil1"
                                'Aug 2015
                                strCoil1 = screenText
                            Case "Coil2"
                                'Aug 2015
                                strCoil2 = screenText
                        End Select
                        completeDefinition = completeDefinition & parentScreen & ":" & codeValue & ":"
                    End If
                End If
            Next

            ' Result form: the ParseCS output, ":", the CFM value, ":", then "Screen:code:" for
            ' every row, Accessories included.
            strLongCodestring = strLongCodestring & ":" & theValue & ":" & completeDefinition        'append code definitions
        End If
        Exit Function

l_Exit:
        If bdoTDefinitions Then Me.cmdAcceptUnit.Enabled = False
    End Function

    ''' <summary>
    ''' Types 1 and 3 read the fluid coil and type 2 the DX coil; any other type leaves every value
    ''' zero. theForm 0 gives readable text. Any other value gives the import form rows-FPI-tube: 4
    ''' rows, 10 FPI and a 0.5 tube give 4-10-1/2".
    ''' </summary>
    Public Function GetCoilSpec(ByVal theCoil As clsCoil, Optional ByVal theForm As Long = 0) As String
        ''Retrieve RowsxFPIx Tube for coil setup with fcHeatingFluid value using theForm
        ''MAY 2013 retrieve name
        Dim dblTube As Double
        Dim dblRows As Double
        Dim dblFpi As Double
        Dim dblFacevel As Double

        Dim TubeFPS As String = ""
        Dim RowsFPI As String = ""
        Dim strFPI As String = ""
        Dim strFPS As String = ""

        Dim strSep As String = ""

        GetCoilSpec = ""
        Try

            Select Case theCoil.CoilType
                Case 1, 3
                    'HW Coil
                    dblTube = theCoil.FluidCoil.CPCTubeSize
                    dblRows = theCoil.FluidCoil.CPCRows
                    dblFpi = theCoil.FluidCoil.CPCFPI
                    dblFacevel = theCoil.FluidCoil.FaceVelocity
                Case 2
                    'DX Coil
                    dblTube = theCoil.DXCoil.CPCTubeSize
                    dblRows = theCoil.DXCoil.CPCRows
                    dblFpi = theCoil.DXCoil.CPCFPI
                    dblFacevel = theCoil.DXCoil.FaceVelocity
            End Select
            If theForm = 0 Then 'Import form to correctly comma delimit the data entry

                If dblRows = 1 Then
                    RowsFPI = "1 Row "
                ElseIf dblRows > 1 Then
                    RowsFPI = Trim(dblRows.ToString) & " Rows"
                End If

                If dblFpi <> 0 Then strFPI = Trim(dblFpi.ToString) & " FPI"
                ' Tube sizes other than these four add no tube text.
                Select Case dblTube
                    Case 0.375
                        TubeFPS = " 3/8"" Tube"
                    Case 0.5
                        TubeFPS = " 1/2"" Tube"
                    Case 0.625
                        TubeFPS = " 5/8"" Tube"
                    Case 1.0
                        TubeFPS = " 1"" Tube"
                End Select
                If dblFacevel <> 0 Then
                    strFPS = ModCommonTasks.RFormat(dblFacevel, 1, 0) & " FPM"
                End If
                ' Each separator is ", " only when text already exists and the next part is
                ' non-empty; otherwise it is " ". The tube text starts with a space, so 4 rows, 10
                ' FPI, a 0.5 tube and zero face velocity give "4 Rows, 10 FPI,  1/2" Tube " with a
                ' double space and a trailing space.
                If RowsFPI.Length * (strFPI.Length + TubeFPS.Length + strFPS.Length) > 0 Then
                    strSep = ", "
                Else
                    strSep = " "
                End If
                GetCoilSpec = GetCoilSpec & RowsFPI & strSep
                If strFPI.Length * TubeFPS.Length > 0 Then
                    strSep = ", "
                Else
                    strSep = " "
                End If
                GetCoilSpec = GetCoilSpec & strFPI & strSep
                If GetCoilSpec.Length * strFPS.Length > 0 Then
                    strSep = ", "
                Else
                    strSep = " "
                End If
                GetCoilSpec = GetCoilSpec & TubeFPS & strSep
                GetCoilSpec = GetCoilSpec & strFPS
            Else
                'note this is to be imported and must only return the numbers in the correct format
                RowsFPI = Trim(dblRows.ToString)
                strFPI = "-" & Trim(dblFpi.ToString)
                Select Case dblTube
                    Case 0.375
                        TubeFPS = "-3/8"""
                    Case 0.5
                        TubeFPS = "-1/2"""
                    Case 0.625
                        TubeFPS = "-5/8"""
                    Case 1.0
                        TubeFPS = "-1"""
                End Select
                GetCoilSpec = RowsFPI & strFPI & TubeFPS

            End If

        Catch ex As Exception
            MyMsgBox($"dlgConfigurator->GetCoilSpec Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Sums MLP over every grid row, Accessories included. A cell CDbl cannot convert makes it
    ''' return 0 and leaves gdblCurrentUnitMLP at its previous value.
    ''' </summary>
    Private Function GetCurrentMLP() As Double
        'april 2014
        ' function only computes current List Price and returns result
        On Error GoTo l_Exit
        Dim i As Integer
        Dim total As Double
        total = 0.0
        For i = 0 To Me.grdSelections.Rows.Count - 1
            total = total + CDbl(Me.grdSelections.Rows(i).Cells("MLP").Text)
        Next
        GetCurrentMLP = total
        gdblCurrentUnitMLP = total 'apr
        Exit Function
l_Exit:
        GetCurrentMLP = 0.0
    End Function

    ''' <summary>
    ''' On an error returns "" and leaves gstrCurrentUnitQSExcl unchanged.
    ''' </summary>
    Private Function GetCurrentQSExcl() As String
        'March 2015
        ' function only computes current QS exclusions and returns result
        Dim strBlanket As String
        Dim i As Integer
        Try
            strBlanket = "" 'March initialization
            For i = 0 To Me.grdSelections.Rows.Count - 1
                Dim strRowExclusions As String
                strRowExclusions = Me.grdSelections.Rows(i).Cells("QSExclusions").Text
                strBlanket = MergeQSFlags(strBlanket, strRowExclusions) ' 06/12/21 update to set QSExclusions
            Next
            gstrCurrentUnitQSExcl = strBlanket
            Return strBlanket
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' The Screen parameter hides the form member of that name. Creates the empty detail row for a
    ''' definition, or rewrites its prompt, popup and perf flag.
    ''' </summary>
    Private Function SetDetailsRecord(gLineItemID As Integer, idefRow As Integer,
              Screen As String, _
             strPrompt As String, strPopup As String, strPerfFlag As String) As Integer
        'This function entered the Selected Definitions Details into the LineItemDetails table
        ' Called by RefreshDetailsForm for starting table in cmdOK and
        '           one blank entry for new ones in cmdDone
        Dim recsUpdated, bFlag As Integer

        'This is the experimental version to use the hidden tab
        ' which allows direct table updates of the data which
        ' can then be processed by the grid object in a separate form

        Try
            Dim theTA As New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
            Dim lineItemDetailsTab As Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable = New Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable
            ' Count = Nothing compares with 0, so a row is inserted only when none exists for this
            ' screen and definition row.
            If theTA.GetDataByScreenOrderDetailID(gLineItemID, Screen, idefRow).Count = Nothing Then
                ' Get recs update for detail update
                Dim strFlag As String = ""
                Dim strOptionCode As String = ""
                ' InStr returns a position, and any nonzero value counts as True. strFlag goes in
                ' the Insert slot where the other overload passes the option code, so new
                ' FutureUse rows start with code "A".
                If InStr(Screen, "FutureUse") Then
                    strFlag = "A"
                End If
                recsUpdated = theTA.Insert(gLineItemID, idefRow, strPerfFlag, strPrompt, strPopup, strFlag, strOptionCode, 0, 0, "", Screen)

                theTA.Update(Unit_Configurator_SelectionsDataSet)  'Update the main Unit_Configurator_Selections table

                'MAY8 2014 BUG fix - do dup after Update but not when called from LoadSelectionsGridFromConfigFile or this causes multiple dups
                If Not IsLoadingUnitTypeDefinitions Then
                    DuplicateDefinitionRow(-99)
                End If
            Else
                ' The existing row is rewritten only when exactly one row matches. No match or
                ' several matches leave the table unchanged, with no message.
                bFlag = theTA.FillByScreenOrderDetailID(lineItemDetailsTab, gLineItemID, Screen, idefRow) 'replace existing record if any
                If bFlag = 1 Then
                    Dim rowData As DataRow = lineItemDetailsTab.Rows(0)
                    rowData("LineItemID") = gLineItemID
                    rowData("Prompt") = strPrompt
                    rowData("PerfFlag") = strPerfFlag
                    rowData("Popup") = strPopup
                    rowData("Screen") = Screen
                    Try
                        recsUpdated = theTA.Update(rowData)
                        theTA.Update(lineItemDetailsTab)   'Update the main Unit_Configurator_Selections table
                    Catch ex As Exception
                        ModCommonTasks.MyMsgBox(">>>>>  ERROR <<<<<< UpdateQueryByIDScreen FAILED!", MsgBoxStyle.OkOnly, Nothing)
                    End Try
                End If

            End If
            RefreshSelectionsGrid()
        Catch ex As Exception
        End Try
        Return recsUpdated
    End Function
    ''' <summary>
    ''' Parameters named like form fields (currentDefinitionRow, SelectedText, dblMLP and others)
    ''' hide those fields, so nothing here changes form state. Updates the existing row for this
    ''' screen and definition row, or inserts one.
    ''' </summary>
    Private Function SetDetailsRecord(gLineItemID As Integer, currentDefinitionRow As Integer, strOptionCode As String, SelectedText As String, dblMLP As Double, dblWeight As Double, strQSExclusions As String, Screen As String) As Integer
        'This function entered the Selected Definitions Details into the LineItemDetails table
        'It is called for any definition
        ' Called by RefreshDetailsForm for starting table in cmdOK and
        '           one blank entry for new ones in cmdDone
        Dim recsUpdated, bFlag As Integer

        'This is the experimental version to use the hidden tab
        ' which allows direct table updates of the data which
        ' can then be processed by the grid object in a separate form

        Try
            Dim theTA As New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemDetailsTableAdapter
            Dim modelDesc As String
            ' "A:5 HP Motor, List Price 100" stores "5 HP Motor". Text without ", List Price" is
            ' stored whole.
            If InStr(SelectedText, ", List Price") = 0 Then
                modelDesc = SelectedText
            Else
                modelDesc = GetStrPart(SelectedText, 2, ":")
                modelDesc = GetStrPart(modelDesc, 1, ", List Price")
            End If
            Dim maxCurrentDefinitionRow As Integer
            If bAddByModelCode And Screen <> "Accessories" Then
                maxCurrentDefinitionRow = Math.Min(currentDefinitionRow, totalDefinitionRows - 2)
            End If
            If theTA.GetDataByScreenOrderDetailID(gLineItemID, Screen, currentDefinitionRow).Count <> Nothing Then
                Dim lineitemdetailsTable As Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable = New Unit_Configurator_SelectionsDataSet.LineItemDetailsDataTable
                bFlag = theTA.FillByScreenOrderDetailID(lineitemdetailsTable, gLineItemID, Screen, currentDefinitionRow) 'replace existing record if any
                If bFlag = 1 Then
                    Dim rowDataDetails As DataRow = lineitemdetailsTable.Rows(0)
                    Try
                        rowDataDetails("LineItemID") = gLineItemID
                        rowDataDetails("OptionCode") = strOptionCode
                        rowDataDetails("Description") = modelDesc
                        rowDataDetails("MLP") = dblMLP
                        rowDataDetails("Weight") = dblWeight
                        rowDataDetails("QSExclusions") = strQSExclusions
                        rowDataDetails("Screen") = Screen
                        ' Only Accessories rows get their PerfFlag changed: "Acc" sets it to "I",
                        ' and any other accessory code clears it. Other screens keep their flag.
                        If Screen = "Accessories" Then
                            If strOptionCode = "Acc" Then
                                rowDataDetails("PerfFlag") = "I" ' for airflow in Proposal
                            Else
                                rowDataDetails("PerfFlag") = ""
                            End If
                        End If
                        recsUpdated = theTA.Update(rowDataDetails)

                        theTA.Update(lineitemdetailsTable)   'Update the main Unit_Configurator_Selections table
                    Catch ex As Exception
                        ModCommonTasks.MyMsgBox("SetDetailsRecord - UpdateQueryByIDScreen FAILED!", MsgBoxStyle.OkOnly, Nothing)
                    End Try
                End If
            Else ' insert record
                'Get prompt and popup from Defining datarow and insert the record
                Dim Prompt As String = theDefinitionRow.Item("PerfFlag").ToString
                ' These values and Prompt above come from theDefinitionRow, which must describe
                ' currentDefinitionRow. If it is Nothing, the exception is reported and nothing
                ' is inserted.
                Dim simplePrompt As String = theDefinitionRow.Item("Description").ToString
                Dim popup As String = theDefinitionRow.Item("PopupKey").ToString
                If Screen = "Accessories" AndAlso strOptionCode = "Acc" Then Prompt = "I" ' for airflow in Proposal
                recsUpdated = theTA.Insert(gLineItemID, currentDefinitionRow, Prompt, simplePrompt, popup, strOptionCode, modelDesc, dblMLP, dblWeight, strQSExclusions, Screen)

                theTA.Update(Unit_Configurator_SelectionsDataSet)  'Update the main Unit_Configurator_Selections table
            End If
            RefreshSelectionsGrid()
        Catch ex As Exception
            MyMsgBox($"dlgConfigurator->SetDetailsRecord Error=[{ex.Message}]", MsgBoxStyle.OkOnly, Nothing)
        End Try
        Return recsUpdated
    End Function

End Class

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinDataSource
Imports System.IO
Imports ConfigPrice.ModGlobal

Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a SELECT statement for tableName and stores it in the shared sqlString, which it also
    ''' returns. The definition row gives Bit1 to Bit5 as "start,length" pairs into codeString, and
    ''' each non-empty pair becomes a LIKE '%...%' filter on that table's matching Bit column.
    ''' optionCodeQuery is inserted as-is between the bit filters and the UnitType clause, so a
    ''' non-empty value has to be a complete condition ending in " AND " for the WHERE clause to
    ''' stay valid.
    ''' </summary>
    Private Function BuildSQLDefinitionQuery(ByVal codeString As String, ByVal tableName As String, ByVal unitType As String, Optional ByVal optionCodeQuery As String = "") As String

        ' Filled only on the belt-driven Motor path from a BHP column of BlowerTable and used
        ' there as the lower bound on [HP]; it stays 0 when no BlowerTable row matches.
        Dim BlowerCFM As Single = 0.0
        Dim BlowerCode As String = ""

        ' Turns out a lot of code/tables don't actually care about bit1 - bit5, so use only if
        ' needed for motor details, else only unit type and data reference are needed in query

        BuildSQLDefinitionQuery = ""
        'This part gets the bits that define data lookups:
        If IsNothing(theDefinitionRow) OrElse theDefinitionRow("TableName") <> tableName Then theDefinitionRow = FindTheDefinitionRow(tableName)
        ' The fragments are shared fields, so they are cleared first to keep pieces of an earlier
        ' query out of this one. With no definition row they all stay empty, and the result is
        ' just optionCodeQuery.
        SqlString0 = ""
        SqlString1 = ""
        SqlString2 = ""
        SqlString3 = ""
        SqlString4 = ""
        SqlString5 = ""
        SqlString6 = ""
        If Not IsNothing(theDefinitionRow) Then
            Bit1 = ""
            Bit2 = ""
            Bit3 = ""
            Bit4 = ""
            Bit5 = ""
            Bit1 = theDefinitionRow("Bit1").ToString
            ' InStr gives the 1-based position of the comma, or 0 if there is none. For example,
            ' Bit1 = "4,2" gives Bit1Comma = 2, start = Left("4,2",1) = "4" and length =
            ' Right("4,2",3-2) = "2", so Mid(codeString,4,2) takes characters 4 and 5 of the code.
            Bit1Comma = InStr(Bit1, ",")
            Bit2 = theDefinitionRow("Bit2").ToString
            Bit2Comma = InStr(Bit2, ",")
            Bit3 = theDefinitionRow("Bit3").ToString
            Bit3Comma = InStr(Bit3, ",")
            Bit4 = theDefinitionRow("Bit4").ToString
            Bit4Comma = InStr(Bit4, ",")
            Bit5 = theDefinitionRow("Bit5").ToString
            Bit5Comma = InStr(Bit5, ",")
            ' There are three branches. Tables other than Motor and non-belt Motor rows build the
            ' same query; belt-driven motors also look up a blower value and filter on horsepower.
            If tableName <> "Motor" Then
                SqlString0 = "SELECT * FROM [" & tableName & "] WHERE ("
                If Not IsDBNull(Bit1) And Bit1 <> "" Then
                    ' Single quotes in the extracted code text are doubled so they stay inside the
                    ' SQL string literal. Each filter ends with " AND " so the UnitType clause can
                    ' close the chain.
                    SqlString1 = "(([" & tableName & "].Bit1) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit1, Bit1Comma - 1), Strings.Right(Bit1, Len(Bit1) - Bit1Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit2) And Bit2 <> "" Then
                    SqlString2 = "(([" & tableName & "].Bit2) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit2, Bit2Comma - 1), Strings.Right(Bit2, Len(Bit2) - Bit2Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit3) And Bit3 <> "" Then
                    SqlString3 = "(([" & tableName & "].Bit3) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit3, Bit3Comma - 1), Strings.Right(Bit3, Len(Bit3) - Bit3Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit4) And Bit4 <> "" Then
                    SqlString4 = "(([" & tableName & "].Bit4) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit4, Bit4Comma - 1), Strings.Right(Bit4, Len(Bit4) - Bit4Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit5) And Bit5 <> "" Then
                    SqlString5 = "(([" & tableName & "].Bit5) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit5, Bit5Comma - 1), Strings.Right(Bit5, Len(Bit5) - Bit5Comma)), "'", "''") & "%') AND "
                End If
                ' This clause closes the parenthesis opened in SqlString0, so it must come last
                ' among the conditions.
                SqlString6 = "([" & tableName & "].[UnitType] = '" & Strings.Replace(unitType, "'", "''") & "')) ORDER BY [" & tableName & "].[OptionCode];"
            ElseIf DriveType <> "Belt" Then
                SqlString0 = "SELECT * FROM [" & tableName & "] WHERE ("
                If Not IsDBNull(Bit1) And Bit1 <> "" Then
                    SqlString1 = "(([" & tableName & "].Bit1) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit1, Bit1Comma - 1), Strings.Right(Bit1, Len(Bit1) - Bit1Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit2) And Bit2 <> "" Then
                    SqlString2 = "(([" & tableName & "].Bit2) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit2, Bit2Comma - 1), Strings.Right(Bit2, Len(Bit2) - Bit2Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit3) And Bit3 <> "" Then
                    SqlString3 = "(([" & tableName & "].Bit3) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit3, Bit3Comma - 1), Strings.Right(Bit3, Len(Bit3) - Bit3Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit4) And Bit4 <> "" Then
                    SqlString4 = "(([" & tableName & "].Bit4) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit4, Bit4Comma - 1), Strings.Right(Bit4, Len(Bit4) - Bit4Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit5) And Bit5 <> "" Then
                    SqlString5 = "(([" & tableName & "].Bit5) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit5, Bit5Comma - 1), Strings.Right(Bit5, Len(Bit5) - Bit5Comma)), "'", "''") & "%') AND "
                End If
                SqlString6 = "([" & tableName & "].[UnitType] = '" & Strings.Replace(unitType, "'", "''") & "')) ORDER BY [" & tableName & "].[OptionCode];"
            Else
                'Only the belt driven motors have a CFM component in the option code data ("RPM Blower code"), so we need special handling for them:
                BlowerCode = Mid(codeString, 14, 1)
                Dim BlowerHP As String = Mid(codeString, 15, 1)
                ' Val returns 0 for a blank, non-numeric or "0" character, so these fall back to
                ' column BHP1. A "3" reads column BHP3.
                If Val(BlowerHP) = 0 Then BlowerHP = "1"
                ' OleDb binds "?" placeholders by position, so the three AddWithValue calls below
                ' must stay in this order.
                Dim sqlBlower As String = "SELECT * FROM [BlowerTable] WHERE (([BlowerTable].[Product] LIKE ?) AND ([BlowerTable].[Bit1] LIKE ?) AND ([BlowerTable].[CFM] LIKE ?));"
                Using cnBlower As New OleDbConnection(My.Settings.Unit_ConfiguratorConnectionString)
                    Dim cmdBlower As New OleDbCommand(sqlBlower, cnBlower)
                    cmdBlower.Parameters.AddWithValue("?", "%" & unitType & "%")
                    ' Characters 4 and 5 of the code, wrapped in wildcards, are matched against
                    ' Bit1.
                    cmdBlower.Parameters.AddWithValue("?", "%" & Mid(codeString, 4, 2) & "%")
                    ' No wildcards are added here, so this LIKE behaves as an exact match on the
                    ' CFM column.
                    cmdBlower.Parameters.AddWithValue("?", BlowerCode)
                    cnBlower.Open()
                    Dim rdrBlower As OleDbDataReader = cmdBlower.ExecuteReader
                    ' If several rows match, the last one read sets BlowerCFM. A DBNull in the
                    ' chosen column sets it to 0.
                    While rdrBlower.Read
                        If TypeOf (rdrBlower("BHP" + BlowerHP)) Is DBNull Then
                            BlowerCFM = 0.0
                        Else
                            BlowerCFM = Val(rdrBlower("BHP" + BlowerHP))
                        End If
                    End While
                    rdrBlower.Close()
                    cnBlower.Close()
                End Using
                ' DISTINCT drops identical rows from the joined motor data.
                SqlString0 = "SELECT distinct * FROM [" & tableName & "] WHERE ("
                If Not IsDBNull(Bit1) And Bit1 <> "" Then
                    SqlString1 = "(([" & tableName & "].Bit1) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit1, Bit1Comma - 1), Strings.Right(Bit1, Len(Bit1) - Bit1Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit2) And Bit2 <> "" Then
                    SqlString2 = "(([" & tableName & "].Bit2) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit2, Bit2Comma - 1), Strings.Right(Bit2, Len(Bit2) - Bit2Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit3) And Bit3 <> "" Then
                    SqlString3 = "(([" & tableName & "].Bit3) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit3, Bit3Comma - 1), Strings.Right(Bit3, Len(Bit3) - Bit3Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit4) And Bit4 <> "" Then
                    SqlString4 = "(([" & tableName & "].Bit4) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit4, Bit4Comma - 1), Strings.Right(Bit4, Len(Bit4) - Bit4Comma)), "'", "''") & "%') AND "
                End If
                If Not IsDBNull(Bit5) And Bit5 <> "" Then
                    SqlString5 = "(([" & tableName & "].Bit5) LIKE '%" & Strings.Replace(Mid(codeString, Strings.Left(Bit5, Bit5Comma - 1), Strings.Right(Bit5, Len(Bit5) - Bit5Comma)), "'", "''") & "%') AND "
                End If
                ' The invariant culture keeps a '.' decimal separator whatever the machine's
                ' locale, so 1.5 is written as "[HP] >= 1.5". Results are ordered by part number
                ' first, then option code.
                SqlString6 = "([" & tableName & "].[UnitType] = '" & Strings.Replace(unitType, "'", "''") & "') AND ([" & tableName & "].[HP] >= " & BlowerCFM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) ORDER BY [" & tableName & "].[PartNumber],[" & tableName & "].[OptionCode];"
            End If
        Else
            'This table has no definition row
        End If

        ' Updated to add option code query to select statement with approved change
        sqlString = SqlString0 & SqlString1 & SqlString2 & SqlString3 & SqlString4 & SqlString5 & optionCodeQuery & SqlString6
        BuildSQLDefinitionQuery = sqlString

    End Function

    ''' <summary>
    ''' Returns True for every screen other than "Accessories". On that screen it scans
    ''' grdSelections rows for the same screen. The result is False only when a row carries
    ''' strOption before the first match is found.
    ''' </summary>
    Private Function LstOptionNeverSelected(ByVal strScreen As String, ByVal strOption As String) As Boolean
        LstOptionNeverSelected = True
        If strScreen = "Accessories" Then
            Dim r As UltraGridRow
            For Each r In grdSelections.Rows
                If r.Cells("Screen").Text = strScreen Then
                    ' This test runs at the first row of the screen, so when strOption equals
                    ' SelectedAccCode the result is always True, whatever the rows contain.
                    If strOption = SelectedAccCode Then
                        Exit For
                    ElseIf r.Cells("OptionCode").Text = strOption Then
                        LstOptionNeverSelected = False
                        Exit For
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' An index outside the grid's row range leaves the active row unchanged.
    ''' </summary>
    Private Sub SetSelectionsActiveRow(ByVal lngRowIndex As Integer)

        Dim lngInDetailID As Integer
        Dim rowFocus As UltraGridRow
        If lngRowIndex >= 0 And lngRowIndex < grdSelections.Rows.Count Then
            rowFocus = grdSelections.Rows(lngRowIndex)
            ' A filtered-out row is skipped by walking forward through its siblings. If every
            ' later sibling is also filtered out, the loop stops on the last one, and that hidden
            ' row still becomes active.
            Do While rowFocus.IsFilteredOut
                If rowFocus.HasNextSibling() Then
                    rowFocus = rowFocus.GetSibling(SiblingRow.Next)
                    lngInDetailID = CInt(rowFocus.Cells("OrderDetailID").Text)
                Else
                    Exit Do
                End If
            Loop
            ' CInt throws if the OrderDetailID cell text is not numeric.
            lngInDetailID = CInt(rowFocus.Cells("OrderDetailID").Text)
            grdSelections.ActiveRow = rowFocus
        End If
    End Sub

    ''' <summary>
    ''' Checks the first option whose text starts with strKey and returns True. It also returns True
    ''' when the list is empty, or when it holds exactly one item, which is then checked after a
    ''' message. An empty strKey skips all of this and returns the default False.
    ''' </summary>
    Private Function SetOptionsActiveRow(ByVal strKey As String) As Boolean

        Dim TargetTSP As Double
        Dim i As Integer
        Dim blnRowFound As Boolean

        blnRowFound = False

        ' A non-zero length converts to True. An empty key leaves the list and SelectedText
        ' untouched.
        If Len(strKey) Then
            SelectedText = ""
            ' Every item is cleared here, because the search loop below stops at the first match
            ' and would leave later items checked.
            For i = 0 To lstOptions.Items.Count - 1
                lstOptions.Items(i).CheckState = CheckState.Unchecked
            Next i
            For i = 0 To lstOptions.Items.Count - 1
                lstOptions.Items(i).CheckState = CheckState.Unchecked
                ' This is a prefix match, so key "A1" matches "A1B ..." as well as "A1 ...". The
                ' list order decides which item wins.
                If Strings.Left(lstOptions.Items(i).Text, Len(strKey)) = strKey Then
                    lstOptions.Items(i).CheckState = CheckState.Checked
                    lstOptions.Items(i).Activate()
                    blnRowFound = True
                    'SelectedText can be set freely for some fields, but should not be set to the first match when the user chooses the field for others
                    If bAddByModelCode Then
                        Select Case Screen
                            Case "CFM"
                                Dim lstTextCFM As String = lstOptions.Items(i).Text
                                Dim sNewSelectedTextCFM As String = ""
                                Dim dblNewCFM As Double
                                ' Parsing starts at the third character, so the first two
                                ' characters of the item text are skipped.
                                dblNewCFM = GetValueFromString(Mid(lstTextCFM, 3), sNewSelectedTextCFM)
                                oSelectedLineItem.CFM = dblNewCFM
                            Case "TSP"
                                Dim lstTextTSP As String = lstOptions.Items(i).Text
                                Dim sNewSelectedTextTSP As String = " ("
                                Dim dblNewTSP As Double
                                dblNewTSP = GetValueFromString(lstTextTSP, sNewSelectedTextTSP)
                                ' The parsed TSP is stored in the shared target used by later
                                ' steps of adding by model code.
                                ABMC_TargetTSP = dblNewTSP + 0.0
                            Case "Motor"
                                Dim lstTextMtr As String = lstOptions.Items(i).Text
                                Dim sNewSelectedTextMtr As String = " ("
                                Dim sNewMtr As String = GetValueFromString(lstTextMtr, sNewSelectedTextMtr)
                        End Select
                        Exit For
                    Else
                        Exit For 'We have found a match; exit for loop.
                    End If
                End If
            Next i

            If blnRowFound = False Then
                ' With exactly one option, the message shows only the text before ", List Price"
                ' and then uses that option anyway.
                If lstOptions.Items.Count = 1 Then

                    Dim strJustDescriptionText As String = GetStrPart(lstOptions.Items(0).Text, 1, ", List Price")
                    MyMsgBox(String.Format(String.Format("Could not set Option:[{0}] for [{1}]. Using only Option available:{2}[{3}].", strKey, Screen, vbCrLf, strJustDescriptionText)), MsgBoxStyle.OkOnly, Nothing)
                    lstOptions.Items(0).CheckState = CheckState.Checked
                    lstOptions.Items(0).Activate()
                    blnRowFound = True
                ElseIf lstOptions.Items.Count = 0 Then
                    blnRowFound = True
                End If
            End If

            SetOptionsActiveRow = blnRowFound
        End If
    End Function

End Class

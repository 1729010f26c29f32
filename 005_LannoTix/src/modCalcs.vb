' Opens and closes a shared ADO connection to the fan database, which is found by checking a fixed
' list of folders, and runs lookups against it. Most query routines check adoFanConn first; if it
' is Nothing they call LoadDatabase, run their queries, then call UnloadDatabase so the connection
' is left as they found it. SetAHRIData fills caller-supplied statement slots from a per-unit-type
' table named in AHRIDefinitions. GetMinMaxWarningMesg maps a value to a range row and then to a
' row in Messages. GetDriveType maps a unit type's FanType code to a name in gDriveTypes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modCalcs

#Region "Fan Performance Variables"

    ''' <summary>
    ''' The one connection shared by every query in this module; Nothing means no database is open.
    ''' </summary>
    Public adoFanConn As ADODB.Connection

    Public gAPDOptions As New Collection

    Public Structure MainKeysType
        Dim UnitDesc As String
        Dim unitSize As Short
        Dim Type As Short
        Dim ROWS As Short
        Dim CFM As Short
    End Structure

    Public Const MAX_MAIN_KEYS As Short = 300

    Public Structure APDOptionRecord
        Dim Screen As String
        Dim FaceArea As Double
        Dim mult As Double
        Dim Coefficient0 As Double
        Dim Coefficient1 As Double
        Dim Coefficient2 As Double
    End Structure

    Public Const RAW_DATABASE_NAME As String = "\Calc Data.mdb"
    Public Const FAN_DATABASE_NAME As String = "\Fan Data.mdb"

    ''' <summary>
    ''' Returns True only when a file was found and opened with the Jet OLE DB 4.0 provider; if the
    ''' file search finds nothing it returns False silently, and if the open throws it clears
    ''' adoFanConn and shows a critical message box.
    ''' </summary>
    Public Function LoadDatabase() As Boolean
        '--------------------------------------------------------------------------------
        ' Open a connection to the database - for later use.
        '--------------------------------------------------------------------------------
        Dim theDatabaseName As String = ""
        Dim r As Boolean = False
        Try
            Dim blah As String = ""
            theDatabaseName = GetFanDataFilename(blah)
            If theDatabaseName <> "" Then
                adoFanConn = New ADODB.Connection
                adoFanConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & theDatabaseName & ";Persist Security Info=False")
                r = True
            End If
        Catch ex As Exception
            adoFanConn = Nothing
            MsgBox("LoadDatabase - Could not find or Open the database! (" & theDatabaseName & ")  .", MsgBoxStyle.Critical)
        End Try
        Return r
    End Function

    Public Function UnloadDatabase() As Boolean
        '--------------------------------------------------------------------------------
        ' Close the connection to the database
        '--------------------------------------------------------------------------------
        If adoFanConn IsNot Nothing Then
            If adoFanConn.State = ADODB.ObjectStateEnum.adStateOpen Then
                adoFanConn.Close()
            End If
        End If
        adoFanConn = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Tries four candidate paths in a fixed order and returns the first that exists:
    ''' gstrDatabasePath, then its databases subfolder, then the program folder, then that folder's
    ''' databases subfolder. Returns "" when none exists. It also sets CurrentProgramPath as a side
    ''' effect.
    ''' </summary>
    Public Function GetFanDataFilename(Optional ByRef dbPath As String = "") As String
        '--------------------------------------------------------------------------------
        ' Get the full path and name of the fan database file to be used.
        '--------------------------------------------------------------------------------
        Dim strFilename As String = ""
        Try
            '----------------------------------------------------------------
            ' Get the name of the database.
            '----------------------------------------------------------------
            CurrentProgramPath = My.Application.Info.DirectoryPath

            strFilename = gstrDatabasePath & FAN_DATABASE_NAME
            If Dir(strFilename) = "" Then
                strFilename = gstrDatabasePath & "\databases" & FAN_DATABASE_NAME
                If Dir(strFilename) = "" Then
                    strFilename = CurrentProgramPath & FAN_DATABASE_NAME
                    If Dir(strFilename) = "" Then
                        strFilename = CurrentProgramPath & "\databases" & FAN_DATABASE_NAME
                        If Dir(strFilename) = "" Then
                            strFilename = ""
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            String.Format(">>>>>  ERROR GetFanDataFilename() <<<<<< " & Err.Description & ", " _
            & CStr(Err.Number) & ", " & Err.Source & ", " & CStr(Err.LastDllError))
            strFilename = ""
        End Try
        Return strFilename
    End Function
#Region "LannoTix Unique APD data"

    Public gbUsingBDFanECMData As Boolean

    Public gMin_CFM As Double
    Public gMax_CFM As Double

    Public CurrentDataFile As String

    Public Structure DDFanDataRecord
        Dim UnitType As String
        Dim UnitSize As Double
        Dim Specials As String
        Dim HCFM1 As Double
        Dim HCFM2 As Double
        Dim HCFM3 As Double
        Dim MCFM1 As Double
        Dim MCFM2 As Double
        Dim MCFM3 As Double
        Dim LCFM1 As Double
        Dim LCFM2 As Double
        Dim LCFM3 As Double
        Dim DefCT As String
        Dim DefCR As String
        Dim DefFT As String
        Dim DeffR As String
        Dim MaxSP As Double
        Dim HWATTS1 As Double
        Dim HWATTS2 As Double
        Dim HWATTS3 As Double
        Dim MWATTS1 As Double
        Dim MWATTS2 As Double
        Dim MWATTS3 As Double
        Dim LWATTS1 As Double
        Dim LWATTS2 As Double
        Dim LWATTS3 As Double
    End Structure

    Public gDDFanData As DDFanDataRecord

    Public Structure BDFanDataRecord
        Dim UnitType As String
        Dim UnitSize As Double
        Dim BlowerPN As String
        Dim BlowerModel As String
        Dim BlowerOpening As String
        Dim Family As Double
        Dim BHPx5 As Double
        Dim BHPx4 As Double
        Dim BHPx3 As Double
        Dim BHPx2 As Double
        Dim BHPx1 As Double
        Dim BHPx0 As Double
        Dim BaseRPM As Double
        Dim SPx5 As Double
        Dim SPx4 As Double
        Dim SPx3 As Double
        Dim SPx2 As Double
        Dim SPx1 As Double
        Dim SPx0 As Double
        Dim CalcMinCFM As Double
        Dim CalcMaxCFM As Double
        Dim MinRPM As Double
        Dim MaxRPM As Double
        Dim MinHP As Double
        Dim MaxHP As Double
        Dim MinCFM As Double
        Dim MaxCFM As Double
        Dim MaxTSP As Double
        Dim BHPFactor As Double
    End Structure

    Public gBDFanData As BDFanDataRecord

#End Region

#End Region

#Region "FanCalculations"
    Public Const ELEC_METH_NONE As Long = 0
    Public Const ELEC_METH_DDTABLE As Long = 1
    Public Const ELEC_METH_CALC As Long = 2

    ''' <summary>
    ''' Example: a value of O'Neil becomes O''Neil, so the quote stays part of the literal instead
    ''' of ending it.
    ''' </summary>
    Private Function SqlQuote(ByVal value As String) As String
        '--------------------------------------------------------------------
        ' Double the single quotes of a value used inside a SQL text literal
        '--------------------------------------------------------------------
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Straight-line interpolation. For example, x1=10, x2=20, y1=100, y2=200 and X=15 give
    ''' 100*0.5+100=150. When x1 equals x2 it returns y1 so nothing is divided by zero.
    ''' </summary>
    Public Function Interpolate(ByRef X As Single, ByRef x1 As Single, ByRef x2 As Single, ByRef y1 As Single, ByRef y2 As Single) As Single
        '--------------------------------------------------------------------
        ' Interpolate between 2 values to find X
        '--------------------------------------------------------------------
        Dim result As Single = 0

        If (x2 = x1) Then
            result = y1
        Else
            result = ((y2 - y1) * ((X - x1) / (x2 - x1))) + y1
        End If
        Return result
    End Function

    ''' <summary>
    ''' Fills theStatements with the statement rows that apply to a unit type and code string. If
    ''' none apply, the first slot gets the out-of-scope message.
    ''' </summary>
    Public Sub SetAHRIData(ByRef theUnitType As String, ByRef theCodestring As String, ByRef theStatements() As String)
        '------------------------------------------------------------------
        ' This routine:
        ' 1). checks the AHRIDefinitions table to see.
        '------------------------------------------------------------------
        Dim sqlString As String
        Dim theBit1 As String = ""
        Dim theBit2 As String = ""
        Dim theBit3 As String = ""
        Dim theBit4 As String = ""
        Dim theBit5 As String = ""
        Dim theBit6 As String = ""
        Dim theTable As String = ""
        Dim sSQL As String = ""

        ' Every slot is cleared first, so entries left from an earlier call do not remain in the
        ' array.
        For i As Integer = theStatements.GetLowerBound(0) To theStatements.GetUpperBound(0)
            theStatements(i) = ""
        Next

        Dim msg As String = "This unit is outside of the scope of AHRI Standard 430."

        Try
            ' Inputs shorter than these lengths return with every slot still empty, not with the
            ' out-of-scope message.
            If Len(theUnitType) < 2 Or theCodestring.Length < 3 Then Exit Sub

            Dim adoAHRI As New ADODB.Recordset
            sqlString = "SELECT * FROM [AHRIDefinitions] " & _
                " WHERE [AHRIDefinitions].UnitType = '" & SqlQuote(Trim(theUnitType)) & "'"

            ' Cursor type 3 and lock type 3 are the ADO static cursor and optimistic lock.
            adoAHRI.Open(sqlString, adoFanConn, 3, 3)
            Dim iCount As Int16 = 0
            While Not adoAHRI.EOF
                iCount = iCount + 1
                theBit1 = GetRawFieldStr(adoAHRI, "Bit1")
                theBit2 = GetRawFieldStr(adoAHRI, "Bit2")
                theBit3 = GetRawFieldStr(adoAHRI, "Bit3")
                theBit4 = GetRawFieldStr(adoAHRI, "Bit4")
                theBit5 = GetRawFieldStr(adoAHRI, "Bit5")
                theBit6 = GetRawFieldStr(adoAHRI, "Bit6")
                theTable = GetRawFieldStr(adoAHRI, "TableName")
                adoAHRI.MoveNext()
            End While
            adoAHRI.Close()

            ' The statement table is queried only when exactly one definition row matched and it
            ' named a table.
            If iCount = 1 And theTable.Length > 0 Then
                ' Each SqlBitCodeStr result is appended straight after the opening parenthesis,
                ' and the unit-type test closes the WHERE clause, so each piece must end in a form
                ' that can be followed by another condition.
                sSQL = "SELECT [Statement] FROM [" & theTable & "] WHERE ("
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit1", theBit1)
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit2", theBit2)
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit3", theBit3)
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit4", theBit4)
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit5", theBit5)
                sSQL = sSQL & SqlBitCodeStr(theTable, theCodestring, "Bit6", theBit6)
                sSQL = sSQL & "([" & theTable & "].[UnitType] = '" & SqlQuote(theUnitType) & "'));"
                adoAHRI.Open(sSQL, adoFanConn, 3, 3)
                iCount = 0
                While Not adoAHRI.EOF
                    Dim strStatement As String = GetRawFieldStr(adoAHRI, "Statement")
                    ' Rows fill slots from 0 upward in the order the recordset returns them.
                    theStatements(iCount) = strStatement
                    iCount = iCount + 1
                    adoAHRI.MoveNext()
                End While
                adoAHRI.Close()
            End If
            adoAHRI = Nothing

            ' Setting iCount to 0 before the second query makes an empty result fall through to
            ' here as well.
            If iCount = 0 Then
                theStatements(iCount) = msg
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the message whose range row contains dblActualValue, or "" when no row matches, the
    ''' message index is 0, or any step fails. Range rows come from the SQL that
    ''' GetSQLBitSelectionString builds from the definitions table, the data table, the unit type
    ''' and the code string.
    ''' </summary>
    Public Function GetMinMaxWarningMesg(ByVal strCodeString As String, ByVal dblActualValue As Double, Optional ByVal strDefsTable As String = "HighLATDataDefs", Optional ByVal strDataTable As String = "HighLATData", Optional ByVal bGetLongMessage As Boolean = False) As String
        Dim sSQL As String
        Dim strMesg As String = ""
        Dim iRecs As Short
        Dim bWeOpenedTheData As Boolean = False
        GetMinMaxWarningMesg = ""

        Dim strTheUnitType As String = GetUnitType(strCodeString, "UNITTYPE")
        Try
            If Len(strCodeString) < 5 Then Exit Function

            If adoFanConn Is Nothing Then
                LoadDatabase()
                bWeOpenedTheData = True
            End If

            Dim adoRecordset As New ADODB.Recordset
            Dim strSQL As String = GetSQLBitSelectionString(strDefsTable, strTheUnitType, strCodeString, strDataTable, "")

            If strSQL.Length Then
                sSQL = strSQL
            Else
                ' Exit Function skips the unload after the Try block, so it is done here before
                ' leaving.
                If bWeOpenedTheData Then
                    UnloadDatabase()
                End If
                Exit Function
            End If

            adoRecordset.Open(sSQL, adoFanConn, 3, 3)
            iRecs = 0
            Dim indx As Long = 0
            While Not adoRecordset.EOF
                iRecs = iRecs + 1
                Dim lowLimit As Double = GetRawFieldDbl(adoRecordset, "LowLimit")
                Dim hiLimit As Double = GetRawFieldDbl(adoRecordset, "HighLimit")
                Dim ShortIndx As Long = CLng(GetRawFieldLng(adoRecordset, "MessageIndex"))
                Dim LongIndx As Long = CLng(GetRawFieldLng(adoRecordset, "LongMessageIndex"))

                ' The low limit is exclusive and the high limit inclusive. With LowLimit 0 and
                ' HighLimit 100, a value of 100 matches and a value of 0 does not. The first
                ' matching row wins.
                If dblActualValue > lowLimit And dblActualValue <= hiLimit Then
                    indx = ShortIndx
                    ' The long message index is used only when the caller asks for it and the row
                    ' gives a nonzero index; otherwise the short index is kept.
                    If bGetLongMessage And LongIndx <> 0 Then
                        indx = LongIndx
                    End If
                    Exit While
                End If
                adoRecordset.MoveNext()
            End While
            adoRecordset.Close()

            If indx > 0 Then
                sSQL = "SELECT * From [Messages] Where (([Messages].index) = " & CStr(indx) & ")"
                adoRecordset.Open(sSQL, adoFanConn, 3, 3)
                ' Only the first Messages row with that index is read.
                While Not adoRecordset.EOF
                    strMesg = GetRawFieldStr(adoRecordset, "Message")
                    Exit While
                End While
                adoRecordset.Close()
            End If
            adoRecordset = Nothing
            GetMinMaxWarningMesg = strMesg

        Catch ex As Exception

        End Try
        ' Closes the connection only if this call opened it, so a connection the caller already
        ' had stays open.
        If bWeOpenedTheData Then
            UnloadDatabase()
        End If

    End Function

    ''' <summary>
    ''' Returns the drive type name for a unit type, or "" on failure, with the reason placed in
    ''' errmsg.
    ''' </summary>
    Public Function GetDriveType(ByVal strUnitType As String, Optional ByRef errmsg As String = "") As String
        Dim iRecs As Short = 0
        Dim sSQL As String
        Dim driveNum As Long
        Dim bWeLoadedTheDB As Boolean = False

        GetDriveType = ""
        Try
            If adoFanConn Is Nothing Then
                If LoadDatabase() Then
                    bWeLoadedTheDB = True
                Else
                    ' The file search is repeated so the error message can tell apart a file that
                    ' was found but would not open from no file being found at all.
                    Dim checkfile As String = ""
                    Dim msg As String = GetFanDataFilename(checkfile)
                    If msg.Length > 0 Then
                        errmsg = String.Format(String.Format("Could Not Load Database File:[{0}]", msg))
                    Else
                        errmsg = String.Format(String.Format("No Path set for Database File:[{0}]", LannoTix.modCalcs.FAN_DATABASE_NAME))
                    End If
                    Exit Function
                End If

            End If
            Dim adoRecordset As New ADODB.Recordset
            sSQL = "SELECT FanType From [UnitTypes] Where (([UnitTypes].UnitType) = '" & SqlQuote(strUnitType) & "')"
            adoRecordset.Open(sSQL, adoFanConn, 3, 3)
            driveNum = 0
            ' If more than one row matches, the FanType of the last row read is kept.
            While Not adoRecordset.EOF
                iRecs = iRecs + 1
                driveNum = CLng(GetRawFieldLng(adoRecordset, "FanType"))
                adoRecordset.MoveNext()
            End While
            adoRecordset.Close()

            ' The count is reported through errmsg, but the name is still looked up and returned.
            If iRecs <> 1 Then
                ' ERROR!
                errmsg = String.Format(String.Format("Error setting the DriveType in LannoTix - too many records ({0}] for UnitType=[{1}]", iRecs, strUnitType))
            End If
            adoRecordset = Nothing

            ' Codes outside the 0 to 5 range of gDriveTypes fall back to index 0, "Unknown"; a
            ' code of 2, for example, gives "Belt".
            If driveNum < 0 Or driveNum > 5 Then driveNum = 0
            GetDriveType = gDriveTypes(CInt(driveNum))

        Catch ex As Exception
            errmsg = String.Format(String.Format("EX Error in GetDriveType:{0}", ex.ToString))
        End Try
        If bWeLoadedTheDB Then
            UnloadDatabase()
        End If

    End Function

#End Region

End Module

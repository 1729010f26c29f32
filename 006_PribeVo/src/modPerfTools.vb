' Shared helpers for reading database values, splitting colon- and semicolon-separated code
' strings, building SQL that selects a data row matching a unit's long code string, converging an
' iteration, formatting numbers, and keeping DXF files in step with a zip archive and an FTP
' server. The string helpers all rest on GetStrPart: GetStrOption, CutStrPair and
' ModelNumberFromLongCodeString call it. GetSQLBitSelectionString reads bit positions through
' GetRawFieldStr and turns them into LIKE clauses through SqlBitCodeStr and GetBitPart.
' EstablishDXFFile calls UnZip first, may then download a newer copy over FTP, and writes that
' copy back into the archive with ZipReplace. Most helpers swallow errors and return "", 0, False
' or Nothing. Option Strict Off is needed for the late-bound comparisons and the implicit
' conversions of Object values.
Option Strict Off
Option Explicit On

Imports System.IO
Imports PribeVo.Utilities.FTP

Module modPerfTools

    Public Const UP As Short = 1
    Public Const ALWAYS As Short = 0
    Public Const DOWN As Short = -1

    Public Const ALL As Short = 0
    Public Const COOLING As Short = 1
    Public Const HEATING As Short = 2
    Public Const CtrLocked As String = " Locked"

    Public Const WhiteColor As Integer = &HFFFFFF
    Public Const LtGrayColor As Integer = &HC0C0C0

    ''' <summary>
    ''' DBNull becomes "" here, 0.0 in ReadDBDouble and 0 in ReadDBLong. Any other value is
    ''' converted implicitly to the return type, which works because Option Strict is Off.
    ''' </summary>
    Public Function ReadDBString(ByVal pReaderVar As Object) As String
        If pReaderVar.Equals(System.DBNull.Value) Then
            ReadDBString = ""
        Else
            ReadDBString = pReaderVar
        End If
    End Function
    Public Function ReadDBDouble(ByVal pReaderVar As Object) As Double
        If pReaderVar.Equals(System.DBNull.Value) Then
            ReadDBDouble = 0.0
        Else
            ReadDBDouble = pReaderVar
        End If
    End Function
    Public Function ReadDBLong(ByVal pReaderVar As Object) As Long
        If pReaderVar.Equals(System.DBNull.Value) Then
            ReadDBLong = 0&
        Else
            ReadDBLong = pReaderVar
        End If
    End Function

  
    ''' <summary>
    ''' Each pass searches for the next separator after the previous one. Example "A:B:C", section
    ''' 2: pass 0 gives F=1, LF=2; pass 1 gives F=3, LF=4; Mid(s,3,1) = "B". Section 3 finds no
    ''' separator on the third pass, so Mid(s,5,32576) = "C". Section 4 clears the string on that
    ''' pass and returns "". A section number of 0 or less skips the loop and returns the string
    ''' from its start.
    ''' </summary>
    Public Function GetStrPart(ByVal theString As String, Optional ByVal lngSectionNumber As Long = 1, Optional ByVal strSeparator As String = ":") As String
        'returns the sectionNumber part of theString with the strSeparator separators
        'preceding and following the desired part

        Dim F As Integer, LF As Integer
        Dim i As Long

        F = 1
        LF = 0
        ' 32576 is used as a Mid length meaning "the rest of the string".
        Dim AvailableLength As Integer = 32576

        Dim sbstrng As String = theString


        For i = 0 To lngSectionNumber - 1
            F = LF + 1
            LF = InStr(F, sbstrng, strSeparator)

            ' LF can be 1 only on the first pass, when the string starts with the separator; that
            ' case goes to the not-found branch.
            If LF > 1 Then
                AvailableLength = LF - F
            Else
                AvailableLength = 32576
                ' The string is cleared only when more sections were requested than remain, so the
                ' section after the last separator still returns the tail.
                If i < (lngSectionNumber - 1) Then sbstrng = ""
                ' Setting i past the upper bound ends the For loop after this pass.
                i = 32576
            End If
        Next i


        GetStrPart = Mid(sbstrng, F, AvailableLength)

    End Function


    Public Function ModelNumberFromLongCodeString(ByVal longCodestring As String) As String
        'longCodestring is a string of field:value pairs, separated by ':'. TO get the value
        'from the first value onwards each element is extracted by the GetStrPart function. 
        'All elements on odd numbers returned by the function are accessories so are not part of the model number
        'Sequentially each value is extracted and concatenated until the function returns ""
        'This is the model number

        Dim currElement As String = "START"
        ' Starts at section 4 and steps by 2, so only the value sections are read. For
        ' "U:MA10:F1:A:F2:B", sections 4, 6 and 8 give "A", "B" and "", and the result is "AB". An
        ' empty value in the middle, as in "F1::F2", also returns "" and ends the loop early.
        Dim lngElement As Integer = 4
        Dim modelNumber As String = ""
        Do Until currElement = ""
            currElement = GetStrPart(longCodestring, lngElement, ":")
            If currElement <> "Acc" Then modelNumber = modelNumber & currElement
            lngElement += 2
        Loop
        ModelNumberFromLongCodeString = modelNumber
    End Function

    ''' <summary>
    ''' Repeated calls consume a list two items at a time: "a;b;c;d" gives "a" and "b" and leaves
    ''' "c;d" in theSource. An empty source returns two empty parts and stays empty.
    ''' </summary>
    Public Sub CutStrPair(ByRef theSource As String, ByRef strPart1 As String, ByRef strPart2 As String, Optional ByVal strSeparator As String = ";")
        'pass theSource string, get strPart1 and strPart2, return with 
        'strPart1 and strPart 2 from theSource

        Dim thestring As String = theSource
        strPart1 = ""
        strPart2 = ""

        If Len(thestring) > 0 Then
            strPart1 = GetStrPart(thestring, 1, strSeparator)
            strPart2 = GetStrPart(thestring, 2, strSeparator)
            ' The +3 skips two one-character separators and moves to Mid's 1-based start. For
            ' "a;b;c;d", 1+1+3 = 5 leaves "c;d", and "a;b" leaves "".
            thestring = Mid(thestring, Len(strPart1) + Len(strPart2) + 3)
        End If
        theSource = thestring
    End Sub

    Public Function GetSQLBitSelectionString(ByVal theDataDefTableName As String, ByVal theUnitType As String, ByVal theCodestring As String, Optional ByVal theDefaultDataTableName As String = "") As String
        'This function composes and SQL command to extract records from 
        'the Data table specified in Bit5 of the Datadeftable for the 
        'specified unit whose long codestring, theCodestring, is given.
        'The UnitType for the unit must also be specified

        Dim SQLbitstr1 As String
        Dim bit1 As String = ""
        Dim bit2 As String = ""
        Dim bit3 As String = ""
        Dim bit4 As String = ""
        Dim bit5 As String = ""
        Dim F As Short

        Dim pTableName As String = ""
        Dim SQLbitstr2 As String = ""

        ' Any exception, such as a failed query, is swallowed, and the function returns SQLbitstr2
        ' as far as it was built, normally "".
        Try
            'get the bit values
            If Len(theUnitType) >= 2 Then
                Dim rsDB As New ADODB.Recordset
                ' Single quotes in the unit type are doubled so the SQL literal stays intact.
                SQLbitstr1 = "SELECT * FROM [" & theDataDefTableName.Trim & "]  WHERE [" & theDataDefTableName.Trim & "].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "'"
                ' 3,3 are ADO's adOpenStatic and adLockOptimistic, used on the shared connection
                ' adoRAWConn.
                rsDB.Open(SQLbitstr1, adoRAWConn, 3, 3)



                F = 0
                ' Each matching definition row overwrites the bits and table name, so the last row
                ' wins, unless a row names theDefaultDataTableName. That row stops the scan with
                ' its own values.
                Do While Not rsDB.EOF
                    F = F + 1
                    bit1 = GetRawFieldStr(rsDB, "Bit1")
                    bit2 = GetRawFieldStr(rsDB, "Bit2")
                    bit3 = GetRawFieldStr(rsDB, "Bit3")
                    bit4 = GetRawFieldStr(rsDB, "Bit4")
                    bit5 = GetRawFieldStr(rsDB, "Bit5")
                    pTableName = GetRawFieldStr(rsDB, "TableName")

                    If pTableName.Length > 0 And theDefaultDataTableName.Length > 0 Then
                        If pTableName = theDefaultDataTableName Then Exit Do
                    End If

                    rsDB.MoveNext()
                Loop

                rsDB.Close()

                ' With no definition rows the bits stay empty and the default table is used, so
                ' only the UnitType condition is produced.
                If pTableName.Length = 0 And theDefaultDataTableName.Length > 0 Then
                    pTableName = theDefaultDataTableName
                End If

                'Setup the SQL string to get the database record for this unit
                'Loop through each possible bit and find if there is a vlue in the bit.
                '   If there is a value look for it in the theCodestring. If it is not found exit
                'Insert or to make sure that only one record is found that matches all the bitstrings   
                If pTableName.Length > 0 And theCodestring.Length > 0 Then
                    ' Example: table T, with only Bit1 = "3,2", code "ABXYZ" and unit type "MA10",
                    ' gives SELECT distinct * FROM [T] WHERE ((([T].Bit1) LIKE '%XY%') AND
                    ' ([T].[UnitType] like '%MA10%'));
                    SQLbitstr2 = "SELECT distinct * FROM [" & pTableName & "] WHERE ("
                    SQLbitstr2 = SQLbitstr2 & SqlBitCodeStr(pTableName, theCodestring, CStr("Bit1"), bit1)
                    SQLbitstr2 = SQLbitstr2 & SqlBitCodeStr(pTableName, theCodestring, CStr("Bit2"), bit2)
                    SQLbitstr2 = SQLbitstr2 & SqlBitCodeStr(pTableName, theCodestring, CStr("Bit3"), bit3)
                    SQLbitstr2 = SQLbitstr2 & SqlBitCodeStr(pTableName, theCodestring, CStr("Bit4"), bit4)
                    SQLbitstr2 = SQLbitstr2 & SqlBitCodeStr(pTableName, theCodestring, CStr("Bit5"), bit5)

                    SQLbitstr2 = SQLbitstr2 & "([" & pTableName & "].[UnitType] like '%" & Replace(theUnitType, "'", "''") & "%'));"
                Else
                    SQLbitstr2 = ""
                End If

                rsDB = Nothing
            End If
        Catch ex As Exception
        End Try

        GetSQLBitSelectionString = SQLbitstr2
    End Function
    ''' <summary>
    ''' An empty position returns "", so that bit adds no condition. The trailing " AND " lets the
    ''' caller chain clauses, and the UnitType clause ends the chain.
    ''' </summary>
    Public Function SqlBitCodeStr(ByRef theTableName As String, ByRef theCodeString As String, ByRef theBit As String, ByRef theBitPos As String) As String
        Dim F As Short
        SqlBitCodeStr = ""
        If Not IsDBNull(theBitPos) And theBitPos <> "" Then
            F = InStr(theBitPos, ",")
            SqlBitCodeStr = "(([" & theTableName & "]." & theBit & ") LIKE '%" & Replace(GetBitPart(theCodeString, theBitPos), "'", "''") & "%') AND "
        End If
    End Function

    ''' <summary>
    ''' theBitPos has the form "start,length", so "3,2" on "ABXYZ" gives "XY". A position with no
    ''' comma or a non-numeric part makes Left or CInt throw, and the catch returns "".
    ''' </summary>
    Public Function GetBitPart(ByVal theSourceString As String, ByVal theBitPos As String) As String
        Try
            GetBitPart = ""
            If theBitPos.Length > 0 Then
                Dim f As Short
                f = InStr(theBitPos, ",")

                GetBitPart = Mid(theSourceString, CInt(Left(theBitPos, f - 1)), CInt(Right(theBitPos, Len(theBitPos) - f)))
            End If
        Catch ex As Exception
            GetBitPart = ""
        End Try

    End Function

    Public Function GetStrOption(ByVal theString As String, ByVal strKey As String, Optional ByVal strSeparator As String = ":") As String
        'searches for the first occurrence of the strKey in theString and 
        'returns the value immediately following it, but, of course, it uses the theSeparator
        'strKey should be Unique and end with the strSeparator

        Dim F As Integer = 0

        F = InStr(theString, strKey)
        If F > 0 Then
            ' Example: in "A:1:CAP:25:B:2" with key "CAP:", the search starts at "CAP:25:B:2" and
            ' section 2 is "25".
            GetStrOption = GetStrPart(Mid(theString, F), 2, strSeparator)
        Else
            GetStrOption = ""
        End If

    End Function

    ''' <summary>
    ''' Assumes oArray is already sorted and free of duplicates; i counts the items already passed,
    ''' which gives the insert position. Exit Sub follows the Insert at once, so the enumeration
    ''' never resumes on the changed list.
    ''' </summary>
    Public Sub AddToList(ByVal theString As String, ByVal oArray As ArrayList)
        'inserts theString into oArray in alphabetical order
        'unless it is already in the list
        Dim thisString As String
        Dim i As Integer = 0
        For Each thisString In oArray
            If theString = thisString Then
                Exit Sub
            ElseIf theString < thisString Then
                oArray.Insert(i, theString)
                Exit Sub
            Else
                i += 1
            End If
        Next
        oArray.Add(theString)   'if we get here, it belongs at the end
    End Sub

    ''' <summary>
    ''' Solves x = f(x) by a secant step on the two latest pairs. XA1 is the current guess and XCAL1
    ''' the value computed from it, while XA2 and XCAL2 hold the previous pair. The caller starts
    ''' iloop at 0, computes XCAL1 from XA1, then calls this to get the next XA1.
    ''' </summary>
    Public Sub Converge(ByRef XA1 As Double, ByRef XCAL1 As Double, ByRef XA2 As Double, ByRef XCAL2 As Double, ByRef iloop As Integer, Optional ByVal dTolerance As Double = 0.001)
        Dim S As Double, XANEW As Double

        ' The first call has no history, so it averages the guess and the result: XA1=10, XCAL1=14
        ' gives 12.
        If iloop > 0 Then
            ' When the computed values differ by no more than dTolerance times XCAL1, the slope
            ' would be unreliable, so XCAL1 is taken directly.
            If Math.Abs(XCAL1 - XCAL2) - dTolerance * XCAL1 > 0 Then
                S = (XA1 - XA2) / (XCAL1 - XCAL2)
                ' With S within 0.005 of 1 the denominator nears zero, so the step falls back to
                ' averaging.
                If Math.Abs(1 - S) - 0.005 > 0 Then
                    ' This is where the line through (XCAL2,XA2) and (XCAL1,XA1) meets XA = XCAL.
                    ' Example: XA2=10, XCAL2=14, XA1=12, XCAL1=15 gives S=2 and (10-28)/(1-2) =
                    ' 18.
                    XANEW = (XA2 - S * XCAL2) / (1 - S)
                Else
                    XANEW = (XA1 + XCAL1) / 2
                End If
            Else
                XANEW = XCAL1
            End If
        Else
            XANEW = (XA1 + XCAL1) / 2
        End If
        ' Shifts the current pair into history before storing the new guess.
        XA2 = XA1
        XCAL2 = XCAL1
        XA1 = XANEW
        iloop = iloop + 1
    End Sub
    ''' <summary>
    ''' Bounds are inclusive and compared late-bound: (5,0,10) returns 5, and (12,0,10) returns 0.
    ''' </summary>
    Public Function checkLimits(ByVal value As Object, ByVal minVal As Object, ByVal maxVal As Object) As Double
        'returns either 0. or *Unchanged* stored value that was passed

        checkLimits = value
        If value < minVal Or value > maxVal Then checkLimits = 0.0

    End Function

    Public Function RFormat(ByVal theValue As Object, Optional ByVal theWidth As Short = 1, Optional ByVal deci As Short = -1) As String
        'note widths should be > 7 to get correctly right justified
        Dim value As Single
        Dim FormatStr As String

        Dim F As Integer = Type.GetTypeCode(theValue.GetType)
        Select Case F
            Case TypeCode.String
                ' Strings are padded on the left and cut to theWidth, keeping the rightmost
                ' characters.
                RFormat = Right(New String(" ", theWidth) & theValue, theWidth)
            Case Else

                If deci < 0 Then
                    ' Int16 and Int32 get no decimals. Every other numeric type, Int64 included,
                    ' goes through the magnitude test.
                    If F = TypeCode.Int16 Or F = TypeCode.Int32 Then
                        deci = 0
                    Else
                        value = Val(theValue)
                        deci = 6
                        ' The thresholds run from small to large so the last true test wins:
                        ' 12.345 gets 2 decimals, 0.005 gets 6, and 0 or anything above 1000 gets
                        ' 0.
                        If Math.Abs(value) > 0.01 Then deci = 5
                        If Math.Abs(value) > 0.1 Then deci = 4
                        If Math.Abs(value) > 1.0 Then deci = 3
                        If Math.Abs(value) > 10.0 Then deci = 2
                        If Math.Abs(value) > 100.0 Then deci = 1
                        If Math.Abs(value) > 1000.0 Or value = 0.0 Then deci = 0
                    End If
                End If
                If deci > 0 Then
                    ' For theWidth 8 and deci 2 this builds "########.#0"; the final 0 forces the
                    ' last decimal place to show.
                    FormatStr = New String("#", theWidth) & "." & New String("#", deci - 1) & "0"
                Else
                    FormatStr = New String("#", theWidth)
                End If

                If theWidth > 1 Then
                    ' A result longer than theWidth loses characters on the left.
                    RFormat = Right(New String(" ", theWidth) & Format(Val(theValue), FormatStr), theWidth)
                Else
                    RFormat = Format(Val(theValue), FormatStr)
                End If
                ' Zero formatted with an all-# pattern comes out empty, so it is replaced by 0,
                ' which is converted implicitly to "0".
                If Trim(RFormat) = "" Then RFormat = 0
        End Select

    End Function

    ''' <summary>
    ''' Returns True both when the file was deleted and when it did not exist; it returns False only
    ''' if deleting throws.
    ''' </summary>
    Public Function DeleteFile(ByVal Filename As String) As Boolean
        Try
            If My.Computer.FileSystem.FileExists(Filename) Then
                My.Computer.FileSystem.DeleteFile(Filename)
            End If
            DeleteFile = True
        Catch ex As Exception
            DeleteFile = False
        End Try
    End Function

    Public Function EstablishDXFFile(ByVal ZipFilename As String, ByVal TargetFilename As String, ByRef ftp As FTPclient) As Boolean
        Dim ZipDateTime As DateTime = Now
        Dim ZipDate As Date = Now
        Dim ShortFilename As String
        Dim FTPDateTime As DateTime
        EstablishDXFFile = False
        Try
            ' An existing target is left untouched and returns False; only a missing file is
            ' fetched.
            If My.Computer.FileSystem.FileExists(TargetFilename) Then
                EstablishDXFFile = False
            Else
                ShortFilename = Path.GetFileName(TargetFilename)
                ' UnZip passes the application directory to Extract. The target's write time is
                ' set to the entry's date so it can be compared with the FTP copy.
                If UnZip(ZipFilename, ShortFilename, ZipDateTime) Then
                    File.SetLastWriteTime(TargetFilename, ZipDateTime)
                    EstablishDXFFile = True
                Else
                    ' MinValue makes any listed FTP copy count as newer when the archive had no
                    ' entry.
                    ZipDateTime = Date.MinValue
                End If
                If ftp.FTPAvailable AndAlso ftp.FTPDirectoryDetailList.FileExists(ShortFilename) Then
                    FTPDateTime = ftp.FTPDirectoryDetailList.FileDateTime(ShortFilename)
                    ' The download happens only when the FTP copy is strictly newer, and it
                    ' overwrites the extracted file. ZipReplace then stores it in the archive so
                    ' later extractions get this copy.
                    If FTPDateTime > ZipDateTime Then
                        If ftp.Download(ShortFilename, TargetFilename, True) Then
                            File.SetLastWriteTime(TargetFilename, FTPDateTime)
                            EstablishDXFFile = True
                            ZipReplace(ZipFilename, ShortFilename)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            EstablishDXFFile = False
        End Try

    End Function

    Public Function UnZip(ByVal ZipFilename As String, ByVal TargetFilename As String, Optional ByRef zipDateTime As DateTime = #1/1/2000#) As Boolean
        Dim zipf As ZipFile
        Dim targetIndex As Integer
        Dim fullzipFilename As String

        ' A name without a backslash is resolved against the application directory; a non-zero
        ' InStr counts as True.
        If InStr(ZipFilename, "\") Then
            fullzipFilename = ZipFilename
        Else
            fullzipFilename = My.Application.Info.DirectoryPath & "\" & Trim(ZipFilename)
        End If

        UnZip = False
        Try
            If My.Computer.FileSystem.FileExists(fullzipFilename) Then
                zipf = New ZipFile(fullzipFilename, False)
                targetIndex = zipf.CheckFileExists(TargetFilename)
                ' A negative index means the entry is absent, so the function returns False and
                ' leaves zipDateTime unchanged.
                If targetIndex >= 0 Then

                    zipf.Extract(targetIndex, My.Application.Info.DirectoryPath & "\")
                    Dim targetEntry As ZipEntry = zipf.Entries(targetIndex)
                    zipDateTime = targetEntry.ModifiedDateTime
                    UnZip = True
                End If

            End If

        Catch ex As Exception
            UnZip = False
        Finally
            ' zipf stays Nothing if the archive was never opened, so only an opened archive is
            ' closed.
            If zipf IsNot Nothing Then
                zipf.Close()
            End If
        End Try
    End Function

    Public Function ZipReplace(ByVal ZipFilename As String, ByVal TargetFilename As String) As Boolean
        Dim zipf As ZipFile
        Dim targetIndex As Integer
        Dim fullzipFilename As String
        Dim FullTargetName As String


        ' Both names are resolved the same way UnZip resolves its archive name.
        If InStr(ZipFilename, "\") Then
            fullzipFilename = ZipFilename
        Else
            fullzipFilename = My.Application.Info.DirectoryPath & "\" & Trim(ZipFilename)
        End If

        If InStr(TargetFilename, "\") Then
            FullTargetName = TargetFilename
        Else
            FullTargetName = My.Application.Info.DirectoryPath & "\" & Trim(TargetFilename)
        End If


        ZipReplace = False
        Try
            zipf = New ZipFile(fullzipFilename, False)

            If zipf IsNot Nothing Then
                If My.Computer.FileSystem.FileExists(FullTargetName) Then
                    ' The old entry is removed first, so the archive keeps one entry under that
                    ' name. The lookup uses TargetFilename as passed, while the file itself is
                    ' read from the full path.
                    targetIndex = zipf.CheckFileExists(TargetFilename)
                    If targetIndex >= 0 Then
                        zipf.Remove(targetIndex)
                    End If
                    ' The entry is stamped with the file's write time, which UnZip later reports
                    ' back as zipDateTime.
                    Dim targetDateTime As DateTime = File.GetLastWriteTime(FullTargetName)
                    zipf.Add(FullTargetName, targetDateTime)
                    ZipReplace = True
                End If

            End If
        Catch ex As Exception
            ZipReplace = False
        Finally
            If zipf IsNot Nothing Then
                zipf.Close()
            End If
        End Try
     
    End Function

    Private Sub ZipDumpEntries(ByRef archive As ZipFile)
        For Each e As ZipEntry In archive.Entries
        Next
    End Sub

    Public Function GetUnitType(ByVal theString As String, Optional ByVal theKey As String = "UNITTYPE") As String
        'returns the unittype of the given string based on the key
        'at present all you can do is key on UNITTYPE
        Select Case theKey
            Case "UNITTYPE"
                ' The order of the tests matters: "MA10X" gives "MA10", "ACC1" gives "ACC" rather
                ' than "AC", "X5" gives "X", and "RT12" falls through to "RT".
                If Left(theString, 2) = "MA" Or Left(theString, 2) = "JC" Then
                    GetUnitType = Left(theString, 4)
                ElseIf Left(theString, 3) = "ACC" Then
                    GetUnitType = Left(theString, 3)
                ElseIf Left(theString, 3) = "AEH" Then
                    GetUnitType = Left(theString, 3)
                ElseIf Left(theString, 1) = "X" Then
                    GetUnitType = Left(theString, 1)
                Else
                    GetUnitType = Left(theString, 2)
                End If
            Case Else
                ' Any key other than "UNITTYPE" returns the marker "NOT DEFINED" and does not
                ' inspect theString.
                GetUnitType = "NOT DEFINED"
        End Select


    End Function

    ''' <summary>
    ''' The value is stored in a Long, so fractional values are rounded (2.7 becomes 3), and then
    ''' returned as a Double. A null field, a missing field or a failed conversion gives 0.
    ''' </summary>
    Public Function GetRawFieldLng(ByVal rsRawData As ADODB.Recordset, ByVal Key As String) As Double
        Dim lngCount As Long = 0
        Try
            If IsDBNull(rsRawData.Fields.Item(Key).Value) Then
                lngCount = 0
            Else
                lngCount = rsRawData.Fields.Item(Key).Value
            End If

        Catch ex As Exception
            lngCount = 0
        End Try
        GetRawFieldLng = lngCount
    End Function

    ''' <summary>
    ''' A null field, a missing field or a failed conversion gives 0.0.
    ''' </summary>
    Public Function GetRawFieldDbl(ByVal rsRawData As ADODB.Recordset, ByVal Key As String) As Double
        Dim dubCount As Double = 0.0
        Try
            If IsDBNull(rsRawData.Fields.Item(Key).Value) Then
                dubCount = 0.0
            Else
                dubCount = rsRawData.Fields.Item(Key).Value
            End If

        Catch ex As Exception
            dubCount = 0.0
        End Try
        GetRawFieldDbl = dubCount
    End Function


    Public Function FieldExists(ByVal rsRawData As ADODB.Recordset, ByVal Key As String) As Boolean
        Try
            FieldExists = False
            ' Scans the field names case-insensitively, so GetRawFieldStr can skip missing fields
            ' without relying on an exception.
            For Each f As ADODB.Field In rsRawData.Fields
                If f.Name.ToUpper = Key.ToUpper Then
                    FieldExists = True
                    Exit For
                End If
            Next
           
        Catch ex As Exception
            FieldExists = False
        End Try
    End Function
    Public Function GetRawFieldStr(ByVal rsRawData As ADODB.Recordset, ByVal Key As String) As String
        Dim str As String = ""
        Dim Chunk As Object

        Try
            If FieldExists(rsRawData, Key) Then
                If IsDBNull(rsRawData.Fields.Item(Key).Value) Then
                    str = ""
                Else
                    ' Long Unicode text fields are read with GetChunk of their ActualSize to get
                    ' the whole content in one call; other types use ToString.
                    If rsRawData.Fields.Item(Key).Type = ADODB.DataTypeEnum.adLongVarWChar Then
                        Dim actSize As Long

                        actSize = rsRawData.Fields.Item(Key).ActualSize
                        Chunk = rsRawData.Fields.Item(Key).GetChunk(actSize)
                        str = str & Chunk
                    Else
                        str = rsRawData.Fields.Item(Key).Value.ToString
                    End If
                End If
            Else
                str = ""
            End If

        Catch ex As Exception
            str = ""
        End Try

        GetRawFieldStr = str
    End Function

    ''' <summary>
    ''' A null field gives "" but any error, such as a missing field, gives Nothing, so callers can
    ''' tell the two cases apart.
    ''' </summary>
    Public Function GetRawField(ByVal rsRawData As ADODB.Recordset, ByVal Key As String) As Object
        Try
            If IsDBNull(rsRawData.Fields.Item(Key).Value) Then
                GetRawField = ""
            Else
                GetRawField = rsRawData.Fields.Item(Key).Value
            End If
        Catch ex As Exception
            GetRawField = Nothing
        End Try



    End Function


End Module

Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Imports ADODB

Module modTools

    Public Const UP As Short = 1
    Public Const ALWAYS As Short = 0
    Public Const DOWN As Short = -1

    Public Const ALL As Short = 0
    Public Const COOLING As Short = 1
    Public Const HEATING As Short = 2
    Public Const CtrLocked As String = " Locked"

    Public WithEvents ConnectionFanData As New OleDbConnection

    Public Const WhiteColor As Integer = 16777215
    Public Const LtGrayColor As Integer = 12632256

    Public Function ReadDBString(ByVal pReaderVar) As String
        If pReaderVar.equals(DBNull.Value) Then
            ReadDBString = ""
        Else
            ReadDBString = pReaderVar
        End If
    End Function

    Public Function ReadDBDouble(ByVal pReaderVar) As Double
        If pReaderVar.equals(DBNull.Value) Then
            ReadDBDouble = 0
        Else
            ReadDBDouble = pReaderVar
        End If
    End Function

    Public Function ReadDBLong(ByVal pReaderVar) As Long
        If pReaderVar.equals(DBNull.Value) Then
            ReadDBLong = 0
        Else
            ReadDBLong = pReaderVar
        End If
    End Function
    ''' <summary>
    ''' Returns the 1-based section of theString between separators. For example, section 3 of
    ''' "MAFB::UnitTypes:X:" is "UnitTypes", because section 2 is the empty text between the two
    ''' colons. The last section is returned even without a trailing separator. Asking past the last
    ''' section gives "".
    ''' </summary>
    Public Function GetStrPart(ByVal theString As String,
                                        Optional ByVal lngSectionNumber As Long = 1,
                                        Optional ByVal strSeparator As String = ":") As String

        Dim j As Long
        Dim StartAt As Integer
        Dim LastDot As Integer
        Dim Distance As Integer
        Dim TempTxt As String

        StartAt = 1
        LastDot = 0
        ' 32576 serves as a length longer than any expected string, so Mid returns everything to
        ' the end.
        Distance = 32576
        TempTxt = theString
        For j = 0 To lngSectionNumber - 1
            StartAt = LastDot + 1
            LastDot = InStr(StartAt, TempTxt, strSeparator)
            ' Any result other than a separator found after position 1 is treated as the final
            ' section.
            If LastDot > 1 Then
                Distance = LastDot - StartAt
            Else
                Distance = 32576
                ' Blanking TempTxt makes requests beyond the last section return "" rather than
                ' the tail.
                If (j < lngSectionNumber - 1) Then
                    TempTxt = ""
                End If
                ' Raising j past the bound ends the For loop at the next Next.
                j = 32576
            End If
        Next j

        GetStrPart = Mid(TempTxt, StartAt, Distance)

    End Function

    '   This function takes a long code and returns the Model Number
    '   24 MAFB 6 30A1    This code is just the basic model number
    '   if the codestring contains additional accessories
    '   the accessory entries are not part of the model number
    '
    Public Function ModelNumberFromLongCodeString(ByVal longCodestring As String) As String

        Dim i As Integer
        Dim theStr As String = "START"
        Dim tempModelStr As String = ""

        ' The layout is "UnitType::UnitTypes:code:Field:code:...", so sections 4, 6, 8 ... are the
        ' code parts and the odd sections are field names.
        i = 4
        theStr = "START"
        tempModelStr = ""
        ' The loop stops at the first empty section, so an empty code part also ends the model
        ' number early.
        Do While theStr <> ""
            theStr = GetStrPart(longCodestring, i)
            If theStr <> "Acc" Then
                tempModelStr = tempModelStr & theStr
            End If
            i = i + 2
        Loop

        ModelNumberFromLongCodeString = tempModelStr
    End Function

    '   This function takes a model code string and returns the long code string
    '   This is a string containing a unit type code and size optionally followed by option codes
    '   ie."24 MAFB 6 30A1 STAINLESS"
    '   The result starts with the unit type followed by field name and code part pairs
    '   and UnitType will return "MAFB" and  UnitSize will return 30
    '   Any optional codes must be included in the quotes version but are optional for quote imports
    '   Lookups in WinPADS quotes or server version will use the model code or short code without 
    '   options being coded, all configurations for the model will be displayed with the optional track accessories
    '   allowed.  Fan data will be displayed if found.
    '
    Public Function LongCodeStringFromModelNumber(ByVal theCodestring As String,
                                  Optional ByRef UnitType As String = "",
                                  Optional ByRef UnitSize As Integer = Nothing) As String

        Dim sSQL As String
        Dim i As Integer
        Dim theStrLen As Long
        Dim theWidth As Long
        Dim TheName As String
        Dim Sep As Integer
        Dim Pos As Integer
        Dim CodePart As String
        Dim CodeString As String
        Dim LongCodeString As String = ""
        Dim adoType As Recordset
        Dim UnitDescription As String
        Dim FieldName As String

        i = 0
        LongCodeString = ""
        CodeString = ""
        Try
            ' If LoadDatabase fails, the result is "", because CodeString is only filled inside
            ' this block.
            If LoadDatabase() Then
                adoType = New Recordset
                UnitType = GetUnitType(theCodestring, "UNITTYPE")
                CodeString = UnitType & "::"
                theStrLen = UnitType.Length ' gets the length of the unittype code string

                ' The first code part is one character longer than the unit type. Definitions
                ' fields are then read from UnitType.Length + 2. For example, "MAFB" covers
                ' characters 1-5 and fields start at 6.
                CodePart = Mid(theCodestring, 1, UnitType.Length + 1)
                CodeString = CodeString & "UnitTypes:" & CodePart & ":"

                theStrLen = UnitType.Length + 2  ' mid will start from this position.
                ' Ordering by Bit sets the order in which the Width values are consumed. The
                ' fields are taken back to back, so the rows must be contiguous and ordered by
                ' position.
                sSQL = "SELECT * From [Definitions] Where [Definitions].UnitType = '" & Replace(UnitType, "'", "''") & "' order by Bit"
                adoType.Open(sSQL, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Do While Not adoType.EOF

                    FieldName = GetRawFieldStr(adoType, "TableName")
                    Pos = GetRawFieldLng(adoType, "Bit")
                    theWidth = GetRawFieldLng(adoType, "Width")
                    UnitDescription = GetRawFieldStr(adoType, "Description")
                    ' Once theStrLen passes the end of theCodestring, Mid gives "" or a shorter
                    ' part.
                    CodePart = Mid(theCodestring, theStrLen, theWidth)
                    Sep = InStr(UnitDescription, ": ")
                    If Sep > 0 Then
                        TheName = Mid(UnitDescription, Sep + 2)
                    Else
                        TheName = UnitDescription
                    End If
                    Select Case FieldName
                        Case "BasicUnit"
                            If IsNumeric(CodePart) Then
                                ' Val of a non-numeric part gives 0.
                                UnitSize = Val(CodePart)
                            ElseIf Pos < 4 Then
                                'kludge for 60 size with only one positio
                                'for Size code
                                CodePart = Mid(theCodestring, 4, theWidth)
                                UnitSize = Val(CodePart)
                            End If
                        Case "CFM"
                            Val(TheName).ToString() ' Prepare value to be numeric
                        Case "Motor"
                            Val(TheName).ToString() ' Prepare value to be numeric
                        Case Else
                    End Select
                    LongCodeString = LongCodeString & FieldName & ":" & CodePart & ":"
                    i = i + 1

                    theStrLen = theStrLen + theWidth
                    adoType.MoveNext()
                Loop
                adoType.Close()
            End If
            UnloadDatabase()
            ' The field pairs are appended only after the loop finishes. On an exception the
            ' result holds at most the unit-type prefix.
            CodeString = CodeString & LongCodeString

        Catch ex As Exception
            If adoType IsNot Nothing AndAlso adoType.State = ObjectStateEnum.adStateOpen Then
                adoType.Close()
            End If
            UnloadDatabase()
        End Try
        LongCodeStringFromModelNumber = CodeString
    End Function

    ''' <summary>
    ''' Takes the first two sections off theSource and removes them. For example, "A;B;C;D" gives
    ''' "A", "B" and leaves "C;D". The +3 skips the 1-based start and two separators, so
    ''' strSeparator must be one character.
    ''' </summary>
    Public Sub CutStrPair(ByRef theSource As String,
                         ByRef strPart1 As String,
                         ByRef strPart2 As String,
                         Optional ByVal strSeparator As String = ";")

        Dim theString As String = theSource
        strPart1 = ""
        strPart2 = ""

        If Len(theString) > 0 Then
            strPart1 = GetStrPart(theString, 1, strSeparator)
            strPart2 = GetStrPart(theString, 2, strSeparator)
            theString = Mid(theString, Len(strPart1) + Len(strPart2) + 3)
        End If
        theSource = theString

    End Sub
    '
    '   This Function generates an SQL Select statement to get data for the model size.
    '   It loops through the Definitions table to find a table name with data for the model size.
    '   The Motor Definitions Table is default but data may be in a table
    '   that is completely different from the Motor Definitions for a given model size.
    '

    Public Function GetSQLBitSelectionString(ByVal theDataDefTableName As String,
                                             ByVal theUnitType As String,
                                             ByVal theCodestring As String,
                                             Optional ByVal theDefaultDataTableName As String = "",
                                             Optional ByVal optionCodeQuery As String = "") As String

        Dim sSQL As String = ""
        Dim bSQL As String
        Dim Bit1 As String = ""
        Dim Bit2 As String = ""
        Dim Bit3 As String = ""
        Dim Bit4 As String = ""
        Dim Bit5 As String = ""
        Dim TableName As String = ""
        Dim adoType As Recordset = Nothing

        GetSQLBitSelectionString = ""
        Try
            ' The result is "" for a unit type shorter than two characters, for no table name, for
            ' an empty code string, or on any error.
            If Len(theUnitType) < 2 Then
                Exit Function
            End If
            adoType = New Recordset
            '   Loop through the Definition table to find the table name given the unittype and Codestring of bits
            '  Typically you can only find the table name if you specify the unittype and size
            '   but that is only for the Motor Definitions table at present.  
            '   Other tables may have data for the unit type alone ex. AirFlowData, Selector
            '   If the first Table name is blank it will be the Motor_Definitions table 
            If theDataDefTableName.Length = 0 Then
                bSQL = "SELECT * FROM [Definitions]  WHERE [Definitions].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "' And TableName = 'Motor'"
            Else
                bSQL = "SELECT * FROM [" & theDataDefTableName.Trim & "]  WHERE [" & theDataDefTableName.Trim & "].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "'"
            End If

            adoType.Open(bSQL, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim i As Short = 0
            Do While Not adoType.EOF = True

                i += 1
                Bit1 = GetRawFieldStr(adoType, "Bit1")
                Bit2 = GetRawFieldStr(adoType, "Bit2")
                Bit3 = GetRawFieldStr(adoType, "Bit3")
                Bit4 = GetRawFieldStr(adoType, "Bit4")
                Bit5 = GetRawFieldStr(adoType, "Bit5")
                'these are Fan Definitions not cataloged data tables
                TableName = GetRawFieldStr(adoType, "TableName")
                ' Exit do when we get to a user defined table other than the default motor table because we found data
                If TableName.Length > 0 And theDefaultDataTableName.Length > 0 Then
                    If TableName = theDefaultDataTableName Then
                        Exit Do
                    End If
                End If
                adoType.MoveNext()
            Loop
            adoType.Close()
            If TableName.Length = 0 And theDefaultDataTableName.Length > 0 Then
                TableName = theDefaultDataTableName
            End If
            If TableName.Length > 0 And theCodestring.Length > 0 Then

                ' optionCodeQuery is inserted as is before "(", so when it is not empty it must
                ' end with a logical connector such as "AND".
                sSQL = "SELECT distinct * FROM [" & TableName & "] WHERE " & optionCodeQuery & " ("
                ' This is where all the selection criteria is built for this table
                ' This is mostly just Fan_size which comes from the model number plus Accessory codes
                sSQL = sSQL & SqlBitCodeStr(TableName, theCodestring, "Bit1", Bit1)
                ' Each bit clause ends in " AND ", and the closing UnitType clause completes the
                ' parenthesised list.
                sSQL = sSQL & SqlBitCodeStr(TableName, theCodestring, "Bit2", Bit2)
                sSQL = sSQL & SqlBitCodeStr(TableName, theCodestring, "Bit3", Bit3)
                sSQL = sSQL & SqlBitCodeStr(TableName, theCodestring, "Bit4", Bit4)
                sSQL = sSQL & SqlBitCodeStr(TableName, theCodestring, "Bit5", Bit5)
                sSQL = sSQL & "([" & TableName & "].[UnitType] like '%" & Replace(theUnitType, "'", "''") & "%'));"
            Else
                sSQL = ""
            End If

            adoType = Nothing
        Catch ex As Exception
            If adoType IsNot Nothing AndAlso adoType.State = ObjectStateEnum.adStateOpen Then
                adoType.Close()
            End If
        End Try
        GetSQLBitSelectionString = sSQL

    End Function

    Public Function SqlBitCodeStr(ByRef theTableName As String, ByRef theCodeString As String, ByRef theBit As String, ByRef theBitPos As String) As String

        SqlBitCodeStr = ""
        Dim i As Short

        ' added !IsNull ...
        If Not IsDBNull(theBitPos) And theBitPos <> "" Then
            i = InStr(theBitPos, ",")
            ' LIKE '%...%' matches the code part anywhere in the column, not only as the whole
            ' value.
            SqlBitCodeStr = "(([" & theTableName & "]." & theBit & ") LIKE '%" & Replace(GetBitPart(theCodeString, theBitPos), "'", "''") & "%') AND "
        End If

    End Function

    ''' <summary>
    ''' theBitPos is "start,length". For example, "5,2" on "MAFB630A1" gives "63". A missing comma
    ''' or non-numeric parts throw inside, and the function returns "".
    ''' </summary>
    Public Function GetBitPart(ByVal theSourceString As String, ByVal theBitPos As String) As String
        Dim sep As Short

        Try
            GetBitPart = ""
            If theBitPos.Length > 0 Then
                sep = InStr(theBitPos, ",")
                GetBitPart = Mid(theSourceString, Left(theBitPos, sep - 1), Right(theBitPos, Len(theBitPos) - sep))
            End If
        Catch ex As Exception
            GetBitPart = ""
        End Try

    End Function

    Public Function GetStrOption(ByVal theString As String, ByVal strKey As String, Optional ByVal strSeparator As String = ":") As String
        Dim k As Integer = 0
        k = InStr(theString, strKey)
        ' Only a key found after the first character counts. The result is the section after the
        ' first match, so "X:MOTOR:5:" with key "MOTOR" gives "5". InStr also matches the key
        ' inside a longer name.
        If k > 1 Then
            Return GetStrPart(Mid(theString, k), 2, strSeparator)
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Inserts theString before the first larger item and ignores duplicates. This keeps an already
    ''' sorted, unique list sorted and unique.
    ''' </summary>
    Public Sub AddToList(ByVal theString As String, ByVal oArray As ArrayList)

        Dim theItem As String
        Dim insertAt As Integer = 0
        For Each theItem In oArray
            If theString = theItem Then
                Exit Sub
            End If
            If theString < theItem Then
                ' Exit Sub must follow the Insert. Continuing the For Each over a changed
                ' ArrayList would throw.
                oArray.Insert(insertAt, theString)
                Exit Sub
            End If
            insertAt = insertAt + 1

        Next
        oArray.Add(theString)

    End Sub

    ''' <summary>
    ''' Fixed-point solver for x = f(x). On the first call iloop is 0, XA1 is the guess and XCAL1 =
    ''' f(XA1). Each call leaves the next guess in XA1 and the previous pair in XA2/XCAL2. The
    ''' caller recomputes XCAL1 = f(XA1) and decides when to stop.
    ''' </summary>
    Public Sub Converge(ByRef XA1 As Double, ByRef XCAL1 As Double, ByRef XA2 As Double,
                        ByRef XCAL2 As Double, ByRef iloop As Integer,
                        Optional ByVal dTolerance As Double = 0.001)

        '* * * NEWTOWN/RAPHSON ITERATION METHOD * * *
        Dim Deriv As Double
        Dim XA3 As Double

        If iloop > 0 Then
            '               Error tolerance.  Fraction of Calculated Value... i.e. 0.0001 = 1/100th of a percent

            '* * test for convergence*
            If (Math.Abs(XCAL1 - XCAL2) - dTolerance * XCAL1) > 0 Then
                '* * * not converged *
                Deriv = (XA1 - XA2) / (XCAL1 - XCAL2)
                ' Deriv near 1 would make 1 - Deriv almost zero, so the step falls back to
                ' averaging the guess and the result.
                If Math.Abs(1 - Deriv) - 0.005 > 0 Then
                    '* * normal Iteration * 
                    XA3 = (XA2 - Deriv * XCAL2) / (1 - Deriv)
                Else
                    '* * average iterations *
                    XA3 = (XA1 + XCAL1) / 2.0#
                End If

            Else
                '* * * Converged   *
                XA3 = XCAL1
            End If
        Else
            '* * * Initial iteration *
            XA3 = (XA1 + XCAL1) / 2.0#
        End If
        ' The shift must come after XA3 is computed, because that calculation uses the old XA2 and
        ' XCAL2.
        XA2 = XA1
        XCAL2 = XCAL1
        XA1 = XA3
        iloop = iloop + 1

    End Sub

    ''' <summary>
    ''' Values outside [minVal, maxVal] return 0 rather than being clamped. The bounds themselves
    ''' are accepted.
    ''' </summary>
    Public Function checkLimits(ByVal value As Object, ByVal minVal As Object, ByVal maxVal As Object) As Double

        Dim checkedVal As Double = value

        '   Check for min value violation
        If value < minVal Or value > maxVal Then
            checkedVal = 0
        End If

        checkLimits = checkedVal

    End Function

    '****************************************************************************************
    '****************************************************************************************
    Public Function RFormat(ByVal theValue As Object,
                             Optional ByVal theWidth As Short = 1,
                             Optional ByVal deci As Short = -1) As String

        '   5/3/95 - bring up to three places for numbers reported as whole numbers.  Good
        '            for Assumption calculator which operates on Fan flow rate which may be 100%
        '            of a smaller value.  Displaying 100% lacks accuracy.
        Dim sFormat As String
        Dim theVal As Single
        ' A Nothing theValue throws on GetType.
        Select Case Type.GetTypeCode(theValue.Gettype)

            Case TypeCode.String
                ' Strings are padded on the left to theWidth. Right keeps only the last theWidth
                ' characters, so longer text loses its leading characters.
                RFormat = Right(New String(" "c, theWidth) & theValue, theWidth)
            Case Else
                If deci < 0 Then
                    ' A negative deci means automatic. Short and Integer values get 0 places, and
                    ' other numbers get fewer places as their magnitude grows. For example, 0.5
                    ' gets 4 and 12.3 gets 2.
                    If Type.GetTypeCode(theValue.Gettype) = TypeCode.Int16 Or Type.GetTypeCode(theValue.Gettype) = TypeCode.Int32 Then
                        deci = 0 ' don't show decimals for I and L datatypes 
                    Else
                        theVal = Val(theValue)
                        deci = 6
                        If (Math.Abs(theVal) > 0.01) Then deci = 5
                        If (Math.Abs(theVal) > 0.1) Then deci = 4
                        If (Math.Abs(theVal) > 1) Then deci = 3
                        If (Math.Abs(theVal) > 10) Then deci = 2
                        If (Math.Abs(theVal) > 100) Then deci = 1
                        If (Math.Abs(theVal) > 1000 Or theVal = 0) Then deci = 0
                    End If
                End If
                If (deci > 0) Then
                    ' The format always shows exactly deci places but no leading zero, so 0.5
                    ' becomes ".5000".
                    sFormat = New String("#"c, theWidth) & "." & New String("#"c, (deci - 1)) & "0"
                Else
                    sFormat = New String("#"c, theWidth)
                End If
                If theWidth > 1 Then
                    ' The same Right truncation applies, so a number wider than theWidth loses
                    ' leading digits.
                    RFormat = Right(New String(" "c, theWidth) & Format(Val(theValue), sFormat), theWidth)
                Else
                    RFormat = Format(Val(theValue), sFormat)
                End If
                ' Zero formats to "" with an all-# pattern and is returned as an unpadded "0".
                If Trim(RFormat) = "" Then
                    RFormat = 0
                End If
        End Select


    End Function
    '
    ' <summary>
    '        This function will delete a file if it exists.
    '    </summary>
    Public Function DeleteFile(ByVal Filename As String) As Boolean
        Try
            If My.Computer.FileSystem.FileExists(Filename) Then
                My.Computer.FileSystem.DeleteFile(Filename)
            End If
            ' Returns True when the file was deleted or did not exist, and False only when
            ' deletion threw.
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order, so "MA" and "JC" codes take four characters before the one- and
    ''' two-character rules apply.
    ''' </summary>
    Public Function GetUnitType(ByVal theString As String, Optional ByVal theKey As String = "UNITTYPE") As String

        Select Case theKey
            Case "UNITTYPE"
                ' Define two character product codes
                If Left(theString, 2) = "MA" Or Left(theString, 2) = "JC" Then
                    '   Use the first four characters for product codes
                    '   starting with Ma but not Mab
                    Return Left(theString, 4)
                ElseIf Left(theString, 3) = "ACC" Then
                    '   Accessories
                    Return Left(theString, 3)
                ElseIf Left(theString, 3) = "AEH" Then
                    '   Heaters
                    Return Left(theString, 3)
                ElseIf Left(theString, 1) = "X" Then
                    '   X codes for Cust. specific model - one character
                    Return Left(theString, 1)
                Else
                    '   Use the first two characters for all other products
                    Return Left(theString, 2)
                End If

            Case Else
                ' "NOT DEFINED" is not empty, so a caller's length check does not catch an unknown
                ' key.
                Return "NOT DEFINED"

        End Select
    End Function
    ''' <summary>
    ''' The value passes through a Long, so a fractional field is rounded to a whole number. A
    ''' missing field returns 0.
    ''' </summary>
    Public Function GetRawFieldLng(ByVal rsRawData As Recordset, ByVal Key As String) As Double

        Dim rValue As Long = 0
        Try
            If (IsDBNull(rsRawData.Fields(Key).Value)) Then
                rValue = 0
            Else
                rValue = rsRawData.Fields(Key).Value
            End If

        Catch
            rValue = 0
        End Try
        GetRawFieldLng = rValue

    End Function
    Public Function GetRawFieldDbl(ByVal rsRawData As Recordset, ByVal Key As String) As Double

        Dim rValue As Double = 0
        Try
            If (IsDBNull(rsRawData.Fields(Key).Value)) Then
                rValue = 0
            Else
                rValue = rsRawData.Fields(Key).Value
            End If

        Catch
            rValue = 0

        End Try

        GetRawFieldDbl = rValue

    End Function

    ''' <summary>
    ''' The field name is matched without regard to case.
    ''' </summary>
    Public Function FieldExists(ByVal rsRawData As Recordset, ByVal Key As String) As Boolean
        Dim i As Field
        Try
            FieldExists = False
            For Each i In rsRawData.Fields
                If i.Name.ToUpper = Key.ToUpper Then
                    FieldExists = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            FieldExists = False
        End Try

    End Function

    Public Function GetRawFieldStr(ByVal rsRawData As Recordset, ByVal Key As String) As String

        Dim rValue As String = ""
        Dim lngtotbytes As Long
        Dim temp As Object

        Try
            ' Testing FieldExists first makes a missing column return "" instead of relying on the
            ' exception.
            If FieldExists(rsRawData, Key) Then
                If IsDBNull(rsRawData.Fields(Key).Value) Then
                    rValue = ""
                Else
                    ' Long text fields are read in one chunk
                    If (rsRawData.Fields(Key).Type = ADODB.DataTypeEnum.adLongVarWChar) Then
                        lngtotbytes = rsRawData.Fields(Key).ActualSize
                        temp = rsRawData.Fields(Key).GetChunk(lngtotbytes)
                        rValue = rValue & temp
                    Else
                        rValue = (rsRawData.Fields(Key).Value).ToString()
                    End If
                End If
            Else
                rValue = ""
            End If
        Catch ex As Exception
            rValue = ""
        End Try
        GetRawFieldStr = rValue

    End Function
    '****************************************************************************************
    '****************************************************************************************
    Public Function GetRawField(ByVal rsRawData As Recordset, ByVal Key As String) As Object

        Dim rValue As Object
        Try
            ' Null returns "", while a missing field or an error returns Nothing.
            If (IsDBNull(rsRawData.Fields(Key).Value)) Then
                rValue = ""
            Else
                rValue = rsRawData.Fields(Key).Value
            End If

        Catch
            rValue = Nothing

        End Try
        GetRawField = rValue

    End Function
    Public Function GetDLLVersion() As String
        Dim dllVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        Return dllVersion
    End Function
    Public Function CalcSCFM(ByVal theCFM As Double, ByVal theEDB As Double, ByVal theAltitude As Double) As Double

        Dim SCFM_Factor As Double

        SCFM_Factor = GetSCFMFactor(theAltitude, theEDB)
        ' For example, 1000 CFM at 100 °F and altitude 0 gives about 946 SCFM.
        CalcSCFM = theCFM * SCFM_Factor
    End Function

    '**********************************************************************************
    '**
    Private Function GetSCFMFactor(Optional ByVal Altitude As Double = -999.0,
                                      Optional ByVal theEDB As Double = 70.0) As Double

        Dim SCFM_Factor As Double
        'calculate SCFM correction factor for air density
        '(standard scfm = acfm * (520 / Tdb as Rankine) * (bp / 29.92))

        'Air density is calculated for unit type and elevation
        SCFM_Factor = 529.67 / (459.67 + theEDB)

        'Atmospheric pressure at elevation
        'Http://www.grc.nasa.gov/WWW/K-12/airplane/atmosmet.html

        'Troposphere 36089 feet (11000 meters)
        'Pressure ratio  = T/518.6 5.256
        If Not (Altitude = 0 Or Altitude = -999) Then
            ' This polynomial approximates the pressure ratio with altitude in feet. At 5000 it
            ' gives 0.99885 - 0.18115 + 0.01316 = 0.8309.
            SCFM_Factor = SCFM_Factor *
                    (0.9988532 - (3.62303 * 10 ^ -5 * Altitude) + (5.265152 * 10 ^ -10 * Altitude * Altitude))
        End If

        GetSCFMFactor = SCFM_Factor

    End Function

End Module

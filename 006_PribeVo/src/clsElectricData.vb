' Looks up the electrical ratings for one unit, identified by a unit type and a code string that
' must start with that unit type, and exposes them as properties and two clsVoltage objects.
' Setting UnitType, Codestring or a non-zero KW runs GetElectricData once both strings are set.
' GetElectricData opens the database, asks GetElectricDataDef how the unit type is defined, and
' then either reads ready-made values from DDElectricalData or computes them from motor rows in
' BDElectricalData. It then fills the SCCR values and closes the database again. The mblnNeedData
' flag stops repeat queries until an input changes, and the Parameters property saves and restores
' the whole state as one pipe-delimited string.
Option Strict Off
Option Explicit On

Public Class clsElectricData

    ''' <summary>
    ''' Holds the result of LoadDatabase during a lookup and is then overwritten by the result of
    ''' UnloadDatabase, so after a lookup it does not show whether data was read.
    ''' </summary>
    Private mblnDataBaseOpened As Boolean

    '''<summary>
    ''' Provides storage for the characters that make up the Codestring.
    '''</summary>
    Private mvarCodestring As String

    '''<summary>
    ''' Provides storage for the characters that make up the UnitType.
    '''</summary>
    Private mvarUnitType As String

    ''' <summary>
    ''' Phase and frequency are stored as Long, so a fractional database value is rounded when it is
    ''' assigned, even though the public properties return Double.
    ''' </summary>
    Private mdblPhase As Long
    Private mdblFrequency As Long
    Private mdblKW As Double
    Private mstrMotorOption As String
    Private mstrMotorHP As String
    Private mstrVoltageOption As String
    Private mdblStages As Double

    ''' <summary>
    ''' Set to 0, 1 or 2 by the two readers and only one or two of the voltage objects are filled to
    ''' match. The voltage objects themselves are created once and then cleared or refilled, never
    ''' replaced.
    ''' </summary>
    Private mNumberVoltages As Long
    Private mobjVoltage1 As New clsVoltage
    Private mobjVoltage2 As New clsVoltage

    Private mdblHorsePower As Double
    ''' <summary>
    ''' kW taken from the code string at the EH-option position in the calculation path. It is used
    ''' only when no kW has been supplied.
    ''' </summary>
    Private mdblEHOptionKW As Double
    ''' <summary>
    ''' True when mdblKW was filled from the EH option rather than set by the caller. The next
    ''' calculation then clears it so that a new option value can take its place.
    ''' </summary>
    Private mblnKWFromOption As Boolean
    Private mSCCRValue As Double
    ''' <summary>
    ''' Raw "N"/other flags from the SCCR table. The SCCRShow and SCCRMark properties turn them into
    ''' a Boolean and a "No"/"Yes" string.
    ''' </summary>
    Private mSCCRShowValue As String
    Private mSCCRMAMark As String

    Private mstrDatabasePath As String
    ''' <summary>
    ''' Dirty flag. Reset and any change of unit type, code string or kW set it, and only a finished
    ''' lookup clears it, so setting the same value again does not query the database.
    ''' </summary>
    Private mblnNeedData As Boolean

    Public WriteOnly Property DatabasePath() As String
        Set(ByVal Value As String)
            mstrDatabasePath = Value
            ' Also copies the path into the shared gstrDatabasePath, so the value set here is
            ' visible outside this class.
            gstrDatabasePath = mstrDatabasePath
        End Set
    End Property

    Public Property UnitType() As String
        Get
            UnitType = mvarUnitType
        End Get
        Set(ByVal Value As String)

            ' Compared before assignment so that re-setting the current value leaves the flag as
            ' it was.
            If mvarUnitType <> Value Then mblnNeedData = True

            mvarUnitType = Value

            ' The lookup needs both strings, so UnitType and Codestring may be set in either
            ' order. Only the second assignment triggers the query.
            If mvarCodestring <> "" Then
                Call GetElectricData()
            End If

        End Set
    End Property

    Public Property Codestring() As String
        Get
            Codestring = mvarCodestring
        End Get
        Set(ByVal Value As String)

            If mvarCodestring <> Value Then mblnNeedData = True

            mvarCodestring = Value

            If mvarUnitType <> "" Then
                Call GetElectricData()
            End If

        End Set
    End Property

    Public ReadOnly Property Description() As String
        Get
            Description = mstrMotorOption
        End Get
    End Property

    Public ReadOnly Property MotorHP() As String
        Get
            MotorHP = mstrMotorHP
        End Get
    End Property

    Public Property KW() As Double
        Get
            KW = mdblKW
        End Get
        Set(ByVal Value As Double)
            ' A value set here always counts as a caller value. Clearing mblnKWFromOption stops
            ' the calculation path from replacing it with the EH-option kW.
            If mdblKW <> Value Then mblnNeedData = True
            mblnKWFromOption = False
            mdblKW = Value
            ' A zero kW does not trigger a lookup, so setting KW to 0 only stores it until the
            ' next UnitType or Codestring change.
            If mdblKW <> 0 And mvarUnitType <> "" And mvarCodestring <> "" Then
                Call GetElectricData()
            End If
        End Set
    End Property


    Public ReadOnly Property Frequency() As Double
        Get
            Frequency = mdblFrequency
        End Get
    End Property


    Public ReadOnly Property Phase() As Double
        Get
            Phase = mdblPhase
        End Get
    End Property

    Public ReadOnly Property Stages() As Double
        Get
            Stages = mdblStages
        End Get
    End Property

    Public ReadOnly Property Voltage1() As clsVoltage
        Get
            Voltage1 = mobjVoltage1
        End Get
    End Property

    Public ReadOnly Property Voltage2() As clsVoltage
        Get
            Voltage2 = mobjVoltage2
        End Get
    End Property

    Public ReadOnly Property SCCRValue() As Double
        Get
            SCCRValue = mSCCRValue
        End Get
    End Property

    Public ReadOnly Property SCCRShow() As Boolean
        Get
            ' Any value other than exactly "N", including an empty string, counts as show.
            If (mSCCRShowValue = "N") Then
                SCCRShow = False
            Else
                SCCRShow = True
            End If
        End Get
    End Property
    ''' <summary>
    ''' Maps "N" to "No" and every other value to "Yes".
    ''' </summary>
    Public ReadOnly Property SCCRMark() As String
        Get
            If (mSCCRMAMark = "N") Then
                SCCRMark = "No"
            Else
                SCCRMark = "Yes"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs the whole lookup: it reads the definition, builds one SQL WHERE clause from the
    ''' code-string positions of that definition, reads either the table or the calculated data, and
    ''' then reads the SCCR data. It does nothing if no input has changed or if the code string does
    ''' not begin with the unit type.
    ''' </summary>
    Private Sub GetElectricData()

        Dim lngResult As Long
        Dim strPosSize As String = ""
        Dim strPosMotor As String = ""
        Dim strPosVoltage As String = ""
        Dim strPosEHOption As String = ""
        Dim strPosOther As String = ""

        Dim strTableName As String = ""
        Dim strSqlString As String = ""

        If mblnNeedData = False Then Exit Sub

        ' The code string must start with the full unit type. For unit type "AB", the code string
        ' "ABX..." passes and "XAB..." returns at once, leaving the earlier results and the dirty
        ' flag in place.
        If Left(mvarCodestring, mvarUnitType.Length) <> mvarUnitType Then Exit Sub

        mblnDataBaseOpened = LoadDatabase()
        If mblnDataBaseOpened = True Then

            ' Placeholder description that stays only if a reader fails before it can overwrite it
            ' with a row or clear it through Reset(False).
            mstrMotorOption = "No Data Found"

            ' The five position strings come back ByRef from the definition row and say which
            ' parts of the code string each Bit column is matched against.
            lngResult = GetElectricDataDef(mvarUnitType, strPosSize, strPosMotor, _
                                            strPosVoltage, strPosEHOption, strPosOther)
            Select Case lngResult
                Case 0 'No definition
                    ' No usable definition clears all results but keeps UnitType and Codestring.
                    ' This includes kW, so a kW set by the caller is lost too.
                    Call Reset(False)

                Case 1 'DataDef Table

                    ' Table path: each code-string part selected by a position is matched to its
                    ' Bit column, and the unit type closes the clause with quotes doubled for SQL.
                    strTableName = "DDElectricalData"
                    strSqlString = "SELECT distinct * FROM [" & strTableName & "] WHERE ("
                    strSqlString = strSqlString & _
                                   SqlBitCodeStr(strTableName, mvarCodestring, "Bit1", strPosSize)
                    strSqlString = strSqlString & _
                                   SqlBitCodeStr(strTableName, mvarCodestring, "Bit2", strPosMotor)
                    strSqlString = strSqlString & _
                                   SqlBitCodeStr(strTableName, mvarCodestring, "Bit3", strPosVoltage)
                    strSqlString = strSqlString & _
                                   SqlBitCodeStr(strTableName, mvarCodestring, "Bit4", strPosEHOption)
                    strSqlString = strSqlString & _
                                   SqlBitCodeStr(strTableName, mvarCodestring, "Bit5", strPosOther)
                    strSqlString = strSqlString & "([" & strTableName & "].[UnitType] = '" & Replace(mvarUnitType, "'", "''") & "'));"
                    If ReadDDElectricalData(strSqlString) = False Then Exit Select

                Case 2 'Calculation

                    ' Calculation path: the product key comes from the code string at posOther
                    ' when that position is defined. posOther is then emptied so the same part is
                    ' not also matched as Bit5. Otherwise the unit type serves as the product.
                    Dim strProduct As String
                    If strPosOther <> "" Then
                        strProduct = GetBitPart(mvarCodestring, strPosOther)
                        strPosOther = ""
                    Else
                        strProduct = mvarUnitType
                    End If

                    ' Val reads the leading number of the option part, so a part with no leading
                    ' digits gives 0, which means no option kW.
                    If strPosEHOption <> "" Then
                        mdblEHOptionKW = Val(GetBitPart(mvarCodestring, strPosEHOption))
                    Else
                        mdblEHOptionKW = 0
                    End If

                    strTableName = "BDElectricalData"
                    strSqlString = "SELECT distinct * FROM [" & strTableName & "] WHERE ("
                    strSqlString = strSqlString & SqlBitCodeStr(strTableName, mvarCodestring, "Bit1", strPosSize)
                    strSqlString = strSqlString & SqlBitCodeStr(strTableName, mvarCodestring, "Bit2", strPosMotor)
                    strSqlString = strSqlString & SqlBitCodeStr(strTableName, mvarCodestring, "Bit3", strPosVoltage)
                    strSqlString = strSqlString & SqlBitCodeStr(strTableName, mvarCodestring, "Bit4", strPosEHOption)
                    strSqlString = strSqlString & SqlBitCodeStr(strTableName, mvarCodestring, "Bit5", strPosOther)
                    ' Unlike the table path, the clause ends on the Product column rather than
                    ' UnitType, because the calculation rows are keyed by product.
                    strSqlString = strSqlString & "([" & strTableName & "].[Product] = '" & Replace(strProduct, "'", "''") & "'));"

                    Call ReadBDElectricalData(strSqlString)

                Case Else

            End Select

            ' SCCR is read for both paths and also after a failed lookup. It writes straight into
            ' the three SCCR fields.
            Call SetSCCRData(mvarUnitType, mvarCodestring, mSCCRValue, mSCCRShowValue, mSCCRMAMark)

            ' Cleared even when nothing matched, so the same inputs are not queried again until
            ' one of them changes or Reset runs.
            mblnNeedData = False

        End If

        ' Runs whether or not the open succeeded.
        mblnDataBaseOpened = UnloadDatabase()

    End Sub

	''' <summary>
	''' Returns 1 for CalcMethod "DDTable" or 2 for "Calc" only when exactly one ElectricDataDefs
	''' row matches the trimmed unit type. Zero rows, several rows, any other CalcMethod text or any
	''' exception give 0. The position strings are still overwritten from the last row read.
	''' </summary>
	Private Function GetElectricDataDef(ByRef unitType As String, ByRef posSize As String, ByRef posMotor As String, ByRef posVoltage As String, ByRef posEHOption As String, ByRef posOther As String) As Long

        Dim rs As ADODB.Recordset
        Dim nextSQL As String
        Dim nextCalcMethod As String = ""
        Dim i As Short

        'Return      0     If no definition exists.
        '            1     If defined in the DataDef Table
        '            2     If defined using calculation
        GetElectricDataDef = 0

        Try

            ' Unit types shorter than two characters are rejected before any query is run.
            If Len(unitType) < 2 Then

                Exit Function
            End If
            rs = New ADODB.Recordset
            nextSQL = "SELECT * FROM [ElectricDataDefs] " & _
                        " WHERE [ElectricDataDefs].UnitType = '" & _
                        Replace(Trim(unitType), "'", "''") & _
                        "'"
            rs.Open(nextSQL, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            i = 0

            ' Counts the rows while copying fields. With several rows, the position strings keep
            ' the last row's values, but the count of more than one forces the result to 0.
            Do Until rs.EOF = True
                i = i + 1
                posSize = GetRawFieldStr(rs, "posSize")
                posMotor = GetRawFieldStr(rs, "posMotor")
                posVoltage = GetRawFieldStr(rs, "posVoltage")
                posEHOption = GetRawFieldStr(rs, "posEHOption")
                posOther = GetRawFieldStr(rs, "posOther")
                nextCalcMethod = GetRawFieldStr(rs, "CalcMethod")
                rs.MoveNext()
            Loop
            rs.Close()
            If i = 1 Then
                If nextCalcMethod = "DDTable" Then
                    GetElectricDataDef = 1
                ElseIf nextCalcMethod = "Calc" Then
                    GetElectricDataDef = 2
                End If
            End If
            rs = Nothing

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads DDElectricalData rows built by GetElectricData into the description, phase, frequency,
    ''' stages and both voltage objects. It returns True if at least one row matched; otherwise it
    ''' calls Reset(False). With several rows, each one overwrites the last, so the last row wins.
    ''' An exception is swallowed and leaves False.
    ''' </summary>
    Private Function ReadDDElectricalData(ByRef SqlString As String) As Boolean

        Dim rs As ADODB.Recordset
        Dim i As Short
        Dim dblVoltage1 As Double
        Dim dblVoltage2 As Double

        ReadDDElectricalData = False

        Try

            If Len(SqlString) = 0 Then
                Exit Function
            End If

            rs = New ADODB.Recordset
            rs.Open(SqlString, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            i = 0
            ' Reset before the loop so that a query with no rows reports no voltages.
            mNumberVoltages = 0

            Do Until rs.EOF = True

                i = i + 1
                mstrMotorOption = GetRawFieldStr(rs, "MotorOption")
                mstrMotorHP = GetRawFieldStr(rs, "MotorHP")
                mstrVoltageOption = GetRawFieldStr(rs, "VoltageOption")
                mdblStages = GetRawFieldDbl(rs, "Stages")
                Dim which As Integer = 2
                ' Phase and frequency are parsed from VoltageOption. Part 2 is taken as the phase
                ' if it contains "ph", otherwise part 3 is. The next part is the frequency. For
                ' parts "3ph" and "60", Val gives phase 3 and frequency 60.
                If GetStrPart(mstrVoltageOption, which).Contains("ph") = False Then which = which + 1
                mdblPhase = Val(GetStrPart(mstrVoltageOption, which))
                mdblFrequency = Val(GetStrPart(mstrVoltageOption, which + 1))

                dblVoltage1 = GetRawFieldDbl(rs, "Voltage1")
                dblVoltage2 = GetRawFieldDbl(rs, "Voltage2")

                'Allow use of Option Number for the voltage
                If dblVoltage1 = 0 And dblVoltage2 = 0 Then
                    ' When the row has no voltage columns, the leading number of the option text
                    ' is used as the single voltage. For example, an option text starting "460"
                    ' gives 460 V.
                    dblVoltage1 = Val(mstrVoltageOption)
                End If

                ' A zero first voltage leaves Voltage1 untouched, so it keeps whatever it held
                ' from earlier rows or lookups.
                If dblVoltage1 <> 0 Then

                    mNumberVoltages = 1
                    With mobjVoltage1
                        .KW = mdblKW
                        ' On a dual-voltage row, the first voltage is given three quarters of the
                        ' kW. For example, 10 kW becomes 7.5 kW on Voltage1, while Voltage2 keeps
                        ' the full 10 kW.
                        If dblVoltage2 <> 0 Then .KW = mdblKW * 0.75
                        .Voltage = dblVoltage1

                        .EHCapacity = GetRawFieldDbl(rs, "CapacityV1")
                        .MFLA = GetRawFieldDbl(rs, "MFLAV1")

                        .EHFLA(1) = GetRawFieldDbl(rs, "EFLAC1V1")
                        .UFLA(1) = GetRawFieldDbl(rs, "UFLAC1V1")
                        .MCA(1) = GetRawFieldDbl(rs, "MCAC1V1")
                        .MOPD(1) = GetRawFieldDbl(rs, "MOPDC1V1")

                        .EHFLA(2) = GetRawFieldDbl(rs, "EFLAC2V1")
                        .UFLA(2) = GetRawFieldDbl(rs, "UFLAC2V1")
                        .MCA(2) = GetRawFieldDbl(rs, "MCAC2V1")
                        .MOPD(2) = GetRawFieldDbl(rs, "MOPDC2V1")

                    End With

                End If

                ' A second voltage sets the count to 2 even when the first voltage was 0.
                If dblVoltage2 <> 0 Then
                    mNumberVoltages = 2
                    With mobjVoltage2
                        .KW = mdblKW
                        .Voltage = dblVoltage2

                        .EHCapacity = GetRawFieldDbl(rs, "CapacityV2")
                        .MFLA = GetRawFieldDbl(rs, "MFLAV2")

                        .EHFLA(1) = GetRawFieldDbl(rs, "EFLAC1V2")
                        .UFLA(1) = GetRawFieldDbl(rs, "UFLAC1V2")
                        .MCA(1) = GetRawFieldDbl(rs, "MCAC1V2")
                        .MOPD(1) = GetRawFieldDbl(rs, "MOPDC1V2")

                        .EHFLA(2) = GetRawFieldDbl(rs, "EFLAC2V2")
                        .UFLA(2) = GetRawFieldDbl(rs, "UFLAC2V2")
                        .MCA(2) = GetRawFieldDbl(rs, "MCAC2V2")
                        .MOPD(2) = GetRawFieldDbl(rs, "MOPDC2V2")

                    End With
                End If

                rs.MoveNext()

            Loop

            ' Zero rows clears the results through Reset(False), so callers see empty data rather
            ' than the previous unit's values.
            If i > 0 Then

                ReadDDElectricalData = True

            Else

                Call Reset(False)

            End If

            rs.Close()

            rs = Nothing

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Computes the voltage data from motor rows in BDElectricalData. For each voltage it derives
    ''' the heater current from kW, sums it with the motor current, and sizes the circuit. It
    ''' returns True if any row matched, calls Reset(False) if none did, and swallows exceptions.
    ''' With several rows, the last one wins.
    ''' </summary>
    Private Function ReadBDElectricalData(ByRef SqlString As String) As Boolean

        Dim rs As ADODB.Recordset
        Dim i As Short
        Dim dblVoltage1 As Double
        Dim dblVoltage2 As Double
        Dim dblMotorKW1 As Double
        Dim dblMotorKW2 As Double

        ReadBDElectricalData = False
        ' Drops a kW that came from the previous option, so the current code string's option kW
        ' can apply. A caller-set kW is kept.
        If mblnKWFromOption Then mdblKW = 0

        Try

            If Len(SqlString) = 0 Then
                Exit Function
            End If

            rs = New ADODB.Recordset
            rs.Open(SqlString, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            i = 0
            mNumberVoltages = 0

            Do Until rs.EOF = True

                i = i + 1
                mstrMotorOption = GetRawFieldStr(rs, "Description")
                mstrMotorHP = GetRawFieldStr(rs, "HorsePower")
                mstrVoltageOption = GetRawFieldStr(rs, "Description")
                mdblStages = 0

                mdblPhase = GetRawFieldDbl(rs, "MotorPhase")
                mdblFrequency = GetRawFieldDbl(rs, "MotorFreq")
                dblVoltage1 = GetRawFieldDbl(rs, "MotorVoltage1")
                dblVoltage2 = GetRawFieldDbl(rs, "MotorVoltage2")
                dblMotorKW1 = 0
                dblMotorKW2 = 0
                ' The option kW is used only when no kW is set; otherwise the caller's kW drives
                ' both voltages.
                If mdblEHOptionKW > 0 And mdblKW = 0 Then
                    dblMotorKW1 = mdblEHOptionKW
                    dblMotorKW2 = mdblEHOptionKW
                Else
                    dblMotorKW1 = mdblKW
                    dblMotorKW2 = mdblKW
                End If
                ' Records that kW now comes from the option and stores it, so the KW property
                ' reports the value that was actually used.
                If mdblKW = 0 Then mblnKWFromOption = True
                If mdblKW = 0 Then mdblKW = dblMotorKW1

                mNumberVoltages = 1

                ' Voltage2 is handled before Voltage1 so that mNumberVoltages is already 2 when
                ' the 208 V check for Voltage1 runs.
                If dblVoltage2 <> 0 Then

                    mNumberVoltages = 2
                    With mobjVoltage2
                        .Voltage = dblVoltage2
                        .MFLA = GetRawFieldDbl(rs, "MotorAmps2")
                        .KW = dblMotorKW2
                        If mdblPhase = 1 Then
                            ' Heater current is kW*1000/V for single phase and kW*1000/(V*1.73)
                            ' for three phase. Any other phase leaves EHFLA(1) unchanged. For
                            ' example, 10 kW at 480 V three phase gives 10000/830.4 ≈ 12.04 A.
                            .EHFLA(1) = dblMotorKW2 * 1000 / dblVoltage2
                        ElseIf mdblPhase = 3 Then
                            .EHFLA(1) = dblMotorKW2 * 1000 / (dblVoltage2 * 1.73)
                        End If
                        .UFLA(1) = .MFLA + .EHFLA(1)
                        ' Continuing that example with MFLA 5 A: UFLA is 17.04 A, MCA is
                        ' 1.25*17.04 = 21.30 A, and MOPD starts at 2.25*5 + 12.04 = 23.29 A before
                        ' FindFuseSize rounds it.
                        .MCA(1) = 1.25 * (.MFLA + .EHFLA(1))
                        .MOPD(1) = 2.25 * .MFLA + .EHFLA(1)
                        FindFuseSize(.MCA(1), .MOPD(1))
                    End With

                End If

                ' The count stays 1 even when the first voltage is 0, because it was set before
                ' this check.
                If dblVoltage1 <> 0 Then

                    With mobjVoltage1
                        .Voltage = dblVoltage1
                        .MFLA = GetRawFieldDbl(rs, "MotorAmps1")
                        ' At 208 V on a dual-voltage unit, only the first voltage's kW drops to
                        ' three quarters, matching the 0.75 rule of the table path.
                        If dblVoltage1 = 208 And mNumberVoltages = 2 Then dblMotorKW1 = dblMotorKW1 * 0.75
                        .KW = dblMotorKW1
                        If mdblPhase = 1 Then
                            .EHFLA(1) = dblMotorKW1 * 1000 / dblVoltage1
                        ElseIf mdblPhase = 3 Then
                            .EHFLA(1) = dblMotorKW1 * 1000 / (dblVoltage1 * 1.73)
                        End If
                        .UFLA(1) = .MFLA + .EHFLA(1)
                        .MCA(1) = 1.25 * (.MFLA + .EHFLA(1))
                        .MOPD(1) = 2.25 * .MFLA + .EHFLA(1)
                        FindFuseSize(.MCA(1), .MOPD(1))
                    End With
                End If

                rs.MoveNext()

            Loop

            If i > 0 Then

                ReadBDElectricalData = True

            Else

                Call Reset(False)

            End If

            rs.Close()

            rs = Nothing

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Replaces theMOPD with a standard fuse size from 15 to 175 A. It first steps down to the
    ''' largest size below MOPD. If that falls under MCA, it steps up to the smallest size above
    ''' MCA. For MCA 21.30 and MOPD 23.29, the down scan gives 20, and since 20 &lt; 21.30 the up
    ''' scan gives 25.
    ''' </summary>
    Private Sub FindFuseSize(ByRef theMCA As Double, ByRef theMOPD As Double)

        Dim dblFuse(15) As Double
        Dim lngIndex As Long
        Dim dblFuseSize As Double

        dblFuse(0) = 15
        dblFuse(1) = 20
        dblFuse(2) = 25
        dblFuse(3) = 30
        dblFuse(4) = 35
        dblFuse(5) = 40
        dblFuse(6) = 45
        dblFuse(7) = 50
        dblFuse(8) = 60
        dblFuse(9) = 70
        dblFuse(10) = 80
        dblFuse(11) = 100
        dblFuse(12) = 110
        dblFuse(13) = 125
        dblFuse(14) = 150
        dblFuse(15) = 175

        dblFuseSize = 0

        ' The down scan takes the largest size strictly below MOPD. For MOPD 15 or less, nothing
        ' qualifies and the smallest size, 15, is used.
        If theMOPD > theMCA Then
            For lngIndex = dblFuse.GetUpperBound(0) To dblFuse.GetLowerBound(0) Step -1
                If dblFuse(lngIndex) < theMOPD Then
                    dblFuseSize = dblFuse(lngIndex)
                    Exit For
                End If
            Next lngIndex
            If dblFuseSize = 0 Then dblFuseSize = dblFuse(0)
            theMOPD = dblFuseSize
        End If

        ' Checked after the down scan, so an MOPD that was rounded below MCA is raised again. MCA
        ' above every size falls back to the largest, 175.
        If theMOPD < theMCA Then
            For lngIndex = dblFuse.GetLowerBound(0) To dblFuse.GetUpperBound(0)
                If dblFuse(lngIndex) > theMCA Then
                    dblFuseSize = dblFuse(lngIndex)
                    Exit For
                End If
            Next lngIndex
            If dblFuseSize = 0 Then dblFuseSize = dblFuse(dblFuse.GetUpperBound(0))
        End If

        ' Always written back. When neither branch ran, this is the zero that dblFuseSize started
        ' with.
        theMOPD = dblFuseSize
    End Sub

    ''' <summary>
    ''' Starts with empty inputs, cleared results and the dirty flag set, so the first complete
    ''' input pair triggers a query.
    ''' </summary>
    Public Sub New()
        Call Reset()
    End Sub

    ''' <summary>
    ''' With bResetAll False, only the looked-up results, the kW and the option-kW flag are cleared.
    ''' The unit type and code string stay, and mblnNeedData is set so the next input change queries
    ''' again.
    ''' </summary>
    Public Sub Reset(Optional ByVal bResetAll As Boolean = True)

        mblnNeedData = True
        If bResetAll Then
            mvarCodestring = ""
            mvarUnitType = ""
        End If

        'Reset
        mdblPhase = 0
        mdblFrequency = 0
        mdblKW = 0
        mblnKWFromOption = False
        mstrMotorHP = ""
        mstrMotorOption = ""
        mstrVoltageOption = ""
        mdblStages = 0

        mdblHorsePower = 0
        mdblEHOptionKW = 0

        mNumberVoltages = 0
        mobjVoltage1.Clear()
        mobjVoltage2.Clear()

        mSCCRValue = 0
        mSCCRShowValue = "N"
        mSCCRMAMark = "N"

    End Sub

    ''' <summary>
    ''' Finds the single SCCRDefinitions row for the unit type. That row names the table to query
    ''' and the code-string positions for Bit1 to Bit7, and the last matching row of that table
    ''' supplies SCCR, ShowFields and MAMark. Without exactly one definition row that has a table
    ''' name, the defaults 0, "N" and "N" are returned.
    ''' </summary>
    Private Sub SetSCCRData(ByRef theUnitType As String, ByRef theCodestring As String, _
                            ByRef theSCCRValue As Double, ByRef theSCCRShowValue As String, ByRef theSCCRMAMark As String)

        Dim strSQL As String
        Dim strPosSize As String = ""
        Dim strPosMotor As String = ""
        Dim strPosVoltage As String = ""
        Dim strPosEHOption As String = ""
        Dim strPosOther As String = ""
        Dim strPosOther2 As String = ""

        Dim strPosAll As String = ""
        Dim strTableName As String = ""
        Dim strSqlString As String = ""

        Dim i As Short
        Dim rs As ADODB.Recordset

        Dim dblSCCRValue As Double = 0
        Dim strSCCRShowValue As String = "N"
        Dim strSCCRMAMark As String = "N"

        Try

            ' A unit type shorter than two characters returns at once and leaves the caller's SCCR
            ' fields unchanged.
            If Len(theUnitType) < 2 Then
                Exit Sub
            End If

            rs = New ADODB.Recordset
            strSQL = "SELECT * FROM [SCCRDefinitions] " & _
                        " WHERE [SCCRDefinitions].UnitType = '" & _
                        Replace(Trim(theUnitType), "'", "''") & _
                        "'"
            rs.Open(strSQL, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            i = 0

            ' Counts the definition rows. More than one row fails the i = 1 test below, even
            ' though the positions hold the last row's values.
            Do Until rs.EOF = True

                i = i + 1
                strPosSize = GetRawFieldStr(rs, "Bit1")
                strPosMotor = GetRawFieldStr(rs, "Bit2")
                strPosVoltage = GetRawFieldStr(rs, "Bit3")
                strPosEHOption = GetRawFieldStr(rs, "Bit4")
                strPosOther = GetRawFieldStr(rs, "Bit5")
                strPosOther2 = GetRawFieldStr(rs, "Bit6")
                strPosAll = GetRawFieldStr(rs, "Bit7")
                strTableName = GetRawFieldStr(rs, "TableName")
                rs.MoveNext()

            Loop
            rs.Close()

            ' The table name comes from the definition row and is placed inside brackets as it
            ' stands. Each Bit position, including the sixth and seventh, is matched like the
            ' electrical queries.
            If i = 1 And strTableName.Length > 0 Then

                strSqlString = "SELECT distinct * FROM [" & strTableName & "] WHERE ("
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit1", strPosSize)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit2", strPosMotor)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit3", strPosVoltage)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit4", strPosEHOption)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit5", strPosOther)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit6", strPosOther2)
                strSqlString = strSqlString & SqlBitCodeStr(strTableName, theCodestring, "Bit7", strPosAll)
                strSqlString = strSqlString & "([" & strTableName & "].[UnitType] = '" & Replace(theUnitType, "'", "''") & "'));"

                ' Reuses the same Recordset object, which was closed after the definition query.
                rs.Open(strSqlString, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                i = 0
                Do Until rs.EOF = True
                    i = i + 1
                    strSCCRShowValue = GetRawFieldStr(rs, "ShowFields")
                    dblSCCRValue = GetRawFieldDbl(rs, "SCCR")
                    strSCCRMAMark = GetRawFieldStr(rs, "MAMark")
                    rs.MoveNext()
                Loop

                rs.Close()

            End If

            rs = Nothing

            ' The outputs are written only here, so an exception anywhere above leaves the
            ' caller's previous SCCR values untouched.
            theSCCRValue = dblSCCRValue
            theSCCRShowValue = strSCCRShowValue
            theSCCRMAMark = strSCCRMAMark

        Catch ex As Exception

        End Try

    End Sub

    Private mvarParameters As String

    ''' <summary>
    ''' Separator between names and values in the Parameters string.
    ''' </summary>
    Private StrQQ As String = "|"

    ''' <summary>
    ''' Reading rebuilds the string from the current state each time. Writing parses the string and
    ''' assigns fields directly, without running a database lookup or changing mblnNeedData.
    ''' </summary>
    Public Property Parameters() As String
        Get
            ParametersGetFromClass()
            Parameters = mvarParameters
        End Get
        Set(ByVal Value As String)
            mvarParameters = Value
            ParametersSetForClass()
        End Set
    End Property

    ''' <summary>
    ''' Builds alternating name|value pairs, starting with a ParamName|ParamValue header pair so
    ''' that the string is never empty. Numbers go through Str, which always writes a period as the
    ''' decimal point, and Val reads that back the same way.
    ''' </summary>
    Private Sub ParametersGetFromClass()

        Dim theParameters As String

        'Must have at least one parameter
        theParameters = "ParamName" & StrQQ & "ParamValue"

        theParameters = theParameters & StrQQ & "mvarCodestring" & StrQQ & mvarCodestring
        theParameters = theParameters & StrQQ & "mvarUnitType" & StrQQ & mvarUnitType
        theParameters = theParameters & StrQQ & "mdblPhase" & StrQQ & Str(mdblPhase)
        theParameters = theParameters & StrQQ & "mdblFrequency" & StrQQ & Str(mdblFrequency)
        theParameters = theParameters & StrQQ & "mdblKW" & StrQQ & Str(mdblKW)
        theParameters = theParameters & StrQQ & "mstrMotorOption" & StrQQ & mstrMotorOption
        theParameters = theParameters & StrQQ & "mstrMotorHP" & StrQQ & mstrMotorHP
        theParameters = theParameters & StrQQ & "mstrVoltageOption" & StrQQ & mstrVoltageOption
        theParameters = theParameters & StrQQ & "mdblStages" & StrQQ & Str(mdblStages)
        theParameters = theParameters & StrQQ & "mNumberVoltages" & StrQQ & Str(mNumberVoltages)
        theParameters = theParameters & StrQQ & "mdblHorsePower" & StrQQ & Str(mdblHorsePower)
        theParameters = theParameters & StrQQ & "mdblEHOptionKW" & StrQQ & Str(mdblEHOptionKW)
        theParameters = theParameters & StrQQ & "mSCCRValue" & StrQQ & Str(mSCCRValue)
        theParameters = theParameters & StrQQ & "mSCCRShowValue" & StrQQ & mSCCRShowValue
        theParameters = theParameters & StrQQ & "mSCCRMAMark" & StrQQ & mSCCRMAMark

        ' Each voltage object's own Parameters string is appended as the value of its pair.
        theParameters = theParameters & StrQQ & "clsVoltage1" & StrQQ & Voltage1.Parameters
        theParameters = theParameters & StrQQ & "clsVoltage2" & StrQQ & Voltage2.Parameters

        mvarParameters = theParameters

    End Sub

    ''' <summary>
    ''' Walks the string one name|value pair at a time and assigns the fields whose names match. The
    ''' header pair and any unknown names match no case and are skipped.
    ''' </summary>
    Private Sub ParametersSetForClass()

        Dim theParameters As String
        Dim paramName As String
        Dim paramValue As String

        theParameters = mvarParameters

        Do While Len(theParameters) > 0

            paramName = GetStrPart(theParameters, 1, StrQQ)
            paramValue = GetStrPart(theParameters, 2, StrQQ)

            ' Skips the name, the value and both separators. Mid is one-based, so for "ab|c|rest"
            ' the name length 2 plus value length 1 plus 3 gives start 6, which leaves "rest".
            theParameters = Mid(theParameters, Len(paramName) + Len(paramValue) + 3)

            ' mdblPhase, mdblFrequency and mNumberVoltages use CLng, which throws on text that is
            ' not a number. The other numeric fields use Val, which gives 0 for such text.
            Select Case paramName
                Case "mvarCodestring" : mvarCodestring = paramValue
                Case "mvarUnitType" : mvarUnitType = paramValue
                Case "mdblPhase" : mdblPhase = CLng(paramValue)
                Case "mdblFrequency" : mdblFrequency = CLng(paramValue)
                Case "mdblKW" : mdblKW = Val(paramValue)
                Case "mstrMotorOption" : mstrMotorOption = paramValue
                Case "mstrMotorHP" : mstrMotorHP = paramValue
                Case "mstrVoltageOption" : mstrVoltageOption = paramValue
                Case "mdblStages" : mdblStages = Val(paramValue)
                Case "mNumberVoltages" : mNumberVoltages = CLng(paramValue)
                Case "mdblHorsePower" : mdblHorsePower = Val(paramValue)
                Case "mdblEHOptionKW" : mdblEHOptionKW = Val(paramValue)
                Case "mSCCRValue" : mSCCRValue = Val(paramValue)
                Case "mSCCRShowValue" : mSCCRShowValue = paramValue
                Case "mSCCRMAMark" : mSCCRMAMark = paramValue

                Case "clsVoltage1" : Voltage1.Parameters() = paramValue
                Case "clsVoltage2" : Voltage2.Parameters() = paramValue

            End Select

        Loop

    End Sub


End Class

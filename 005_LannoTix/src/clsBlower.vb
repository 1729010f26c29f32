''' <summary>
''' Sizes a belt or ECM driven blower for one unit selection: it takes unit type, size, model code
''' strings, airflow, external static and altitude, and Execute then loads the fan record into
''' shared module state, adds an altitude-scaled internal pressure drop to the requested static,
''' reads BHP and RPM off the fan curve, and derives motor watts, warnings and octave-band sound
''' power. Setters raise change flags (bNeedFanData, bNeedFanRecalc, bNeedAHRIStatements) that the
''' Check routines and Execute test to decide whether to reload from the database or recompute. Each
''' database use is wrapped in a LoadDatabase and UnloadDatabase pair. Parameters flattens the
''' stored fields to a pipe-delimited name/value string and rebuilds them from one.
''' </summary>
Public Class clsBlower
    Private mblnDataBaseOpened As Boolean
    Private mstrUnit As String
    Private mlngUnitSize As Integer
    Private mlngROWS As Integer
    Private mlngCFM As Integer
    Private mdblNomHP As Double
    Private mdblNomVFDHP As Double
    Private mdblMotorEff As Double
    Private mlngEffAdjTableCode As Integer

    Private mdblMotor_a As Double
    Private mdblMotor_b As Double
    Private mdblMotor_c As Double
    Private mdblMotor_d As Double
    Private mdblMotor_e As Double
    Private mdblMotor_f As Double

    Private mdblBHP As Double
    Private mdblRPM As Double
    Private mdblWatts As Double
    Private mdblAltitude As Double
    ''' <summary>
    ''' Ratio of the barometric pressure at mdblAltitude to its value at zero altitude. It is 1 at
    ''' sea level and below 1 higher up, and Execute multiplies the internal pressure drop by it.
    ''' </summary>
    Private mdblAltitudeFactor As Double
    Private mdblESP As Double
    Private mdblAPD As Double

    Private mdblMinESP As Double
    Private mdblMaxSP As Double
    Private mdblInternalSP As Double

    Private mdblCFMMin As Double
    Private mdblCFMMax As Double
    Private mdblBHPFactor As Double


    Private mstrCodestring As String
    Private mstrLongCodestring As String
    Private mblnLongCodeDerived As Boolean


    Private mstrESPWarning As String
    Private mstrHighLATWarning As String

    ''' <summary>
    ''' Nine slots each: indexes 0 to 7 hold the eight bands and index 8 the overall level. mdbLwFan
    ''' keeps the per-band level before the WdBLw scaling, and CalcSoundData writes only its indexes
    ''' 0 to 7.
    ''' </summary>
    Private mdbLwFan(8) As Double
    Private mlngSoundLw(8) As Long
    Private mlngSoundLwA(8) As Long
    ''' <summary>
    ''' Running sums of per-band power while CalcSoundData loops, then the overall level once it
    ''' takes the logarithm.
    ''' </summary>
    Private mlngOLw As Long
    Private mlngOLwA As Long

    'change flags, Boolean, low cost way of managing state
    Private bNeedFanData As Boolean
    Private bNeedFanRecalc As Boolean
    Private bNeedAHRIStatements As Boolean
    ''' <summary>
    ''' Four statements, indexes 0 to 3, filled by SetAHRIData and emptied by ClearAll.
    ''' </summary>
    Private mstrAHRIStatements(3) As String


    Private mstrDatabasePath As String
    Private mvarParameters As String
    ''' <summary>
    ''' Delimiter between every name and value in the Parameters string; a value containing it would
    ''' shift the pairing when parsed back.
    ''' </summary>
    Private StrQQ As String = "|"

    ''' <summary>
    ''' Watts sentinels from CalcMotorWatts. POWER_WATTS_ERROR is returned when coefficients or
    ''' inputs are zero or the math throws, and FanPowerWarning reports it. POWER_WATTS_SKIP is
    ''' returned for motors under 1 HP when the fan record has no base RPM.
    ''' </summary>
    Public Const POWER_WATTS_ERROR As Integer = 99999
    Public Const POWER_WATTS_SKIP As Integer = -1

    Public Sub New()
        ClearAll()
    End Sub

    ''' <summary>
    ''' Resets the unit identity, code strings, warnings, AHRI text and sound data, and raises all
    ''' three change flags so the next access reloads and recomputes. CFM, ESP, Rows, Altitude,
    ''' motor values and computed results keep their values; only the altitude factor returns to 1
    ''' until Altitude is set again.
    ''' </summary>
    Public Sub ClearAll()
        mlngUnitSize = 0
        mstrUnit = ""
        mblnDataBaseOpened = False
        bNeedFanData = True
        bNeedFanRecalc = True
        mstrUnit = ""
        mstrCodestring = ""
        mstrLongCodestring = ""
        mblnLongCodeDerived = False


        mstrESPWarning = ""
        mstrHighLATWarning = ""

        mdblAltitudeFactor = 1

        bNeedAHRIStatements = True
        For i As Integer = mstrAHRIStatements.GetLowerBound(0) To mstrAHRIStatements.GetUpperBound(0)
            mstrAHRIStatements(i) = ""
        Next

        ClearAllSoundData()
    End Sub
    Public WriteOnly Property DatabasePath() As String
        Set(ByVal value As String)
            mstrDatabasePath = value
            ' Also copies the path into the module-level gstrDatabasePath, so the path is shared
            ' state and the last instance to set it wins for all.
            gstrDatabasePath = mstrDatabasePath
        End Set
    End Property
    Public Property UnitType() As String
        Get
            UnitType = mstrUnit
        End Get
        Set(ByVal Value As String)
            ' An unchanged value returns early, so flags are raised only on a real change; a new
            ' type needs both new fan data and new AHRI text.
            If mstrUnit = Value Then Return
            mstrUnit = Value
            bNeedFanData = True
            bNeedAHRIStatements = True
        End Set
    End Property

    Public Property UnitSize() As Integer
        Get
            UnitSize = mlngUnitSize
        End Get
        Set(ByVal Value As Integer)
            ' A new size forces a fan data reload but leaves the cached AHRI statements alone.
            If mlngUnitSize = Value Then Return
            mlngUnitSize = Value
            bNeedFanData = True
        End Set
    End Property

    Public Property Rows() As Integer
        Get
            Rows = mlngROWS
        End Get
        Set(ByVal Value As Integer)
            If mlngROWS = Value Then Return
            mlngROWS = Value
            ' Raises only the recalculation flag; the loaded fan data is kept.
            bNeedFanRecalc = True
        End Set
    End Property
    Public Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(ByVal Value As Double)
            ' There is no equality check here, so every set recomputes the factor and forces a
            ' recalculation.
            mdblAltitude = Value
            If (mdblAltitude = 0) Then
                mdblAltitudeFactor = 1
            Else
                ' Cubic fit of pressure against altitude, divided by its zero-altitude value
                ' 29.91785. At 1000 it gives 29.91785 - 1.08291 + 0.01709 - 0.00024 = 28.8518, for
                ' a factor of about 0.9644.
                Dim BarometricPressure As Double = 29.91785 - 0.001082906 * mdblAltitude + 0.00000001709441 * mdblAltitude ^ 2 - 0.0000000000002369852 * mdblAltitude ^ 3
                mdblAltitudeFactor = BarometricPressure / 29.91785
            End If
            bNeedFanRecalc = True
        End Set
    End Property

    Public Property ESP() As Double
        Get
            ESP = mdblESP
        End Get
        Set(ByVal Value As Double)
            If mdblESP = Value Then Return
            mdblESP = Value
            bNeedFanRecalc = True
        End Set
    End Property

    Public Property Codestring() As String
        Get
            Codestring = mstrCodestring
        End Get
        Set(ByVal Value As String)
            If mstrCodestring = Value Then
                Return
            End If
            mstrCodestring = Value
            ' Only a long code that was derived here, not one set directly, follows the new model
            ' code.
            If mblnLongCodeDerived Then mstrLongCodestring = ModTools.LongCodeStringFromModelNumber(mstrCodestring, "", 0)
            bNeedFanData = True
            bNeedAHRIStatements = True
        End Set
    End Property

    Public Property LongCodestring() As String
        Get
            'get model string if possible
            If mstrLongCodestring = "" And mstrCodestring <> "" Then
                ' Derived once and cached. The Codestring setter derives a derived one again, so a
                ' later Codestring change is followed.
                mstrLongCodestring = ModTools.LongCodeStringFromModelNumber(mstrCodestring, "", 0)
                mblnLongCodeDerived = True
            End If
            LongCodestring = mstrLongCodestring
        End Get
        Set(ByVal Value As String)
            If mstrLongCodestring = Value Then Return
            mstrLongCodestring = Value
            ' Setting the long code directly marks it as not derived, so later Codestring changes
            ' no longer overwrite it.
            mblnLongCodeDerived = False
            'attempt to get series and size
            If mstrCodestring = "" Then mstrCodestring = ModTools.ModelNumberFromLongCodeString(mstrLongCodestring)
            ' Raises only the fan data flag; AHRI statements stay cached, unlike with the
            ' Codestring setter.
            bNeedFanData = True
        End Set
    End Property

    Public Property CFM() As Integer
        Get
            CFM = mlngCFM
        End Get
        Set(ByVal Value As Integer)
            ' This setter sets bNeedFanRecalc, so the next Execute recalculates.
            mlngCFM = Value
            bNeedFanRecalc = True
        End Set
    End Property
    Public Property APD() As Double
        Get
            APD = mdblAPD
        End Get
        Set(ByVal Value As Double)
            ' APD is only stored and serialized; nothing here flags a recalculation.
            mdblAPD = Value
        End Set
    End Property

    Public ReadOnly Property BHP() As Double
        Get
            BHP = mdblBHP
        End Get
    End Property

    Public Property NomHP() As Double
        Get
            NomHP = mdblNomHP
        End Get
        Set(ByVal Value As Double)
            mdblNomHP = Value
            ' GetItemMotorValues writes this property, so a motor lookup also marks fan data stale
            ' as a side effect.
            bNeedFanData = True
        End Set
    End Property

    Public Property NomVFDHP() As Double
        Get
            NomVFDHP = mdblNomVFDHP
        End Get
        Set(ByVal Value As Double)
            ' The NomVFDHP, MotorEff, EffAdjTableCode and RPM setters raise no flags; new values
            ' are used at the next calculation that runs for another reason.
            mdblNomVFDHP = Value
        End Set
    End Property


    Public Property MotorEff() As Double
        Get
            MotorEff = mdblMotorEff
        End Get
        Set(ByVal Value As Double)
            mdblMotorEff = Value
        End Set
    End Property

    Public Property EffAdjTableCode() As Integer
        Get
            EffAdjTableCode = mlngEffAdjTableCode
        End Get
        Set(ByVal Value As Integer)
            mlngEffAdjTableCode = Value
        End Set
    End Property
    Public ReadOnly Property Watts() As Double
        Get
            Watts = mdblWatts
        End Get
    End Property

    Public ReadOnly Property BHPFactor() As Double
        Get
            BHPFactor = mdblBHPFactor
        End Get
    End Property
    Public Property RPM() As Double
        Get
            RPM = mdblRPM
        End Get
        Set(ByVal Value As Double)
            mdblRPM = Value
        End Set
    End Property

    Public ReadOnly Property MinESP() As Double
        Get
            MinESP = mdblMinESP
        End Get
    End Property
    Public ReadOnly Property MaxSP() As Double
        Get
            MaxSP = mdblMaxSP
        End Get
    End Property
    Public ReadOnly Property InternalSP() As Double
        Get
            InternalSP = mdblInternalSP
        End Get
    End Property

    Public ReadOnly Property ESPWarning() As String
        Get
            ESPWarning = mstrESPWarning
        End Get
    End Property

    Public ReadOnly Property HighLATWarning(Optional ByVal LAT As Double = -9999) As String
        Get
            ' Each read queries the high-LAT table again with the given LAT, which is -9999 when
            ' omitted, so the warning reflects this call rather than cached state.
            CheckHighLAT(LAT)
            HighLATWarning = mstrHighLATWarning
        End Get
    End Property

    Public ReadOnly Property FanPowerWarning() As String
        Get
            ' Compares against the same 99999 value that POWER_WATTS_ERROR holds.
            If mdblWatts = 99999 Then
                FanPowerWarning = "Fan Power Calculation Error."
            Else
                FanPowerWarning = ""
            End If
        End Get
    End Property

    Public ReadOnly Property CFMMin() As Double
        Get
            ' Reading either limit triggers the fan record load if unit data changed, so the
            ' values are current without a call to Execute.
            CheckPerfDBRecord()
            CFMMin = mdblCFMMin
        End Get
    End Property
    Public ReadOnly Property CFMMax() As Double
        Get
            CheckPerfDBRecord()
            CFMMax = mdblCFMMax
        End Get
    End Property

    Public ReadOnly Property SoundLw(ByVal index As Integer) As Long
        Get
            ' Index 0 to 8 reads a stored slot; FindSoundPower treats a larger index as a
            ' frequency and interpolates.
            SoundLw = FindSoundPower(mlngSoundLw, index)
        End Get
    End Property

    Public ReadOnly Property SoundLwA(ByVal index As Integer) As Long
        Get
            SoundLwA = FindSoundPower(mlngSoundLwA, index)
        End Get
    End Property

    Public ReadOnly Property OctaveBand(ByVal index As Integer) As Long
        Get
            ' The index must be 0 to 7: octaveB has eight entries and nothing here checks the
            ' range.
            OctaveBand = CLng(octaveB(index))
        End Get
    End Property

    Private Sub CheckHighLAT(ByVal LAT As Double)
        ' Without valid inputs the previous warning is kept and the database is not touched.
        If VerifyInputs() Then
            mblnDataBaseOpened = LoadDatabase()
            If mblnDataBaseOpened Then
                mstrHighLATWarning = GetMinMaxWarningMesg(mstrCodestring, LAT, "HighLATDataDefs", "HighLATData", False)
            End If
            ' Unload runs whether or not the load succeeded, and its result replaces the opened
            ' flag.
            mblnDataBaseOpened = UnloadDatabase()
        End If
    End Sub

    Public ReadOnly Property AHRIStatement(Optional ByVal index As Integer = 0) As String
        Get
            CheckAHRIStatements()
            ' An out-of-range index falls back to statement 0 instead of throwing.
            If (index < mstrAHRIStatements.GetLowerBound(0) Or index > mstrAHRIStatements.GetUpperBound(0)) Then
                index = 0
            End If
            AHRIStatement = mstrAHRIStatements(index)
        End Get
    End Property

    Public ReadOnly Property AHRIStatements() As System.Array
        Get
            'load AHRI data if necessary
            CheckAHRIStatements()
            ' Returns the object's own array, so a caller that writes into it changes the cached
            ' statements.
            AHRIStatements = mstrAHRIStatements
        End Get
    End Property

    Private Sub CheckAHRIStatements()
        If VerifyInputs() Then
            ' The flag is tested but not cleared here; while it stays True, each access with valid
            ' inputs reloads the statements.
            If bNeedAHRIStatements = True Then
                mblnDataBaseOpened = LoadDatabase()
                If mblnDataBaseOpened Then
                    SetAHRIData(mstrUnit, mstrCodestring, mstrAHRIStatements)
                End If
                mblnDataBaseOpened = UnloadDatabase()
            End If
        End If
    End Sub

    Private Sub CheckPerfDBRecord()
        ' Needs only type and size, not CFM or code strings, so CFMMin and CFMMax work before a
        ' full selection exists.
        If UnitSize <> 0 And UnitType <> "" Then
            ' gBDFanData is shared across instances, so a size or type mismatch there forces a
            ' reload even when this object's flag is clear.
            If (bNeedFanData = True) Or (gBDFanData.UnitSize <> UnitSize) Or (gBDFanData.UnitType <> UnitType) Then
                mblnDataBaseOpened = LoadDatabase()
                If mblnDataBaseOpened Then
                    If FillDBFanData("Belt", mstrUnit, mlngUnitSize, mstrLongCodestring, -1, mstrCodestring) Then
                        mdblCFMMin = gBDFanData.MinCFM
                        mdblCFMMax = gBDFanData.MaxCFM

                        mdblBHPFactor = gBDFanData.BHPFactor
                        ' GetBlowerWattsCoef can set NomHP through GetItemMotorValues, which
                        ' raises bNeedFanData. The flag is cleared after this call so that side
                        ' effect does not force another reload.
                        GetBlowerWattsCoef()
                        bNeedFanRecalc = True
                        bNeedFanData = False
                    Else
                        ' On failure bNeedFanData stays raised, so Execute takes its zeroing
                        ' branch and the next access tries again.
                        bNeedFanData = True
                    End If
                Else
                    bNeedFanData = True
                End If
                mblnDataBaseOpened = UnloadDatabase()
            End If
        End If

    End Sub

    ''' <summary>
    ''' All four checks run without short-circuiting. Reading LongCodestring may derive and cache
    ''' the long code from the model code as a side effect. Example: a set size, type and model code
    ''' with CFM 0 still gives False.
    ''' </summary>
    Private Function VerifyInputs() As Boolean
        Dim test As Boolean = True
        If UnitSize = 0 Then
            test = False
        End If

        If UnitType = "" Then
            test = False
        End If

        If mstrCodestring = "" Then
            test = False
        ElseIf LongCodestring = "" Then
            test = False
        End If

        If CFM = 0 Then
            test = False
        End If

        Return test
    End Function

    ''' <summary>
    ''' Runs one selection pass and returns 0 in every case; results, warnings and sound data are
    ''' read from the properties afterward.
    ''' </summary>
    Public Function Execute() As Integer
        Try
            ' Loads first: a fresh load raises bNeedFanRecalc, and success clears bNeedFanData,
            ' which decides the branch below.
            CheckPerfDBRecord()
            If VerifyInputs() Then
                ' If nothing changed since the last run, every result is left as it is.
                If bNeedFanRecalc = True Then
                    If (bNeedFanData = True) Then
                        ' Fan data could not be loaded, so results and the shared globals are
                        ' zeroed, the warning is set and sound data is cleared. bNeedFanRecalc
                        ' stays True so the next call tries again.
                        mstrHighLATWarning = ""
                        mdblInternalSP = 0
                        gESP_Min = 0
                        gSP_High = 0
                        mdblMinESP = 0
                        mdblMaxSP = 0
                        mdblBHP = 0
                        mdblRPM = 0
                        mdblWatts = 0
                        gTSP = 0
                        gESP = 0
                        gBHP = 0
                        gRPM = 0
                        mstrESPWarning = "Failed to find Blower Information."
                        CalcSoundData(0, 0, 0)
                    Else
                        Dim tmpFanTSP As Single
                        Dim tmpFanBHP As Double
                        Dim tmpFanRPM As Double
                        Dim tmpWattsFromDB As Double

                        mstrESPWarning = ""
                        mstrHighLATWarning = ""

                        'the first thing we must do is find the SP from the internal pressure drop as 
                        'a function of CFM then we take that SP from the ESP the fan selects for and 
                        'adjust the ESP that the fan selects for by that SP to find the External.
                        mdblInternalSP = GetSPOptions(CFM) * mdblAltitudeFactor
                        'this is the adjusted ESP to request from the fan curve (Total ESP to correct static from fan proj to clean coil)
                        tmpFanTSP = ESP + mdblInternalSP

                        ' Example of the static sent to the curve: altitude 1000 (factor about
                        ' 0.9644), an internal drop of 0.5 and ESP 1.0 give 0.5 x 0.9644 + 1.0 =
                        ' 1.482. The ECM path also hands back watts from the database.
                        If gbUsingBDFanECMData = True Then
                            CalcBDFanECM(CFM, tmpFanTSP, tmpFanBHP, tmpFanRPM, tmpWattsFromDB)
                        Else
                            CalcBDFan(CFM, tmpFanTSP, tmpFanBHP, tmpFanRPM)
                        End If
                        ' A zero BHP or RPM means no point was found on the curve; the warning is
                        ' set, but the steps below still run with the zeros.
                        If tmpFanBHP * tmpFanRPM = 0 Then
                            mstrESPWarning = "Failed to find Blower Information.  Adjust ACFM or ESP."
                        End If
                        ' gESP_Min and gSP_High are module globals, read back after the curve
                        ' call.
                        mdblMinESP = gESP_Min
                        mdblMaxSP = gSP_High
                        ' Scales the curve BHP by the record's BHPFactor; the scaled value is the
                        ' one stored, published and used for sound.
                        tmpFanBHP = tmpFanBHP * mdblBHPFactor
                        mdblBHP = tmpFanBHP
                        mdblRPM = tmpFanRPM
                        mdblWatts = mdblBHP * 745.6999
                        ' Either branch replaces the plain BHP x 745.6999 conversion: ECM
                        ' selections take the database watts, and belt selections compute motor
                        ' input watts from the scaled BHP.
                        If gbUsingBDFanECMData = True Then
                            mdblWatts = tmpWattsFromDB
                        Else
                            mdblWatts = CalcMotorWatts(mdblBHP)
                        End If

                        ' Publishes the selection to module globals for other code to read.
                        gTSP = tmpFanTSP
                        gESP = ESP
                        gBHP = tmpFanBHP
                        gRPM = tmpFanRPM
                        'now check for ESP warning.
                        If mstrESPWarning = "" Then
                            ' MinMaxCheck runs only when no curve-failure warning is set, so that
                            ' message takes precedence.
                            mstrESPWarning = MinMaxCheck("Belt")
                        End If

                        CalcSoundData(tmpFanTSP, tmpFanBHP, tmpFanRPM)
                        ' Cleared only after a full calculation; an exception before this point
                        ' keeps the flag raised and is swallowed by the Catch.
                        bNeedFanRecalc = False

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Converts shaft BHP to motor input watts from nameplate HP, efficiency and the a to f
    ''' coefficients. It starts at POWER_WATTS_ERROR, so a failed zero guard or any exception
    ''' returns that sentinel.
    ''' </summary>
    Private Function CalcMotorWatts(ByVal theBHP As Double) As Double

        Dim WattsReturn As Double = POWER_WATTS_ERROR

        Try

            'this is calculates the power using the ashrae 90.2 spreadsheet approach.
            'this code will not be tested because beltdrive fans do not use that approach.
            Dim motoreff, theNomHP, theNomVFDHP, a, b, c, d, e, f, PartLoadRatio, rawPower, pc, Wnom As Double

            Dim useNoPC As Boolean
            ' Coefficients are fetched lazily; a zero a means they were never loaded or the table
            ' had no row.
            If mdblMotor_a = 0 Then GetBlowerWattsCoef()
            motoreff = mdblMotorEff
            theNomHP = mdblNomHP
            theNomVFDHP = mdblNomVFDHP
            a = mdblMotor_a
            b = mdblMotor_b
            c = mdblMotor_c
            d = mdblMotor_d
            e = mdblMotor_e
            f = mdblMotor_f

            ' Table codes below 4 use a part-load ratio of 1 plus the d, e, f correction; code 4
            ' uses the part-load curve and skips that correction.
            useNoPC = mlngEffAdjTableCode < 4

            ' Motors under 1 HP bypass the tables. With a base RPM on record, watts are the stored
            ' BHP x 1.2 x 745.6, so 0.5 BHP gives 447.36; without one the result is
            ' POWER_WATTS_SKIP.
            If theNomHP < 1 Then
                WattsReturn = POWER_WATTS_SKIP
                If gBDFanData.BaseRPM <> 0 Then
                    WattsReturn = BHP * 1.2 * 745.6
                End If
                Return WattsReturn
            End If

            ' Any zero among a, nominal HP, BHP or table code skips the formula and leaves
            ' POWER_WATTS_ERROR.
            If a * theNomHP * theBHP * mlngEffAdjTableCode <> 0 Then

                'http://www.aefcfans.org/uploads/AEFC_Guide_to_Fan_Efficiency_Regulation_20090501.pdf

                'For centrifugal fans not designed to operate in a variable flow environment(i.e., variable-air-volume(VAV) systems), part - load performance does not factor into the fan efficiency calculation, and PC is equal to 1.0.


                If useNoPC Then
                    PartLoadRatio = 1
                Else
                    ' Example: 5 BHP gives 0.96 x (5/7.2)^0.05 = 0.96 x 0.9819, about 0.9427.
                    PartLoadRatio = 0.96 * (theBHP / (theBHP + 2.2)) ^ 0.05
                End If

                ' rawPower is the load fraction of the nominal motor: 3 BHP on a 5 HP motor with
                ' ratio 1 gives 0.6. Wnom then becomes a divisor from the a, b, c fit, scaled by
                ' the percent efficiency.
                rawPower = theBHP / PartLoadRatio / theNomHP
                Wnom = (a * rawPower / (b + rawPower) + c * rawPower ^ 2) * motoreff / 100

                If useNoPC Then
                    'All other fans
                    pc = rawPower * theNomHP / theNomVFDHP / Wnom
                    ' Corrects that divisor with the d, e, f fit evaluated at pc, which relates
                    ' the load to the VFD rating and the divisor.
                    Wnom = (d * pc / (e + pc) + f * pc) * Wnom
                End If
                ' Input watts equal shaft watts (BHP x 746) divided by the part-load ratio and the
                ' divisor.
                WattsReturn = theBHP * 746 / PartLoadRatio / Wnom
            End If
        Catch ex As Exception

        End Try
        Return WattsReturn
    End Function

    ''' <summary>
    ''' Evaluates to 65, 125, 250, 500, 1000, 2000, 4000 and 8000; OctaveBand returns these, and
    ''' FindSoundPower uses them as interpolation breakpoints.
    ''' </summary>
    Private ReadOnly octaveB() As Double = {2 ^ 6 + 1, 2 ^ 7 - 3, 2 ^ 8 - 6, 2 ^ 9 - 12, 2 ^ 10 - 24, 2 ^ 11 - 48, 2 ^ 12 - 96, 2 ^ 13 - 192}

    ''' <summary>
    ''' Estimates per-band sound power from CFM, total static, BHP and RPM, filling the Lw and
    ''' A-weighted arrays with overall levels in slot 8. Zero inputs clear everything; an exception
    ''' leaves whatever was already written.
    ''' </summary>
    Private Sub CalcSoundData(ByVal SP As Double, ByVal theBHP As Double, ByVal theRPM As Double)
        Dim sng_BHPo, sng_SPo, head, q, offset As Double
        Dim otherside, unweightedSoundPower, average, Lwi As Double

        'From the Cooling Technology Institute Standard for the Estimation of Sound Power for
        'Induced-draft Towers Implementing Fan Laws and Transfer Function Model

        'STD-201, Acceptance version

        'DEVELOPED JOINTLY BY COOLING TECHNOLOGY INSTITUTE 
        'AND THE EUROPEAN COOLING TOWER PERFORMANCE GROUP 

        'Let head and q include everything in the fan so that head includes the
        '       SP loss, not the foot-loss of the stack.  q should include some approximation of
        '       the bypass leakage through the center of the Fan, should be 1%
        '       of the CFM at full speed.  To get to the full-speed condition,
        '       man BHP and def speed need to be used

        Dim ahri_default_rpm As Double


        Dim R() As Double = {40, 40, 39, 34, 30, 23, 19, 17}
        Dim motor_correct() As Double = {53, 53, 43, 36, 36, 31, 26, 21}
        Dim WdBLw() As Double = {0.592142085, 0.661329213, 0.778899954, 0.865391683, 0.8443761, 0.7921142, 0.789017104, 0.722299489}
        Dim WdBlwA() As Double = {-26.2, -16.1, -8.6, -3.2, 0, 1.2, 1, -1.1}

        mlngOLw = 0
        mlngOLwA = 0
        Try
            ' Any zero among SP, BHP and RPM, as in Execute's failed-fan branch, clears all sound
            ' data.
            If theBHP * theRPM * SP = 0 Then
                ClearAllSoundData()
                Return
            End If

            ' BHP is scaled by the cube and static by the square of the speed ratio against the
            ' record's BaseRPM. Example: base 1000 and RPM 800 give a ratio of 1.25, so BHP is
            ' divided by 1.953 and SP by 1.5625.
            ahri_default_rpm = gBDFanData.BaseRPM

            'changed to reflect std-201

            sng_BHPo = theBHP / ((ahri_default_rpm / theRPM) ^ 3)
            sng_SPo = SP / ((ahri_default_rpm / theRPM) ^ 2)


            ' q is static times CFM over 6356 as a percent of BHP. The offset falls by 0.331 per
            ' unit of q, so q = 50 gives 33.152 - 16.55 = 16.602.
            q = sng_SPo * CFM / 6356 / sng_BHPo * 100
            offset = -0.331 * q + 33.152

            For i As Integer = 0 To 7
                ' Band level is motor_correct + 10 log10(CFM) + 20 log10(SPo) + offset. With CFM
                ' 10000, SPo 1 and offset 16.602, band 0 is 53 + 40 + 0 + 16.602 = 109.602.
                mdbLwFan(i) = motor_correct(i) + 10 * Math.Log(CFM, 10) + 20 * Math.Log(sng_SPo, 10) + offset

                '3.6 Derived Tower Sound Power in Octave Bands with A - Weighting
                '3.6.1 The derived tower sound power levels for each octave band with A - weighting is obtained from the following equation:

                Lwi = mdbLwFan(i) * WdBLw(i)
                ' WdBLw scales the band level: for band 0, 109.602 x 0.592142 is about 64.90, and
                ' adding -26.2 gives the A-weighted 38.70.
                otherside = Lwi + WdBlwA(i)
                ' The sums are held in Long fields, so each 10^(level/10) term is rounded to a
                ' whole number as it is added.
                mlngOLw = mlngOLw + 10 ^ (Lwi / 10)
                mlngOLwA = mlngOLwA + 10 ^ (otherside / 10)
                ' Stored into Long arrays, so band levels are kept as rounded whole numbers.
                mlngSoundLw(i) = Lwi
                mlngSoundLwA(i) = otherside

            Next

            ' Converts back to decibels: two bands of 80 sum to 2 x 10^8, and 10 log10 of that is
            ' about 83.0. A zero sum gives 0 instead of a log error.
            mlngOLw = IIf(mlngOLw > 0, (10 * Math.Log10(CDbl(mlngOLw))), 0)
            mlngOLwA = IIf(mlngOLwA > 0, (10 * Math.Log10(mlngOLwA)), 0)

            'shift the overall to the 9th element
            mlngSoundLw(8) = mlngOLw
            mlngSoundLwA(8) = mlngOLwA

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a stored level for index 0 to 8; a larger index is treated as a frequency and
    ''' interpolated between neighbouring octaveB breakpoints. A result of 0 falls back to band 7,
    ''' and an index the array cannot hold ends in the Catch with 0.
    ''' </summary>
    Private Function FindSoundPower(ByVal SoundArray() As Long, ByVal index As Integer) As Integer
        Dim BAND As Single
        Dim R1 As Single = 0
        Dim R2 As Single
        Dim DBIn As Single
        Dim Y As Integer

        FindSoundPower = 0

        Try
            ' Example: 300 passes 65, 125 and 250, so R1 is 250 with band 2 and R2 is 500 with
            ' band 3. Below 65, R1 and BAND stay 0; from 8000 up no breakpoint matches, and band 7
            ' is used.
            If index > 8 Then
                R1 = 0
                For Y = 0 To 7
                    If index < octaveB(Y) Then
                        R2 = octaveB(Y)
                        DBIn = SoundArray(Y)
                        FindSoundPower = Interpolate(index, R1, R2, BAND, DBIn)
                        Exit For
                    End If
                    R1 = octaveB(Y)
                    BAND = SoundArray(Y)
                Next
            Else
                FindSoundPower = SoundArray(index)
            End If
            ' Also applies when a direct slot holds 0, so a cleared array reports band 7, which is
            ' itself 0.
            If FindSoundPower = 0 Then FindSoundPower = SoundArray(7)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Zeroes all nine slots of every sound array and both overall levels; ClearAll calls it, and
    ''' so does CalcSoundData when it gets a zero input.
    ''' </summary>
    Public Sub ClearAllSoundData()
        For i As Integer = 0 To 8
            mdbLwFan(i) = 0
            mlngSoundLw(i) = 0
            mlngSoundLwA(i) = 0
        Next
        mlngOLw = 0
        mlngOLwA = 0
    End Sub

    ''' <summary>
    ''' Loads motor coefficients for the nominal HP and table code: a, b, c come from the matching
    ''' row, and for codes below 4, d, e, f also come from the TableCode 3 row. It returns True only
    ''' when the last query run found a row.
    ''' </summary>
    Private Function GetBlowerWattsCoef() As Boolean
        Dim theTestString As String
        Dim RSblowerWattsCoef As ADODB.Recordset
        Dim recCount As Short
        Dim EffAdjTableCode As Integer = mlngEffAdjTableCode
        Dim didWeOpen As Boolean = False
        GetBlowerWattsCoef = False

        Try
            ' Opens a connection only when none exists and remembers doing so, so it closes only
            ' what it opened and leaves a caller's connection open.
            If adoFanConn Is Nothing Then
                LoadDatabase()
                didWeOpen = True
            End If
            ' If the table code is out of range or HP is missing, they are first filled from the
            ' Motor option; if that fails, the function exits with False.
            If EffAdjTableCode < 1 Or EffAdjTableCode > 4 Or mdblNomHP = 0 Then
                'try to load motor values
                If GetItemMotorValues("") Then
                    EffAdjTableCode = mlngEffAdjTableCode
                Else
                    If didWeOpen Then UnloadDatabase()
                    Exit Function
                End If
            End If

            RSblowerWattsCoef = New ADODB.Recordset

            theTestString = "SELECT * FROM [BlowerWattsCoef] " &
                    " WHERE [BlowerWattsCoef].HP = " & mdblNomHP.ToString &
                    "    AND [BlowerWattsCoef].TableCode = " & EffAdjTableCode.ToString

            RSblowerWattsCoef.Open(theTestString, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            recCount = 0
            ' When several rows match, the values of the last one are kept.
            Do While Not RSblowerWattsCoef.EOF
                mdblMotor_a = GetRawFieldDbl(RSblowerWattsCoef, "C1")
                mdblMotor_b = GetRawFieldDbl(RSblowerWattsCoef, "C2")
                mdblMotor_c = GetRawFieldDbl(RSblowerWattsCoef, "C3")

                recCount = recCount + 1
                RSblowerWattsCoef.MoveNext()
            Loop
            RSblowerWattsCoef.Close()

            If EffAdjTableCode < 4 Then
                'need to get d,e,f constants
                theTestString = "SELECT * FROM [BlowerWattsCoef] " &
                        " WHERE [BlowerWattsCoef].HP = " & mdblNomHP.ToString &
                        "    AND [BlowerWattsCoef].TableCode = 3"

                RSblowerWattsCoef.Open(theTestString, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                ' recCount starts again from 0, so for codes below 4 the result reflects only the
                ' d, e, f query.
                recCount = 0
                Do While Not RSblowerWattsCoef.EOF
                    mdblMotor_d = GetRawFieldDbl(RSblowerWattsCoef, "C1")
                    mdblMotor_e = GetRawFieldDbl(RSblowerWattsCoef, "C2")
                    mdblMotor_f = GetRawFieldDbl(RSblowerWattsCoef, "C3")

                    recCount = recCount + 1
                    RSblowerWattsCoef.MoveNext()
                Loop
                RSblowerWattsCoef.Close()
            End If

            'HP is not included in the BID so neither C0 nor C4 are needed

            If recCount > 0 Then
                GetBlowerWattsCoef = True
            End If
            RSblowerWattsCoef = Nothing
        Catch ex As Exception

        End Try

        If didWeOpen Then UnloadDatabase()
    End Function

    ''' <summary>
    ''' Gathers this object's model code, type and size, plus the Motor option taken from the long
    ''' code string unless a code is passed in, then calls the public overload; success raises
    ''' bNeedFanRecalc.
    ''' </summary>
    Private Function GetItemMotorValues(Optional ByVal OptionCode As String = "") As Boolean
        Dim theCodeString As String
        Dim UnitType As String
        Dim theUnitSize As String
        Dim TableName As String
        Dim usedOptionCode As String
        GetItemMotorValues = False


        Try

            theCodeString = Codestring
            UnitType = Me.UnitType
            theUnitSize = CStr(Me.UnitSize)
            TableName = "Motor"

            If OptionCode = "" Then
                usedOptionCode = GetStrOption(Me.LongCodestring, "Motor", ":")
            Else
                usedOptionCode = OptionCode
            End If

            If (GetItemMotorValues(theCodeString, UnitType, theUnitSize, TableName, usedOptionCode)) Then
                bNeedFanRecalc = True
                GetItemMotorValues = True
            End If

        Catch ex As Exception

        End Try


    End Function

    Public Function GetItemMotorValues(ByVal theCodeString As String, ByVal UnitType As String, ByVal Unitsize As String, ByVal TableName As String, ByVal OptionCode As String) As Boolean

        'this function will open the Motor Table in the database for this option code
        'then get the motor variable needed for created drives from that code.

        'we assume the motor table has been selected filtererd by option code before
        'it is passed here
        GetItemMotorValues = False
        ' Values are zeroed through the properties first, so a failed lookup leaves zeros, and the
        ' NomHP setter marks fan data stale either way.
        NomHP = 0
        NomVFDHP = 0
        MotorEff = 0
        EffAdjTableCode = 0

        'this line stops selection from crashing due to missing motor table
        If TableName.Contains("Future") Then
            Return False
        End If

        Dim theHP As String
        Dim theEff As String
        Dim theHPVFD As String
        Dim theAM207Code As String

        'get motor data from table like NEMA and PE nameplate values.  Some sale characteristics.
        Dim RSitemData As ADODB.Recordset
        Dim aString As String
        If OptionCode <> "" Then
            ' Embedded single quotes are doubled so the option code stays one SQL string literal;
            ' an empty code adds no filter.
            aString = "(([" & TableName & "].OptionCode) = '" & Replace(OptionCode, "'", "''") & "') AND "
        Else
            aString = ""
        End If

        Dim mstrSqlAll As String

        mstrSqlAll = ""
        mstrSqlAll = GetSQLBitSelectionString("", UnitType, theCodeString, TableName, aString)
        Try
            RSitemData = New ADODB.Recordset

            RSitemData.Open(mstrSqlAll, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Fields are read from the current record right after opening, the first one returned;
            ' any further rows are ignored.
            If RSitemData.RecordCount > 0 Then
                'we found data

                'fill in the data from the option footer lines
                theHP = GetRawFieldStr(RSitemData, "HP")
                theEff = GetRawFieldStr(RSitemData, "Efficiency")
                theHPVFD = GetRawFieldStr(RSitemData, "HPVFD")
                theAM207Code = GetRawFieldStr(RSitemData, "AMCA207Code")

                ' Val reads the leading number, so a blank or non-numeric field gives 0. A zero HP
                ' sends CalcMotorWatts down its under-1-HP path, and a zero table code leaves it
                ' at POWER_WATTS_ERROR.
                NomHP = Val(theHP)
                NomVFDHP = Val(theHPVFD)
                MotorEff = Val(theEff)
                EffAdjTableCode = Val(theAM207Code)

                GetItemMotorValues = True
            End If
            RSitemData.Close()
            RSitemData = Nothing
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Get rebuilds the string from the current fields. Set stores it, runs ClearAll, then restores
    ''' each named field, so the raised change flags make the next Execute reload and recompute.
    ''' </summary>
    Public Property Parameters() As String
        Get
            ParametersGetFromClass()
            Parameters = mvarParameters
        End Get
        Set(ByVal Value As String)
            'Populate the variables and record values from the parameter strings.

            mvarParameters = Value
            ClearAll()
            ParametersSetForClass()
        End Set
    End Property

    ''' <summary>
    ''' Format: a ParamName|ParamValue header, then names and values alternating, all joined by
    ''' StrQQ. Str$ writes non-negative numbers with a leading space, which Val and the integer
    ''' conversions on the way back accept.
    ''' </summary>
    Private Sub ParametersGetFromClass()
        Dim theParameters As String
        Try

            'Fill the parameters string with all of the variables. The parameters will already be sorted

            theParameters = "ParamName" & StrQQ & "ParamValue"
            theParameters = theParameters & StrQQ & "mstrUnit" & StrQQ & mstrUnit
            theParameters = theParameters & StrQQ & "mstrCodestring" & StrQQ & mstrCodestring
            theParameters = theParameters & StrQQ & "mstrLongCodestring" & StrQQ & mstrLongCodestring

            theParameters = theParameters & StrQQ & "mlngUnitSize" & StrQQ & Str$(mlngUnitSize)
            theParameters = theParameters & StrQQ & "mlngROWS" & StrQQ & Str$(mlngROWS)
            theParameters = theParameters & StrQQ & "mlngCFM" & StrQQ & Str$(mlngCFM)

            theParameters = theParameters & StrQQ & "mdblBHP" & StrQQ & Str$(mdblBHP)
            theParameters = theParameters & StrQQ & "mdblWatts" & StrQQ & Str$(mdblWatts)

            theParameters = theParameters & StrQQ & "mdblNomHP" & StrQQ & Str$(mdblNomHP)
            theParameters = theParameters & StrQQ & "mdblNomVFDHP" & StrQQ & Str$(mdblNomVFDHP)
            theParameters = theParameters & StrQQ & "mdblMotorEff" & StrQQ & Str$(mdblMotorEff)

            theParameters = theParameters & StrQQ & "mdblMotor_a" & StrQQ & Str$(mdblMotor_a)
            theParameters = theParameters & StrQQ & "mdblMotor_b" & StrQQ & Str$(mdblMotor_b)
            theParameters = theParameters & StrQQ & "mdblMotor_c" & StrQQ & Str$(mdblMotor_c)
            theParameters = theParameters & StrQQ & "mdblMotor_d" & StrQQ & Str$(mdblMotor_d)
            theParameters = theParameters & StrQQ & "mdblMotor_e" & StrQQ & Str$(mdblMotor_e)
            theParameters = theParameters & StrQQ & "mdblMotor_f" & StrQQ & Str$(mdblMotor_f)

            theParameters = theParameters & StrQQ & "mlngEffAdjTableCode" & StrQQ & Str$(mlngEffAdjTableCode)
            theParameters = theParameters & StrQQ & "mdblBHPFactor" & StrQQ & Str$(mdblBHPFactor)

            theParameters = theParameters & StrQQ & "mdblRPM" & StrQQ & Str$(mdblRPM)

            theParameters = theParameters & StrQQ & "mdblAltitude" & StrQQ & Str$(mdblAltitude)
            theParameters = theParameters & StrQQ & "mdblAltitudeFactor" & StrQQ & Str$(mdblAltitudeFactor)

            theParameters = theParameters & StrQQ & "mdblESP" & StrQQ & Str$(mdblESP)
            theParameters = theParameters & StrQQ & "mdblAPD" & StrQQ & Str$(mdblAPD)
            theParameters = theParameters & StrQQ & "mdblMaxSP" & StrQQ & Str$(mdblMaxSP)
            theParameters = theParameters & StrQQ & "mdblInternalSP" & StrQQ & Str$(mdblInternalSP)

            theParameters = theParameters & StrQQ & "mdblCFMMin" & StrQQ & Str$(mdblCFMMin)
            theParameters = theParameters & StrQQ & "mdblCFMMax" & StrQQ & Str$(mdblCFMMax)

            theParameters = theParameters & StrQQ & "mlngOLw" & StrQQ & Str$(mlngOLw)
            theParameters = theParameters & StrQQ & "mlngOLwA" & StrQQ & Str$(mlngOLwA)
            theParameters = theParameters & StrQQ & "mdbLwFan(0)" & StrQQ & Str$(mdbLwFan(0))
            theParameters = theParameters & StrQQ & "mdbLwFan(1)" & StrQQ & Str$(mdbLwFan(1))
            theParameters = theParameters & StrQQ & "mdbLwFan(2)" & StrQQ & Str$(mdbLwFan(2))
            theParameters = theParameters & StrQQ & "mdbLwFan(3)" & StrQQ & Str$(mdbLwFan(3))
            theParameters = theParameters & StrQQ & "mdbLwFan(4)" & StrQQ & Str$(mdbLwFan(4))
            theParameters = theParameters & StrQQ & "mdbLwFan(5)" & StrQQ & Str$(mdbLwFan(5))
            theParameters = theParameters & StrQQ & "mdbLwFan(6)" & StrQQ & Str$(mdbLwFan(6))
            theParameters = theParameters & StrQQ & "mdbLwFan(7)" & StrQQ & Str$(mdbLwFan(7))
            theParameters = theParameters & StrQQ & "mdbLwFan(8)" & StrQQ & Str$(mdbLwFan(8))
            theParameters = theParameters & StrQQ & "mlngSoundLw(0)" & StrQQ & Str$(mlngSoundLw(0))
            theParameters = theParameters & StrQQ & "mlngSoundLw(1)" & StrQQ & Str$(mlngSoundLw(1))
            theParameters = theParameters & StrQQ & "mlngSoundLw(2)" & StrQQ & Str$(mlngSoundLw(2))
            theParameters = theParameters & StrQQ & "mlngSoundLw(3)" & StrQQ & Str$(mlngSoundLw(3))
            theParameters = theParameters & StrQQ & "mlngSoundLw(4)" & StrQQ & Str$(mlngSoundLw(4))
            theParameters = theParameters & StrQQ & "mlngSoundLw(5)" & StrQQ & Str$(mlngSoundLw(5))
            theParameters = theParameters & StrQQ & "mlngSoundLw(6)" & StrQQ & Str$(mlngSoundLw(6))
            theParameters = theParameters & StrQQ & "mlngSoundLw(7)" & StrQQ & Str$(mlngSoundLw(7))
            theParameters = theParameters & StrQQ & "mlngSoundLw(8)" & StrQQ & Str$(mlngSoundLw(8))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(0)" & StrQQ & Str$(mlngSoundLwA(0))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(1)" & StrQQ & Str$(mlngSoundLwA(1))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(2)" & StrQQ & Str$(mlngSoundLwA(2))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(3)" & StrQQ & Str$(mlngSoundLwA(3))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(4)" & StrQQ & Str$(mlngSoundLwA(4))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(5)" & StrQQ & Str$(mlngSoundLwA(5))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(6)" & StrQQ & Str$(mlngSoundLwA(6))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(7)" & StrQQ & Str$(mlngSoundLwA(7))
            theParameters = theParameters & StrQQ & "mlngSoundLwA(8)" & StrQQ & Str$(mlngSoundLwA(8))

            theParameters = theParameters & StrQQ & "mstrESPWarning" & StrQQ & mstrESPWarning
            theParameters = theParameters & StrQQ & "mstrHighLATWarning" & StrQQ & mstrHighLATWarning

            ' Text values are written as they are, so they must not contain the delimiter.
            theParameters = theParameters & StrQQ & "mstrAHRIStatements(0)" & StrQQ & mstrAHRIStatements(0)
            theParameters = theParameters & StrQQ & "mstrAHRIStatements(1)" & StrQQ & mstrAHRIStatements(1)
            theParameters = theParameters & StrQQ & "mstrAHRIStatements(2)" & StrQQ & mstrAHRIStatements(2)
            theParameters = theParameters & StrQQ & "mstrAHRIStatements(3)" & StrQQ & mstrAHRIStatements(3)

            mvarParameters = theParameters
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Consumes the string one name/value pair at a time; names that match no Case, including the
    ''' header pair, are skipped.
    ''' </summary>
    Private Sub ParametersSetForClass()
        Dim theParameters As String
        Dim paramName As String
        Dim b As String

        theParameters = mvarParameters
        Do While Len(theParameters) > 0
            paramName = GetStrPart(theParameters, 1, StrQQ)
            b = GetStrPart(theParameters, 2, StrQQ)

            ' Drops the pair and its two delimiters: for "a|bc|d|e", Mid from 1 + 2 + 3 = 6 leaves
            ' "d|e". Past the last pair the result is empty and the loop ends.
            theParameters = Mid$(theParameters, Len(paramName) + Len(b) + 3)

            Select Case paramName
                Case "mstrUnit" : mstrUnit = b
                Case "mstrCodestring" : mstrCodestring = b
                Case "mstrLongCodestring" : mstrLongCodestring = b

                ' Integer and Long fields take the text by implicit conversion rather than Val, so
                ' a non-numeric value throws out of this routine to the caller.
                Case "mlngUnitSize" : mlngUnitSize = b
                Case "mlngROWS" : mlngROWS = b
                Case "mlngCFM" : mlngCFM = b

                Case "mdblBHP" : mdblBHP = Val(b)
                Case "mdblWatts" : mdblWatts = Val(b)

                Case "mdblNomHP" : mdblNomHP = Val(b)
                Case "mdblNomVFDHP" : mdblNomVFDHP = Val(b)
                Case "mdblMotorEff" : mdblMotorEff = Val(b)

                Case "mdblMotor_a" : mdblMotor_a = Val(b)
                Case "mdblMotor_b" : mdblMotor_b = Val(b)
                Case "mdblMotor_c" : mdblMotor_c = Val(b)
                Case "mdblMotor_d" : mdblMotor_d = Val(b)
                Case "mdblMotor_e" : mdblMotor_e = Val(b)
                Case "mdblMotor_f" : mdblMotor_f = Val(b)

                Case "mlngEffAdjTableCode" : mlngEffAdjTableCode = b
                Case "mdblBHPFactor" : mdblBHPFactor = Val(b)


                Case "mdblRPM" : mdblRPM = Val(b)

                ' Altitude and its factor are written straight to the fields, bypassing the
                ' setter's recalculation.
                Case "mdblAltitude" : mdblAltitude = Val(b)
                Case "mdblAltitudeFactor" : mdblAltitudeFactor = Val(b)

                Case "mdblESP" : mdblESP = Val(b)
                Case "mdblAPD" : mdblAPD = Val(b)
                Case "mdblMaxSP" : mdblMaxSP = Val(b)
                Case "mdblInternalSP" : mdblInternalSP = Val(b)

                Case "mdblCFMMin" : mdblCFMMin = Val(b)
                Case "mdblCFMMax" : mdblCFMMax = Val(b)

                Case "mlngOLw" : mlngOLw = b
                Case "mlngOLwA" : mlngOLwA = b
                Case "mdbLwFan(0)" : mdbLwFan(0) = Val(b)
                Case "mdbLwFan(1)" : mdbLwFan(1) = Val(b)
                Case "mdbLwFan(2)" : mdbLwFan(2) = Val(b)
                Case "mdbLwFan(3)" : mdbLwFan(3) = Val(b)
                Case "mdbLwFan(4)" : mdbLwFan(4) = Val(b)
                Case "mdbLwFan(5)" : mdbLwFan(5) = Val(b)
                Case "mdbLwFan(6)" : mdbLwFan(6) = Val(b)
                Case "mdbLwFan(7)" : mdbLwFan(7) = Val(b)
                Case "mdbLwFan(8)" : mdbLwFan(8) = Val(b)
                Case "mlngSoundLw(0)" : mlngSoundLw(0) = b
                Case "mlngSoundLw(1)" : mlngSoundLw(1) = b
                Case "mlngSoundLw(2)" : mlngSoundLw(2) = b
                Case "mlngSoundLw(3)" : mlngSoundLw(3) = b
                Case "mlngSoundLw(4)" : mlngSoundLw(4) = b
                Case "mlngSoundLw(5)" : mlngSoundLw(5) = b
                Case "mlngSoundLw(6)" : mlngSoundLw(6) = b
                Case "mlngSoundLw(7)" : mlngSoundLw(7) = b
                Case "mlngSoundLw(8)" : mlngSoundLw(8) = b
                Case "mlngSoundLwA(0)" : mlngSoundLwA(0) = b
                Case "mlngSoundLwA(1)" : mlngSoundLwA(1) = b
                Case "mlngSoundLwA(2)" : mlngSoundLwA(2) = b
                Case "mlngSoundLwA(3)" : mlngSoundLwA(3) = b
                Case "mlngSoundLwA(4)" : mlngSoundLwA(4) = b
                Case "mlngSoundLwA(5)" : mlngSoundLwA(5) = b
                Case "mlngSoundLwA(6)" : mlngSoundLwA(6) = b
                Case "mlngSoundLwA(7)" : mlngSoundLwA(7) = b
                Case "mlngSoundLwA(8)" : mlngSoundLwA(8) = b

                Case "mstrESPWarning" : mstrESPWarning = b
                Case "mstrHighLATWarning" : mstrHighLATWarning = b

                Case "mstrAHRIStatements(0)" : mstrAHRIStatements(0) = b
                Case "mstrAHRIStatements(1)" : mstrAHRIStatements(1) = b
                Case "mstrAHRIStatements(2)" : mstrAHRIStatements(2) = b
                Case "mstrAHRIStatements(3)" : mstrAHRIStatements(3) = b
            End Select
        Loop


    End Sub

End Class

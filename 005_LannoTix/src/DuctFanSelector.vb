''' <summary>
''' Sizes and rates a direct-drive fan for one unit. Callers set the unit type, size, codestrings,
''' CFM, ESP and altitude. Most read-only properties then call CheckCalcs, which runs Execute when a
''' setter has raised bNeedFanData or bNeedFanRecalc and VerifyInputs passes. Execute first decides
''' whether to reload fan tables from the database: ECM units are recognised through ECMFanDataDefs
''' and their raw speed/ESP rows are cached here, while other units go through FillDBFanData,
''' StaticCalc and WattsCalc. Results go both to this instance's fields and to shared globals such
''' as gDDFanData, gSP_High, gTSP and gESP. AHRI statements and the high LAT warning are fetched on
''' demand, and Parameters saves and restores most fields as a pipe-delimited name/value string.
''' </summary>
Public Class DuctFanSelector
    ''' <summary>
    ''' Holds the result of the latest LoadDatabase or UnLoadDatabase call; every lookup in this
    ''' class opens the database and then unloads it again rather than keeping it open.
    ''' </summary>
    Private mblnDataBaseOpened As Boolean
    Private mstrUnit As String
    Private mlngUnitSize As Integer
    Private mlngROWS As Integer
    Private mlngCFMHigh As Integer
    Private mlngCFMMed As Integer
    Private mlngCFMLow As Integer
    Private mlngCFM As Integer
    Private mdblWATTSHigh As Integer
    Private mdblWATTSMed As Integer
    Private mdblWATTSLow As Integer
    Private mdblBHP As Double
    Private mdblWatts As Double
    Private mdblRPM As Double
    'ECM fan vars
    Private mlngECMCFMs(5) As Integer
    Private mlngECMRPMs(5) As Integer
    Private mlngECMWatts(5) As Integer
    ''' <summary>
    ''' Set to 1 for a speed when the chosen raw row carries a non-zero RcmdFlag; otherwise left at
    ''' the zero written by the reset loop in Execute.
    ''' </summary>
    Private mlngECMRFlag(5) As Integer
    Private mdblECMBHP(5) As Double
    ''' <summary>
    ''' Index of the last filled raw row, so it is one less than the row count and -1 when the motor
    ''' key matched nothing, which makes Execute's row loop run zero times.
    ''' </summary>
    Private mlngNumECMVals As Long
    ''' <summary>
    ''' Raw RawECMFanData rows in Speed-then-ESP order, filled by GetECMRawData; the same index
    ''' across the six msgl arrays refers to one table row.
    ''' </summary>
    Private msglCFMRaw(50) As Single
    Private msglRPMRaw(50) As Single
    Private msglESPRaw(50) As Single
    Private msglWattsRaw(50) As Single
    Private msglSpeedRaw(50) As Single
    Private msglRcmdRaw(50) As Single
    'end ecm fan vars
    Private mdblAltitude As Double
    ''' <summary>
    ''' Equals 1 at zero altitude and falls below 1 as altitude rises; ECM CFMs are divided by it
    ''' and the internal SP is multiplied by it.
    ''' </summary>
    Private mdblAltitudeFactor As Double
    Private mdblESP As Double
    Private mdblAPD As Double
    Private mdblMaxSP As Double
    Private mdblInternalSP As Double
    Private mdblSPCoil As Double
    Private mdblSPOptions As Double
    ''' <summary>
    ''' Nine slots, of which CalcDDSoundData fills 0 to 7, one per octave band.
    ''' </summary>
    Private mdbLwFan(8) As Double
    ''' <summary>
    ''' Slots 0 to 7 hold per-band levels and slot 8 holds the overall level; callers read them
    ''' through FindSoundPower.
    ''' </summary>
    Private mlngSoundLw(8) As Long
    Private mlngSoundLwA(8) As Long
    Private mlngOLw As Long
    Private mlngOLwA As Long
    Private mstrCodestring As String
    Private mstrLongCodestring As String
    Private mstrESPWarning As String
    Private mstrHighLATWarning As String
    ''' <summary>
    ''' Raised when the fan tables must be reloaded from the database, for example after a unit type
    ''' or size change. Execute clears it once data is found.
    ''' </summary>
    Private bNeedFanData As Boolean
    ''' <summary>
    ''' Raised when results must be recomputed from the tables already loaded, for example after an
    ''' ESP, rows or altitude change. Execute clears it at the end of a recalculation.
    ''' </summary>
    Private bNeedFanRecalc As Boolean
    Private mblnECMFanType As Boolean
    Private bNeedAHRIStatements As Boolean
    ''' <summary>
    ''' Four statements, indexes 0 to 3, filled by SetAHRIData.
    ''' </summary>
    Private mstrAHRIStatements(3) As String
    Private mstrDatabasePath As String
    Private mvarParameters As String
    ''' <summary>
    ''' Set for the duration of Execute so that property reads made inside Execute cannot re-enter
    ''' it through CheckCalcs.
    ''' </summary>
    Private bExecuting As Boolean

    '***************************************************************************
    'class wide fan data variables
    '***************************************************************************
    Private StrQQ As String = "|"
    ''' <summary>
    ''' Frequencies matching slots 0 to 7 of the sound arrays. FindSoundPower uses them to
    ''' interpolate a level for any requested frequency above 8.
    ''' </summary>
    Private octaveB() As Double = {65, 125, 250, 500, 1000, 2000, 4000, 8000}
    '***************************************************************************


    Public Sub New()
        ' Starts with both need-flags raised, so the first property read after the inputs are
        ' complete triggers a full load.
        Call Me.ClearAll()
    End Sub
    ''' <summary>
    ''' Resets codestrings, warnings, sound data and AHRI text and raises every need-flag. CFM, ESP
    ''' and rows keep their values.
    ''' </summary>
    Public Sub ClearAll()
        mlngUnitSize = 0
        mstrUnit = ""
        mblnDataBaseOpened = False
        bNeedFanData = True
        bNeedFanRecalc = True
        mstrCodestring = ""
        mstrLongCodestring = ""
        mstrESPWarning = ""
        mdblAltitudeFactor = 1
        mstrHighLATWarning = ""
        mblnECMFanType = False
        Dim lngIndex As Integer
        For lngIndex = 0 To 8
            mdbLwFan(lngIndex) = 0
            mlngSoundLw(lngIndex) = 0
            mlngSoundLwA(lngIndex) = 0
        Next
        bNeedAHRIStatements = True
        For lngIndex = mstrAHRIStatements.GetLowerBound(0) To mstrAHRIStatements.GetUpperBound(0)
            mstrAHRIStatements(lngIndex) = ""
        Next
        mlngOLw = 0
        mlngOLwA = 0
    End Sub
    ''' <summary>
    ''' Also copies the path into the global gstrDatabasePath, so one write changes the path for
    ''' everything that opens the database through that global.
    ''' </summary>
    WriteOnly Property DatabasePath() As String
        Set(ByVal Value As String)
            mstrDatabasePath = Value
            gstrDatabasePath = mstrDatabasePath
        End Set
    End Property
    Property UnitType() As String
        Get
            UnitType = mstrUnit
        End Get
        Set(ByVal Value As String)
            ' Only a real change raises the flags, so setting the same value again does not force
            ' a database reload. A new type also makes the AHRI statements stale.
            If mstrUnit <> Value Then
                mstrUnit = Value
                bNeedFanData = True
                bNeedAHRIStatements = True
            End If
        End Set
    End Property
    Property UnitSize() As Integer
        Get
            UnitSize = mlngUnitSize
        End Get
        Set(ByVal Value As Integer)
            ' A different size needs a new table lookup, but the AHRI statements are left alone.
            If mlngUnitSize <> Value Then
                mlngUnitSize = Value
                bNeedFanData = True
            End If
        End Set
    End Property
    Property Rows() As Integer
        Get
            Rows = mlngROWS
        End Get
        Set(ByVal Value As Integer)
            ' Rows affect only the recalculation, not which tables are loaded.
            If mlngROWS <> Value Then
                mlngROWS = Value
                bNeedFanRecalc = True
            End If
        End Set
    End Property
    Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(ByVal Value As Double)
            If mdblAltitude <> Value Then
                mdblAltitude = Value
                ' At zero the polynomial reduces to 29.91785, so the factor is set to exactly 1
                ' without evaluating it.
                If (mdblAltitude = 0) Then
                    mdblAltitudeFactor = 1.0#
                Else
                    Dim dblT As Double
                    ' Cubic in altitude, divided below by its value at zero altitude. For example,
                    ' 5000 gives 29.91785 - 5.41453 + 0.42736 - 0.02962 = 24.90106, so the factor
                    ' is about 0.8323.
                    dblT = (29.91785 - (1.082906 * 10 ^ -3) * mdblAltitude + (1.709441 * 10 ^ -8) * mdblAltitude ^ 2 - (2.369852 * 10 ^ -13) * mdblAltitude ^ 3)
                    mdblAltitudeFactor = (dblT / 29.91785)
                End If
                ' Both the factor and the internal SP depend on altitude, so results must be
                ' recomputed.
                bNeedFanRecalc = True
            End If
        End Set
    End Property
    Property ESP() As Double
        Get
            ESP = mdblESP
        End Get
        Set(ByVal Value As Double)
            If mdblESP <> Value Then
                mdblESP = Value
                bNeedFanRecalc = True
                '****************************************************************************
                'Change the outside var to trigger new fan data if necessary
                '****************************************************************************
                If (mstrUnit.Length = 4) Then
                    bNeedFanData = True
                End If
            End If
        End Set
    End Property
    Property Codestring() As String
        Get
            Codestring = mstrCodestring
        End Get
        Set(ByVal Value As String)
            If mstrCodestring <> Value Then
                mstrCodestring = Value
                bNeedAHRIStatements = True
            End If
        End Set
    End Property
    '******************************************************************************************
    'require that the long codestring be set before the codestring plz
    '******************************************************************************************
    Property LongCodestring() As String
        Get
            ' Derived lazily from the short codestring the first time it is read while empty. Once
            ' set, it is kept even if the codestring later changes.
            If ((mstrLongCodestring = "") And (mstrCodestring <> "")) Then mstrLongCodestring = LongCodeStringFromModelNumber(mstrCodestring, "", 0)
            LongCodestring = mstrLongCodestring
        End Get
        Set(ByVal Value As String)
            If mstrLongCodestring <> Value Then
                mstrLongCodestring = Value
                ' A long codestring fills in the short one only when the short one is still empty,
                ' which is why the comment above asks for the long one to be set first.
                If (mstrCodestring = "") Then mstrCodestring = ModelNumberFromLongCodeString(mstrLongCodestring)
                bNeedFanData = True
            End If
        End Set
    End Property
    ReadOnly Property ECMFanType() As Boolean
        Get
            ' Reading this can run Execute, since ECM detection happens only while the tables are
            ' being loaded.
            Call Me.CheckCalcs()
            ECMFanType = mblnECMFanType
        End Get
    End Property
    Default ReadOnly Property ECMCFM(ByVal index As Integer) As Integer
        Get
            Call Me.CheckCalcs()
            ' An index outside 1 to 5 is treated as 1. A non-ECM unit always reads slot 0, so each
            ' ECM property gives that slot's value rather than failing.
            If (index < 1 Or index > 5) Then index = 1
            If (Not mblnECMFanType) Then index = 0
            ECMCFM = mlngECMCFMs(index)
        End Get
    End Property
    ReadOnly Property ECMRPM(ByVal index As Integer) As Integer
        Get
            Call Me.CheckCalcs()
            If (index < 1 Or index > 5) Then index = 1
            If (Not mblnECMFanType) Then index = 0
            ECMRPM = mlngECMRPMs(index)
        End Get
    End Property
    ReadOnly Property ECMWatts(ByVal index As Integer) As Integer
        Get
            Call Me.CheckCalcs()
            If (index < 1 Or index > 5) Then index = 1
            If (Not mblnECMFanType) Then index = 0
            ECMWatts = mlngECMWatts(index)
        End Get
    End Property
    ReadOnly Property ECMBHP(ByVal index As Integer) As Double
        Get
            Call Me.CheckCalcs()
            If (index < 1 Or index > 5) Then index = 1
            If (Not mblnECMFanType) Then index = 0
            ECMBHP = mdblECMBHP(index)
        End Get
    End Property
    ''' <summary>
    ''' Unlike most getters this does not call CheckCalcs; it returns the value left by the last
    ''' Execute.
    ''' </summary>
    ReadOnly Property RPM() As Double
        Get
            RPM = mdblRPM
        End Get
    End Property
    ''' <summary>
    ''' Returns the last stored watts without recalculating. The CFM setter or Execute may have
    ''' written it.
    ''' </summary>
    ReadOnly Property Watts() As Double
        Get
            Watts = mdblWatts
        End Get
    End Property
    ReadOnly Property WATTSHigh() As Integer
        Get
            Call Me.CheckCalcs()
            WATTSHigh = mdblWATTSHigh
        End Get
    End Property
    ReadOnly Property WATTSMed() As Integer
        Get
            Call Me.CheckCalcs()
            WATTSMed = mdblWATTSMed
        End Get
    End Property
    ReadOnly Property WATTSLow() As Integer
        Get
            Call Me.CheckCalcs()
            WATTSLow = mdblWATTSLow
        End Get
    End Property
    ''' <summary>
    ''' Gives 1 where the chosen table row for that speed carried a non-zero RcmdFlag, otherwise 0;
    ''' index handling matches ECMCFM.
    ''' </summary>
    ReadOnly Property ECMRcmd(ByVal index As Integer) As Integer
        Get
            Call Me.CheckCalcs()
            If (index < 1 Or index > 5) Then index = 1
            If (Not mblnECMFanType) Then index = 0
            ECMRcmd = mlngECMRFlag(index)
        End Get
    End Property
    '*************************************************************
    ReadOnly Property CFMHigh() As Integer
        Get
            Call Me.CheckCalcs()
            CFMHigh = mlngCFMHigh
        End Get
    End Property
    ReadOnly Property CFMMed() As Integer
        Get
            Call Me.CheckCalcs()
            CFMMed = mlngCFMMed
        End Get
    End Property
    ReadOnly Property CFMLow() As Integer
        Get
            Call Me.CheckCalcs()
            CFMLow = mlngCFMLow
        End Get
    End Property
    ''' <summary>
    ''' CFM is an input to VerifyInputs, so it must be non-zero before any calculation runs.
    ''' </summary>
    Property CFM() As Integer
        Get
            CFM = mlngCFM
        End Get
        Set(ByVal Value As Integer)
            ' Setting CFM does not raise a need-flag; the value is simply stored.
            mlngCFM = Value
            If (mblnECMFanType) Then
                mdblBHP = 0
                Dim lngLoop As Integer
                For lngLoop = 1 To 5
                    ' Reading ECMCFM can itself run Execute. Execute overwrites mlngCFM with the
                    ' high-speed ECM CFM, so the comparison is against whatever value remains
                    ' after that.
                    If (Me.ECMCFM(lngLoop) = mlngCFM) Then
                        ' Only an exact CFM match on one of the five speeds sets BHP; with no
                        ' match BHP stays 0. For example, 373 W gives 373 / 745.7 = 0.50 hp.
                        mdblBHP = Me.ECMWatts(lngLoop) / 745.7
                        mdblWatts = Me.ECMWatts(lngLoop)
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property
    ReadOnly Property APD() As Double
        Get
            Call Me.CheckCalcs()
            APD = mdblAPD
        End Get
    End Property
    ''' <summary>
    ''' Not recalculated on read; set either by Execute for ECM units or by the CFM setter.
    ''' </summary>
    ReadOnly Property BHP() As Double
        Get
            BHP = mdblBHP
        End Get
    End Property
    ReadOnly Property InternalSP() As Double
        Get
            Call Me.CheckCalcs()
            InternalSP = mdblInternalSP
        End Get
    End Property
    ReadOnly Property MaxSP() As Double
        Get
            Call Me.CheckCalcs()
            MaxSP = mdblMaxSP
        End Get
    End Property
    ReadOnly Property SPCoil() As Double
        Get
            Call Me.CheckCalcs()
            SPCoil = mdblSPCoil
        End Get
    End Property
    ReadOnly Property SPOptions() As Double
        Get
            Call Me.CheckCalcs()
            SPOptions = mdblSPOptions
        End Get
    End Property
    ReadOnly Property ESPWarning() As String
        Get
            Call Me.CheckCalcs()
            ESPWarning = mstrESPWarning
        End Get
    End Property
    ''' <summary>
    ''' Not cached: each read opens the database and looks the warning up again for the given LAT.
    ''' The default -9999 is passed through unchanged.
    ''' </summary>
    ReadOnly Property HighLATWarning(Optional ByVal LAT As Double = -9999) As String
        Get
            Call CheckHighLAT(LAT)
            HighLATWarning = mstrHighLATWarning
        End Get
    End Property
    ReadOnly Property SoundLw(ByVal index As Integer) As Long
        Get
            ' An index of 0 to 8 reads a slot directly; larger values are treated as a frequency
            ' (see FindSoundPower).
            SoundLw = FindSoundPower(mlngSoundLw, index)
        End Get
    End Property
    ReadOnly Property SoundLwA(ByVal index As Integer) As Long
        Get
            SoundLwA = FindSoundPower(mlngSoundLwA, index)
        End Get
    End Property
    ReadOnly Property OctaveBand(ByVal index As Integer) As Long
        Get
            ' Valid indexes are 0 to 7.
            OctaveBand = octaveB(index)
        End Get
    End Property
    '******************************************************************************************
    '*Do not remove ahri statement recalc and clear lines they are here so the data is available
    '*when needed for the runtime
    '******************************************************************************************
    ReadOnly Property AHRIStatement(Optional ByVal index As Integer = 0) As String
        Get
            ' Reloads the statements on every read once inputs are valid.
            Call Me.CheckAHRIStatements()
            ' An index outside 0 to 3 falls back to statement 0 instead of raising an error.
            If (index < mstrAHRIStatements.GetLowerBound(0) Or index > mstrAHRIStatements.GetUpperBound(0)) Then index = 0
            AHRIStatement = mstrAHRIStatements(index)
        End Get
    End Property
    ReadOnly Property AHRIStatements() As Array
        Get
            Call Me.CheckAHRIStatements()
            ' Returns the class's own array, so a caller that writes into it changes the stored
            ' statements.
            AHRIStatements = mstrAHRIStatements
        End Get
    End Property
    Private Sub CheckAHRIStatements()
        If Me.VerifyInputs() Then
            If (bNeedAHRIStatements) Then
                ' Runs only after VerifyInputs passes, so unit size, type, both codestrings and
                ' CFM are all set.
                mblnDataBaseOpened = LoadDatabase()
                If mblnDataBaseOpened Then
                    'AHRI stuff uses first part of unittype or codestring for unittype
                    '"CSACSCACS" for cs or 4 letter codestring for the ecm units
                    If (mstrUnit.Length < 2) Then
                        If (Mid(mstrCodestring, 3, 1) = "U") Then
                            mstrUnit = Left(mstrCodestring, 4)
                        Else
                            mstrUnit = Left(mstrCodestring, 2)
                        End If
                    End If
                    SetAHRIData(mstrUnit, mstrCodestring, mstrAHRIStatements)
                End If
                ' Runs whether or not the load succeeded, and its result replaces the opened flag.
                mblnDataBaseOpened = UnLoadDatabase()
            End If
        End If
    End Sub
    '******************************************************************************************
    'added 6/25/07
    'add an overloaded length that checks to see if a max supply air temp was set first
    '******************************************************************************************
    Private Sub CheckHighLAT(ByVal LAT As Double)
        If VerifyInputs() Then
            mblnDataBaseOpened = LoadDatabase()
            If mblnDataBaseOpened Then
                ' The warning comes from the HighLATDataDefs and HighLATData tables, keyed by the
                ' short codestring and the LAT passed in.
                mstrHighLATWarning = GetMinMaxWarningMesg(mstrCodestring, LAT, "HighLATDataDefs", "HighLATData", False)
            End If
            mblnDataBaseOpened = UnLoadDatabase()
        End If
    End Sub
    ''' <summary>
    ''' Writing this forces CheckCalcs immediately, so writing True recalculates at once when inputs
    ''' are complete.
    ''' </summary>
    WriteOnly Property NeedRecalc() As Boolean
        Set(ByVal Value As Boolean)
            bNeedFanRecalc = Value
            Call Me.CheckCalcs()
        End Set
    End Property
    ''' <summary>
    ''' Writing True forces a table reload on the spot, through the same CheckCalcs path.
    ''' </summary>
    WriteOnly Property NeedFanData() As Boolean
        Set(ByVal Value As Boolean)
            bNeedFanData = Value
            Call Me.CheckCalcs()
        End Set
    End Property
    ''' <summary>
    ''' Single gate used by the getters. It does nothing during Execute, when neither flag is
    ''' raised, or when inputs are incomplete.
    ''' </summary>
    Private Sub CheckCalcs()
        If Not bExecuting Then
            If (bNeedFanRecalc Or bNeedFanData) Then
                If VerifyInputs() Then
                    Execute()
                End If
            End If
        End If
    End Sub
    '****************************************************************************************************
    'this tells the calling system that needed inputs to the class have not been set yet
    '****************************************************************************************************
    Private Function VerifyInputs() As Boolean
        ' Every test is made, so any one failing input makes the result False. Reading
        ' LongCodestring here may derive it from the codestring as a side effect.
        VerifyInputs = True
        If (Me.UnitSize = 0) Then VerifyInputs = False
        If (Me.UnitType = "") Then VerifyInputs = False
        If mstrCodestring = "" Then
            VerifyInputs = False
        Else
            If LongCodestring = "" Then VerifyInputs = False
        End If
        'do not exec anything here as we cannot recalc from exec sub
        If (Me.CFM = 0) Then VerifyInputs = False
    End Function
    ''' <summary>
    ''' Always returns 0. Any exception inside the Try is caught and dropped, after which bExecuting
    ''' is cleared and the fields keep whatever was written before the exception.
    ''' </summary>
    Public Function Execute() As Integer
        Dim lngRowIndex As Long
        Dim dblRPMRaw As Single
        Dim dblCFMRaw As Single
        Dim dblWattsRaw As Single
        Dim dblESPRaw As Single
        Dim dblRcmdFlagRaw As Single
        Dim dblESP As Single
        Dim dblPrevRowsRPM As Single
        Dim dblPrevRowsCFM As Single
        Dim dblPrevRowsWatts As Single
        Dim dblPrevRowsESP As Single
        Dim sngSpeed As Single

        'build error trap
        Try
            '******************************************************************************************
            'NOTE::: this is intended to be an entry point to this class althought the property pages
            'do not use it to set data outside the CHECK CALCS entry, just to copy code from a place
            'that works already
            '******************************************************************************************
            bExecuting = True

            If VerifyInputs() Then
                'determine first time thru
                If ((Val(mlngCFMHigh)) <= 0) Then
                    bNeedFanRecalc = True
                    bNeedFanData = True
                End If
                'make sure the database is open and ready
                If (bNeedFanData Or (gDDFanData.UnitSize <> Me.UnitSize) Or (gDDFanData.UnitType <> Me.UnitType)) Then
                    mblnDataBaseOpened = LoadDatabase()

                    If (mblnDataBaseOpened) Then
                        ' Cleared before detection, so a unit that stops matching ECM tables goes
                        ' back to the table-driven path.
                        mblnECMFanType = False
                        'first see if ecm as that works differently
                        If (CheckforECMFan()) Then
                            'reset the apd options since this fan type has no options
                            gAPDOptions.Clear()
                            'if it is , no need to go to other routines
                            mblnECMFanType = True
                            bNeedFanRecalc = True
                            bNeedFanData = False
                        Else
                            'get all available cfm and sp combinations
                            If (FillDBFanData("Direct", mstrUnit, mlngUnitSize, LongCodestring, mdblESP, "")) Then
                                'dont get additional fan data just fill the sp combos
                                bNeedFanRecalc = True
                                bNeedFanData = False
                                'need to get more data from table
                            Else
                                'dont set recalc false unless you get data
                                'since false we do not get fan data change to true
                                bNeedFanRecalc = True
                                bNeedFanData = True
                            End If
                        End If
                    End If
                    mblnDataBaseOpened = UnLoadDatabase()
                End If
                '***********************************************************************************
                'recalc diffs , be sure to get any data not previously gathered, static free but have data
                'the only recalc would be if the sp became higher than last
                'load the fan data variables so it can use the global ones
                '***********************************************************************************
                dblESP = Me.ESP
                ' Three branches: no data zeroes every CFM and watt result, ECM units walk the
                ' cached raw rows, and other units use StaticCalc and WattsCalc at the current
                ' ESP.
                If bNeedFanRecalc Then
                    'need more data
                    If (bNeedFanData) Then
                        'fill with any zeros you want if the db did not find anything
                        mlngCFMLow = 0
                        mlngCFMMed = 0
                        mlngCFMHigh = 0
                        mdblWATTSLow = 0
                        mdblWATTSMed = 0
                        mdblWATTSHigh = 0
                        mdblWatts = mdblWATTSHigh
                    ElseIf (mblnECMFanType) Then
                        'calc sp high too for coildraginc
                        Dim sngFinalSP As Single
                        ' Target ESP: for each speed, the walk picks the first row whose ESP
                        ' reaches it.
                        sngFinalSP = mdblESP
                        Dim lngMaxCFMIndex As Long = 0
                        Dim lngCFMIndex As Long = 0
                        Dim blnFoundMaxCFM As Boolean
                        ' Rebuilt from zero each pass as the highest ESP in the whole raw table,
                        ' then published as the maximum SP.
                        gSP_High = 0
                        ' Clears slots 0 to 5, so speeds that never reach the target ESP read as 0
                        ' CFM and 0 watts.
                        For lngRowIndex = 0 To 5
                            mlngECMCFMs(lngRowIndex) = 0
                            mlngECMRPMs(lngRowIndex) = 0
                            mlngECMWatts(lngRowIndex) = 0
                            mlngECMRFlag(lngRowIndex) = 0
                            mdblECMBHP(lngRowIndex) = 0
                        Next
                        ' Rows arrive sorted by Speed then ESP from GetECMRawData, which this walk
                        ' depends on: within a speed, ESP rises row by row.
                        For lngRowIndex = 0 To mlngNumECMVals
                            sngSpeed = msglSpeedRaw(lngRowIndex)
                            dblRPMRaw = msglRPMRaw(lngRowIndex)
                            dblCFMRaw = msglCFMRaw(lngRowIndex)
                            dblWattsRaw = msglWattsRaw(lngRowIndex)
                            dblESPRaw = msglESPRaw(lngRowIndex)
                            dblRcmdFlagRaw = msglRcmdRaw(lngRowIndex)
                            'if new speed then make sure items carry for it to new speed only
                            If (dblESPRaw > gSP_High) Then
                                gSP_High = dblESPRaw
                            End If

                            ' A higher speed value starts a new group, becomes the slot index, and
                            ' re-arms the search for that speed. For example, rows with Speed
                            ' 1,1,2,2,2 fill slots 1 and 2.
                            If (sngSpeed > lngMaxCFMIndex) Then
                                lngMaxCFMIndex = sngSpeed
                                blnFoundMaxCFM = False
                            End If
                            ' Only the first row of a speed whose ESP is at or above the target is
                            ' used; the found flag then blocks later rows of that speed.
                            If (Not blnFoundMaxCFM And dblESPRaw >= sngFinalSP) Then
                                Dim foo As Single
                                ' The first table row of each speed has no earlier row of that
                                ' speed to interpolate from, so its values are used as they are.
                                If lngRowIndex = 0 OrElse msglSpeedRaw(lngRowIndex - 1) <> sngSpeed Then
                                    mlngECMCFMs(lngMaxCFMIndex) = CInt(dblCFMRaw)
                                    'correct for altitude as if tested at 70 degress
                                    'this simply adjusts cfm to actual air density on the job
                                    foo = mlngECMCFMs(lngMaxCFMIndex)
                                    ' For example, 1000 CFM at a factor of 0.8323 becomes about
                                    ' 1201 CFM, since the slot is Integer.
                                    mlngECMCFMs(lngMaxCFMIndex) = foo / mdblAltitudeFactor
                                    mlngECMRPMs(lngMaxCFMIndex) = CInt(dblRPMRaw)
                                    mlngECMWatts(lngMaxCFMIndex) = CInt(dblWattsRaw)
                                Else
                                    ' The previous row belongs to the same speed here, so its ESP
                                    ' is below the target. For example, target 0.4 between rows at
                                    ' ESP 0.3 (900 CFM) and 0.5 (800 CFM) interpolates between 900
                                    ' and 800.
                                    mlngECMCFMs(lngMaxCFMIndex) = Interpolate(sngFinalSP, dblPrevRowsESP, dblESPRaw, dblPrevRowsCFM, dblCFMRaw)
                                    'correct for altitude as if tested at 70 degress
                                    'this simply adjusts cfm to actual air density on the job
                                    foo = mlngECMCFMs(lngMaxCFMIndex)
                                    mlngECMCFMs(lngMaxCFMIndex) = foo / mdblAltitudeFactor
                                    mlngECMRPMs(lngMaxCFMIndex) = Interpolate(sngFinalSP, dblPrevRowsESP, dblESPRaw, dblPrevRowsRPM, dblRPMRaw)
                                    mlngECMWatts(lngMaxCFMIndex) = Interpolate(sngFinalSP, dblPrevRowsESP, dblESPRaw, dblPrevRowsWatts, dblWattsRaw)
                                End If
                                ' BHP is derived from the chosen watts at 745.7 W per horsepower.
                                mdblECMBHP(lngMaxCFMIndex) = mlngECMWatts(lngMaxCFMIndex) / 745.7
                                If (dblRcmdFlagRaw <> 0) Then
                                    mlngECMRFlag(lngMaxCFMIndex) = 1
                                End If

                                ' Ends as the highest speed that reached the target ESP. If none
                                ' did, it stays 0, and the high values then come from the cleared
                                ' slot 0.
                                lngCFMIndex = lngMaxCFMIndex
                                blnFoundMaxCFM = True
                            End If
                            dblPrevRowsRPM = dblRPMRaw
                            dblPrevRowsCFM = dblCFMRaw
                            dblPrevRowsWatts = dblWattsRaw
                            dblPrevRowsESP = dblESPRaw
                        Next lngRowIndex

                        'set low to all low speed choices
                        mlngCFMLow = mlngECMCFMs(1)
                        'med to med
                        mlngCFMMed = mlngECMCFMs(3)
                        'high to the last set from table above
                        mlngCFMHigh = mlngECMCFMs(lngCFMIndex)
                        ' For ECM units CFM, BHP, watts and RPM are all overwritten with the
                        ' high-speed result, replacing any CFM the caller set.
                        mlngCFM = mlngECMCFMs(lngCFMIndex)
                        mdblBHP = mdblECMBHP(lngCFMIndex)
                        mdblWatts = mlngECMWatts(lngCFMIndex)
                        mdblWATTSLow = mlngECMWatts(1)
                        mdblWATTSMed = mlngECMWatts(3)
                        mdblWATTSHigh = mlngECMWatts(lngCFMIndex)
                        mdblRPM = mlngECMRPMs(lngCFMIndex)
                        'global var for access by coils that calc coidrag data
                        gDDFanData.MaxSP = gSP_High
                    Else
                        'get the cfm and watts for those sp values
                        mlngCFMLow = StaticCalc(dblESP, 2)
                        mlngCFMMed = StaticCalc(dblESP, 1)
                        mlngCFMHigh = StaticCalc(dblESP, 0)
                        mdblWATTSLow = WattsCalc(dblESP, 2)
                        mdblWATTSMed = WattsCalc(dblESP, 1)
                        mdblWATTSHigh = WattsCalc(dblESP, 0)
                        mdblWatts = mdblWATTSHigh
                    End If
                    ' Copied from the globals after every branch, including the zeroing branch, so
                    ' these reflect whatever the last loader or walk left there.
                    mdblMaxSP = gSP_High
                    mdblSPCoil = gSPCoilAdj
                    mdblSPOptions = gSPOptions

                    '********************************************************************************
                    'MAX SP data member actually fits more cfms, or allows for more for higher temps
                    mdblInternalSP = GetSPOptions(mlngCFMHigh) * mdblAltitudeFactor
                    '********************************************************************************

                    'reset low and medium fan cfms if not present
                    If (Val(mlngCFMHigh) < 0) Then mlngCFMHigh = 0
                    If (Val(mlngCFMMed) < 0) Then mlngCFMMed = 0
                    If (Val(mlngCFMLow) < 0) Then mlngCFMLow = 0

                    'set global var for use in the calcexternal sp routine
                    gTSP = dblESP + mdblInternalSP
                    'set the gESP global var also so the minmaxcheck routine works ok
                    gESP = Me.ESP
                    ' The ESP warning is refreshed only on a recalculation, after gESP has been
                    ' updated to this instance's ESP.
                    mstrESPWarning = MinMaxCheck("Direct")

                    ' Cleared only at the end of a recalculation; an exception before this leaves
                    ' it raised, so the next read retries.
                    bNeedFanRecalc = False
                End If
                'do not turn off need fan data here as it is needed for ahri stuff
            End If
        Catch ex As Exception
        End Try

        ' Reset outside the Try so that a failed run still re-enables CheckCalcs.
        bExecuting = False
        Execute = 0
    End Function
    ''' <summary>
    ''' Computes per-band and overall sound levels from SP and the current CFM, writing the sound
    ''' arrays and the two overall fields.
    ''' </summary>
    Private Sub CalcDDSoundData(ByVal SP As Double)
        Dim blowerOFF() As Double = {53, 53, 43, 36, 36, 31, 26, 21}
        Dim DvalueA() As Double = {0.592142085, 0.661329213, 0.778899954, 0.865391683, 0.8443761, 0.7921142, 0.789017104, 0.722299489}
        Dim CValueA() As Double = {-26.2, -16.1, -8.6, -3.2, 0, 1.2, 1, -1.1}

        Dim i As Integer
        Dim CMR As Double
        Dim m3M3 As Double
        Dim Cdelta As Double
        Dim Kwm As Double
        Dim lamdasum As Double
        Dim lamdaAsum As Double
        Const cfmrpmratio As Double = 6356
        Dim densityC As Double = 4.5
        Dim refSpeed As Double = 2100
        Dim cDesign As Double = 1000

        ' Overall sums start at zero; they stay zero when SP is 0, because the guard below skips
        ' the whole calculation.
        mlngOLw = 0
        mlngOLwA = 0
        Try
            ' With SP = 0, m3M3 would be 0 and its logarithm would be negative infinity, so that
            ' case is skipped.
            If densityC * refSpeed * SP <> 0 Then
                ' 1000 / 2100 cubed is about 0.10798, so CMR is about 41.67, and m3M3 is SP times
                ' about 4.41.
                CMR = densityC / (cDesign / refSpeed) ^ 3
                m3M3 = SP / (cDesign / refSpeed) ^ 2
                ' For example, SP 0.5 and CFM 1000 give m3M3 of about 2.205, Cdelta of about 0.83
                ' and Kwm of about 32.88.
                Cdelta = m3M3 * CFM / cfmrpmratio / CMR * 100
                Kwm = -0.331 * Cdelta + 33.152
                For i = 0 To 7
                    ' With those numbers, band 0 gives 53 + 30 + 6.87 + 32.88, which is about
                    ' 122.7; lamdasum is then 122.7 × 0.592, about 72.7, and the A-weighted value
                    ' adds -26.2.
                    mdbLwFan(i) = blowerOFF(i) + 10 * Math.Log(CFM, 10) + 20 * Math.Log(m3M3, 10) + Kwm
                    lamdasum = mdbLwFan(i) * DvalueA(i)
                    lamdaAsum = lamdasum + CValueA(i)
                    ' The sums are Long, so each 10^(level/10) term is rounded to a whole number
                    ' as it is added.
                    mlngOLw = mlngOLw + 10 ^ (lamdasum / 10)
                    mlngOLwA = mlngOLwA + 10 ^ (lamdaAsum / 10)
                    mlngSoundLw(i) = CLng(lamdasum)
                    mlngSoundLwA(i) = CLng(lamdaAsum)
                Next i
                ' Calculate of 8 octave bands overall sound level Lw:
                '   LW = 10*log10*[10^ (lamaLW1/10)+----------- +10^ (lamaLW8/10)]
                mlngOLw = (10 * System.Math.Log10(mlngOLw))
                mlngOLwA = (10 * System.Math.Log10(mlngOLwA))
                ' Slot 8 holds the overall level, which SoundLw(8) and SoundLwA(8) return.
                mlngSoundLw(8) = mlngOLw
                mlngSoundLwA(8) = mlngOLwA
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns one slot for an index of 8 or less; otherwise treats the index as a frequency and
    ''' interpolates between the two bands around it.
    ''' </summary>
    Private Function FindSoundPower(ByVal SoundArray() As Long, ByVal index As Integer) As Integer
        Dim N0 As Single
        Dim j As Integer
        Dim N1, Y1, Y0, X, Y As Single
        FindSoundPower = 0
        'we want frequency 1 2 3 4 5 6 7 8 or we want a specified frequency ie., 1000
        Try
            'interpolate whatever freq to get total sound pressure
            If index <= 8 Then
                FindSoundPower = SoundArray(index)
            Else

                N0 = 0
                'loop though the octave bands until you find the band above the desired frequency
                For j = 0 To 7
                    If index < octaveB(j) Then
                        N1 = octaveB(j)
                        Y1 = SoundArray(j)
                        X = index

                        'X is the frequency you are interpolating for
                        'N0 and Y0 are the lower band and its value
                        'N1 and Y1 are the upper band and its value
                        Y = Interpolate(X, N0, N1, Y0, Y1)
                        index = X
                        FindSoundPower = Y

                        Exit For
                    Else
                        N0 = octaveB(j)
                        Y0 = SoundArray(j)
                    End If
                Next
            End If

            ' Any zero result is replaced by band 7. This covers frequencies of 8000 and above,
            ' which match no band, and also a direct slot that holds 0.
            If (FindSoundPower = 0) Then FindSoundPower = SoundArray(7)
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the unit/codestring pair resolves to a motor key and that key has raw
    ''' rows; the raw arrays are filled as a side effect.
    ''' </summary>
    Private Function CheckforECMFan() As Boolean
        Dim strMotorKey As String
        Dim strNewUnitType As String
        Dim strNewCodeString As String
        strMotorKey = ""
        strNewCodeString = ""
        CheckforECMFan = False
        'if found set the new unit type and codestring from the version from the ECMFanDataDefs
        'if set as unit type class variable then it will not show the variable screen or be selectable in the
        'element selection screen.
        strNewUnitType = mstrUnit
        strNewCodeString = mstrCodestring
        If SetECMData(strNewUnitType, strNewCodeString, strMotorKey) Then
            If strMotorKey.Length > 0 Then
                CheckforECMFan = GetECMRawData(strMotorKey)
                If CheckforECMFan Then

                    ' Recording the unit here keeps Execute's shared-cache check from reloading on
                    ' the next pass.
                    gDDFanData.UnitType = mstrUnit
                    gDDFanData.UnitSize = mlngUnitSize
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Two-step lookup: the unit type's definition row names a data table and five bit columns,
    ''' then that table is queried with the codestring to find a MotorKey.
    ''' </summary>
    Private Function SetECMData(ByRef theUnitType As String, ByRef theCodestring As String, ByRef theMotorKey As String) As Boolean
        'check for ecm fans see if type / codestring combo returns an ecm only if the
        'unittype is more than one character is in the ECMFANDATADEFS table
        'if true, set both unit type and codestring to the ECM derived ones
        'otherwise do nothing so nothing changes
        'return false if it is not an ECM unit
        Dim strBit1 As String = ""
        Dim strBit2 As String = ""
        Dim strBit3 As String = ""
        Dim strBit4 As String = ""
        Dim strBit5 As String = ""
        Dim strTableName As String = ""
        Dim strSql As String
        Dim rs As ADODB.Recordset
        Dim bytCounter As Short
        Dim strMotorKey As String = ""
        Dim strSQLTemp As String = ""
        SetECMData = False
        Try
            ' A unit type shorter than two characters is never treated as ECM.
            If (Len(theUnitType) < 2) Then Exit Function
            rs = New ADODB.Recordset

            ' Single quotes in the unit type are doubled so that the value stays inside the SQL
            ' string literal.
            strSql = "SELECT * FROM [ECMFanDataDefs] " & " WHERE [ECMFanDataDefs].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "'"

            rs.Open(strSql, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            bytCounter = 0
            ' If several definition rows match, the last row's bits and table name win, but the
            ' count then blocks the second query.
            Do While Not rs.EOF
                bytCounter = bytCounter + 1
                strBit1 = GetRawFieldStr(rs, "Bit1")
                strBit2 = GetRawFieldStr(rs, "Bit2")
                strBit3 = GetRawFieldStr(rs, "Bit3")
                strBit4 = GetRawFieldStr(rs, "Bit4")
                strBit5 = GetRawFieldStr(rs, "Bit5")
                strTableName = GetRawFieldStr(rs, "TableName")
                rs.MoveNext()
            Loop
            rs.Close()
            'if only one record returned and the table name is set and the codestring length greater than 3 or so
            If bytCounter = 1 And strTableName.Length > 0 And theCodestring.Length > 0 Then
                'build the sql based on the passed in variables and check them
                strSQLTemp = "SELECT distinct * FROM [" & strTableName & "] WHERE ("
                ' Each SqlBitCodeStr call adds one condition built from the codestring and that
                ' bit definition. The unit type clause closes the WHERE.
                strSQLTemp = strSQLTemp & SqlBitCodeStr(strTableName, theCodestring, "Bit1", strBit1)
                strSQLTemp = strSQLTemp & SqlBitCodeStr(strTableName, theCodestring, "Bit2", strBit2)
                strSQLTemp = strSQLTemp & SqlBitCodeStr(strTableName, theCodestring, "Bit3", strBit3)
                strSQLTemp = strSQLTemp & SqlBitCodeStr(strTableName, theCodestring, "Bit4", strBit4)
                strSQLTemp = strSQLTemp & SqlBitCodeStr(strTableName, theCodestring, "Bit5", strBit5)
                strSQLTemp = strSQLTemp & "([" & strTableName & "].[UnitType] = '" & Replace(theUnitType, "'", "''") & "'));"
                rs.Open(strSQLTemp, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                bytCounter = 0
                Do While Not rs.EOF
                    bytCounter = bytCounter + 1
                    ' Of several matching rows, the last row's MotorKey is returned.
                    strMotorKey = GetRawFieldStr(rs, "MotorKey")
                    rs.MoveNext()
                Loop
                rs.Close()
            Else
                bytCounter = 0
            End If


            'return true if found an ECM
            'if bytcounter > 0 then found a match
            If bytCounter > 0 Then SetECMData = True
            rs = Nothing
            theMotorKey = strMotorKey
            Exit Function

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Looks up the same definition row as SetECMData, returning the last matching row's five bit
    ''' definitions through the ByRef arguments and True when any row exists.
    ''' </summary>
    Private Function GetECMDataDef(ByRef theUnitType As String, ByRef Bit1 As String, ByRef Bit2 As String, ByRef Bit3 As String, ByRef Bit4 As String, ByRef Bit5 As String) As Boolean
        Dim strSql As String
        Dim rs As ADODB.Recordset
        Dim intCount As Short
        GetECMDataDef = False
        Try
            If (Len(theUnitType) < 2) Then Exit Function
            rs = New ADODB.Recordset

            strSql = "SELECT * FROM [ECMFanDataDefs] " & " WHERE [ECMFanDataDefs].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "'"

            rs.Open(strSql, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            intCount = 0
            Do While Not rs.EOF
                intCount = intCount + 1
                Bit1 = GetRawFieldStr(rs, "Bit1")
                Bit2 = GetRawFieldStr(rs, "Bit2")
                Bit3 = GetRawFieldStr(rs, "Bit3")
                Bit4 = GetRawFieldStr(rs, "Bit4")
                Bit5 = GetRawFieldStr(rs, "Bit5")
                rs.MoveNext()
            Loop
            rs.Close()
            'if found return true
            If intCount > 0 Then GetECMDataDef = True
            rs = Nothing
            Exit Function

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Loads every raw row for a motor key into the msgl arrays and records the last index in
    ''' mlngNumECMVals.
    ''' </summary>
    Private Function GetECMRawData(ByVal theMotorKey As String) As Boolean
        Dim strSql As String
        Dim rs As ADODB.Recordset
        Dim bytCounter As Short
        Dim dblSCFM As Double

        GetECMRawData = False
        Try
            ' Keys shorter than six characters are rejected before any query.
            If (Len(theMotorKey) < 6) Then Exit Function
            rs = New ADODB.Recordset

            ' Sorting by Speed then ESP is what lets Execute's walk treat consecutive rows of one
            ' speed as a rising ESP curve.
            strSql = "SELECT * FROM [RawECMFanData] " & " WHERE [RawECMFanData].MotorKey = '" & Replace(Trim(theMotorKey), "'", "''") & "' " & _
                        " ORDER BY SPEED, ESP "

            rs.Open(strSql, adoFanConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


            bytCounter = 0
            Do While Not rs.EOF
                dblSCFM = GetRawFieldDbl(rs, "SCFM")
                msglCFMRaw(bytCounter) = dblSCFM
                msglRPMRaw(bytCounter) = GetRawFieldDbl(rs, "RPM")
                msglESPRaw(bytCounter) = GetRawFieldDbl(rs, "ESP")
                msglWattsRaw(bytCounter) = GetRawFieldDbl(rs, "Watts")
                msglSpeedRaw(bytCounter) = GetRawFieldDbl(rs, "Speed")
                msglRcmdRaw(bytCounter) = GetRawFieldDbl(rs, "RcmdFlag")
                bytCounter = bytCounter + 1
                rs.MoveNext()
            Loop
            ' Three rows give a last index of 2; no rows give -1 and a False result.
            mlngNumECMVals = bytCounter - 1
            rs.Close()
            If bytCounter > 0 Then GetECMRawData = True
            rs = Nothing
            Exit Function

        Catch ex As Exception
            ' On an error the recordset is closed only if it is still open.
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
            rs = Nothing
        End Try
    End Function
    '*************************
    'parameters logic
    '*************************
    Property Parameters() As String
        Get
            ' Reading serialises the current fields as they stand; nothing is recalculated first.
            Call ParametersGetFromClass()
            Parameters = mvarParameters
        End Get
        Set(ByVal Value As String)
            ' Restores the fields from the string and asks for a recalculation, but leaves
            ' bNeedFanData as it was.
            mvarParameters = Value
            Call ParametersSetForClass()
            bNeedFanRecalc = True
        End Set
    End Property
    Private Sub ParametersGetFromClass()
        Try
            Dim strTempParams As String

            ' The string begins with a header pair, which ParametersSetForClass skips because no
            ' Case matches it.
            strTempParams = "ParamName" & StrQQ & "ParamValue"

            strTempParams = strTempParams & StrQQ & "mstrUnit" & StrQQ & mstrUnit
            strTempParams = strTempParams & StrQQ & "mstrCodestring" & StrQQ & mstrCodestring
            strTempParams = strTempParams & StrQQ & "mstrLongCodestring" & StrQQ & mstrLongCodestring
            strTempParams = strTempParams & StrQQ & "mstrESPWarning" & StrQQ & mstrESPWarning

            ' Str adds a leading space to non-negative numbers, for example " 1200"; the reader's
            ' conversions accept it.
            strTempParams = strTempParams & StrQQ & "mlngUnitSize" & StrQQ & Str(mlngUnitSize)
            strTempParams = strTempParams & StrQQ & "mlngROWS" & StrQQ & Str(mlngROWS)
            strTempParams = strTempParams & StrQQ & "mlngCFMHigh" & StrQQ & Str(mlngCFMHigh)
            strTempParams = strTempParams & StrQQ & "mlngCFMMed" & StrQQ & Str(mlngCFMMed)
            strTempParams = strTempParams & StrQQ & "mlngCFMLow" & StrQQ & Str(mlngCFMLow)
            strTempParams = strTempParams & StrQQ & "mdblBHP" & StrQQ & Str(mdblBHP)
            strTempParams = strTempParams & StrQQ & "mdblAltitude" & StrQQ & Str(mdblAltitude)
            strTempParams = strTempParams & StrQQ & "mdblAltitudeFactor" & StrQQ & Str(mdblAltitudeFactor)
            strTempParams = strTempParams & StrQQ & "mdblESP" & StrQQ & Str(mdblESP)
            strTempParams = strTempParams & StrQQ & "mdblAPD" & StrQQ & Str(mdblAPD)
            strTempParams = strTempParams & StrQQ & "mdblMaxSP" & StrQQ & Str(mdblMaxSP)
            strTempParams = strTempParams & StrQQ & "mdblInternalSP" & StrQQ & Str(mdblInternalSP)
            strTempParams = strTempParams & StrQQ & "mdblSPCoil" & StrQQ & Str(mdblSPCoil)
            strTempParams = strTempParams & StrQQ & "mdblSPOptions" & StrQQ & Str(mdblSPOptions)
            strTempParams = strTempParams & StrQQ & "mlngCFM" & StrQQ & Str(mlngCFM)
            strTempParams = strTempParams & StrQQ & "mlngOLw" & StrQQ & Str(mlngOLw)
            strTempParams = strTempParams & StrQQ & "mlngOLwA" & StrQQ & Str(mlngOLwA)
            strTempParams = strTempParams & StrQQ & "mdbLwFan(0)" & StrQQ & Str(mdbLwFan(0))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(1)" & StrQQ & Str(mdbLwFan(1))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(2)" & StrQQ & Str(mdbLwFan(2))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(3)" & StrQQ & Str(mdbLwFan(3))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(4)" & StrQQ & Str(mdbLwFan(4))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(5)" & StrQQ & Str(mdbLwFan(5))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(6)" & StrQQ & Str(mdbLwFan(6))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(7)" & StrQQ & Str(mdbLwFan(7))
            strTempParams = strTempParams & StrQQ & "mdbLwFan(8)" & StrQQ & Str(mdbLwFan(8))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(0)" & StrQQ & Str(mlngSoundLw(0))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(1)" & StrQQ & Str(mlngSoundLw(1))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(2)" & StrQQ & Str(mlngSoundLw(2))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(3)" & StrQQ & Str(mlngSoundLw(3))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(4)" & StrQQ & Str(mlngSoundLw(4))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(5)" & StrQQ & Str(mlngSoundLw(5))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(6)" & StrQQ & Str(mlngSoundLw(6))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(7)" & StrQQ & Str(mlngSoundLw(7))
            strTempParams = strTempParams & StrQQ & "mlngSoundLw(8)" & StrQQ & Str(mlngSoundLw(8))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(0)" & StrQQ & Str(mlngSoundLwA(0))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(1)" & StrQQ & Str(mlngSoundLwA(1))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(2)" & StrQQ & Str(mlngSoundLwA(2))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(3)" & StrQQ & Str(mlngSoundLwA(3))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(4)" & StrQQ & Str(mlngSoundLwA(4))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(5)" & StrQQ & Str(mlngSoundLwA(5))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(6)" & StrQQ & Str(mlngSoundLwA(6))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(7)" & StrQQ & Str(mlngSoundLwA(7))
            strTempParams = strTempParams & StrQQ & "mlngSoundLwA(8)" & StrQQ & Str(mlngSoundLwA(8))
            strTempParams = strTempParams & StrQQ & "mstrAHRIStatements(0)" & StrQQ & mstrAHRIStatements(0)
            strTempParams = strTempParams & StrQQ & "mstrAHRIStatements(1)" & StrQQ & mstrAHRIStatements(1)
            strTempParams = strTempParams & StrQQ & "mstrAHRIStatements(2)" & StrQQ & mstrAHRIStatements(2)
            strTempParams = strTempParams & StrQQ & "mstrAHRIStatements(3)" & StrQQ & mstrAHRIStatements(3)

            mvarParameters = strTempParams
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ParametersSetForClass()
        Dim strTempParams As String
        Dim strParamName As String
        Dim StrParamValue As String
        strTempParams = mvarParameters
        '********************************
        'this needs to be modified if more params are to be added
        '********************************
        Do While Len(strTempParams) > 0
            strParamName = GetStrPart(strTempParams, 1, StrQQ)
            StrParamValue = GetStrPart(strTempParams, 2, StrQQ)
            ' Skips the name, the value and the three delimiters around them. For example,
            ' "a|b|c|d" leaves "c|d", starting at position 1 + 1 + 3 = 5.
            strTempParams = Mid(strTempParams, Len(strParamName) + Len(StrParamValue) + 3)
            ' Unknown names fall through with no effect, so pairs can be added to the string
            ' without breaking older readers.
            Select Case strParamName
                Case "mstrUnit" : mstrUnit = StrParamValue
                Case "mstrCodestring" : mstrCodestring = StrParamValue
                Case "mstrLongCodestring" : mstrLongCodestring = StrParamValue
                Case "mstrESPWarning" : mstrESPWarning = StrParamValue
                ' Integer and Long fields take the string by implicit conversion, while Double
                ' fields go through Val.
                Case "mlngUnitSize" : mlngUnitSize = StrParamValue
                Case "mlngROWS" : mlngROWS = StrParamValue
                Case "mlngCFMHigh" : mlngCFMHigh = StrParamValue
                Case "mlngCFMMed" : mlngCFMMed = StrParamValue
                Case "mlngCFMLow" : mlngCFMLow = StrParamValue
                Case "mdblBHP" : mdblBHP = Val(StrParamValue)
                Case "mdblAltitude" : mdblAltitude = Val(StrParamValue)
                Case "mdblAltitudeFactor" : mdblAltitudeFactor = Val(StrParamValue)
                Case "mdblESP" : mdblESP = Val(StrParamValue)
                Case "mdblAPD" : mdblAPD = Val(StrParamValue)
                Case "mdblMaxSP" : mdblMaxSP = Val(StrParamValue)
                Case "mdblInternalSP" : mdblInternalSP = Val(StrParamValue)
                Case "mdblSPCoil" : mdblSPCoil = Val(StrParamValue)
                Case "mdblSPOptions" : mdblSPOptions = Val(StrParamValue)
                Case "mlngCFM" : mlngCFM = StrParamValue
                Case "mlngOLw" : mlngOLw = StrParamValue
                Case "mlngOLwA" : mlngOLwA = StrParamValue
                Case "mdbLwFan(0)" : mdbLwFan(0) = Val(StrParamValue)
                Case "mdbLwFan(1)" : mdbLwFan(1) = Val(StrParamValue)
                Case "mdbLwFan(2)" : mdbLwFan(2) = Val(StrParamValue)
                Case "mdbLwFan(3)" : mdbLwFan(3) = Val(StrParamValue)
                Case "mdbLwFan(4)" : mdbLwFan(4) = Val(StrParamValue)
                Case "mdbLwFan(5)" : mdbLwFan(5) = Val(StrParamValue)
                Case "mdbLwFan(6)" : mdbLwFan(6) = Val(StrParamValue)
                Case "mdbLwFan(7)" : mdbLwFan(7) = Val(StrParamValue)
                Case "mdbLwFan(8)" : mdbLwFan(8) = Val(StrParamValue)
                Case "mlngSoundLw(0)" : mlngSoundLw(0) = StrParamValue
                Case "mlngSoundLw(1)" : mlngSoundLw(1) = StrParamValue
                Case "mlngSoundLw(2)" : mlngSoundLw(2) = StrParamValue
                Case "mlngSoundLw(3)" : mlngSoundLw(3) = StrParamValue
                Case "mlngSoundLw(4)" : mlngSoundLw(4) = StrParamValue
                Case "mlngSoundLw(5)" : mlngSoundLw(5) = StrParamValue
                Case "mlngSoundLw(6)" : mlngSoundLw(6) = StrParamValue
                Case "mlngSoundLw(7)" : mlngSoundLw(7) = StrParamValue
                Case "mlngSoundLw(8)" : mlngSoundLw(8) = StrParamValue
                Case "mlngSoundLwA(0)" : mlngSoundLwA(0) = StrParamValue
                Case "mlngSoundLwA(1)" : mlngSoundLwA(1) = StrParamValue
                Case "mlngSoundLwA(2)" : mlngSoundLwA(2) = StrParamValue
                Case "mlngSoundLwA(3)" : mlngSoundLwA(3) = StrParamValue
                Case "mlngSoundLwA(4)" : mlngSoundLwA(4) = StrParamValue
                Case "mlngSoundLwA(5)" : mlngSoundLwA(5) = StrParamValue
                Case "mlngSoundLwA(6)" : mlngSoundLwA(6) = StrParamValue
                Case "mlngSoundLwA(7)" : mlngSoundLwA(7) = StrParamValue
                Case "mlngSoundLwA(8)" : mlngSoundLwA(8) = StrParamValue
                Case "mstrAHRIStatements(0)" : mstrAHRIStatements(0) = StrParamValue
                Case "mstrAHRIStatements(1)" : mstrAHRIStatements(1) = StrParamValue
                Case "mstrAHRIStatements(2)" : mstrAHRIStatements(2) = StrParamValue
                Case "mstrAHRIStatements(3)" : mstrAHRIStatements(3) = StrParamValue
            End Select
        Loop
    End Sub

End Class

''' <summary>
''' Holds the inputs and results for a steam coil performance calculation and exposes them through
''' COM. Setting Unit, UnitSize or Rows to a new value marks the cached limit data as stale. The
''' next read of any CFM, EDB or pressure limit then loads the database, fills the shared limit
''' globals through FillRawData, and unloads the database again. Altitude, Atm_Pressure and
''' Bar_Pressure are kept consistent, because setting any one of them recomputes the other two.
''' Execute loads the database, passes the stored fields to GETSteamPerformance, returns its code
''' and unloads.
''' </summary>
<ComClass()> _
Public Class clsSteam
    ''' <summary>
    ''' Holds the result of LoadDatabase and is then overwritten by UnloadDatabase's result, so it
    ''' reflects the last call made, not whether the database is open now.
    ''' </summary>
    Private mblnDataBaseOpened As Boolean
    Private mstrUnit As String
    Private mlngUnitSize As Integer
    Private mlngROWS As Integer
    Private mlngCFM As Integer
    Private mlngSCFM As Integer
    Private mdblPRESSURE As Double
    Private mdblEDB As Double
    Private mblnHighCapacity As Boolean
    Private mdblLDB As Double
    Private mdblTLD As Double
    Private mdblAPD As Double
    ''' <summary>
    ''' Starts False on a new instance, because neither New nor ResetCoil sets it. Limit reads
    ''' therefore return the existing globals until Unit, UnitSize or Rows is changed.
    ''' </summary>
    Private mblnNeedData As Boolean
    Private mvarCalcInformation As String
    Private mstrDatabasePath As String
    Private mdblAltitude As Double
    Private mdblAtmosphericPressure As Double
    Private mdblBarPressure As Double

    '**************************************
    Public WriteOnly Property DatabasePath() As String
        Set(ByVal value As String)
            mstrDatabasePath = value
            ' The path is also copied into the module variable gstrDatabasePath, which is shared
            ' by every instance, so setting it on one object changes it for all.
            gstrDatabasePath = mstrDatabasePath
        End Set
    End Property
    '**************************************
    Public Property CalcInformation() As String
        Get
            CalcInformation = mvarCalcInformation
        End Get
        Set(ByVal value As String)
            mvarCalcInformation = value
        End Set
    End Property
    '**************************************
    Public Property Unit() As String
        Get
            Unit = mstrUnit
        End Get
        Set(ByVal value As String)
            ' Assigning the current value leaves the stale flag alone. VB treats an unset string
            ' as equal to "", so assigning "" on a new instance also exits here.
            If value = mstrUnit Then Exit Property
            mstrUnit = value
            mblnNeedData = True
        End Set
    End Property
    '**************************************
    Public Property UnitSize() As Integer
        Get
            UnitSize = mlngUnitSize
        End Get
        Set(ByVal value As Integer)
            If value = mlngUnitSize Then Exit Property
            mlngUnitSize = value
            mblnNeedData = True
        End Set
    End Property
    '**************************************
    Public Property Rows() As Integer
        Get
            Rows = mlngROWS
        End Get
        Set(ByVal value As Integer)
            If value = mlngROWS Then Exit Property
            mlngROWS = value
            mblnNeedData = True
        End Set
    End Property
    '**************************************
    Public Property CFM() As Integer
        Get
            CFM = mlngCFM
        End Get
        Set(ByVal value As Integer)
            ' Changing CFM does not mark the data stale, since the cached limits are chosen only
            ' by unit, size and rows.
            mlngCFM = value
        End Set
    End Property
    Public Property SCFM() As Integer
        Get
            SCFM = mlngSCFM
        End Get
        Set(ByVal value As Integer)
            mlngSCFM = value
        End Set
    End Property
    Public Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(ByVal value As Double)
            mdblAltitude = value
            ' Both pressures are derived from the new altitude, so whichever of the three
            ' properties was set last determines all three.
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property
    '**************************************
    Public Property Atm_Pressure() As Double
        Get
            Atm_Pressure = mdblAtmosphericPressure
        End Get
        Set(ByVal value As Double)
            mdblAtmosphericPressure = value
            ' Altitude is derived first because the barometric pressure on the next line is
            ' computed from the new altitude, not from the pressure directly.
            mdblAltitude = NativeMethods.HDAltitude_AP(mdblAtmosphericPressure)
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
        End Set
    End Property
    '**************************************
    Public Property Bar_Pressure() As Double
        Get
            Bar_Pressure = mdblBarPressure
        End Get
        Set(ByVal value As Double)
            mdblBarPressure = value
            ' Same order as Atm_Pressure: recover the altitude, then derive atmospheric pressure
            ' from it.
            mdblAltitude = NativeMethods.HDAltitude_BP(mdblBarPressure)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property
    '**************************************
    Public Property EDB() As Double
        Get
            EDB = mdblEDB
        End Get
        Set(ByVal value As Double)
            mdblEDB = value
        End Set
    End Property
    Public Property PRESSURE() As Double
        Get
            PRESSURE = mdblPRESSURE
        End Get
        Set(ByVal value As Double)
            mdblPRESSURE = value
        End Set
    End Property
    '**************************************
    Public Property LDB() As Double
        Get
            LDB = mdblLDB
        End Get
        Set(ByVal value As Double)
            mdblLDB = value
        End Set
    End Property
    '**************************************
    Public Property TLD() As Double
        Get
            TLD = mdblTLD
        End Get
        Set(ByVal value As Double)
            mdblTLD = value
        End Set
    End Property
    '**************************************
    Public Property APD() As Double
        Get
            APD = mdblAPD
        End Get
        Set(ByVal value As Double)
            mdblAPD = value
        End Set
    End Property
    Public ReadOnly Property LDP() As Double
        Get
            ' Computed on every read from the current LDB and altitude, so it follows later
            ' changes to either without being stored.
            LDP = getDP(mdblLDB, 0#, mdblAltitude)
        End Get
    End Property
    '**************************************
    Public Property HighCapacity() As Boolean
        Get
            HighCapacity = mblnHighCapacity
        End Get
        Set(ByVal value As Boolean)
            mblnHighCapacity = value
        End Set
    End Property
    '**************************************
    Public ReadOnly Property FaceVelocity() As Double
        Get
            FaceVelocity = 0#
        End Get
    End Property
    '**************************************
    Public ReadOnly Property CFMMin() As Double
        Get
            ' Each limit getter refreshes the shared globals first. If the selection is incomplete
            ' or the load fails, it returns whatever an earlier load left there, possibly from
            ' another selection or instance.
            CheckPerfDBRecord()
            CFMMin = gMin_CFM
        End Get
    End Property
    Public ReadOnly Property CFMMax() As Double
        Get
            CheckPerfDBRecord()
            CFMMax = gMax_CFM
        End Get
    End Property
    Public ReadOnly Property EDBMin() As Double
        Get
            CheckPerfDBRecord()
            EDBMin = gMin_HEAT_EDB
        End Get
    End Property
    Public ReadOnly Property EDBMax() As Double
        Get
            CheckPerfDBRecord()
            EDBMax = gMax_HEAT_EDB
        End Get
    End Property
    Public ReadOnly Property PRESSMin() As Double
        Get
            CheckPerfDBRecord()
            PRESSMin = gMin_STEAM_PRESS
        End Get
    End Property
    Public ReadOnly Property PRESSMax() As Double
        Get
            CheckPerfDBRecord()
            PRESSMax = gMax_STEAM_PRESS
        End Get
    End Property
    '**************************************
    Private Sub CheckPerfDBRecord()
        If mblnNeedData = True Then
            ' All three parts of the selection must be set. VB's And evaluates every operand,
            ' which does no harm here because none has side effects.
            If mstrUnit <> "" And _
               mlngUnitSize <> 0 And _
               mlngROWS <> 0 Then
                mblnDataBaseOpened = LoadDatabase()
                If mblnDataBaseOpened = True Then
                    ' The stale flag is cleared only after a successful fill, so a failed load is
                    ' retried on the next limit read.
                    FillRawData(4, mstrUnit, mlngUnitSize, mlngROWS, 0)
                    mblnNeedData = False
                End If
                ' The database is unloaded whether or not the load succeeded, even when nothing
                ' was filled.
                mblnDataBaseOpened = UnloadDatabase()
            End If
        End If
    End Sub
    '**************************************
    Public Function Execute() As Integer
        '***************************************************************************
        'PURPOSE: Given all the inputs, this function will DO ALL CALCS; calc the
        'interpolation for all values in the corresponding database (CalcDB)
        'then find the best fit coil, then set all variables.
        'PARAMETERS:
        'RETURNS: any errors
        '***************************************************************************
        Dim lngReturnValue As Integer

        ' Cleared first so that a run without a database leaves empty text instead of the previous
        ' run's message.
        CalcInformation = ""   'Reset the Calcinformation variable to nothing.

        'OPEN DATABASE TO SEE WHAT IS AVAILABLE
        mblnDataBaseOpened = LoadDatabase()

        If mblnDataBaseOpened = True Then

            ' SCFM, not CFM, is the airflow value passed, alongside the high-capacity flag and the
            ' stored temperatures and pressure.
            lngReturnValue = GETSteamPerformance(mstrUnit, _
                                                 mlngUnitSize, _
                                                 mblnHighCapacity, _
                                                 mlngSCFM, _
                                                 mlngROWS, _
                                                 mdblEDB, _
                                                 mdblPRESSURE, _
                                                 mdblTLD, _
                                                 mdblLDB)

            Execute = lngReturnValue
            ' Str puts a leading space before non-negative numbers, so a return of 0 gives
            ' "Interpolation Calculation - Execute =  0" with two spaces.
            CalcInformation = "Interpolation Calculation - Execute = " & Str(lngReturnValue)
        Else
            ' NO_DATABASE_FOUND is 2 in modGlobals. GETSteamPerformance is not called in this
            ' case.
            Execute = NO_DATABASE_FOUND
        End If    'If (mblnDatabaseOpened = True) Then
        ' Runs on both branches, so every Execute call pairs one load with one unload.
        mblnDataBaseOpened = UnloadDatabase()
    End Function
    '**************************************
    Public Sub New()
        ' Construction and ResetCoil share the same defaults.
        ResetCoil()
    End Sub
    '**************************************
    Public Sub ResetCoil()
        ' Only these four fields are reset. Unit, size, rows, airflow, altitude and pressures keep
        ' their values, and the stale flag is unchanged, so cached limits survive a reset.
        mblnDataBaseOpened = False
        mblnHighCapacity = False
        ' EDB holds 999 until the caller assigns it, and Execute passes whatever value it holds.
        mdblEDB = 999
        mvarCalcInformation = ""
    End Sub
End Class    'End clsSteam

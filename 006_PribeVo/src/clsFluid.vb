' Models a fluid coil selection, with an optional glycol percentage, for COM callers. Callers set
' unit, size, rows, option code, airflow and entering conditions, then call Execute. Execute opens
' the database and tries a CoilPC coil-file lookup and solve; if that does not succeed, it falls
' back to GETFluidPerformance on rated data. FillCoilPCData finds a coil row in CoilPCData, and
' DoCoilPCCalc solves it through NativeMethods for .CPC files or CoilDesigner for .CHX files,
' writing the results into the fields that the output properties expose. The min/max properties go
' through CheckPerfDBRecord, which fills shared global limit variables. Setting EDB or EWT
' re-derives the coil type, and setting altitude or either pressure recomputes the other two.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports WW
Imports ZenlaNor
Imports IXSATOR.Common
Imports IXSATOR.HXSolvers
Imports System
Imports System.IO

''' <summary>
''' ComClass exposes the public members to COM callers, which need the public parameterless New
''' below; that constructor runs ResetCoil.
''' </summary>
<ComClass()> _
Public Class clsFluid

    Private mblnDataBaseOpened As Boolean
    Private mstrUnit As String
    Private mlngUnitSize As Long
    Private mstrOptionCode As String
    ''' <summary>
    ''' Holds the coil file found by FillCoilPCData, or the literal SKIP for a coil base. Once it is
    ''' non-empty, later lookups reuse it unless FillCoilPCData's extension logic clears it.
    ''' </summary>
    Private mstrCoilPCFilename As String
    Private mlngCoilPCFPI As Long
    Private mdblCoilPCSqFt As Double
    ''' <summary>
    ''' Chooses the path. True, the reset default, makes Execute try CoilPC data first and makes
    ''' CheckPerfDBRecord write fixed limits. False sends Execute straight to rated raw data.
    ''' </summary>
    Private mUseCoilPC As Boolean
    Private mdblWPDC1 As Double
    Private mdblWPDC2 As Double
    Private mdblWPDB As Double
    Private mdblCoilPCTubeSize As Double
    Private mdblCoilPCCircuits As Double
    Private mdblCoilPCRows As Double
    Private mstrCoilPCFinPattern As String
    ''' <summary>
    ''' The TubeVelocity getter caches its result here; it keeps the last set or computed value
    ''' while circuits or inside diameter are zero.
    ''' </summary>
    Private mdblTubeVelocity As Double
    Private mdblFaceVelocity As Double
    ''' <summary>
    ''' Inside tube diameter from the TubeID column; when it is zero, TubeVelocity derives one from
    ''' the tube size.
    ''' </summary>
    Private mdblDIT As Double
    Private mlngCoilType As Long
    Private mlngROWS As Long
    Private mlngCFM As Long
    Private mlngSCFM As Long
    Private mdblEDB As Double
    Private mdblEWB As Double
    Private mdblEWT As Double
    Private mdblPCT As Double
    Private mdblGPM As Double
    Private mdblLWT As Double
    Private mdblLDB As Double
    Private mdblLWB As Double
    Private mdblTLD As Double
    Private mdblSLD As Double
    Private mdblWPD As Double
    Private mdblAPD As Double
    Private mdblLDP As Double
    Private mstrDatabasePath As String
    ''' <summary>
    ''' The Unit, UnitSize, OptionCode and Rows setters raise this flag on a real change.
    ''' CheckPerfDBRecord clears it only after FillRawData has run, so a failed load is retried on
    ''' the next min/max read.
    ''' </summary>
    Private mblnNeedData As Boolean
    ''' <summary>
    ''' Status text of the last run: rated-path text gets a leading '* ', and caught errors start
    ''' with the '&gt;&gt;&gt;&gt;&gt;  ERROR &lt;&lt;&lt;&lt;&lt;&lt;' marker.
    ''' </summary>
    Private mvarCalcInformation As String
    Private mvarWarningWPD As String
    Private mvarWarningTubeVelocity As String

    ''' <summary>
    ''' Face velocity window, checked only in the .CPC branch of DoCoilPCCalc: CFM divided by coil
    ''' square feet must be at least 100 and at most 600 for cooling or 900 for heating.
    ''' </summary>
    Const MIN_FV As Integer = 100
    Const MAX_COOL_FV As Integer = 600
    Const MAX_HEAT_FV As Integer = 900

    ''' <summary>
    ''' The setters turn every other value into cooling, so only these two codes reach
    ''' FillCoilPCData, where 1 filters on Coil1OptionCode and 3 on Coil2OptionCode.
    ''' </summary>
    Const TYPE_COOLING As Integer = 1
    Const TYPE_HEATING As Integer = 3

#Region "COIL RESET"
    ''' <summary>
    ''' Restores the CoilPC defaults and clears the coil-file lookup results and LDP. Unit, size,
    ''' rows, airflow, entering conditions, pressures, the other computed results and mblnNeedData
    ''' keep their values.
    ''' </summary>
    Public Sub ResetCoil()
        mblnDataBaseOpened = False

        mlngCoilType = TYPE_COOLING
        mvarCalcInformation = ""
        mstrOptionCode = ""
        mdblWPDC1 = 0
        mdblWPDC2 = 0
        mdblWPDB = 0
        mdblLDP = 0

        mUseCoilPC = True
        mstrCoilPCFilename = ""
        mlngCoilPCFPI = 0
        mdblCoilPCSqFt = 0
        ' With the default extension empty and no filename held, FillCoilPCData searches for CHX.
        mstrCoilPCDefaultExt = "" '.cpc

        mdblCoilPCTubeSize = 0
        mdblCoilPCCircuits = 0
        mdblCoilPCRows = 0
        mstrCoilPCFinPattern = ""

        mvarWarningWPD = ""
        mvarWarningTubeVelocity = ""
        mdblTubeVelocity = 0
        mdblFaceVelocity = 0
        mdblDIT = 0
    End Sub
#End Region

    Public Sub New()
        Call ResetCoil()
    End Sub

    ''' <summary>
    ''' Any value other than 1 or 3 is stored as cooling, and a later EDB or EWT assignment
    ''' overwrites whatever is set here.
    ''' </summary>
    Public Property CoilType() As Integer
        Get
            CoilType = mlngCoilType
        End Get
        Set(ByVal Value As Integer)
            mlngCoilType = Value
            If mlngCoilType <> TYPE_COOLING And mlngCoilType <> TYPE_HEATING Then
                mlngCoilType = TYPE_COOLING
            End If
        End Set
    End Property

    Public WriteOnly Property UseCoilPC() As Boolean
        Set(ByVal squTubeUnitSelected As Boolean)
            mUseCoilPC = squTubeUnitSelected
        End Set
    End Property

    ''' <summary>
    ''' Also copies the path into the global gstrDatabasePath, so the value is not limited to this
    ''' instance.
    ''' </summary>
    Public WriteOnly Property DatabasePath() As String
        Set(ByVal Value As String)
            mstrDatabasePath = Value
            gstrDatabasePath = mstrDatabasePath
        End Set
    End Property

    Public Property CalcInformation() As String
        Get
            CalcInformation = mvarCalcInformation
        End Get
        Set(ByVal Value As String)
            mvarCalcInformation = Value
        End Set
    End Property

    Public Property Unit() As String
        Get
            Unit = mstrUnit
        End Get
        Set(ByVal Value As String)
            ' A real change stores the trimmed upper-case form and flags that CheckPerfDBRecord
            ' must reload raw data.
            If Value <> mstrUnit Then
                mstrUnit = Trim(UCase(Value))
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property UnitSize() As Integer
        Get
            UnitSize = mlngUnitSize
        End Get
        Set(ByVal Value As Integer)
            ' Equal values leave mblnNeedData untouched; a new size marks the loaded raw limits as
            ' stale.
            If Value <> mlngUnitSize Then
                mlngUnitSize = Value
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property OptionCode() As String
        Get
            OptionCode = mstrOptionCode
        End Get
        Set(ByVal Value As String)
            ' A changed option code also changes which CoilPCData row FillCoilPCData can match.
            If Value <> mstrOptionCode Then
                mstrOptionCode = Trim(UCase(Value))
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property Rows() As Integer
        Get
            Rows = mlngROWS
        End Get
        Set(ByVal Value As Integer)
            ' Rows is one of the keys CheckPerfDBRecord requires to be non-zero before it loads
            ' raw data.
            If Value <> mlngROWS Then
                mlngROWS = Value
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property CFM() As Integer
        Get
            CFM = mlngCFM
        End Get
        Set(ByVal Value As Integer)
            ' DoCoilPCCalc uses this airflow for face velocity and as solver input; changing it
            ' does not set mblnNeedData.
            mlngCFM = Value
        End Set
    End Property

    Public Property SCFM() As Integer
        Get
            SCFM = mlngSCFM
        End Get
        Set(ByVal Value As Integer)
            ' GETFluidPerformance receives this airflow, and the FaceVelocity property divides it
            ' by square feet; it is separate from CFM.
            mlngSCFM = Value
        End Set
    End Property

    Private mdblAltitude As Double
    Public Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(value As Double)
            ' Altitude, atmospheric pressure and barometric pressure are kept consistent through
            ' NativeMethods, so the last one assigned wins. All three stay zero until one of them
            ' is set.
            mdblAltitude = value
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property
    Property Atm_Pressure() As Double
        Get
            Return mdblAtmosphericPressure
        End Get
        Set(value As Double)
            mdblAtmosphericPressure = value
            ' Altitude is derived from atmospheric pressure first, and barometric pressure is then
            ' derived from that altitude.
            mdblAltitude = NativeMethods.HDAltitude_AP(mdblAtmosphericPressure)
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
        End Set
    End Property
    Private mdblAtmosphericPressure As Double
    Private mdblBarPressure As Double
    Property Bar_Pressure() As Double
        Get
            Return mdblBarPressure
        End Get
        Set(value As Double)
            mdblBarPressure = value
            ' Barometric pressure feeds the .CPC solver, while atmospheric pressure feeds the .CHX
            ' solver.
            mdblAltitude = NativeMethods.HDAltitude_BP(mdblBarPressure)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property


    Public Property EDB() As Double
        Get
            EDB = mdblEDB
        End Get
        Set(ByVal Value As Double)
            mdblEDB = Value
            ' EWT below EDB means cooling, otherwise heating. For example, EWT 45 with EDB 80
            ' gives cooling, EWT 180 with EDB 70 gives heating, and equal values give heating.
            If mdblEWT < mdblEDB Then
                mlngCoilType = TYPE_COOLING
            Else
                mlngCoilType = TYPE_HEATING
            End If
        End Set
    End Property

    Public Property EWB() As Double
        Get
            EWB = mdblEWB
        End Get
        Set(ByVal Value As Double)
            mdblEWB = Value
        End Set
    End Property

    Public Property EWT() As Double
        Get
            EWT = mdblEWT
        End Get
        Set(ByVal Value As Double)
            mdblEWT = Value
            ' This uses the same test as the EDB setter, so assignment order matters: setting EWT
            ' 45 while EDB is still 0 gives heating until EDB 80 is set.
            If mdblEWT < mdblEDB Then
                mlngCoilType = TYPE_COOLING
            Else
                mlngCoilType = TYPE_HEATING
            End If
        End Set
    End Property

    ''' <summary>
    ''' The sign of PCT picks the fluid code in DoCoilPCCalc, and its magnitude divided by 100 is
    ''' the ratio passed to the solver.
    ''' </summary>
    Public Property PCT() As Double
        Get
            PCT = mdblPCT
        End Get
        Set(ByVal Value As Double)
            mdblPCT = Value
        End Set
    End Property


    ''' <summary>
    ''' Input flow, but DoCoilPCCalc overwrites it with the flow after the solve. On failure in
    ''' leaving-temperature mode it becomes 0.
    ''' </summary>
    Public Property GPM() As Double
        Get
            GPM = mdblGPM
        End Get
        Set(ByVal Value As Double)
            mdblGPM = Value
        End Set
    End Property

#Region "CoilPC Read Only Properties"
    Public ReadOnly Property CPCFileName() As String
        Get
            CPCFileName = mstrCoilPCFilename
        End Get
    End Property

    ''' <summary>
    ''' FPI is stored as a Long and returned widened to Double.
    ''' </summary>
    Public ReadOnly Property CPCFPI() As Double
        Get
            CPCFPI = mlngCoilPCFPI
        End Get
    End Property

    ''' <summary>
    ''' Square footage is the only CoilPC value that can also be set directly; it feeds
    ''' FaceVelocity.
    ''' </summary>
    Public Property CPCSqFt() As Double
        Get
            CPCSqFt = mdblCoilPCSqFt
        End Get
        Set(ByVal Value As Double)
            mdblCoilPCSqFt = Value
        End Set
    End Property

    ''' <summary>
    ''' C1, C2 and B are the coefficients of the curve C1·Q² + C2·Q + B, which DoCoilPCCalc
    ''' evaluates at the flow Q after the solve.
    ''' </summary>
    Public ReadOnly Property CPCWPDC1() As Double
        Get
            CPCWPDC1 = mdblWPDC1
        End Get
    End Property

    Public ReadOnly Property CPCWPDC2() As Double
        Get
            CPCWPDC2 = mdblWPDC2
        End Get
    End Property

    Public ReadOnly Property CPCWPDB() As Double
        Get
            CPCWPDB = mdblWPDB
        End Get
    End Property

    Public ReadOnly Property WarningWPD(ByVal strCodestring As String, Optional ByVal GetLongMessage As Boolean = False) As String
        Get
            ' The warning is rebuilt on every read from the current WPD value and the WPD limit
            ' tables, and the text is cached in mvarWarningWPD.
            mvarWarningWPD = GetMinMaxWarningMesg(strCodestring, WPD, "LimitsWPDDataDefs", "LimitsWPDData", GetLongMessage)
            WarningWPD = mvarWarningWPD
        End Get
    End Property

    Public ReadOnly Property WarningTubeVelocity(ByVal strCodestring As String, Optional ByVal GetLongMessage As Boolean = False) As String
        Get
            ' Reading TubeVelocity here recomputes the velocity first, so the warning reflects the
            ' current GPM and circuit data.
            mvarWarningTubeVelocity = GetMinMaxWarningMesg(strCodestring, TubeVelocity, "LimitsTubeVelocityDataDefs", "LimitsTubeVelocityData", GetLongMessage)
            WarningTubeVelocity = mvarWarningTubeVelocity
        End Get
    End Property

    Public ReadOnly Property CPCTubeSize() As Double
        Get
            CPCTubeSize = mdblCoilPCTubeSize
        End Get
    End Property

    Public ReadOnly Property CPCCircuits() As Double
        Get
            CPCCircuits = mdblCoilPCCircuits
        End Get
    End Property

    Public ReadOnly Property CPCRows() As Double
        Get
            CPCRows = mdblCoilPCRows
        End Get
    End Property

    Public ReadOnly Property CPCFinPattern() As String
        Get
            CPCFinPattern = mstrCoilPCFinPattern
        End Get
    End Property

    Public ReadOnly Property CPCInsideTubeDiameter() As String
        Get
            CPCInsideTubeDiameter = mdblDIT
        End Get
    End Property

    Public Property TubeVelocity() As Double
        Get
            Dim m_Circuits As Double
            Dim m_DiaInside As Double

            m_Circuits = mdblCoilPCCircuits
            m_DiaInside = mdblDIT

            ' With no inside diameter but a known tube size, the inside diameter is taken as tube
            ' size less 0.012; a 0.5 tube gives 0.488.
            If m_DiaInside = 0 And mdblCoilPCTubeSize <> 0 Then m_DiaInside = mdblCoilPCTubeSize - 0.012

            ' Example: 10 GPM over 5 circuits with a 0.5 inside diameter gives 0.4085 × 2 / 0.25 =
            ' 3.268. With zero circuits or diameter, the last stored velocity is returned
            ' unchanged.
            If (m_Circuits * m_DiaInside) <> 0 Then
                mdblTubeVelocity = 0.4085 * (mdblGPM / m_Circuits) / m_DiaInside ^ 2
            End If

            TubeVelocity = mdblTubeVelocity
        End Get
        Set(ByVal Value As Double)
            mdblTubeVelocity = Value
        End Set
    End Property

    Public ReadOnly Property FaceVelocity() As Double
        Get
            Dim m_SqFt As Double

            m_SqFt = mdblCoilPCSqFt

            ' Uses SCFM, not CFM, and yields 0 when either value is zero; 2000 SCFM over 5 square
            ' feet gives 400.
            If (m_SqFt * mlngSCFM) <> 0 Then
                mdblFaceVelocity = mlngSCFM / m_SqFt
            Else
                mdblFaceVelocity = 0
            End If

            FaceVelocity = mdblFaceVelocity
        End Get
    End Property

#End Region

    Private mstrCoilPCDefaultExt As String
    ''' <summary>
    ''' Extension FillCoilPCData looks for in the filename column. When it differs from the
    ''' extension already chosen and an option code is set, the held filename is dropped so a new
    ''' search runs.
    ''' </summary>
    Public Property CoilPCDefaultExt() As String
        'used in FillCoilPCData()

        Get
            CoilPCDefaultExt = mstrCoilPCDefaultExt
        End Get
        Set(ByVal Value As String)
            mstrCoilPCDefaultExt = Value
        End Set
    End Property

#Region "CoilPC SetCoilPCData"
    ''' <summary>
    ''' Loads coil geometry and pressure-drop coefficients directly, without the database. Because
    ''' the filename becomes non-empty, FillCoilPCData keeps this data unless its extension rule
    ''' clears the name.
    ''' </summary>
    Public Sub SetCoilPCData(ByVal CoilPCFilename As String, ByVal CoilPCFPI As Long, ByVal CoilPCSqFt As Double, ByVal WPDC1 As Double, ByVal WPDC2 As Double, ByVal WPDB As Double, ByVal CoilPCTubeSize As Double, ByVal CoilPCCircuits As Double, ByVal CoilPCRows As Double, ByVal DIT As Double, ByVal TubeVelocity As Double, ByVal CoilPCFinPattern As String)

        mstrCoilPCFilename = CoilPCFilename
        mlngCoilPCFPI = CoilPCFPI
        mdblCoilPCSqFt = CoilPCSqFt
        mdblWPDC1 = WPDC1
        mdblWPDC2 = WPDC2
        mdblWPDB = WPDB
        mdblCoilPCTubeSize = CoilPCTubeSize
        mdblCoilPCCircuits = CoilPCCircuits
        mdblCoilPCRows = CoilPCRows
        mstrCoilPCFinPattern = CoilPCFinPattern

        mdblDIT = DIT
        mdblTubeVelocity = TubeVelocity

    End Sub
#End Region

#Region "CoilPC MIN / MAX"
    Public ReadOnly Property CFMMin() As Double
        Get
            ' Each min/max read calls CheckPerfDBRecord first. On the CoilPC path that routine
            ' does not assign the CFM limits, so these return whatever the globals already hold.
            Call CheckPerfDBRecord()
            CFMMin = gMin_CFM
        End Get
    End Property

    Public ReadOnly Property CFMMax() As Double
        Get
            Call CheckPerfDBRecord()
            CFMMax = gMax_CFM
        End Get
    End Property

    Public ReadOnly Property EDBMin() As Double
        Get
            Call CheckPerfDBRecord()
            ' Cooling or heating limits follow the current coil type, so read these after EDB and
            ' EWT are set.
            If mlngCoilType = TYPE_COOLING Then
                EDBMin = gMin_COOL_EDB
            Else
                EDBMin = gMin_HEAT_EDB
            End If
        End Get
    End Property

    Public ReadOnly Property EDBMax() As Double
        Get
            Call CheckPerfDBRecord()

            If mlngCoilType = TYPE_COOLING Then
                EDBMax = gMax_COOL_EDB

            Else
                EDBMax = gMax_HEAT_EDB
            End If
        End Get
    End Property

    Public ReadOnly Property EWBMin() As Double
        Get
            Call CheckPerfDBRecord()
            If mlngCoilType = TYPE_COOLING Then
                EWBMin = gMin_COOL_EWB
            Else
                EWBMin = gMin_HEAT_EDB
            End If
        End Get
    End Property

    Public ReadOnly Property EWBMax() As Double
        Get
            Call CheckPerfDBRecord()

            If mlngCoilType = TYPE_COOLING Then
                EWBMax = gMax_COOL_EWB
            Else
                EWBMax = gMax_HEAT_EDB
            End If
        End Get
    End Property

    Public ReadOnly Property GPMMin() As Double
        Get
            Call CheckPerfDBRecord()
            If mlngCoilType = TYPE_COOLING Then
                GPMMin = gMin_COOL_GPM
            Else
                GPMMin = gMin_HEAT_GPM
            End If
        End Get
    End Property

    Public ReadOnly Property GPMMax() As Double
        Get
            Call CheckPerfDBRecord()

            If mlngCoilType = TYPE_COOLING Then
                GPMMax = gMax_COOL_GPM
            Else
                GPMMax = gMax_HEAT_GPM
            End If
        End Get
    End Property

    Public ReadOnly Property EWTMin() As Double
        Get
            Call CheckPerfDBRecord()
            If mlngCoilType = TYPE_COOLING Then
                EWTMin = gMin_COOL_EWT
            Else
                EWTMin = gMin_HEAT_EWT
            End If
        End Get
    End Property

    Public ReadOnly Property EWTMax() As Double
        Get
            Call CheckPerfDBRecord()
            If mlngCoilType = TYPE_COOLING Then
                EWTMax = gMax_COOL_EWT
            Else
                EWTMax = gMax_HEAT_EWT
            End If
        End Get
    End Property

    Public ReadOnly Property PCTMin() As Double
        Get
            ' The CoilPC branch of CheckPerfDBRecord does not assign the PCT limits either.
            Call CheckPerfDBRecord()
            PCTMin = gMin_PCT
        End Get
    End Property

    Public ReadOnly Property PCTMax() As Double
        Get
            Call CheckPerfDBRecord()
            PCTMax = gMax_PCT
        End Get
    End Property
#End Region

    Public Property LDB() As Double
        Get
            LDB = mdblLDB
        End Get
        Set(ByVal Value As Double)
            mdblLDB = Value
        End Set
    End Property

    Public Property LWB() As Double
        Get
            LWB = mdblLWB
        End Get
        Set(ByVal Value As Double)
            mdblLWB = Value
        End Set
    End Property

    Public Property TLD() As Double
        Get
            TLD = mdblTLD
        End Get
        Set(ByVal Value As Double)
            mdblTLD = Value
        End Set
    End Property

    Public Property SLD() As Double
        Get
            SLD = mdblSLD
        End Get
        Set(ByVal Value As Double)
            mdblSLD = Value
        End Set
    End Property

    ''' <summary>
    ''' WarningWPD also reads this value to build its message.
    ''' </summary>
    Public Property WPD() As Double
        Get
            WPD = mdblWPD
        End Get
        Set(ByVal Value As Double)
            mdblWPD = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-zero LWT switches DoCoilPCCalc to leaving-temperature mode. Because a successful solve
    ''' stores its leaving temperature here, the next Execute runs in that mode unless LWT is first
    ''' reset to 0.
    ''' </summary>
    Public Property LWT() As Double
        Get
            LWT = mdblLWT
        End Get
        Set(ByVal Value As Double)
            mdblLWT = Value
        End Set
    End Property

    Public Property APD() As Double
        Get
            APD = mdblAPD
        End Get
        Set(ByVal Value As Double)
            mdblAPD = Value
        End Set
    End Property

    ''' <summary>
    ''' getDP computes this from LDB, LWB and altitude after a successful run; every failure branch
    ''' leaves it at 0.
    ''' </summary>
    Public Property LDP() As Double
        Get
            LDP = mdblLDP
        End Get
        Set(ByVal Value As Double)
            mdblLDP = Value
        End Set
    End Property

#Region "CheckPerfDBRecord"
    ''' <summary>
    ''' Makes sure the shared limit globals hold values before a min/max property returns one.
    ''' </summary>
    Private Sub CheckPerfDBRecord()
        If mUseCoilPC = False Then 'insures these variables are defined from raw data if not from CoilPC
            Dim datatype As Long

            ' Raw data loads only when a key has changed and coil type, unit, size and rows are
            ' all set; otherwise the globals keep their earlier values.
            If mblnNeedData Then
                datatype = 1
                If mlngCoilType <> 0 And mstrUnit <> "" And mlngUnitSize <> 0 And mlngROWS <> 0 Then
                    mblnDataBaseOpened = LoadDatabase()
                    If mblnDataBaseOpened Then
                        Call FillRawData(mlngCoilType, mstrUnit, mlngUnitSize, mlngROWS, datatype)
                        mblnNeedData = False
                    End If
                    ' The database is released right after the load attempt, whether or not it
                    ' opened, so each reload opens its own connection.
                    mblnDataBaseOpened = UnloadDatabase()

                End If
            End If
        Else 'mUseCoilPC = True
            ' On the CoilPC path, fixed EWB, EDB, EWT and GPM limits are written on every call.
            gMin_COOL_EWB = 40
            gMax_COOL_EWB = 122
            gMin_COOL_EDB = 40
            gMax_COOL_EDB = 140
            gMin_HEAT_EDB = -45
            gMax_HEAT_EDB = 130
            gMin_COOL_EWT = 20
            gMax_COOL_EWT = 90
            gMin_HEAT_EWT = 40
            gMax_HEAT_EWT = 220
            gMin_COOL_GPM = 0.5
            gMax_COOL_GPM = 90
            gMin_HEAT_GPM = 0.5
            gMax_HEAT_GPM = 90

        End If
    End Sub
#End Region

#Region "Execute"
    ''' <summary>
    ''' Returns 2 when the database will not open, 1 for a "SKIP" coil base, 0 after a CoilPC
    ''' calculation, and otherwise the rated-data routine's code. -5 is what remains when a run error jumps to Execute_err. The
    ''' database stays open across CalcWithCoilPCData because the CoilPC lookup uses the same
    ''' connection.
    ''' </summary>
    Public Function Execute() As Integer
        Dim lngRetVal As Long
        Execute = -5
        mvarCalcInformation = ""

        On Error GoTo Execute_err
        lngRetVal = 0
        ' One open connection serves both the CoilPC attempt and the rated fallback. The normal
        ' exit always calls UnloadDatabase; the error path calls it only if the open succeeded.
        mblnDataBaseOpened = LoadDatabase()
        If mblnDataBaseOpened Then
            ' True means the CoilPC path handled the run, and the result is 0, or 1 for SKIP.
            ' DoCoilPCCalc can return True with zeroed results when its solver reports a code
            ' other than -1.
            If CalcWithCoilPCData() Then
                Execute = lngRetVal
                Select Case mstrCoilPCFilename.ToUpper
                    Case "SKIP"
                        Execute = 1
                End Select
            Else
                ' The rated fallback passes SCFM, not CFM, together with the entering conditions
                ' and the output fields.
                lngRetVal = GETFluidPerformance(mstrUnit, mlngUnitSize, mlngSCFM, mlngROWS, mdblEDB, mdblEWB, mdblEWT, mdblPCT, mdblGPM, mdblTLD, mdblSLD, mdblLDB, mdblLWB, mdblLWT, mdblWPD, mdblAPD)

                Execute = lngRetVal

                If lngRetVal = 0 Then
                    ' Dew point is derived only when the rated routine returns 0.
                    mdblLDP = getDP(mdblLDB, mdblLWB, mdblAltitude)
                Else
                    mdblLDP = 0
                End If

                ' The '* ' prefix marks status text produced on the rated path, including a CoilPC
                ' lookup-failure message.
                mvarCalcInformation = "* " & mvarCalcInformation
            End If

        Else
            Execute = 2
        End If


        mblnDataBaseOpened = UnloadDatabase()
Execute_End:
        Exit Function

Execute_err:
        ' Records the error description, number and source, then leaves through Execute_End after
        ' releasing the database if it was open.
        mvarCalcInformation = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source
        If mblnDataBaseOpened Then mblnDataBaseOpened = UnloadDatabase()
        Resume Execute_End

    End Function
#End Region

    ''' <summary>
    ''' Returns True only when CoilPC data was found and either the file is SKIP or DoCoilPCCalc
    ''' returned True. UseCoilPC False, a failed lookup or bDoCalcs False give False, so Execute
    ''' takes the rated path.
    ''' </summary>
    Private Function CalcWithCoilPCData(Optional ByVal bDoCalcs As Boolean = True) As Boolean
        Dim bCoilPCDataOK As Boolean
        CalcWithCoilPCData = False
        ' A run error jumps to the label at the end and returns the value assigned so far, which
        ' is False unless already set.
        On Error GoTo CalcWithCoilPCData_err
        If mUseCoilPC Then

            bCoilPCDataOK = FillCoilPCData(mlngCoilType, mstrUnit, mlngUnitSize, mlngROWS, mstrOptionCode)

            If bCoilPCDataOK Then
                Select Case mstrCoilPCFilename.ToUpper
                    Case "SKIP"
                        'Called with a coil base
                        CalcWithCoilPCData = True
                        Exit Function
                    Case Else
                        If bDoCalcs Then
                            Return DoCoilPCCalc()
                        End If
                End Select

            Else
                ' For unit ABC, size 12, 4 rows and option X this reads Model=[ABC12], Rows=[4],
                ' Option=[X].
                mvarCalcInformation = "Can't find CoilPC Fluid coil. Model=[" & mstrUnit & Trim(Str(mlngUnitSize)) & "], Rows=[" & Trim(Str(mlngROWS)) & "], Option=[" & mstrOptionCode & "]"
            End If

        End If
CalcWithCoilPCData_err:
    End Function

#Region "FillCoilPCData"
    ''' <summary>
    ''' Public lookup for callers: opens the database, runs the private search with the current keys
    ''' and releases the connection either way. True means a usable coil row, or SKIP, is held.
    ''' </summary>
    Public Function FillCoilPCData() As Boolean
        Dim blnReturn As Boolean
        Dim iParam As Long

        blnReturn = False
        mblnDataBaseOpened = LoadDatabase()
        If mblnDataBaseOpened Then
            blnReturn = FillCoilPCData(mlngCoilType, mstrUnit, mlngUnitSize, mlngROWS, mstrOptionCode, iParam)
        End If

        mblnDataBaseOpened = UnloadDatabase()
        FillCoilPCData = blnReturn
    End Function

    ''' <summary>
    ''' Searches CoilPCData for a coil file and fills every CoilPC field from the matching row. The
    ''' ByRef arguments are only read, never assigned.
    ''' </summary>
    Private Function FillCoilPCData(ByRef datatype As Long, ByRef strUnit As String, ByRef unitSize As Long, ByRef numRows As Long, ByRef strOptionCode As String, Optional ByRef iParam As Long = 0) As Boolean
        Dim strSQL As String
        Dim strOptionCodeClause As String
        Dim I As Short
        Dim rsCoil As Recordset
        Dim cmdCoil As ADODB.Command
        Dim strExtension As String

        strOptionCodeClause = ""

        ' With no filename held, the search looks for CHX; otherwise it uses the default
        ' extension.
        If mstrCoilPCFilename = "" Then
            strExtension = "CHX"
        Else
            strExtension = mstrCoilPCDefaultExt '.cpc or .chx
        End If

        FillCoilPCData = False
        ' Exceptions, such as a failed query, are caught and discarded, leaving the result False.
        Try

            ' Preconditions are a unit, a positive size and rows, plus a positive iParam for
            ' datatype 2. Failing any of them returns False without touching the held data.
            If Len(strUnit) = 0 Or unitSize <= 0 Or numRows <= 0 Or (datatype = 2 And iParam <= 0) Then
                Exit Function
            End If

            If mstrCoilPCDefaultExt <> "" And mstrCoilPCDefaultExt <> strExtension Then
                strExtension = mstrCoilPCDefaultExt '.cpc  '.chx
                If Len(strOptionCode) Then mstrCoilPCFilename = ""
            End If


            ' The query runs only when no filename is held and an option code is set. Otherwise
            ' the success test below judges the data already held, for example from SetCoilPCData
            ' or an earlier call.
            If mstrCoilPCFilename = "" And Len(strOptionCode) Then

                ' Coil type chooses which option-code column must match; any other type adds no
                ' option filter and no second parameter.
                Select Case datatype
                    Case 1
                        strOptionCodeClause = "[CoilPCData].[Coil1OptionCode] = ? And "
                    Case 3
                        strOptionCodeClause = "[CoilPCData].[Coil2OptionCode] = ? And "
                End Select

                ' Family is matched as a prefix, the Size column by its numeric value, and rows
                ' without a filename are skipped. The row count is not part of the filter.
                strSQL = "SELECT * FROM [CoilPCData] WHERE " & _
                         "[CoilPCData].Family like ? And " & strOptionCodeClause & "Val([CoilPCData].[Size]) = " & unitSize & " And [CoilPCData].filename is not NULL"

                cmdCoil = New ADODB.Command
                cmdCoil.ActiveConnection = adoRAWConn
                cmdCoil.CommandText = strSQL
                ' The parameters are positional '?' markers, so Family must be appended before
                ' OptionCode to match their order in the SQL.
                cmdCoil.Parameters.Append(cmdCoil.CreateParameter("Family", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Trim(strUnit) & "%"))
                If strOptionCodeClause <> "" Then
                    cmdCoil.Parameters.Append(cmdCoil.CreateParameter("OptionCode", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, strOptionCode))
                End If

                rsCoil = New Recordset
                rsCoil.Open(cmdCoil, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                I = 0
                mstrCoilPCFilename = ""
                ' Each row read overwrites all CoilPC fields. The loop stops after the first row
                ' whose upper-cased filename contains the extension; otherwise the last row read
                ' remains.
                Do While Not rsCoil.EOF And (Not mstrCoilPCFilename.ToUpper.Contains(strExtension))

                    I = I + 1 'returning multiple records, used for debug
                    mstrCoilPCFilename = GetRawFieldStr(rsCoil, "FileName")
                    mlngCoilPCFPI = GetRawFieldLng(rsCoil, "FPI")
                    mdblCoilPCSqFt = GetRawFieldDbl(rsCoil, "SQFT")

                    mdblWPDC1 = GetRawFieldDbl(rsCoil, "WPD-C1")
                    mdblWPDC2 = GetRawFieldDbl(rsCoil, "WPD-C2")
                    mdblWPDB = GetRawFieldDbl(rsCoil, "WPD-B")

                    mdblCoilPCTubeSize = GetRawFieldDbl(rsCoil, "TubeSize")
                    mdblCoilPCCircuits = GetRawFieldDbl(rsCoil, "Circuits")
                    mdblCoilPCRows = GetRawFieldDbl(rsCoil, "Rows")
                    mstrCoilPCFinPattern = GetRawFieldStr(rsCoil, "FinPattern")
                    mdblDIT = GetRawFieldDbl(rsCoil, "TubeID")

                    rsCoil.MoveNext()
                Loop
                rsCoil.Close()
                rsCoil = Nothing
            End If

            ' Success needs a filename and either FPI × square feet above zero or SKIP; FPI 12
            ' with 0 square feet fails.
            If mstrCoilPCFilename <> "" AndAlso (mlngCoilPCFPI * mdblCoilPCSqFt > 0 Or mstrCoilPCFilename = "SKIP") Then FillCoilPCData = True

        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "DoCoilPCCalc"
    ''' <summary>
    ''' .CPC files are solved through NativeMethods.RunWaterCoil_IP using a scratch copy. .CHX files
    ''' go through CoilDesigner.CDSolveCoil, with glycol corrections applied afterwards. Results go
    ''' into the class fields and the status text into CalcInformation.
    ''' </summary>
    Public Function DoCoilPCCalc() As Boolean
        Dim m_FaceVelocity As Double
        Dim m_EDB As Double
        Dim m_EWB As Double
        Dim m_BP As Double
        Dim m_AdjTLD As Double
        Dim m_RowsDeep As Double
        Dim m_FinsPerInch As Double
        Dim m_RefEWT As Double
        Dim m_RefFlow As Double
        Dim m_Err As Integer
        Dim m_TLD As Double
        Dim m_SLD As Double
        Dim m_LDB As Double
        Dim m_LWB As Double
        Dim m_LWT As Double
        Dim m_APD As Double
        Dim m_WPD As Double
        Dim m_WaterWPD As Double
        Dim m_FluidPCTRatio As Double
        Dim m_Valid As Integer
        Dim m_ErrMsgLong As String = ""
        Dim m_RefLWT As Double
        Dim m_sCurDir As String = ""
        Dim bDeleteCoil As Boolean

        Dim bUseGPM As Boolean
        bUseGPM = False

        DoCoilPCCalc = False
        Try
            ' Coil files already on disk are kept; files extracted from IPMModels.dat are deleted
            ' after the run.
            bDeleteCoil = True
            m_sCurDir = ""
            m_sCurDir = My.Computer.FileSystem.CurrentDirectory
            ' Switching to the application directory makes the relative coil and scratch filenames
            ' resolve there; the previous directory is restored at the end or in the Catch.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath

            Dim m_CoilFileRead As Boolean = False
            Dim status As Boolean
            If My.Computer.FileSystem.FileExists(mstrCoilPCFilename) Then
                m_CoilFileRead = True
                bDeleteCoil = False
            Else  'see if it is inthe database
                ' When the file is not on disk it is taken from IPMModels.dat. A False status
                ' leaves m_CoilFileRead False, which produces the not-found message.
                status = UnZip("IPMModels.dat", mstrCoilPCFilename)
                If status Then m_CoilFileRead = True
            End If
            If m_CoilFileRead Then

                ' The extension check ignores case. A name with neither .CPC nor .CHX sets no
                ' results and returns False with an empty message.
                If mstrCoilPCFilename.ToUpper.Contains(".CPC") Then
                    Dim m_FromFile As String
                    Dim m_ToFile As String


                    m_FromFile = mstrCoilPCFilename 'selectedCoil + CoilPC file extension 
                    ' The copy is made only if the source exists, and scratch.cpc is deleted again
                    ' after the solve.
                    m_ToFile = "scratch.cpc"

                    'Delete the previous version of the Scratch.cpc.
                    DeleteFile(m_ToFile)
                    'Copy the selected CPC file to the Scratch.cpc.
                    If File.Exists(m_FromFile) Then
                        Call File.Copy(m_FromFile, m_ToFile)
                    End If
                    'do checks Heating < 900 , Cooling < 600
                    Dim m_MaxFV As Double

                    'do face velocity validation
                    m_MaxFV = MAX_COOL_FV

                    If mlngCoilType = TYPE_HEATING Then m_MaxFV = MAX_HEAT_FV
                    ' SqFt is above zero when this is reached through FillCoilPCData. For example,
                    ' 2000 CFM over 5 square feet gives 400, valid for both types, while 800
                    ' passes only for heating.
                    m_FaceVelocity = mlngCFM / mdblCoilPCSqFt
                    If m_FaceVelocity < MIN_FV Or m_FaceVelocity > m_MaxFV Then
                        ' m_Err -1 makes the function return False, so Execute takes the rated
                        ' path.
                        m_Err = -1
                        m_ErrMsgLong = "Found [" & mstrCoilPCFilename & "], but FAILED - FV = [" & RFormat(m_FaceVelocity, 8, 3) & "]."
                    ElseIf mdblGPM <= 0.1 Or mdblEWB > mdblEDB Or mdblEDB = mdblEWT Then
                        'other validations
                        m_Err = -1
                        ' Rejected as illogical: flow at or below 0.1 (checked even in
                        ' leaving-temperature mode), wet bulb above dry bulb, or dry bulb equal to
                        ' entering fluid temperature.
                        m_ErrMsgLong = "Illogical Conditions. Please check values and Recalculate."
                    Else

                        '       Entering Air Conditions
                        m_EDB = mdblEDB               'Entering Dry Bulb (deg F).
                        m_EWB = mdblEWB               'Entering Wet Bulb (deg F).
                        m_BP = mdblBarPressure                    'Barometric Pressure (in. Hg).
                        m_AdjTLD = 0  'Adjusted Total load (Btu/hr). 

                        '       Coil Configuration
                        m_RowsDeep = -1                     'Number of Coil Rows. Use -1 for ALL. 
                        m_FinsPerInch = mlngCoilPCFPI          'Number of Fins per inch. 

                        ' When LWT is non-zero, the solver gets the absolute difference EWT − LWT
                        ' with zero flow; EWT 45 and LWT 55 give 10. Otherwise it gets the GPM
                        ' with a zero difference.
                        m_RefEWT = mdblEWT          'Entering Liquid Temp (deg F).
                        'Decide here which to pass: flow or DT based on input value and setup solver accordingly
                        'GPM = 0 then DT =  EWT - LWT
                        'GPM <> 0 then DT = 0

                        If mdblLWT <> 0 Then
                            'convert dt to signed value
                            m_RefLWT = Math.Abs(mdblEWT - mdblLWT)
                            m_RefFlow = 0
                            bUseGPM = True
                        Else
                            m_RefLWT = 0
                            m_RefFlow = mdblGPM
                            bUseGPM = False
                        End If

                        '       Flow Condition
                        If mdblPCT = 0 Then  'ignore glycol if 0 degree
                            ' PCT -30 gives code 4 with ratio 0.30, PCT 25 gives code 3 with 0.25,
                            ' and PCT 0 gives code 1 with 0.
                            m_Valid = 1
                            m_FluidPCTRatio = 0
                        ElseIf mdblPCT < 0 Then
                            m_Valid = 4
                            m_FluidPCTRatio = (-mdblPCT / 100)   'Fluid. Propylene Glycol (-), Ethylene  or NoGlycol = 1
                        ElseIf mdblPCT > 0 Then
                            m_Valid = 3
                            m_FluidPCTRatio = (mdblPCT / 100)   'Fluid. Propylene Glycol (+), Ethylene  or NoGlycol = 1
                        End If

                        m_WaterWPD = 0
                        ' With glycol, a first solve runs as plain fluid (code 1, ratio 0) only to
                        ' get the water pressure drop that scales the curve below.
                        If m_FluidPCTRatio <> 0 Then
                            Try

                                NativeMethods.RunWaterCoil_IP(m_FaceVelocity, m_EDB, m_EWB, m_BP, m_AdjTLD, m_RowsDeep, m_FinsPerInch, m_RefEWT, m_RefLWT, m_RefFlow, 1, 0, m_TLD, m_SLD, _
                                m_APD, m_WaterWPD, m_LDB, m_LWB, m_LWT, m_Err)
                            Catch ex As Exception
                                m_ErrMsgLong = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError
                                m_Err = -1
                            End Try

                            ' A failed water run zeroes m_WaterWPD, so the later fallback replaces
                            ' it with the glycol drop and the scaling ratio becomes 1; m_Err is
                            ' then overwritten by the second solve.
                            If m_Err Then
                                m_WaterWPD = 0
                            End If

                            ' Clears the unknown argument again, so the second solve starts from
                            ' the same inputs as the first.
                            If bUseGPM Then
                                m_RefFlow = 0
                            Else
                                m_RefLWT = 0
                            End If
                        End If

                        ' Main solve with the actual fluid code and ratio; its m_Err decides
                        ' success.
                        NativeMethods.RunWaterCoil_IP(m_FaceVelocity, m_EDB, m_EWB, m_BP, m_AdjTLD, m_RowsDeep, m_FinsPerInch, m_RefEWT, m_RefLWT, m_RefFlow, m_Valid, _
                                        m_FluidPCTRatio, m_TLD, m_SLD, m_APD, m_WPD, m_LDB, m_LWB, m_LWT, m_Err)
                    End If

                    If m_Err = 0 Then
                        'weighted pressure drop
                        If m_WaterWPD = 0 Then
                            ' Without glycol the water drop equals the solved drop, so the ratio
                            ' below is 1.
                            m_WaterWPD = m_WPD
                        End If
                        mdblTLD = m_TLD
                        mdblSLD = m_SLD
                        mdblLDB = m_LDB
                        mdblLWB = m_LWB
                        mdblLWT = m_LWT
                        ' For example, C1 0.02, C2 0.1 and B 0.5 at 10 GPM give 3.5, and a
                        ' glycol-to-water drop ratio of 1.2 makes 4.2.
                        mdblWPD = (mdblWPDC1 * m_RefFlow ^ 2 + mdblWPDC2 * m_RefFlow + mdblWPDB) * (m_WPD / m_WaterWPD)
                        mdblAPD = m_APD
                        mdblLDP = getDP(mdblLDB, mdblLWB, mdblAltitude)
                        mdblLWT = m_LWT
                        ' GPM takes m_RefFlow as it stands after the solver call.
                        mdblGPM = m_RefFlow
                        DoCoilPCCalc = True
                        m_ErrMsgLong = "Found [" & mstrCoilPCFilename & "], SUCCESS!"
                    Else
                        mdblTLD = 0
                        mdblSLD = 0
                        mdblLDB = 0
                        mdblLWB = 0
                        mdblLWT = 0
                        mdblWPD = 0
                        mdblAPD = 0
                        mdblLDP = 0
                        'both bUseGPM=true or false -  mdblLWT or mdblGPM are zero. If Err = -1 status failure
                        If bUseGPM Then
                            mdblGPM = 0
                        Else
                            mdblLWT = 0
                        End If
                        DoCoilPCCalc = False
                        ' Solver codes other than -1 still return True, with zeroed results and a
                        ' failure message, so Execute does not fall back. Only -1, from validation
                        ' or an exception, returns False.
                        If m_Err <> -1 Then
                            m_ErrMsgLong = "Found [" & mstrCoilPCFilename & "], but execution FAILED - Err = [" & Str(m_Err) & "]."
                            DoCoilPCCalc = True
                        End If

                    End If


                    ' Runs after both success and failure in the .CPC branch.
                    DeleteFile("Scratch.cpc")


                ElseIf mstrCoilPCFilename.ToUpper.Contains(".CHX") Then

                    'Inputs
                    Dim inputs As New CoilDesigner.CDCoilInputs
                    ' The CHX path passes atmospheric pressure where the CPC path passes
                    ' barometric pressure, and CFM rather than face velocity.
                    inputs.SolverMode = 1
                    inputs.T_db = mdblEDB
                    inputs.T_wb = mdblEWB
                    inputs.P_air = mdblAtmosphericPressure
                    inputs.P_refin = 30
                    inputs.Vol_air = mlngCFM
                    inputs.T_refin = mdblEWT

                    'Decide here which to pass: flow or DT based on input value and setup solver accordingly
                    'GPM = 0 then DT =  EWT - LWT
                    'GPM <> 0 then DT = 0

                    If mdblLWT <> 0 Then
                        'convert dt to signed value
                        m_RefLWT = Math.Abs(mdblEWT - mdblLWT)
                        m_RefFlow = 0
                        bUseGPM = True
                    Else
                        m_RefLWT = 0
                        m_RefFlow = mdblGPM
                        bUseGPM = False
                    End If

                    ' Same flow-or-difference choice as the CPC branch, passed as T_refout and
                    ' Mdot_ref.
                    inputs.T_refout = m_RefLWT
                    inputs.Mdot_ref = m_RefFlow 'GPM
                    'r1 = 101,      r2 = 201,       r410a=301
                    inputs.Refrigerant = CType(101, MELTEREN.Fluids.Refrigerant)
                    inputs.CoilFile = mstrCoilPCFilename

                    Dim outputs As New CoilDesigner.CDCoilOutputs
                    outputs = CoilDesigner.CDSolveCoil(inputs)

                    ' An empty StatusMessage marks success.
                    If outputs.StatusMessage.Length = 0 Then

                        mdblTLD = outputs.Heatload
                        mdblSLD = outputs.SensibleHeatload
                        mdblLDB = outputs.Tdb_out
                        mdblLWB = outputs.Twb_out
                        mdblLWT = outputs.Tref_out
                        mdblWPD = outputs.RDP
                        mdblAPD = outputs.ADP
                        mdblGPM = outputs.Mdot_ref


                        'if chxSolver set Glycol correction, as CoilPC has internal action
                        If mdblPCT <> 0 Then
                            Dim m_GlycolCorr As Double
                            Dim m_GlycolLoadCap As Single

                            Dim m_coolHeat As Long
                            Dim m_TempDiff As Single
                            ' m_TempDiff sets the sign: cooling lowers the air temperature and
                            ' raises the fluid temperature, and heating does the reverse.
                            If mdblEWT < mdblEDB Then
                                m_coolHeat = TYPE_COOLING
                                m_TempDiff = 1
                            Else
                                m_coolHeat = TYPE_HEATING
                                m_TempDiff = -1
                            End If

                            ' Factor kind 1 scales both loads, and kind 2 below scales the fluid
                            ' pressure drop; PCT is rounded to an integer for both lookups.
                            m_GlycolCorr = modCalcsPlus.GetGlycolFactor(CInt(m_coolHeat), 1, CInt(mdblPCT))
                            mdblTLD = mdblTLD * m_GlycolCorr
                            mdblSLD = mdblSLD * m_GlycolCorr
                            ' EDB 80, corrected SLD 22000 and 1000 CFM in cooling give 80 − 22000
                            ' / 1.1 / 1000 = 60.
                            mdblLDB = mdblEDB - m_TempDiff * (mdblSLD / 1.1 / mlngCFM)
                            'Determine Latent heat so it is within limits. High Humidity "defined" by DBT - STL/ (1.1 * Airflow) < 240 
                            mdblLWB = CalcLWB(CSng(mdblEWB), CSng(mdblTLD), CSng(mlngCFM))
                            ' Leaving wet bulb is capped at leaving dry bulb and set equal to it
                            ' for heating.
                            If mdblLWB > mdblLDB Or m_coolHeat = TYPE_HEATING Then mdblLWB = mdblLDB

                            'Calc APD on the liquid side
                            mdblWPD = mdblWPD * modCalcsPlus.GetGlycolFactor(CInt(m_coolHeat), 2, CInt(mdblPCT))

                            'currently 100 gal dilution is forced by GetFluidHeatCapGal.
                            m_GlycolLoadCap = modCalcsPlus.GetFluidHeatCapGal(CInt(mdblPCT))

                            ' Uses the corrected total load, heat capacity per gallon and solved
                            ' GPM. EWT 45, TLD 50000, capacity 500 and 10 GPM give 55 in cooling.
                            mdblLWT = mdblEWT + m_TempDiff * (mdblTLD / m_GlycolLoadCap / mdblGPM)

                        End If


                        ' Dew point uses the corrected leaving air values and the altitude.
                        mdblLDP = getDP(mdblLDB, mdblLWB, mdblAltitude)

                        DoCoilPCCalc = True
                        m_ErrMsgLong = "Found [" & mstrCoilPCFilename & "], SUCCESS!"
                    Else
                        mdblTLD = 0
                        mdblSLD = 0
                        mdblLDB = 0
                        mdblLWB = 0
                        mdblLWT = 0
                        mdblWPD = 0
                        mdblAPD = 0
                        mdblLDP = 0
                        'both bUseGPM=true or false -  mdblLWT or mdblGPM are zero. If Err = -1 status failure
                        If bUseGPM Then
                            mdblGPM = 0
                        Else
                            mdblLWT = 0
                        End If
                        ' This branch runs only when StatusMessage is not empty. The function
                        ' returns False and Execute falls back to the rated-data path.
                        DoCoilPCCalc = False
                        m_ErrMsgLong = outputs.StatusMessage
                        If m_ErrMsgLong.Length > 0 Then
                            m_ErrMsgLong = "Found [" & mstrCoilPCFilename & "], but execution FAILED - Err = [" & outputs.StatusMessage & "]."
                        End If
                    End If
                End If
                ' Deletes only files extracted from IPMModels.dat, after either extension branch.
                If bDeleteCoil Then DeleteFile(mstrCoilPCFilename)
            Else
                m_ErrMsgLong = "Can't find [" & mstrCoilPCFilename & "] in Zip file [IPMModels.dat]."
            End If
            ' The status text replaces CalcInformation whatever the outcome.
            mvarCalcInformation = m_ErrMsgLong
            My.Computer.FileSystem.CurrentDirectory = m_sCurDir

        Catch ex As Exception
            ' The directory is restored only if it was recorded and has changed; the function then
            ' returns False with the error text in CalcInformation.
            If My.Computer.FileSystem.CurrentDirectory <> m_sCurDir And m_sCurDir <> "" Then
                My.Computer.FileSystem.CurrentDirectory = m_sCurDir
            End If
            m_ErrMsgLong = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError
            mvarCalcInformation = m_ErrMsgLong
        End Try

    End Function
#End Region

End Class

' Rates a DX evaporator coil through a COM-visible object. Callers set the unit identity (unit,
' size, rows, refrigerant, option code), the air conditions and the altitude or pressure, then
' call Execute and read the leaving-air and load properties. Execute opens the database and first
' looks up a coil file in the CoilPCData table to solve it with the CoilDesigner library. It falls
' back to GETDXPerformance whenever CalcWithCoilPCData returns False. The Min/Max properties call
' CheckPerfDBRecord before reading module-level limits, and that call reloads data only after an
' identity setter has flagged a change.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports CoilDesigner
Imports ADODB

''' <summary>
''' Exposes the public members to COM clients, so callers drive the class only through property
''' sets, FillCoilPCData, Execute, DoCoilPCCalc and property gets.
''' </summary>
<ComClass()>
Public Class clsEvap

    ''' <summary>
    ''' Holds the return of whichever LoadDatabase or UnloadDatabase call ran last. Each method
    ''' loads and unloads on its own, so this is a status snapshot rather than a guard.
    ''' </summary>
    Private mblnDataBaseOpened As Boolean

    Private mstrUnit As String
    Private mlngUnitSize As Long

    Private mstrOptionCode As String

    ''' <summary>
    ''' Cached coil file chosen by FillCoilPCData; while it is non-empty, later lookups skip the
    ''' query and reuse it. The Unit, UnitSize and Rows setters, ResetCoil and a non-CHX default
    ''' extension clear it.
    ''' </summary>
    Private mstrCoilPCFilename As String
    Private mlngCoilPCFPI As Long
    Private mdblCoilPCSqFt As Double
    ''' <summary>
    ''' When False, CalcWithCoilPCData returns False at once and Execute goes straight to the
    ''' tabulated GETDXPerformance path.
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
    ''' Cache that the FaceVelocity getter rewrites each time it is read.
    ''' </summary>
    Private mdblFaceVelocity As Double

    Private mdblDIT As Double
    Private mlngRef As Integer
    Private mlngROWS As Long
    Private mlngCFM As Long
    Private mlngSCFM As Long
    Private mdblEDB As Double
    Private mdblEWB As Double

    Private mdblSCT As Double
    Private mdblSAT As Double

    Private mdblLDB As Double
    Private mdblLWB As Double
    Private mdblTLD As Double
    Private mdblSLD As Double

    Private mdblRPD As Double
    Private mdblAPD As Double
    Private mdblLDP As Double

    'Subcooling related
    Private mblnXPData As Boolean

    Private mdblXPEvapT1 As Double
    Private mdblXPEvapT2 As Double
    Private mdblXPEvapC1 As Double
    Private mdblXPEvapC2 As Double
    Private mstrXPCondDesc As String

    Private mdblXPCondT1 As Double
    Private mdblXPCondT2 As Double
    Private mdblXPCondC1 As Double
    Private mdblXPCondC2 As Double
    Private mdblXPBPTemp As Double
    Private mdblXPBPCap As Double
    Private mdblXPBPAdjTemp As Double
    Private mdblXPBPAdjCap As Double
    Private mdblXPLineLoss As Double
    Private mstreamXPchart As String
    Private mdblTubeDiameter As Double
    Private mdblNumCircuits As Double
    Private mdblXPCircuitLoadCap As Double
    Private mdblXPCircuitLoad As Double
    ''' <summary>
    ''' Set by the Unit, UnitSize, OptionCode, Rows and Ref setters when the value changes, and
    ''' cleared by CheckPerfDBRecord after reloading. Limit reads reuse loaded data until the
    ''' identity changes; air-side setters never set it.
    ''' </summary>
    Private mblnNeedData As Boolean
    ''' <summary>
    ''' Last status or error text. Execute clears it at the start, and lookup failures, DoCoilPCCalc
    ''' results and caught exceptions overwrite it.
    ''' </summary>
    Private mvarCalcInformation As String
    Private mstrDatabasePath As String
    Private mdblAltitude As Double
    Private mdblAtmosphericPressure As Double
    Private mdblBarPressure As Double
    ''' <summary>
    ''' Extension fragment that a matching coil filename must contain; ResetCoil sets it to CHX.
    ''' </summary>
    Private mstrCoilPCDefaultExt As String

    ''' <summary>
    ''' A new instance starts from ResetCoil defaults with unit, size, rows and refrigerant empty or
    ''' zero, so CheckPerfDBRecord does nothing until they are set.
    ''' </summary>
    Sub New()
        ResetCoil()
    End Sub

    ''' <summary>
    ''' Restores the calculation defaults, XP inputs and CoilPC lookup results. Unit identity, air
    ''' conditions, altitude and mblnNeedData are left as they are, so limit data already loaded for
    ''' the current unit is not reloaded after a reset.
    ''' </summary>
    Public Sub ResetCoil()

        mblnDataBaseOpened = False
        mvarCalcInformation = ""

        mstrOptionCode = ""

        mdblXPEvapT1 = 38
        mdblXPEvapT2 = 50
        mdblXPEvapC1 = 0
        mdblXPEvapC2 = 0
        mdblXPCondT1 = 0
        mdblXPCondT2 = 0
        mdblXPCondC1 = 0
        mdblXPCondC2 = 0
        mdblXPBPTemp = 0
        mdblXPBPCap = 0
        mdblXPBPAdjTemp = 0
        mdblXPBPAdjCap = 0
        mdblXPLineLoss = 2

        mstreamXPchart = ""
        mstrXPCondDesc = ""

        mUseCoilPC = True
        ' Emptying the cached filename makes the next FillCoilPCData call query the table again.
        mstrCoilPCFilename = ""
        mlngCoilPCFPI = 0
        mdblCoilPCSqFt = 0
        mstrCoilPCDefaultExt = "CHX"

        mdblCoilPCTubeSize = 0
        mdblCoilPCCircuits = 0
        mdblCoilPCRows = 0
        mstrCoilPCFinPattern = ""

        mdblFaceVelocity = 0

        mdblDIT = 0

    End Sub

    Public WriteOnly Property UseCoilPC() As Boolean
        Set(value As Boolean)
            mUseCoilPC = value
        End Set
    End Property

    Public WriteOnly Property DatabasePath() As String
        Set(value As String)
            mstrDatabasePath = value
            ' Also copies the path into the module-level gstrDatabasePath, which is shared by
            ' every instance, so the last path set applies to all of them.
            modGlobals.gstrDatabasePath = mstrDatabasePath
        End Set
    End Property


    ''' <summary>
    ''' Readable after Execute, FillCoilPCData or a limit read to see why a CoilPC lookup or solve
    ''' did not succeed.
    ''' </summary>
    Public Property CalcInformation() As String
        Get
            CalcInformation = mvarCalcInformation
        End Get
        Set(value As String)
            mvarCalcInformation = value
        End Set
    End Property

    Public Property Unit() As String
        Get
            Unit = mstrUnit
        End Get
        Set(value As String)
            ' The change test compares the raw value before trimming and upper-casing. Setting "
            ' abc " while ABC is stored still clears the cached coil file and flags a reload.
            If value <> mstrUnit Then
                mstrUnit = Trim(UCase(value))
                mstrCoilPCFilename = ""
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property UnitSize() As Integer
        Get
            UnitSize = mlngUnitSize
        End Get
        Set(value As Integer)
            ' Size is part of the CoilPCData query, so a change discards the cached coil file.
            If value <> mlngUnitSize Then
                mlngUnitSize = value
                mstrCoilPCFilename = ""
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property OptionCode() As String
        Get
            OptionCode = mstrOptionCode
        End Get
        Set(value As String)
            ' OptionCode flags a reload but keeps the cached coil file. It is not part of the
            ' CoilPCData query; it only has to be non-empty for the query to run.
            If value <> mstrOptionCode Then
                mstrOptionCode = Trim(UCase(value))
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property Rows() As Integer
        Get
            Rows = mlngROWS
        End Get
        Set(value As Integer)
            ' Rows is part of the CoilPCData query, so a change discards the cached coil file.
            If value <> mlngROWS Then
                mlngROWS = value
                mstrCoilPCFilename = ""
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property Ref() As Integer
        Get
            Ref = mlngRef
        End Get
        Set(value As Integer)
            ' Ref feeds FillRawData and GETDXPerformance, and selects the refrigerant in
            ' DoCoilPCCalc. A change flags a reload but keeps the cached coil file.
            If mlngRef <> value Then
                mlngRef = value
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property CFM() As Integer
        Get
            CFM = mlngCFM
        End Get
        Set(value As Integer)
            ' CFM is only stored; the calculations here use SCFM instead.
            mlngCFM = value
        End Set
    End Property

    Public Property SCFM() As Integer
        Get
            SCFM = mlngSCFM
        End Get
        Set(value As Integer)
            ' SCFM is the airflow given to CoilDesigner as Vol_air and to GETDXPerformance, and it
            ' is the numerator of FaceVelocity.
            mlngSCFM = value
        End Set
    End Property


    ''' <summary>
    ''' Altitude, Atm_Pressure and Bar_Pressure stay consistent: setting any one recomputes the
    ''' other two through NativeMethods.
    ''' </summary>
    Public Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(value As Double)
            mdblAltitude = value
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property

    Public Property Atm_Pressure() As Double
        Get
            Atm_Pressure = mdblAtmosphericPressure
        End Get
        Set(value As Double)
            mdblAtmosphericPressure = value
            ' Altitude is derived first and barometric pressure comes from that altitude, so both
            ' pressures trace back to one altitude value.
            mdblAltitude = NativeMethods.HDAltitude_AP(mdblAtmosphericPressure)
            mdblBarPressure = NativeMethods.HDBarometricPressure(mdblAltitude)
        End Set
    End Property

    Public Property Bar_Pressure() As Double
        Get
            Bar_Pressure = mdblBarPressure
        End Get
        Set(value As Double)
            mdblBarPressure = value
            mdblAltitude = NativeMethods.HDAltitude_BP(mdblBarPressure)
            mdblAtmosphericPressure = NativeMethods.HDAtmosphericPressure(mdblAltitude)
        End Set
    End Property

    Public Property EDB() As Double
        Get
            EDB = mdblEDB
        End Get
        Set(value As Double)
            mdblEDB = value
        End Set
    End Property

    Public Property EWB() As Double
        Get
            EWB = mdblEWB
        End Get
        Set(value As Double)
            mdblEWB = value
        End Set
    End Property

    Public Property SCT() As Double
        Get
            SCT = mdblSCT
        End Get
        Set(value As Double)
            mdblSCT = value
        End Set
    End Property

    Public Property SAT() As Double
        Get
            SAT = mdblSAT
        End Get
        Set(value As Double)
            mdblSAT = value
        End Set
    End Property

    ''' <summary>
    ''' Empty until a lookup succeeds; the identity setters and ResetCoil clear it.
    ''' </summary>
    Public ReadOnly Property CPCFileName() As String
        Get
            CPCFileName = mstrCoilPCFilename
        End Get
    End Property

    Public ReadOnly Property CPCFPI() As Double
        Get
            CPCFPI = mlngCoilPCFPI
        End Get
    End Property

    ''' <summary>
    ''' Writable, so a caller can set the face area that FaceVelocity divides by; a later lookup
    ''' that reads a CoilPCData row overwrites it.
    ''' </summary>
    Public Property CPCSqFt() As Double
        Get
            CPCSqFt = mdblCoilPCSqFt
        End Get
        Set(value As Double)
            mdblCoilPCSqFt = value
        End Set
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

    Public ReadOnly Property FaceVelocity() As Double
        Get
            ' The product test catches either factor being zero, avoiding a division by zero. For
            ' example, SCFM 2000 over 5 sq ft gives 400, and with no coil looked up (0 sq ft) the
            ' result is 0.
            If mdblCoilPCSqFt * mlngSCFM <> 0 Then
                mdblFaceVelocity = mlngSCFM / mdblCoilPCSqFt
            Else
                mdblFaceVelocity = 0
            End If
            FaceVelocity = mdblFaceVelocity
        End Get
    End Property

    Public Property CoilPCDefaultExt() As String
        Get
            CoilPCDefaultExt = mstrCoilPCDefaultExt
        End Get
        Set(value As String)
            mstrCoilPCDefaultExt = value
        End Set
    End Property

    ''' <summary>
    ''' Each limit getter first runs CheckPerfDBRecord, so the module-level values reflect the
    ''' current unit; when nothing has changed, that call does no database work.
    ''' </summary>
    Public ReadOnly Property CFMMin() As Double
        Get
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
            EDBMin = EWB
        End Get
    End Property

    Public ReadOnly Property EDBMax() As Double
        Get
            CheckPerfDBRecord()
            EDBMax = gMax_COOL_EDB
        End Get
    End Property

    Public ReadOnly Property EWBMin() As Double
        Get
            CheckPerfDBRecord()
            EWBMin = gMin_COOL_EWB
        End Get
    End Property

    Public ReadOnly Property EWBMax() As Double
        Get
            CheckPerfDBRecord()
            EWBMax = gMax_COOL_EWB
        End Get
    End Property

    Public ReadOnly Property SCTMin() As Double
        Get
            CheckPerfDBRecord()
            SCTMin = gMin_SCT
        End Get
    End Property

    Public ReadOnly Property SCTMax() As Double
        Get
            CheckPerfDBRecord()
            SCTMax = gMax_SCT
        End Get
    End Property

    Public ReadOnly Property SATMin() As Double
        Get
            CheckPerfDBRecord()
            SATMin = gMin_SAT
        End Get
    End Property

    Public ReadOnly Property SATMax() As Double
        Get
            CheckPerfDBRecord()
            SATMax = gMax_SAT
        End Get
    End Property


    ''' <summary>
    ''' LDB, LWB, TLD, SLD, RPD and LDP are written during Execute by either calculation path. APD
    ''' is only passed to the CoilDesigner path, and DoCoilPCCalc zeroes all of these when the
    ''' solver reports a status message.
    ''' </summary>
    Public Property LDB() As Double
        Get
            LDB = mdblLDB
        End Get
        Set(value As Double)
            mdblLDB = value
        End Set
    End Property

    Public Property LWB() As Double
        Get
            LWB = mdblLWB
        End Get
        Set(value As Double)
            mdblLWB = value
        End Set
    End Property

    Public Property TLD() As Double
        Get
            TLD = mdblTLD
        End Get
        Set(value As Double)
            mdblTLD = value
        End Set
    End Property

    Public Property SLD() As Double
        Get
            SLD = mdblSLD
        End Get
        Set(value As Double)
            mdblSLD = value
        End Set
    End Property

    Public Property RPD() As Double
        Get
            RPD = mdblRPD
        End Get
        Set(value As Double)
            mdblRPD = value
        End Set
    End Property

    Public Property APD() As Double
        Get
            APD = mdblAPD
        End Get
        Set(value As Double)
            mdblAPD = value
        End Set
    End Property

    Public Property LDP() As Double
        Get
            LDP = mdblLDP
        End Get
        Set(value As Double)
            mdblLDP = value
        End Set
    End Property

    ''' <summary>
    ''' The XP subcooling values are plain stored properties. ResetCoil seeds T1 with 38, T2 with 50
    ''' and line loss with 2, and sets the rest to zero or empty.
    ''' </summary>
    Public Property XPEvapT1() As Double
        Get
            XPEvapT1 = mdblXPEvapT1
        End Get
        Set(value As Double)
            mdblXPEvapT1 = value
        End Set
    End Property

    Public Property XPEvapT2() As Double
        Get
            XPEvapT2 = mdblXPEvapT2
        End Get
        Set(value As Double)
            mdblXPEvapT2 = value
        End Set
    End Property

    Public Property XPEvapC1() As Double
        Get
            XPEvapC1 = mdblXPEvapC1
        End Get
        Set(value As Double)
            mdblXPEvapC1 = value
        End Set
    End Property

    Public Property XPEvapC2() As Double
        Get
            XPEvapC2 = mdblXPEvapC2
        End Get
        Set(value As Double)
            mdblXPEvapC2 = value
        End Set
    End Property

    Public Property XPCondDescription() As String
        Get
            XPCondDescription = mstrXPCondDesc
        End Get
        Set(value As String)
            mstrXPCondDesc = value
        End Set
    End Property

    Public Property XPCondT1() As Double
        Get
            XPCondT1 = mdblXPCondT1
        End Get
        Set(value As Double)
            mdblXPCondT1 = value
        End Set
    End Property

    Public Property XPCondT2() As Double
        Get
            XPCondT2 = mdblXPCondT2
        End Get
        Set(value As Double)
            mdblXPCondT2 = value
        End Set
    End Property

    Public Property XPCondC1() As Double
        Get
            XPCondC1 = mdblXPCondC1
        End Get
        Set(value As Double)
            mdblXPCondC1 = value
        End Set
    End Property

    Public Property XPCondC2() As Double
        Get
            XPCondC2 = mdblXPCondC2
        End Get
        Set(value As Double)
            mdblXPCondC2 = value
        End Set
    End Property

    Public Property XPBPTemp() As Double
        Get
            XPBPTemp = mdblXPBPTemp
        End Get
        Set(value As Double)
            mdblXPBPTemp = value
        End Set
    End Property

    Public Property XPBPCap() As Double
        Get
            XPBPCap = mdblXPBPCap
        End Get
        Set(value As Double)
            mdblXPBPCap = value
        End Set
    End Property

    Public Property XPBPAdjTemp() As Double
        Get
            XPBPAdjTemp = mdblXPBPAdjTemp
        End Get
        Set(value As Double)
            mdblXPBPAdjTemp = value
        End Set
    End Property

    Public Property XPBPAdjCap() As Double
        Get
            XPBPAdjCap = mdblXPBPAdjCap
        End Get
        Set(value As Double)
            mdblXPBPAdjCap = value
        End Set
    End Property

    Public Property XPLineLoss() As Double
        Get
            XPLineLoss = mdblXPLineLoss
        End Get
        Set(value As Double)
            mdblXPLineLoss = value
        End Set
    End Property

    Public Property XPCircuitLoad() As Double
        Get
            XPCircuitLoad = mdblXPCircuitLoad
        End Get
        Set(value As Double)
            mdblXPCircuitLoad = value
        End Set
    End Property

    ' These values would be for the Matching
    Public Property NumCircuits() As Double
        Get
            NumCircuits = mdblNumCircuits
        End Get
        Set(value As Double)
            mdblNumCircuits = value

        End Set
    End Property


    ''' <summary>
    ''' Overwritten by FillCoilPCData with the TubeSize value of the matched coil row.
    ''' </summary>
    Public Property TubeDiameter() As Double
        Get
            TubeDiameter = mdblTubeDiameter
        End Get
        Set(value As Double)
            mdblTubeDiameter = value
        End Set
    End Property

    Public Property XPCircuitLoadCap() As Double
        Get
            XPCircuitLoadCap = mdblXPCircuitLoadCap
        End Get
        Set(value As Double)
            mdblXPCircuitLoadCap = value
        End Set
    End Property

    ''' <summary>
    ''' Chart image held as a string; ResetCoil empties it.
    ''' </summary>
    Public Property XPChartImage() As String
        Get
            XPChartImage = mstreamXPchart
        End Get
        Set(value As String)
            mstreamXPchart = value
        End Set
    End Property

    ''' <summary>
    ''' Does work only when an identity setter has flagged a change and unit, size, rows and
    ''' refrigerant are all set. UnloadDatabase runs whenever a load was attempted, even if
    ''' LoadDatabase returned False.
    ''' </summary>
    Private Sub CheckPerfDBRecord()
        If mblnNeedData And mstrUnit <> "" And (mlngUnitSize <> 0 And mlngROWS <> 0 And mlngRef <> 0) Then
            mblnDataBaseOpened = LoadDatabase()
            If mblnDataBaseOpened Then
                ' Find design and full loads for this unit size
                Call FillRawData(2, mstrUnit, mlngUnitSize, mlngROWS, mlngRef)
                ' The flag is cleared before the CoilPC lookup, so a failed lookup is only
                ' reported in CalcInformation and does not trigger repeated reloads on later limit
                ' reads.
                mblnNeedData = False
                If Not (FillCoilPCData(2, mstrUnit, mlngUnitSize, mlngROWS, mstrOptionCode)) Then
                    ' Str puts a leading space before a positive number, hence the Trim calls;
                    ' unit ABC with size 12 gives Model=[ABC12].
                    mvarCalcInformation = "Can't find the associated DX coil record in CoilPC Data. Model=[" & mstrUnit & Trim(Str(mlngUnitSize)) & "], Rows=[" & Trim(Str(mlngROWS)) & "], Option=[" & mstrOptionCode & "]"
                End If
            End If
            mblnDataBaseOpened = UnloadDatabase()
        End If
    End Sub

    ''' <summary>
    ''' Opens the database around the private overload, so the CPC geometry properties can be filled
    ''' without running a calculation. Returns False when the database cannot be opened or no coil
    ''' file is found.
    ''' </summary>
    Public Function FillCoilPCData() As Boolean
        mblnDataBaseOpened = LoadDatabase()
        FillCoilPCData = False
        If mblnDataBaseOpened Then
            FillCoilPCData = FillCoilPCData(2, mstrUnit, mlngUnitSize, mlngROWS, mstrOptionCode)
        End If
        mblnDataBaseOpened = UnloadDatabase()
    End Function

    ''' <summary>
    ''' Returns 0 on success, 2 when the database cannot be opened or an exception is thrown, and
    ''' otherwise GETDXPerformance's code. When the CoilPC path succeeds Execute is never assigned,
    ''' so it returns the Integer default 0.
    ''' </summary>
    Public Function Execute() As Integer
        Dim lngResult As Integer

        Try

            mvarCalcInformation = ""
            mblnDataBaseOpened = LoadDatabase()
            If mblnDataBaseOpened Then
                ' False here covers CoilPC being disabled, no coil record, a non-CHX file or a
                ' solver failure; in each case GETDXPerformance then computes the results from
                ' tabulated data.
                If Not (CalcWithCoilPCData(True)) Then
                    lngResult = GETDXPerformance(mstrUnit, mlngUnitSize, mlngRef, mlngSCFM, mlngROWS, mdblEDB, mdblEWB, mdblSCT, mdblSAT, mdblTLD, mdblSLD, mdblLDB, mdblLWB, mdblRPD)

                    Execute = lngResult
                    ' Dew point is derived only for a zero result code; any other code leaves LDP
                    ' at 0.
                    If lngResult = 0 Then
                        mdblLDP = getDP(mdblLDB, mdblLWB, mdblAltitude)
                    Else
                        mdblLDP = 0
                    End If
                End If
            Else
                Execute = 2
            End If

            mblnDataBaseOpened = UnloadDatabase()

        Catch ex As Exception
            ' An exception reports its message, returns 2 and still calls UnloadDatabase, matching
            ' the normal path.
            mvarCalcInformation = ex.Message
            Execute = 2
            mblnDataBaseOpened = UnloadDatabase()
        End Try
    End Function


    ''======================================================================================================================
    ''  PURPOSE:
    ''          This routine will do an "Exact Match" coil performance calculation using CoilDesigner DLL
    ''          Parameters will be passed to CoilDesigner and results will be returned into evap class properties
    ''
    ''  NOTES:  Table [CoilPCData] must be filled in it contains match coil filenames, input parameters and default information
    ''
    ''======================================================================================================================
    Private Function CalcWithCoilPCData(Optional bDoCalcs As Boolean = True) As Boolean
        ' Any error jumps to ErrExit with the return value still False, so Execute falls back to
        ' the tabulated path.
        On Error GoTo ErrExit
        CalcWithCoilPCData = False
        If mUseCoilPC Then
            If FillCoilPCData(2, mstrUnit, mlngUnitSize, mlngROWS, mstrOptionCode) Then
                ' With bDoCalcs False the lookup still runs, but the function returns False;
                ' Execute always passes True.
                If bDoCalcs Then
                    If DoCoilPCCalc() Then
                        CalcWithCoilPCData = True
                        Exit Function
                    End If
                End If
            Else
                mvarCalcInformation = "Can't find CoilPC Fluid coil. Model=[" & mstrUnit & Trim(Str(mlngUnitSize)) & "], Rows=[" & Trim(Str(mlngROWS)) & "], Option=[" & mstrOptionCode & "]"
            End If
        End If
ErrExit:
    End Function

    ''' <summary>
    ''' Copies the matched CoilPCData row's file and geometry into the CoilPC fields. Returns True
    ''' whenever a filename is available afterwards, whether newly queried or cached from an earlier
    ''' call; an exception returns False.
    ''' </summary>
    Private Function FillCoilPCData(ByRef datatype As Long, ByRef strUnit As String, ByRef unitSize As Long, ByRef numRows As Long, ByRef strOptionCode As String, Optional ByRef iParam As Long = 0) As Boolean

        Dim strCoilFilt As String
        Dim strCoilQuery As String
        Dim rs As Recordset
        Dim cmdCoil As ADODB.Command
        Dim recCount As Short

        Try

            Dim strFilterExt As String = "CHX"

            FillCoilPCData = False
            ' An empty unit or a non-positive size or row count is rejected before the database is
            ' touched.
            If Len(strUnit) = 0 Or unitSize <= 0 Or numRows <= 0 Then
                Exit Function
            End If

            ' A non-default extension replaces CHX as the filter and discards the cached filename,
            ' forcing a fresh query; an empty extension keeps CHX.
            If mstrCoilPCDefaultExt <> "" And mstrCoilPCDefaultExt <> strFilterExt Then
                strFilterExt = mstrCoilPCDefaultExt
                mstrCoilPCFilename = ""
            End If

            ' The query runs only when nothing is cached and an option code is set. With no cache
            ' and an empty option code, the function returns False.
            If mstrCoilPCFilename = "" And Len(strOptionCode) <> 0 Then
                strCoilFilt = "SELECT * FROM [CoilPCData] WHERE [CoilPCData].[Family] like ? And [CoilPCData].[CoilType] = 'D' And [CoilPCData].[Size] = ? And [CoilPCData].[ROWS] = ?"

                strCoilQuery = strCoilFilt

                cmdCoil = New ADODB.Command
                cmdCoil.ActiveConnection = adoRAWConn
                cmdCoil.CommandText = strCoilQuery
                ' Family is matched with LIKE and a trailing %, so unit ABC also matches families
                ' that start with ABC and continue, such as ABCD.
                cmdCoil.Parameters.Append(cmdCoil.CreateParameter("Family", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Trim(strUnit) & "%"))
                ' Size is compared as text padded to two digits: 5 becomes "05", while 12 and 120
                ' stay as they are.
                cmdCoil.Parameters.Append(cmdCoil.CreateParameter("Size", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Format(unitSize, "00")))
                cmdCoil.Parameters.Append(cmdCoil.CreateParameter("Rows", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, CInt(numRows)))

                rs = New Recordset

                rs.Open(cmdCoil, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                recCount = 0

                mstrCoilPCFilename = ""
                ' Scans rows until a filename contains the filter extension; if none does, the
                ' fields keep the values of the last row read.
                While Not rs.EOF And Not mstrCoilPCFilename.ToUpper.Contains(strFilterExt)
                    recCount = recCount + 1
                    mstrCoilPCFilename = GetRawFieldStr(rs, "Filename")
                    mlngCoilPCFPI = GetRawFieldLng(rs, "FPI")
                    mdblCoilPCSqFt = GetRawFieldDbl(rs, "SQFT")
                    mdblCoilPCTubeSize = GetRawFieldDbl(rs, "TubeSize")
                    mdblCoilPCCircuits = GetRawFieldDbl(rs, "Circuits")
                    mdblCoilPCRows = GetRawFieldDbl(rs, "Rows")
                    mstrCoilPCFinPattern = GetRawFieldStr(rs, "FinPattern")
                    mdblDIT = GetRawFieldDbl(rs, "TubeID")
                    ' TubeDiameter and NumCircuits mirror the matched coil, so they follow every
                    ' successful row read.
                    mdblTubeDiameter = mdblCoilPCTubeSize
                    mdblNumCircuits = mdblCoilPCCircuits

                    rs.MoveNext()
                End While

                rs.Close()
                rs = Nothing

            End If

            If mstrCoilPCFilename <> "" Then
                FillCoilPCData = True
            End If

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Solves the cached coil file with CoilDesigner and writes the leaving-air and load results.
    ''' It needs mstrCoilPCFilename set by FillCoilPCData first, and returns True only when a CHX
    ''' file is solved with an empty status message.
    ''' </summary>
    Public Function DoCoilPCCalc() As Boolean

        Dim strInitCurDir As String = ""
        Dim strMsg As String = ""
        Dim coilInput As CDCoilInputs
        Dim coilOutput As CDCoilOutputs

        Dim bDeleteAfter As Boolean

        Dim bFileExists As Boolean

        DoCoilPCCalc = False
        Try


            bDeleteAfter = True

            strInitCurDir = ""
            strInitCurDir = My.Computer.FileSystem.CurrentDirectory
            ' Switches to the application folder so the relative coil filename and the archive
            ' resolve there; both the normal and the error path restore the original folder.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath

            bFileExists = False
            ' A file already on disk is used and kept; otherwise it is extracted from
            ' IPMModels.dat and deleted after the calculation.
            If My.Computer.FileSystem.FileExists(mstrCoilPCFilename) Then
                bFileExists = True
                bDeleteAfter = False
            Else
                If UnZip("IPMModels.dat", mstrCoilPCFilename) Then
                    bFileExists = True
                End If
            End If

            If bFileExists Then

                ' Only names that contain .CHX and not .CPC are solved. Any other file returns
                ' False with an empty message, which clears CalcInformation.
                If Not mstrCoilPCFilename.ToUpper.Contains(".CPC") Then
                    If mstrCoilPCFilename.ToUpper.Contains(".CHX") Then
                        coilInput = New CDCoilInputs

                        coilInput.SolverMode = CDSolverMode.STDSLV
                        coilInput.T_db = mdblEDB
                        coilInput.T_wb = mdblEWB
                        ' Air and refrigerant inlet pressure both receive the atmospheric pressure
                        ' derived from altitude.
                        coilInput.P_air = mdblAtmosphericPressure
                        coilInput.P_refin = mdblAtmosphericPressure
                        coilInput.Vol_air = mlngSCFM
                        coilInput.SCT = mdblSCT ' In Evap Packaged module - there is no sub-cooling for DX coil...
                        coilInput.SETemp = mdblSAT
                        coilInput.Subcooling = 0.1 ' anything?
                        coilInput.SatDelta = 10
                        coilInput.T_refout = 0
                        coilInput.Mdot_ref = 0
                        coilInput.T_refin = 0
                        ' Only 22 and 410 map to a refrigerant; any other Ref keeps whatever
                        ' Refrigerant a new CDCoilInputs holds.
                        Select Case mlngRef
                            Case 22
                                coilInput.Refrigerant = MELTEREN.Fluids.Refrigerant.R22
                            Case 410
                                coilInput.Refrigerant = MELTEREN.Fluids.Refrigerant.R410A
                        End Select
                        coilInput.CoilFile = mstrCoilPCFilename
                        coilOutput = New CDCoilOutputs
                        coilOutput = CDSolveCoil(coilInput)
                        ' An empty status message marks success; the dew point is then derived
                        ' from the leaving dry and wet bulb at the current altitude.
                        If coilOutput.StatusMessage.Length = 0 Then
                            mdblTLD = coilOutput.Heatload
                            mdblSLD = coilOutput.SensibleHeatload
                            mdblLDB = coilOutput.Tdb_out
                            mdblLWB = coilOutput.Twb_out
                            mdblRPD = coilOutput.RDP
                            mdblAPD = coilOutput.ADP
                            mdblLDP = getDP(mdblLDB, mdblLWB, mdblAltitude)
                            DoCoilPCCalc = True
                            strMsg = "Found [" & mstrCoilPCFilename & "], SUCCESS!"
                        Else
                            ' Outputs are zeroed so that no values from an earlier run remain
                            ' after a failed solve.
                            mdblTLD = 0
                            mdblSLD = 0
                            mdblLDB = 0
                            mdblLWB = 0
                            mdblRPD = 0
                            mdblAPD = 0
                            mdblLDP = 0
                            DoCoilPCCalc = False
                            strMsg = coilOutput.StatusMessage
                            ' In this branch the status message is never empty, so the function
                            ' returns False and Execute falls back to tabulated data.
                            If strMsg.Length > 0 Then
                                strMsg = "Found [" & mstrCoilPCFilename & "], but execution FAILED - Err = [" & coilOutput.StatusMessage & "]."
                                DoCoilPCCalc = False
                            End If
                        End If
                    End If
                End If

                ' Extracted copies are deleted whether or not the solve succeeded.
                If bDeleteAfter Then
                    DeleteFile(mstrCoilPCFilename)
                End If
            Else
                ' Reached when the file is neither on disk nor extractable from the archive.
                strMsg = "Can't find [" & mstrCoilPCFilename & "] in Zip file [IPMModels.dat]."
            End If

            mvarCalcInformation = strMsg

            My.Computer.FileSystem.CurrentDirectory = strInitCurDir

        Catch ex As Exception
            ' Restores the folder only if it was captured, since an exception can occur before
            ' strInitCurDir holds a path.
            If My.Computer.FileSystem.CurrentDirectory <> strInitCurDir And strInitCurDir <> "" Then My.Computer.FileSystem.CurrentDirectory = strInitCurDir
            strMsg = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError
            mvarCalcInformation = strMsg
        End Try

    End Function

End Class

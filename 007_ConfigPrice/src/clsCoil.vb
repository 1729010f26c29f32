' Models one coil of a unit and routes its inputs to the matching PribeVo engine: clsFluid for
' codes 1 and 3, clsEvap for DX, clsSteam for steam. It then copies that engine's results back
' into its own fields, while electric coils are computed here from KW and airflow. Position must
' be set before UnitSize and Description, because the Position setter calls ResetCoil. Setting
' Description parses it into CoilType, Rows, Ref and PressureType, and the CoilType setter then
' fills empty inputs from the dlgJob form. CFM, EDB and the linked altitude/pressure values reach
' all three engines on every change, with SCFM recomputed from a dirty flag. Execute dispatches on
' CoilType, and Parameters saves and restores the state as a '~'-separated name/value string.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Holds one object of each engine from construction. CoilType decides which engine Execute,
''' FillCoilPCData and the limit properties consult, while airflow and pressure changes go to all
''' three.
''' </summary>
Public Class clsCoil
    ''' <summary>
    ''' Codes 1 to 6 are the CoilType values. ParseCoilDescription assigns literal 1 to 5 matching
    ''' these, so ELECTRIC_ECM only arrives by setting CoilType directly or by a Parameters load.
    ''' </summary>
    Public Const TYPE_COOLING As Integer = 1
    Public Const TYPE_DX As Integer = 2
    Public Const TYPE_HEATING As Integer = 3
    Public Const TYPE_STEAM As Integer = 4
    Public Const TYPE_ELECTRIC_PSC As Integer = 5
    Public Const TYPE_ELECTRIC_ECM As Integer = 6
    Private mvarUnitType As String
    Private mvarUnitSize As Double
    Private mvarOptionCode As String
    Private mvarCoilType As Long
    ''' <summary>
    ''' Only 1 and 2 mean anything to ParseCoilDescription. Position 1 also makes the EDB getter
    ''' fall back to gDCoolEDB, and any other value to gDHeatEDB.
    ''' </summary>
    Private mvarPosition As Long
    Private mvarROWS As Long
    ''' <summary>
    ''' The DX parse sets 22 or 410 here, and a negative value turns UseCoilPC off in executeFluid.
    ''' </summary>
    Private mvarREF As Long
    ''' <summary>
    ''' The value 1 selects HighCapacity in executeSteam, and any other value leaves it False.
    ''' </summary>
    Private mvarPressureType As Long
    Private mvarDescription As String
    ''' <summary>
    ''' Written after every steam, DX or fluid run and cleared by executeElectric. ResetCoil does
    ''' not touch it.
    ''' </summary>
    Private mvarCalcInformation As String

    Private mvarWarningWPD As String
    Private mvarWarningTubeVelocity As String
    Private mvarCFM As Double
    Private mvarSCFM As Double
    Private mvarBarPressure As Double
    Private mvarEWT As Double
    Private mvarGPM As Double
    ''' <summary>
    ''' The value -9999 marks PCT as not set, and SetDefaults replaces it for cooling and heating
    ''' coils only.
    ''' </summary>
    Private mvarPCT As Double
    Private mvarWPD As Double
    ''' <summary>
    ''' The value -9999 marks EDB as not set, and the EDB getter then substitutes a global default
    ''' chosen by Position.
    ''' </summary>
    Private mvarEDB As Double
    Private mvarEWB As Double
    Private mvarRPD As Double
    Private mvarAPD As Double
    Private mvarSCT As Double
    Private mvarSAT As Double
    Private mvarPressure As Double
    Private mvarKW As Double
    Private mvarTLD As Double
    Private mvarSLD As Double
    Private mvarLDB As Double
    Private mvarLWB As Double
    Private mvarLWT As Double
    Private mvarLDP As Double
    Private mvarTubeVelocity As Double
    Private mvarTubeDiameter As Double
    Private mvarFPI As Integer
    Private mvarFaceVelocity As Double
    ''' <summary>
    ''' Raised by any change to CFM, EDB, Altitude, Atm_Pressure or Bar_Pressure, and lowered only
    ''' by the SCFM getter once it has recomputed.
    ''' </summary>
    Private bNeedSCFMRecalc As Boolean = True

    ''' <summary>
    ''' These engine objects are cleared through their own ResetCoil calls inside ResetCoil, or
    ''' replaced wholesale through the DXCoil, FluidCoil and SteamCoil setters.
    ''' </summary>
    Private oDXCoil As New PribeVo.clsEvap
    Private oFluidCoil As New PribeVo.clsFluid
    Private oSteamCoil As New PribeVo.clsSteam

    ''' <summary>
    ''' Handed to whichever engine runs in Execute. ResetCoil never clears it.
    ''' </summary>
    Private mvarstrDatabasePath As String

    ''' <summary>
    ''' Puts every field into its reset state, and that reset reads SCT and SAT defaults from
    ''' dlgJob, so constructing a coil touches the form's default instance.
    ''' </summary>
    Public Sub New()
        ResetCoil()
    End Sub

    Public Property DatabasePath() As String
        Get
            DatabasePath = mvarstrDatabasePath
        End Get
        Set(ByVal Value As String)
            mvarstrDatabasePath = Value
        End Set
    End Property

    Public Property UnitType() As String
        Get
            UnitType = mvarUnitType
        End Get
        Set(ByVal Value As String)
            ' Empty text is ignored and the previous unit type stays. A Nothing value fails on
            ' .Length.
            If Value.Length > 0 Then
                mvarUnitType = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting the text reparses it at once, so Position and UnitSize must already hold their final
    ''' values: Position picks the keyword set, and UnitSize decides three or four rows for A-coils.
    ''' Setting Position afterwards runs ResetCoil and erases the description and everything parsed
    ''' from it.
    ''' </summary>
    Public Property Description() As String
        Get
            Description = mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
            ParseCoilDescription()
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

    ''' <summary>
    ''' Returns the live engine object, so changes a caller makes to it are what Execute and the
    ''' limit properties then see.
    ''' </summary>
    Public Property FluidCoil() As PribeVo.clsFluid
        Get
            FluidCoil = oFluidCoil
        End Get
        Set(ByVal Value As PribeVo.clsFluid)
            oFluidCoil = Value
        End Set
    End Property

    Public Property DXCoil() As PribeVo.clsEvap
        Get
            DXCoil = oDXCoil
        End Get
        Set(ByVal Value As PribeVo.clsEvap)
            oDXCoil = Value
        End Set
    End Property

    Public Property SteamCoil() As PribeVo.clsSteam
        Get
            SteamCoil = oSteamCoil
        End Get
        Set(ByVal Value As PribeVo.clsSteam)
            oSteamCoil = Value
        End Set
    End Property

    Public Property CoilType() As Long
        Get
            CoilType = mvarCoilType
        End Get
        Set(ByVal Value As Long)
            ' Every assignment runs SetDefaults, including the one made by ParseCoilDescription.
            ' SetDefaults fills only inputs still at 0 (or PCT still at -9999), so values given
            ' earlier survive a type change.
            mvarCoilType = Value
            SetDefaults()
        End Set
    End Property

    Public Property OptionCode() As String
        Get
            OptionCode = mvarOptionCode
        End Get
        Set(ByVal Value As String)
            ' The raw value is compared with the stored value, which is already trimmed and
            ' upper-cased. So ' abc ' differs from 'ABC' here and is simply normalized to the same
            ' text again.
            If Value <> mvarOptionCode Then
                mvarOptionCode = VB.Trim(VB.UCase(Value))
            End If
        End Set
    End Property

    Public Property Position() As Long
        Get
            Position = mvarPosition
        End Get
        Set(ByVal Value As Long)
            ' ResetCoil runs before the new position is stored, so assigning Position wipes unit
            ' data, description, inputs and results. OptionCode, CalcInformation, DatabasePath,
            ' mdblAltitude and mdblAtmosphericPressure survive, while mvarBarPressure returns to
            ' its reset value.
            ResetCoil()
            mvarPosition = Value
        End Set
    End Property
    Public Property Rows() As Long
        Get
            Rows = mvarROWS
        End Get
        Set(ByVal Value As Long)
            mvarROWS = Value
        End Set
    End Property
    Public Property Ref() As Long
        Get
            Ref = mvarREF
        End Get
        Set(ByVal Value As Long)
            mvarREF = Value
        End Set
    End Property

    Public Property PressureType() As Long
        Get
            PressureType = mvarPressureType
        End Get
        Set(ByVal Value As Long)
            mvarPressureType = Value
        End Set
    End Property
    Public Property UnitSize() As Double
        Get
            UnitSize = mvarUnitSize
        End Get
        Set(ByVal Value As Double)
            ' Zero is ignored and the old size is kept, so only ResetCoil or a Parameters load can
            ' bring the field back to 0.
            If Value <> 0 Then
                mvarUnitSize = Value
            End If
        End Set
    End Property
    Public Property CFM() As Double
        Get
            CFM = mvarCFM
        End Get
        Set(ByVal Value As Double)
            ' After marking SCFM stale, UpdateCoilObjects reads the SCFM property, so the
            ' recompute happens right here and all three engines receive the new CFM, EDB,
            ' altitude and SCFM together.
            mvarCFM = Value
            bNeedSCFMRecalc = True
            UpdateCoilObjects()
        End Set
    End Property
    Public Property SCFM() As Double
        Get
            ' Recomputes only when flagged, from CFM, from the EDB getter (with its -9999
            ' fallback) and from Altitude.
            If bNeedSCFMRecalc Then
                mvarSCFM = CalcSCFM(CFM, EDB, Altitude)
                bNeedSCFMRecalc = False
            End If
            SCFM = mvarSCFM
        End Get
        Set(ByVal Value As Double)
            ' A value set here lasts only while the flag is False. If the flag is still True, as
            ' it is right after construction, the next read replaces it with CalcSCFM's result.
            mvarSCFM = Value
        End Set
    End Property
    Public Property Altitude() As Double
        Get
            Altitude = mdblAltitude
        End Get
        Set(ByVal Value As Double)
            ' Altitude drives the other two values: barometric and atmospheric pressure are both
            ' derived from it before the engines are updated.
            mdblAltitude = Value
            mvarBarPressure = HDBarometricPressure(mdblAltitude)
            mdblAtmosphericPressure = HDAtmosphericPressure(mdblAltitude)
            bNeedSCFMRecalc = True
            UpdateCoilObjects()
        End Set
    End Property

    ' Modify property Atm_Pressure.
    Public Property Atm_Pressure() As Double
        Get
            Atm_Pressure = mdblAtmosphericPressure
        End Get
        Set(ByVal Value As Double)
            ' Altitude is solved from the given atmospheric pressure first, and barometric
            ' pressure from that altitude. The stored value is therefore exactly what was given,
            ' while the other two follow from it.
            mdblAtmosphericPressure = Value
            mdblAltitude = HDAltitude_AP(mdblAtmosphericPressure)
            mvarBarPressure = HDBarometricPressure(mdblAltitude)
            bNeedSCFMRecalc = True
            UpdateCoilObjects()
        End Set
    End Property

    ' Modify property Bar_Pressure.
    Public Property Bar_Pressure() As Double
        Get
            Bar_Pressure = mvarBarPressure
        End Get
        Set(ByVal Value As Double)
            ' Same chain from the barometric side: altitude comes from this pressure, and
            ' atmospheric pressure from that altitude.
            mvarBarPressure = Value
            mdblAltitude = HDAltitude_BP(mvarBarPressure)
            mdblAtmosphericPressure = HDAtmosphericPressure(mdblAltitude)
            bNeedSCFMRecalc = True
            UpdateCoilObjects()
        End Set
    End Property
    Public Property EWT() As Double
        Get
            EWT = mvarEWT
        End Get
        Set(ByVal Value As Double)
            mvarEWT = Value
        End Set
    End Property

    Public Property GPM() As Double
        Get
            GPM = mvarGPM
        End Get
        Set(ByVal Value As Double)
            mvarGPM = Value
        End Set
    End Property
    Public Property PCT() As Double
        Get
            PCT = mvarPCT
        End Get
        Set(ByVal Value As Double)
            mvarPCT = Value
        End Set
    End Property
    Public Property WPD() As Double
        Get
            WPD = mvarWPD
        End Get
        Set(ByVal Value As Double)
            mvarWPD = Value
        End Set
    End Property
    Public Property EDB() As Double
        Get
            ' The -9999 left by ResetCoil means no EDB was given, and the fallback then depends on
            ' Position. Any other stored value, 0 included, is returned as it is.
            If Not mvarEDB = -9999 Then
                EDB = mvarEDB
            Else
                If mvarPosition = 1 Then
                    EDB = gDCoolEDB
                Else
                    EDB = gDHeatEDB
                End If
            End If
        End Get
        Set(ByVal value As Double)
            ' Storing -9999 restores the fallback behaviour of the getter.
            mvarEDB = value
            bNeedSCFMRecalc = True
            UpdateCoilObjects()
        End Set
    End Property
    Public Property EWB() As Double
        Get
            EWB = mvarEWB
        End Get
        Set(ByVal Value As Double)
            mvarEWB = Value
        End Set
    End Property
    Public Property RPD() As Double
        Get
            RPD = mvarRPD
        End Get
        Set(ByVal Value As Double)
            mvarRPD = Value
        End Set
    End Property
    Public Property APD() As Double
        Get
            APD = mvarAPD
        End Get
        Set(ByVal Value As Double)
            mvarAPD = Value
        End Set
    End Property
    Public Property SCT() As Double
        Get
            SCT = mvarSCT
        End Get
        Set(ByVal Value As Double)
            mvarSCT = Value
        End Set
    End Property
    Public Property SAT() As Double
        Get
            SAT = mvarSAT
        End Get
        Set(ByVal Value As Double)
            mvarSAT = Value
        End Set
    End Property

    Public Property Pressure() As Double
        Get
            Pressure = mvarPressure
        End Get
        Set(ByVal Value As Double)
            mvarPressure = Value
        End Set
    End Property
    Public Property KW() As Double
        Get
            KW = mvarKW
        End Get
        Set(ByVal Value As Double)
            mvarKW = Value
        End Set
    End Property
    Public Property TLD() As Double
        Get
            TLD = mvarTLD
        End Get
        Set(ByVal Value As Double)
            mvarTLD = Value
        End Set
    End Property
    Public Property SLD() As Double
        Get
            SLD = mvarSLD
        End Get
        Set(ByVal Value As Double)
            mvarSLD = Value
        End Set
    End Property
    Public Property LDB() As Double
        Get
            LDB = mvarLDB
        End Get
        Set(ByVal Value As Double)
            mvarLDB = Value
        End Set
    End Property
    Public Property LWB() As Double
        Get
            LWB = mvarLWB
        End Get
        Set(ByVal Value As Double)
            mvarLWB = Value
        End Set
    End Property
    ''' <summary>
    ''' Written by the DX, fluid and steam runs, by ResetCoilResults and by a Parameters load. There
    ''' is no public setter.
    ''' </summary>
    Public ReadOnly Property LDP() As Double
        Get
            LDP = mvarLDP
        End Get
    End Property

    Public Property LWT() As Double
        Get
            LWT = mvarLWT
        End Get
        Set(ByVal Value As Double)
            mvarLWT = Value
        End Set
    End Property

    Public ReadOnly Property TubeVelocity() As Double
        Get
            ' Reading this has side effects: it pushes the current GPM into FluidCoil, asks
            ' FluidCoil for velocity and caches the answer in mvarTubeVelocity. Types other than
            ' cooling and heating give 0.
            mvarTubeVelocity = 0
            If mvarCoilType = TYPE_COOLING Or mvarCoilType = TYPE_HEATING Then
                FluidCoil.GPM = mvarGPM
                mvarTubeVelocity = FluidCoil.TubeVelocity
            End If
            TubeVelocity = mvarTubeVelocity
        End Get
    End Property
    Public ReadOnly Property TubeDiameter() As Double
        Get
            ' Cooling and heating coils report FluidCoil.CPCTubeSize, and every other type gives
            ' 0.
            Select Case CoilType
                Case TYPE_COOLING, TYPE_HEATING
                    mvarTubeDiameter = FluidCoil.CPCTubeSize
                Case TYPE_DX 'clsEvap does not specify tube diameter
                    mvarTubeDiameter = 0
                Case Else
                    mvarTubeDiameter = 0
            End Select
            TubeDiameter = mvarTubeDiameter
        End Get
    End Property
    ''' <summary>
    ''' Only ResetCoil and a Parameters load write mvarFPI, so this returns 0 unless a saved string
    ''' carried a value.
    ''' </summary>
    Public ReadOnly Property FPI() As Integer
        Get
            FPI = mvarFPI
        End Get
    End Property
    Public ReadOnly Property FaceVelocity() As Double
        Get
            ' Read live from the engine that matches CoilType. Electric and unset types give 0,
            ' and the result is kept in mvarFaceVelocity so Parameters can save it.
            Select Case CoilType
                Case TYPE_COOLING, TYPE_HEATING
                    mvarFaceVelocity = FluidCoil.FaceVelocity
                Case TYPE_DX
                    mvarFaceVelocity = DXCoil.FaceVelocity
                Case TYPE_STEAM
                    mvarFaceVelocity = SteamCoil.FaceVelocity
                Case Else
                    mvarFaceVelocity = 0
            End Select
            FaceVelocity = mvarFaceVelocity
        End Get
    End Property

    ''' <summary>
    ''' Each limit property asks GetLimit for one named bound. A name that the current CoilType does
    ''' not handle comes back as -999.
    ''' </summary>
    Public ReadOnly Property EDBMin() As Double
        Get
            EDBMin = GetLimit("EDBMin")
        End Get
    End Property

    Public ReadOnly Property EDBMax() As Double
        Get
            EDBMax = GetLimit("EDBMax")
        End Get
    End Property

    Public ReadOnly Property EWBMin() As Double
        Get
            EWBMin = GetLimit("EWBMin")
        End Get
    End Property

    Public ReadOnly Property EWBMax() As Double
        Get
            EWBMax = GetLimit("EWBMax")
        End Get
    End Property

    Public ReadOnly Property GPMMin() As Double
        Get
            GPMMin = GetLimit("GPMMin")
        End Get
    End Property

    Public ReadOnly Property GPMMax() As Double
        Get
            GPMMax = GetLimit("GPMMax")
        End Get
    End Property

    Public ReadOnly Property EWTMin() As Double
        Get
            EWTMin = GetLimit("EWTMin")
        End Get
    End Property

    Public ReadOnly Property EWTMax() As Double
        Get
            EWTMax = GetLimit("EWTMax")
        End Get
    End Property

    Public ReadOnly Property PCTMin() As Double
        Get
            PCTMin = GetLimit("PCTMin")
        End Get
    End Property

    Public ReadOnly Property PCTMax() As Double
        Get
            PCTMax = GetLimit("PCTMax")
        End Get
    End Property

    Public ReadOnly Property SCTMin() As Double
        Get
            SCTMin = GetLimit("SCTMin")
        End Get
    End Property

    Public ReadOnly Property SCTMax() As Double
        Get
            SCTMax = GetLimit("SCTMax")
        End Get
    End Property

    Public ReadOnly Property SATMin() As Double
        Get
            SATMin = GetLimit("SATMin")
        End Get
    End Property

    Public ReadOnly Property SATMax() As Double
        Get
            SATMax = GetLimit("SATMax")
        End Get
    End Property

    ''' <summary>
    ''' Only steam coils define pressure limits, so for every other type this returns -999.
    ''' </summary>
    Public ReadOnly Property PRESSMin() As Double
        Get
            PRESSMin = GetLimit("PRESSMin")
        End Get
    End Property

    Public ReadOnly Property PRESSMax() As Double
        Get
            PRESSMax = GetLimit("PRESSMax")
        End Get
    End Property

    ''' <summary>
    ''' Clamps the engine's own range inside fixed bounds: minimums take the larger of the engine
    ''' value and the floor, and maximums the smaller of the engine value and the ceiling. For
    ''' example, a cooling FluidCoil.EWTMax of 100 gives Min(100, 90) = 90, while 80 gives 80. The
    ''' Double is returned as Object, so callers receive a boxed value.
    ''' </summary>
    Private Function GetLimit(ByVal theVar As String) As Object
        ' Every unhandled name and type combination returns this value, e.g. EWBMin on a heating
        ' coil, or any name while CoilType is 0.
        Dim Result As Double = -999

        If mvarCoilType = TYPE_COOLING Then
            Select Case theVar
                Case "EWBMin"
                    Result = Math.Max(FluidCoil.EWBMin, 40)
                Case "EWBMax"
                    Result = Math.Min(FluidCoil.EWBMax, 122)
                Case "EDBMin"
                    Result = Math.Max(FluidCoil.EDBMin, 40)
                Case "EDBMax"
                    Result = Math.Min(FluidCoil.EDBMax, 140)
                Case "EWTMin"
                    Result = Math.Max(FluidCoil.EWTMin, 20)
                Case "EWTMax"
                    Result = Math.Min(FluidCoil.EWTMax, 90)
                Case "GPMMin"
                    Result = Math.Max(FluidCoil.GPMMin, 0.5)
                Case "GPMMax"
                    Result = Math.Min(FluidCoil.GPMMax, 90)
                Case "PCTMin"
                    Result = Math.Max(FluidCoil.PCTMin, 10)
                Case "PCTMax"
                    Result = Math.Min(FluidCoil.PCTMax, 50)
            End Select
        ElseIf mvarCoilType = TYPE_HEATING Then
            Select Case theVar
                ' CFMMin and CFMMax are handled for heating, DX, steam and electric coils, but
                ' none of this class's properties asks for them.
                Case "CFMMin"
                    Result = Math.Max(FluidCoil.CFMMin, 100)
                Case "CFMMax"
                    Result = Math.Min(FluidCoil.CFMMax, 10000)
                Case "EDBMin"
                    Result = Math.Max(FluidCoil.EDBMin, -45)
                Case "EDBMax"
                    Result = Math.Min(FluidCoil.EDBMax, 130)
                Case "EWTMin"
                    Result = Math.Max(FluidCoil.EWTMin, 40)
                Case "EWTMax"
                    Result = Math.Min(FluidCoil.EWTMax, 220)
                Case "GPMMin"
                    Result = Math.Max(FluidCoil.GPMMin, 0.5)
                Case "GPMMax"
                    Result = Math.Min(FluidCoil.GPMMax, 90)
                Case "PCTMin"
                    Result = Math.Max(FluidCoil.PCTMin, 10)
                Case "PCTMax"
                    Result = Math.Min(FluidCoil.PCTMax, 50)
            End Select
        ElseIf mvarCoilType = TYPE_DX Then
            Select Case theVar
                Case "CFMMin"
                    Result = Math.Max(DXCoil.CFMMin, 100)
                Case "CFMMax"
                    Result = Math.Min(DXCoil.CFMMax, 10000)
                Case "EDBMin"
                    Result = Math.Max(DXCoil.EDBMin, 55)
                Case "EDBMax"
                    Result = Math.Min(DXCoil.EDBMax, 111)
                Case "EWBMin"
                    Result = Math.Max(DXCoil.EWBMin, 55)
                Case "EWBMax"
                    Result = Math.Min(DXCoil.EWBMax, 77)
                Case "SCTMin"
                    Result = Math.Max(DXCoil.SCTMin, 80)
                Case "SCTMax"
                    Result = Math.Min(DXCoil.SCTMax, 110)
                Case "SATMin"
                    Result = Math.Max(DXCoil.SATMin, 34)
                Case "SATMax"
                    Result = Math.Min(DXCoil.SATMax, 51)
            End Select
        ElseIf mvarCoilType = TYPE_STEAM Then
            Select Case theVar
                Case "CFMMin"
                    Result = Math.Max(SteamCoil.CFMMin, 100)
                Case "CFMMax"
                    Result = Math.Min(SteamCoil.CFMMax, 10000)
                Case "EDBMin"
                    Result = Math.Max(SteamCoil.EDBMin, -20)
                Case "EDBMax"
                    Result = Math.Min(SteamCoil.EDBMax, 80)
                Case "PRESSMin"
                    Result = Math.Max(SteamCoil.PRESSMin, 2)
                Case "PRESSMax"
                    Result = Math.Min(SteamCoil.PRESSMax, 6)
            End Select
        ElseIf mvarCoilType = TYPE_ELECTRIC_PSC Or CoilType = TYPE_ELECTRIC_ECM Then
            Select Case theVar
                Case "CFMMin"
                    Result = Math.Max(FluidCoil.CFMMin, 100)
                Case "CFMMax"
                    Result = Math.Min(FluidCoil.CFMMax, 10000)
                Case "EDBMin"
                    Result = 0
                Case "EDBMax"
                    Result = Math.Min(FluidCoil.EDBMax, 80)
            End Select
        End If
        GetLimit = Result
    End Function
    ''' <summary>
    ''' Copies identity fields and the stored mvarSCFM into the matching engine and returns that
    ''' engine's FillCoilPCData result. It reads the field, not the SCFM property, so no recompute
    ''' is triggered. Steam, electric and unset types give False. An exception is shown with
    ''' MyMsgBox and also yields False, because Result changes only when the engine call returns.
    ''' </summary>
    Public Function FillCoilPCData() As Boolean
        Dim Result As Boolean = False

        Try

            Select Case mvarCoilType
                Case TYPE_COOLING, TYPE_HEATING
                    With FluidCoil
                        ' Only the fluid engine is given CoilType, since one clsFluid object
                        ' serves both code 1 and code 3.
                        .CoilType = mvarCoilType
                        .Unit = mvarUnitType
                        .UnitSize = mvarUnitSize
                        .OptionCode = mvarOptionCode
                        .Rows = mvarROWS
                        .SCFM = mvarSCFM
                        .GPM = mvarGPM
                        Result = .FillCoilPCData()
                    End With
                Case TYPE_DX
                    With DXCoil
                        .Unit = mvarUnitType
                        .UnitSize = mvarUnitSize
                        .OptionCode = mvarOptionCode
                        .Rows = mvarROWS
                        .SCFM = mvarSCFM
                        Result = .FillCoilPCData()
                    End With
                Case TYPE_STEAM
                    Result = False
                Case TYPE_ELECTRIC_PSC, TYPE_ELECTRIC_ECM

                    Result = False

            End Select

        Catch ex As Exception
            Dim msg As String = String.Format("clsCoil->FillCoilPCData Error=[{0}]", ex.Message)
            MyMsgBox(msg, MsgBoxStyle.OkOnly, Nothing)
        End Try
        FillCoilPCData = Result
    End Function
    ''' <summary>
    ''' Dispatches on CoilType and returns the run method's code, widened to Long. An unset or
    ''' unknown CoilType matches no case, so it returns 0 and leaves every output untouched.
    ''' </summary>
    Public Function Execute() As Long
        Dim Result As Integer

        Select Case mvarCoilType
            Case TYPE_COOLING, TYPE_HEATING
                Result = executeFluid()
            Case TYPE_DX
                Result = executeDX()
            Case TYPE_STEAM
                Result = executeSteam()
            Case TYPE_ELECTRIC_PSC, TYPE_ELECTRIC_ECM

                Result = executeElectric()

        End Select
        Execute = Result
    End Function
    Private Function executeDX() As Integer
        ' Atmospheric pressure is derived again from the stored barometric pressure rather than
        ' taken from mdblAtmosphericPressure. It therefore follows mvarBarPressure even after a
        ' Parameters load, which restores only that field.
        Dim dblAtmPressure As Double = HDAtmosphericPressure(HDAltitude_BP(mvarBarPressure))

        Dim Result As Integer = 0

        With DXCoil
            .Unit = mvarUnitType
            .UnitSize = mvarUnitSize
            .OptionCode = mvarOptionCode
            .Ref = mvarREF
            .EDB = Me.EDB
            .SCFM = mvarSCFM
            .Rows = mvarROWS
            .EWB = mvarEWB
            .SCT = mvarSCT
            .SAT = mvarSAT
            .Bar_Pressure = mvarBarPressure
            .Atm_Pressure = dblAtmPressure
            ' Outputs are cleared before the run, so any output the engine does not write comes
            ' back as 0 rather than a previous run's value.
            .TLD = 0
            .SLD = 0
            .LDB = 0
            .LWB = 0
            .RPD = 0
            .APD = 0
            .DatabasePath = DatabasePath
            .UseCoilPC = True
            .CoilPCDefaultExt = ""
            ' An unset CalcInformation counts as empty. "CHX" is tested after "CPC",
            ' so it wins if both appear. After the run the field is overwritten with the engine's
            ' text, which then steers the next run.
            If (mvarCalcInformation & "").ToUpper.Contains("CPC") Then .CoilPCDefaultExt = "CPC"
            If (mvarCalcInformation & "").ToUpper.Contains("CHX") Then .CoilPCDefaultExt = "CHX"


            Result = .Execute()
            ' A nonzero code clears every output again, so the copy-back below stores zeros into
            ' this coil instead of partial results.
            If Not Result = 0 Then
                .TLD = 0
                .SLD = 0
                .LDB = 0
                .LWB = 0
                .RPD = 0
                .APD = 0
                .LDP = 0
            End If
            ' The copy-back goes through setters that only store the value. LDP has no setter, so
            ' it is written to the field directly.
            Me.TLD = .TLD
            Me.SLD = .SLD
            Me.LDB = .LDB
            Me.LWB = .LWB
            Me.RPD = .RPD
            Me.APD = .APD
            mvarLDP = .LDP
            mvarCalcInformation = .CalcInformation
        End With
        Return Result
    End Function
    Private Function executeFluid() As Integer

        ' Same derivation from mvarBarPressure as in executeDX.
        Dim dblAtmPressure As Double = HDAtmosphericPressure(HDAltitude_BP(mvarBarPressure))

        Dim Result As Integer = 0

        With FluidCoil
            .Unit = mvarUnitType
            .UnitSize = mvarUnitSize
            .OptionCode = mvarOptionCode
            .PCT = mvarPCT
            ' Fluid coils get both CFM and the stored mvarSCFM, which holds whatever the last SCFM
            ' read or set left there.
            .CFM = mvarCFM
            .EDB = Me.EDB
            .SCFM = mvarSCFM
            .Bar_Pressure = mvarBarPressure
            .Atm_Pressure = dblAtmPressure
            .Rows = mvarROWS
            .EWB = mvarEWB
            .EWT = mvarEWT
            .GPM = mvarGPM
            .LWT = mvarLWT

            .DatabasePath = DatabasePath

            .UseCoilPC = True
            ' A negative Ref turns CoilPC off for fluid coils, whereas the DX path always leaves
            ' it on.
            If Me.Ref < 0 Then .UseCoilPC = False

            .CoilPCDefaultExt = ""
            If (mvarCalcInformation & "").ToUpper.Contains("CPC") Then .CoilPCDefaultExt = "CPC"
            If (mvarCalcInformation & "").ToUpper.Contains("CHX") Then .CoilPCDefaultExt = "CHX"

            ' LWT was given the stored value above and is cleared here, so the engine always
            ' starts this run with leaving water temperature 0.
            .LWT = 0
            .TLD = 0
            .SLD = 0
            .LDB = 0
            .LWB = 0
            .WPD = 0
            .APD = 0
            Result = .Execute()
            ' GPM and LWT are not cleared on a failed run and are copied back with whatever the
            ' engine holds.
            If Not Result = 0 Then
                .TLD = 0
                .SLD = 0
                .LDB = 0
                .LWB = 0
                .WPD = 0
                .APD = 0
            End If
            Me.TLD = .TLD
            Me.SLD = .SLD
            Me.LDB = .LDB
            Me.LWB = .LWB
            Me.WPD = .WPD
            ' GPM is taken from the engine, so a run can change the flow that the next run starts
            ' with.
            Me.GPM = .GPM
            Me.LWT = .LWT
            Me.APD = .APD
            mvarLDP = .LDP
            mvarCalcInformation = .CalcInformation

        End With
        Return Result

    End Function
    Private Function executeSteam() As Integer
        Dim Result As Integer = 0
        ' Steam gets no option code, CFM or pressures from here. Airflow, EDB and altitude reach
        ' it only through UpdateCoilObjects.
        With SteamCoil
            .Unit = mvarUnitType
            .UnitSize = mvarUnitSize
            .EDB = Me.EDB
            .SCFM = mvarSCFM
            .Rows = mvarROWS

            .PRESSURE = mvarPressure
            .HighCapacity = False
            ' PressureType 1, which the 'HIGH CAPACITY' keyword sets during parsing, selects the
            ' high-capacity rating.
            If mvarPressureType = 1 Then .HighCapacity = True

            .TLD = 0
            .LDB = 0

            .DatabasePath = DatabasePath

            Result = .Execute()
            If Not Result = 0 Then
                .TLD = 0
                .LDB = 0
            End If
            ' Only TLD and LDB come back from a steam run. SLD, LWB, WPD, RPD, APD and LWT keep
            ' whatever an earlier run or ResetCoilResults left.
            Me.TLD = .TLD
            Me.LDB = .LDB
            mvarLDP = .LDP
            mvarCalcInformation = .CalcInformation
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Computes load and leaving dry bulb without any engine, and both stay 0 unless CFM is above
    ''' 0. For 10 kW the value passed to RFormat is 10 / 10 * 34.12 = 34.12, and the result is
    ''' multiplied by 1000, giving 34120 if RFormat returns it unchanged. With mvarSCFM at 1000 the
    ''' rise is 34120 / 1090 ≈ 31.30, so an EDB of 40 gives an LDB of about 71.3. The guard tests
    ''' CFM, but the divisor uses the stored mvarSCFM field.
    ''' </summary>
    Private Function executeElectric() As Integer
        mvarTLD = 0
        mvarLDB = 0
        If mvarCFM > 0 Then
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ 
            '~~~~~                Total Load Difference  ~~~~~
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ 
            mvarTLD = RFormat(VB.Val(mvarKW) / 10 * 34.12, 1, -1) * 1000
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            '~~~~~             Leaving Dry bulb Temp     ~~~~~
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            Dim dblTempDifference As Double = RFormat(mvarTLD / (mvarSCFM * 1.09), 6, 2)
            mvarLDB = RFormat(Me.EDB + dblTempDifference, 1, -1)
        End If
        ' Cleared so that a later fluid or DX run on this object finds no CPC or CHX text to act
        ' on.
        mvarCalcInformation = ""
    End Function

    ''' <summary>
    ''' Derives CoilType, Rows, Ref and PressureType from the upper-cased description using keyword
    ''' tests in which later matches overwrite earlier ones. Only Position 1 and 2 are handled, and
    ''' any other position returns at once with all four values unchanged. The results are assigned
    ''' through the properties at the end, so SetDefaults runs. A description that matches nothing
    ''' sets CoilType, Rows, Ref and PressureType to 0.
    ''' </summary>
    Private Sub ParseCoilDescription()
        Dim varCoilType As Long
        Dim varRows As Long
        Dim varREF As Long
        Dim varPressureType As Long
        Dim varDescription As String
        Dim varRowPos As Long

        varCoilType = 0
        varRows = 0
        varREF = 0
        varPressureType = 0
        varDescription = VB.UCase(Description)
        If Position = 1 Then
            ' Refrigerant or DX wording gives DX, but the chilled-water tests run afterwards and
            ' win, so 'DX R-410 CHILLED WATER' ends as 1.
            If InStr(varDescription, "DX") > 0 Or InStr(varDescription, "DX") > 0 Or InStr(varDescription, "R-410") > 0 Or InStr(varDescription, "R410") > 0 Or InStr(varDescription, "R-22") > 0 Or InStr(varDescription, "R22") > 0 Then varCoilType = 2
            If InStr(varDescription, "CHILL") > 0 Or InStr(varDescription, "CW") > 0 Then varCoilType = 1
            If InStr(varDescription, "WATER") > 0 Then varCoilType = 1
        ElseIf Position = 2 Then
            ' Position 2 tests run in the order STEAM, ELECTRIC, hot water, KW, each overriding
            ' the one before, so 'STEAM 10 KW' ends as 5. Steam presets one row, which a later row
            ' match or type change can replace.
            If InStr(varDescription, "STEAM") > 0 Then
                varCoilType = 4
                varRows = 1
            End If
            If InStr(varDescription, "ELECTRIC") > 0 Then
                ' Text containing ' READY' is not marked electric by this test, though a later
                ' 'KW' match still sets 5.
                If Not InStr(varDescription, " READY") > 0 Then
                    varCoilType = 5
                End If
            End If
            If InStr(varDescription, "HOT") > 0 Or InStr(varDescription, "HW") > 0 Or InStr(varDescription, "HEATING") > 0 Then varCoilType = 3
            If InStr(varDescription, "KW") > 0 Then varCoilType = 5
        Else
            Exit Sub
        End If

        If varCoilType > 0 Then
            ' The row count is the single character before ' ROW' or '-ROW', whichever match
            ' starts later. In '4-ROW CHILLED WATER', '-ROW' is found at 2, so Mid reads character
            ' 1, '4'. Only one digit is read, and Val turns a non-digit into 0.
            varRowPos = System.Math.Max(InStr(varDescription, " ROW"), InStr(varDescription, "-ROW"))
            If varRowPos > 0 Then
                varRows = Val(Mid(varDescription, varRowPos - 1, 1))
            End If
            Select Case varCoilType
                Case TYPE_COOLING
                    ' InStr returns a position, which converts to True when nonzero. For cooling,
                    ' STANDARD forces 3 rows, and A-COIL or the hydronic text forces 4, or 3 when
                    ' UnitSize is 8 or less, overriding any parsed count.
                    If InStr(varDescription, "STANDARD") Then varRows = 3
                    If InStr(varDescription, "A-COIL") Then
                        varRows = 4
                        If UnitSize <= 8 Then varRows = 3
                    End If
                    If InStr(varDescription, "HYDRONIC COIL (CHILLED WATER/HOT WATER)") Then
                        varRows = 4
                        If UnitSize <= 8 Then varRows = 3
                    End If
                Case TYPE_DX
                    ' DX keywords apply only when no row count was parsed. HIGH CAPACITY is tested
                    ' after STANDARD and wins.
                    If varRows = 0 Then
                        If InStr(varDescription, "STANDARD") Then varRows = 3
                        If InStr(varDescription, "HIGH CAPACITY") Then varRows = 6
                        If InStr(varDescription, "A-COIL") Then
                            varRows = 4
                            If UnitSize <= 8 Then varRows = 3
                        End If
                    End If
                    ' '410' is tested after '22', so text containing both gives 410. Any '22'
                    ' anywhere in the text counts.
                    If InStr(varDescription, "22") Then varREF = 22
                    If InStr(varDescription, "410") Then varREF = 410
                Case TYPE_HEATING
                    ' Secondary heating coils store 10 plus the named row count: 2R gives 12, 3R
                    ' gives 13 and 4R gives 14.
                    If InStr(varDescription, "2R SECONDARY") Then varRows = 12
                    If InStr(varDescription, "3R SECONDARY") Then varRows = 13
                    If InStr(varDescription, "4R SECONDARY") Then varRows = 14
                Case TYPE_STEAM
                    If InStr(varDescription, "STANDARD") Then varPressureType = 0
                    If InStr(varDescription, "HIGH CAPACITY") Then varPressureType = 1
                Case TYPE_ELECTRIC_PSC, TYPE_ELECTRIC_ECM
                    ' KW is parsed only when none is stored. When 'ELEMENTS (' starts after
                    ' position 3, the number right after it is read, so 'HEATER 3 ELEMENTS (15
                    ' KW)' gives 15. Otherwise the description's leading number is used. If that
                    ' is 0, the text after the first ':' is tried, and with no ':' present InStr
                    ' gives 0, so Mid reads the whole string again.
                    If mvarKW = 0 Then
                        Dim varPow As String
                        If KW = 0 And InStr(varDescription, "ELEMENTS (") > 3 Then
                            varPow = VB.Mid(varDescription, InStr(varDescription, "ELEMENTS (") + 10)
                            KW = Val(varPow)
                        Else
                            KW = Val(varDescription)
                        End If

                        If KW = 0 Then
                            varPow = VB.Mid(varDescription, InStr(varDescription, ":") + 1)
                            KW = Val(varPow)
                        End If
                    End If
            End Select
        End If

        ' CoilType is assigned first, so SetDefaults sees the new type while Rows, Ref and
        ' PressureType still hold their previous values.
        CoilType = varCoilType
        Rows = varRows
        Ref = varREF
        PressureType = varPressureType
    End Sub

    ''' <summary>
    ''' Fills inputs that are still empty with the job defaults typed into dlgJob, per coil type.
    ''' Text is converted implicitly under Option Strict Off, so non-numeric text makes the
    ''' conversion throw out of the CoilType setter.
    ''' </summary>
    Private Sub SetDefaults()
        With Me
            Select Case mvarCoilType
                Case TYPE_COOLING
                    ' After ResetCoil mvarEDB is -9999, not 0, so this fills EDB only when it was
                    ' explicitly 0. Otherwise the EDB getter's global fallback applies.
                    If mvarEDB = 0 Then mvarEDB = My.Forms.dlgJob.txtDCoolEDB.Text
                    If mvarEWB = 0 Then mvarEWB = My.Forms.dlgJob.txtDCoolEWB.Text
                    If mvarEWT = 0 Then mvarEWT = My.Forms.dlgJob.txtDCoolEWT.Text
                    ' PCT uses -9999 as its empty marker, and the glycol text is scaled by
                    ' GetGlycolFactor for the selected fluid.
                    If mvarPCT = -9999 Then mvarPCT = My.Forms.dlgJob.txtCoolGlycol.Text * GetGlycolFactor(My.Forms.dlgJob.cmbCoolFluidType.Text)
                    FluidCoil.CoilType = 1
                    ' With no GPM, cooling assumes 2.5 per 400 CFM, so 2000 CFM gives 12.5.
                    ' Without CFM, UnitSize * 100 rounded to Integer stands in for the airflow:
                    ' size 6 gives 600 and then 3.75.
                    If mvarGPM = 0 Then
                        If mvarCFM > 0 Then
                            mvarGPM = (mvarCFM / 400) * 2.5
                        Else
                            Dim varNom As Integer = mvarUnitSize * 100
                            mvarGPM = (varNom / 400) * 2.5
                        End If
                    End If
                Case TYPE_DX
                    If mvarEDB = 0 Then mvarEDB = My.Forms.dlgJob.txtDCoolEDB.Text
                    If mvarEWB = 0 Then mvarEWB = My.Forms.dlgJob.txtDCoolEWB.Text
                    If mvarSCT = 0 Then mvarSCT = My.Forms.dlgJob.txtDCoolSCT.Text
                    If mvarSAT = 0 Then mvarSAT = My.Forms.dlgJob.txtDCoolSAT.Text
                Case TYPE_HEATING
                    If mvarEDB = 0 Then mvarEDB = My.Forms.dlgJob.txtDHeatEDB.Text
                    If mvarEWT = 0 Then mvarEWT = My.Forms.dlgJob.txtDHeatEWT.Text
                    If mvarPCT = -9999 Then mvarPCT = My.Forms.dlgJob.txtHeatGlycol.Text * GetGlycolFactor(My.Forms.dlgJob.cmbHeatFluidType.Text)
                    FluidCoil.CoilType = 3
                    ' Heating assumes 1 per 400 CFM, so 2000 CFM gives 5, and size 6 with no CFM
                    ' gives 1.5.
                    If mvarGPM = 0 Then
                        If mvarCFM > 0 Then
                            mvarGPM = (mvarCFM / 400) * 1
                        Else
                            Dim varNom As Integer = mvarUnitSize * 100
                            mvarGPM = (varNom / 400) * 1
                        End If
                    End If
                    ' Heating clears KW, so a value parsed from an earlier electric description is
                    ' dropped.
                    mvarKW = 0

                Case TYPE_STEAM
                    If mvarEDB = 0 Then mvarEDB = My.Forms.dlgJob.txtDHeatEDB.Text
                    If mvarPressure = 0 Then mvarPressure = My.Forms.dlgJob.txtDSteamPressure.Text
                Case TYPE_ELECTRIC_PSC, TYPE_ELECTRIC_ECM
                    If mvarEDB = 0 Then mvarEDB = My.Forms.dlgJob.txtDHeatEDB.Text
                    ' Same KW parse as in ParseCoilDescription, but on the stored description,
                    ' which is not upper-cased here. The 'ELEMENTS (' test therefore matches only
                    ' that exact case.
                    If mvarKW = 0 Then
                        Dim varPow As String
                        Dim varStrDescription As String = mvarDescription
                        If KW = 0 And InStr(varStrDescription, "ELEMENTS (") > 3 Then
                            varPow = VB.Mid(varStrDescription, InStr(varStrDescription, "ELEMENTS (") + 10)
                            KW = Val(varPow)
                        Else
                            KW = Val(varStrDescription)
                        End If

                        If KW = 0 Then
                            varPow = VB.Mid(varStrDescription, InStr(varStrDescription, ":") + 1)
                            KW = Val(varPow)
                        End If
                    End If
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Returns inputs and results to their empty markers: 0, or -9999 for EDB and PCT. It restores
    ''' the barometric default, re-reads SCT and SAT from dlgJob and resets all three engines.
    ''' Position, OptionCode, CalcInformation, DatabasePath, the SCFM flag and the altitude fields
    ''' are left as they were.
    ''' </summary>
    Private Sub ResetCoil()
        With Me
            mvarUnitType = ""
            mvarUnitSize = 0
            mvarCoilType = 0
            mvarROWS = 0
            mvarREF = 0
            mvarPressureType = 0
            mvarDescription = ""
            mvarCFM = 0
            mvarSCFM = 0
            mvarBarPressure = 29.921#
            mvarEWT = 0
            mvarEDB = -9999
            mvarEWB = 0
            ' Val turns empty or non-numeric text into 0 instead of throwing, unlike the implicit
            ' conversions in SetDefaults.
            mvarSCT = VB.Val(My.Forms.dlgJob.txtDCoolSCT.Text)
            mvarSAT = VB.Val(My.Forms.dlgJob.txtDCoolSAT.Text)
            mvarPressure = 0
            mvarKW = 0

            mvarGPM = 0
            mvarPCT = -9999
            mvarTubeVelocity = 0
            mvarTubeDiameter = 0
            mvarFPI = 0
            mvarFaceVelocity = 0
            FluidCoil.ResetCoil()
            DXCoil.ResetCoil()
            SteamCoil.ResetCoil()
            ResetCoilResults()
        End With
    End Sub

    ''' <summary>
    ''' Public so a caller can clear outputs between runs and keep the inputs. No engine object is
    ''' touched.
    ''' </summary>
    Public Sub ResetCoilResults()
        With Me
            mvarWPD = 0
            mvarRPD = 0
            mvarAPD = 0
            mvarTLD = 0
            mvarSLD = 0
            mvarLDB = 0
            mvarLWB = 0
            mvarLWT = 0
            mvarLDP = 0

        End With
    End Sub

    ''' <summary>
    ''' Scales actual CFM by GetSCFMFactor for the given altitude and EDB, so a factor of 0.95 turns
    ''' 2000 CFM into 1900. A CFM of 0 gives 0 whatever the factor.
    ''' </summary>
    Private Function CalcSCFM(ByVal theCFM As Double, ByVal theEDB As Double, ByVal theAltitude As Double) As Double
        Dim dblSCFMFactor As Double = GetSCFMFactor(theAltitude, theEDB)
        CalcSCFM = theCFM * dblSCFMFactor
    End Function

    ''' <summary>
    ''' All three engines get the same airflow, EDB (after the getter's fallback) and altitude,
    ''' whatever the CoilType. Reading Me.SCFM in the first block performs any pending recompute and
    ''' clears the flag.
    ''' </summary>
    Private Sub UpdateCoilObjects()
        With FluidCoil
            .CFM = Me.CFM
            .EDB = Me.EDB
            .Altitude = Me.Altitude
            .SCFM = Me.SCFM

        End With
        With DXCoil
            .CFM = Me.CFM
            .EDB = Me.EDB
            .Altitude = Me.Altitude
            .SCFM = Me.SCFM
        End With
        With SteamCoil
            .CFM = Me.CFM
            .EDB = Me.EDB
            .Altitude = Me.Altitude
            .SCFM = Me.SCFM
        End With
    End Sub

    ''' <summary>
    ''' Holds the last string that was built or loaded. The getter rebuilds it before returning.
    ''' </summary>
    Dim mvarParameters As String
    Private Const NOT_SET As Integer = -9999
    ''' <summary>
    ''' Altitude and atmospheric pressure live only in these fields, and Parameters saves
    ''' mvarBarPressure but neither of them.
    ''' </summary>
    Private mdblAltitude As Double
    Private mdblAtmosphericPressure As Double

    Public Property Parameters() As String
        Get
            ' Rebuilt from the current fields on every read.
            ParametersGetFromClass()
            Parameters = mvarParameters
        End Get
        Set(ByVal Value As String)
            ' Loading starts from ResetCoil, so anything missing from the string keeps its reset
            ' value. Fields are then written directly: the description is not reparsed,
            ' SetDefaults does not run and the engines do not receive the loaded CFM or EDB.
            ResetCoil()
            mvarParameters = Value
            ParametersSetForClass()
        End Set
    End Property
    ''' <summary>
    ''' Writes a flat '~'-joined list: the header pair ParamName~ParamValue, then name~value for
    ''' each field and for the DX engine's XP values. Str always uses a period and puts a leading
    ''' space before non-negative numbers, e.g. ' 2', and Val and CLng accept that on reload. Text
    ''' values are written as they are, so a '~' inside them splits into extra items when read back.
    ''' </summary>
    Private Sub ParametersGetFromClass()
        Dim varTemp As String
        Dim varSeparatorSymbol As String

        varSeparatorSymbol = "~"

        Try

            varTemp = "ParamName" & varSeparatorSymbol & "ParamValue"
            varTemp = varTemp & varSeparatorSymbol & "mvarUnitType" & varSeparatorSymbol & mvarUnitType
            varTemp = varTemp & varSeparatorSymbol & "mvarUnitSize" & varSeparatorSymbol & Str(mvarUnitSize)
            varTemp = varTemp & varSeparatorSymbol & "mvarCoilType" & varSeparatorSymbol & Str(mvarCoilType)
            varTemp = varTemp & varSeparatorSymbol & "mvarPosition" & varSeparatorSymbol & Str(mvarPosition)
            varTemp = varTemp & varSeparatorSymbol & "mvarROWS" & varSeparatorSymbol & Str(mvarROWS)
            varTemp = varTemp & varSeparatorSymbol & "mvarREF" & varSeparatorSymbol & Str(mvarREF)
            varTemp = varTemp & varSeparatorSymbol & "mvarPressureType" & varSeparatorSymbol & Str(mvarPressureType)
            varTemp = varTemp & varSeparatorSymbol & "mvarDescription" & varSeparatorSymbol & mvarDescription
            varTemp = varTemp & varSeparatorSymbol & "mvarCFM" & varSeparatorSymbol & Str(mvarCFM)
            varTemp = varTemp & varSeparatorSymbol & "mvarEWT" & varSeparatorSymbol & Str(mvarEWT)
            varTemp = varTemp & varSeparatorSymbol & "mvarGPM" & varSeparatorSymbol & Str(mvarGPM)
            varTemp = varTemp & varSeparatorSymbol & "mvarPCT" & varSeparatorSymbol & Str(mvarPCT)
            varTemp = varTemp & varSeparatorSymbol & "mvarWPD" & varSeparatorSymbol & Str(mvarWPD)
            varTemp = varTemp & varSeparatorSymbol & "mvarEDB" & varSeparatorSymbol & Str(mvarEDB)
            varTemp = varTemp & varSeparatorSymbol & "mvarEWB" & varSeparatorSymbol & Str(mvarEWB)
            varTemp = varTemp & varSeparatorSymbol & "mvarRPD" & varSeparatorSymbol & Str(mvarRPD)
            varTemp = varTemp & varSeparatorSymbol & "mvarAPD" & varSeparatorSymbol & Str(mvarAPD)
            varTemp = varTemp & varSeparatorSymbol & "mvarSCT" & varSeparatorSymbol & Str(mvarSCT)
            varTemp = varTemp & varSeparatorSymbol & "mvarSAT" & varSeparatorSymbol & Str(mvarSAT)
            varTemp = varTemp & varSeparatorSymbol & "mvarPressure" & varSeparatorSymbol & Str(mvarPressure)
            varTemp = varTemp & varSeparatorSymbol & "mvarKW" & varSeparatorSymbol & Str(mvarKW)
            varTemp = varTemp & varSeparatorSymbol & "mvarTLD" & varSeparatorSymbol & Str(mvarTLD)
            varTemp = varTemp & varSeparatorSymbol & "mvarSLD" & varSeparatorSymbol & Str(mvarSLD)
            varTemp = varTemp & varSeparatorSymbol & "mvarLDB" & varSeparatorSymbol & Str(mvarLDB)
            varTemp = varTemp & varSeparatorSymbol & "mvarLWB" & varSeparatorSymbol & Str(mvarLWB)
            varTemp = varTemp & varSeparatorSymbol & "mvarLDP" & varSeparatorSymbol & Str(mvarLDP)
            varTemp = varTemp & varSeparatorSymbol & "mvarLWT" & varSeparatorSymbol & Str(mvarLWT)
            varTemp = varTemp & varSeparatorSymbol & "mvarOptionCode" & varSeparatorSymbol & mvarOptionCode
            varTemp = varTemp & varSeparatorSymbol & "mvarSCFM" & varSeparatorSymbol & Str(mvarSCFM)
            varTemp = varTemp & varSeparatorSymbol & "mvarBarPressure" & varSeparatorSymbol & Str(mvarBarPressure)
            varTemp = varTemp & varSeparatorSymbol & "mvarTubeVelocity" & varSeparatorSymbol & Str(mvarTubeVelocity)
            varTemp = varTemp & varSeparatorSymbol & "mvarTubeDiameter" & varSeparatorSymbol & Str(mvarTubeDiameter)
            varTemp = varTemp & varSeparatorSymbol & "mvarFPI" & varSeparatorSymbol & Str(mvarFPI)
            varTemp = varTemp & varSeparatorSymbol & "mvarFaceVelocity" & varSeparatorSymbol & Str(mvarFaceVelocity)
            varTemp = varTemp & varSeparatorSymbol & "XPEvapT1" & varSeparatorSymbol & Str(DXCoil.XPEvapT1)
            varTemp = varTemp & varSeparatorSymbol & "XPEvapT2" & varSeparatorSymbol & Str(DXCoil.XPEvapT2)
            varTemp = varTemp & varSeparatorSymbol & "XPEvapC1" & varSeparatorSymbol & Str(DXCoil.XPEvapC1)
            varTemp = varTemp & varSeparatorSymbol & "XPEvapC2" & varSeparatorSymbol & Str(DXCoil.XPEvapC2)
            varTemp = varTemp & varSeparatorSymbol & "XPCondT1" & varSeparatorSymbol & Str(DXCoil.XPCondT1)
            varTemp = varTemp & varSeparatorSymbol & "XPCondT2" & varSeparatorSymbol & Str(DXCoil.XPCondT2)
            varTemp = varTemp & varSeparatorSymbol & "XPCondC1" & varSeparatorSymbol & Str(DXCoil.XPCondC1)
            varTemp = varTemp & varSeparatorSymbol & "XPCondC2" & varSeparatorSymbol & Str(DXCoil.XPCondC2)
            varTemp = varTemp & varSeparatorSymbol & "XPCondDesc" & varSeparatorSymbol & DXCoil.XPCondDescription
            varTemp = varTemp & varSeparatorSymbol & "XPBPTemp" & varSeparatorSymbol & Str(DXCoil.XPBPTemp)
            varTemp = varTemp & varSeparatorSymbol & "XPBPCap" & varSeparatorSymbol & Str(DXCoil.XPBPCap)
            varTemp = varTemp & varSeparatorSymbol & "XPBPAdjTemp" & varSeparatorSymbol & Str(DXCoil.XPBPAdjTemp)
            varTemp = varTemp & varSeparatorSymbol & "XPBPAdjCap" & varSeparatorSymbol & Str(DXCoil.XPBPAdjCap)
            varTemp = varTemp & varSeparatorSymbol & "XPLineLoss" & varSeparatorSymbol & Str(DXCoil.XPLineLoss)

            ' The chart text is written last, as XPChartI after its length under XPChart, because
            ' the loader takes everything after 'XPChartI~' as the image. An empty image writes
            ' only the length pair.
            If Not DXCoil.XPChartImage Is Nothing Then
                varTemp = varTemp & varSeparatorSymbol & "XPChart" & varSeparatorSymbol & Str(DXCoil.XPChartImage.Length)
                If DXCoil.XPChartImage.Length > 0 Then
                    Dim bytes As String = DXCoil.XPChartImage
                    varTemp = varTemp & varSeparatorSymbol & "XPChartI" & varSeparatorSymbol & bytes
                End If
            End If
            ' Assigned only after the whole string is built, so an exception leaves the previous
            ' string in place for the getter to return.
            mvarParameters = varTemp
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Walks the string one pair at a time. GetStrPart picks the first and second '~' items, the
    ''' matching field is set, and then both items and their separators are cut off. The header pair
    ''' and any unknown name match no case and are skipped.
    ''' </summary>
    Private Sub ParametersSetForClass()
        Dim varTemp As String
        Dim varSeparatorSymbol As String
        Dim varParameterName As String
        Dim varParameterValue As String

        varSeparatorSymbol = "~"

        ' If CLng or CInt rejects a value, the load stops at that pair. Fields read before
        ' it keep their loaded values, and the rest stay as ResetCoil left them.
        Try

            varTemp = mvarParameters
            Do While Len(varTemp) > 0
                varParameterName = GetStrPart(varTemp, 1, varSeparatorSymbol)
                varParameterValue = GetStrPart(varTemp, 2, varSeparatorSymbol)
                Select Case varParameterName
                    Case "mvarUnitType" : mvarUnitType = varParameterValue
                    ' Fields read with Val never stop the load, because bad text simply becomes 0.
                    Case "mvarUnitSize" : mvarUnitSize = Val(varParameterValue)
                    Case "mvarCoilType" : mvarCoilType = CLng(varParameterValue)
                    Case "mvarPosition" : mvarPosition = CLng(varParameterValue)
                    Case "mvarROWS" : mvarROWS = CLng(varParameterValue)
                    Case "mvarREF" : mvarREF = CLng(varParameterValue)
                    Case "mvarPressureType" : mvarPressureType = CLng(varParameterValue)
                    Case "mvarDescription" : mvarDescription = varParameterValue
                    Case "mvarCFM" : mvarCFM = Val(varParameterValue)
                    Case "mvarEWT" : mvarEWT = Val(varParameterValue)
                    Case "mvarGPM" : mvarGPM = Val(varParameterValue)
                    Case "mvarPCT" : mvarPCT = Val(varParameterValue)
                    Case "mvarWPD" : mvarWPD = Val(varParameterValue)
                    ' A saved EDB of -9999 restores the not-set state, so the EDB getter falls
                    ' back again after reload.
                    Case "mvarEDB" : mvarEDB = Val(varParameterValue)
                    Case "mvarEWB" : mvarEWB = Val(varParameterValue)
                    Case "mvarRPD" : mvarRPD = Val(varParameterValue)
                    Case "mvarAPD" : mvarAPD = Val(varParameterValue)
                    Case "mvarSCT" : mvarSCT = Val(varParameterValue)
                    Case "mvarSAT" : mvarSAT = Val(varParameterValue)
                    Case "mvarPressure" : mvarPressure = Val(varParameterValue)
                    Case "mvarKW" : mvarKW = Val(varParameterValue)
                    Case "mvarTLD" : mvarTLD = Val(varParameterValue)
                    Case "mvarSLD" : mvarSLD = Val(varParameterValue)
                    Case "mvarLDB" : mvarLDB = Val(varParameterValue)
                    Case "mvarLWB" : mvarLWB = Val(varParameterValue)
                    Case "mvarLDP" : mvarLDP = Val(varParameterValue)
                    Case "mvarLWT" : mvarLWT = Val(varParameterValue)
                    Case "mvarOptionCode" : mvarOptionCode = varParameterValue
                    Case "mvarSCFM" : mvarSCFM = Val(varParameterValue)
                    Case "mvarBarPressure" : mvarBarPressure = Val(varParameterValue)
                    Case "mvarTubeVelocity" : mvarTubeVelocity = Val(varParameterValue)
                    Case "mvarTubeDiameter" : mvarTubeDiameter = Val(varParameterValue)
                    Case "mvarFPI" : mvarFPI = CInt(varParameterValue)
                    Case "mvarFaceVelocity" : mvarFaceVelocity = Val(varParameterValue)

                    Case "XPEvapT1"
                        DXCoil.XPEvapT1 = Val(varParameterValue)
                    Case "XPEvapT2"
                        DXCoil.XPEvapT2 = Val(varParameterValue)
                    Case "XPEvapC1"
                        DXCoil.XPEvapC1 = Val(varParameterValue)
                    Case "XPEvapC2"
                        DXCoil.XPEvapC2 = Val(varParameterValue)

                    Case "XPCondT1"
                        DXCoil.XPCondT1 = Val(varParameterValue)
                    Case "XPCondT2"
                        DXCoil.XPCondT2 = Val(varParameterValue)
                    Case "XPCondC1"
                        DXCoil.XPCondC1 = Val(varParameterValue)
                    Case "XPCondC2"
                        DXCoil.XPCondC2 = Val(varParameterValue)

                    Case "XPBPTemp"
                        DXCoil.XPBPTemp = Val(varParameterValue)
                    Case "XPBPCap"
                        DXCoil.XPBPCap = Val(varParameterValue)
                    Case "XPBPAdjTemp"
                        DXCoil.XPBPAdjTemp = Val(varParameterValue)
                    Case "XPBPAdjCap"
                        DXCoil.XPBPAdjCap = Val(varParameterValue)

                    Case "XPLineLoss"
                        DXCoil.XPLineLoss = Val(varParameterValue)
                    Case "XPCondDesc"
                        DXCoil.XPCondDescription = varParameterValue
                    Case "XPChart"
                        Dim varStrLen As Integer
                        varStrLen = CInt(varParameterValue)
                    Case "XPChartI"
                        ' 'XPChartI~' is nine characters long, so Mid from 10 takes the entire
                        ' rest of the string as the image, separators included.
                        Dim Slength As Integer = Mid(varTemp, 10).Length
                        DXCoil.XPChartImage = Mid(varTemp, 10)
                End Select
                ' Skips the name, the value and two separators. For 'mvarREF~ 410~…' that is 7 + 4
                ' + 2 = 13 characters, so Mid starts at 14.
                varTemp = Mid(varTemp, Len(varParameterName) + Len(varParameterValue) + 3)
            Loop


        Catch ex As Exception

        End Try
    End Sub
End Class

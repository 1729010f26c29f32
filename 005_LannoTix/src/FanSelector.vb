' Computes a fan selection for a unit described by a model code. The caller sets ModelCode, then
' any accessories, plus ACFM, Altitude, ESP and LDB, calls Execute, and then reads the speed,
' power, airflow, pressure, sound and message properties. Execute first runs VerifyInputs, which
' resets every output to -999, empties the error and warning lists, turns the model code into a
' long code string with the accessories appended, and picks a drive type from the unit type. That
' drive type sends the work to the belt blower helper for "Belt" or to the duct fan helper for
' "Direct" and "ECM", and the helper's results are copied into this object's properties. The sound
' and octave band readers use the same drive type to ask the same helper, so they return data from
' the most recent Execute.
Option Explicit On

Imports LannoTix.modTools
Imports LannoTix.modGlobals
Imports LannoTix.modCalcs
Imports LannoTix.modCalcsFan
'------------------------------------------------------------------------------

<Microsoft.VisualBasic.ComClass()> _
Public Class FanSelector

#Region " Class Header and Data Storage"

    'Input Variables
    Private mstrModelcode As String
    ''' <summary>
    ''' Setting the model code discards every accessory added so far, so AddAccessory calls must
    ''' come after this property is assigned, not before.
    ''' </summary>
    Property ModelCode As String
        Get
            Return mstrModelcode
        End Get
        Set(value As String)
            'on any set of the modelcode, you must assume that a new calc can be done
            'so set accessories back to  "No Accessories
            mcolAccessories = New Collection
            mstrModelcode = value
        End Set
    End Property

    ''' <summary>
    ''' Altitude is used twice: in the ACFM to SCFM conversion at 70 degrees, and by whichever
    ''' helper does the selection.
    ''' </summary>
    Property Altitude As Double

    ''' <summary>
    ''' Actual airflow; Execute converts it to standard airflow, and ISP_Component_SP divides it by
    ''' each component's face area.
    ''' </summary>
    Property ACFM As Double

    ''' <summary>
    ''' External static pressure is passed unchanged to the helper and is added to ISP to give TSP
    ''' at the end of Execute.
    ''' </summary>
    Property ESP As Double

    ''' <summary>
    ''' Passed to the helper's HighLATWarning; any text that comes back becomes a warning.
    ''' </summary>
    Property LDB As Double

    Private mstrDriveType As String = ""
    ''' <summary>
    ''' Empty until VerifyInputs sets it. The sound, octave band and Execute branches compare it
    ''' against exactly "Belt", "Direct" and "ECM", so any other value makes them return 0 or do
    ''' nothing. Execute can change it to "ECM" when the duct fan helper reports an ECM fan.
    ''' </summary>
    ReadOnly Property DriveType As String
        Get
            DriveType = mstrDriveType
        End Get
    End Property

    'Output Variables
    Property RPM As Double

    Property BHP As Double

    Property Watts As Double

    Property WattsHigh As Double

    Property WattsMed As Double

    Property WattsLow As Double

    Property Watts1 As Double

    Property Watts2 As Double

    Property Watts3 As Double

    Property Watts4 As Double

    Property Watts5 As Double

    Property BHP1 As Double

    Property BHP2 As Double

    Property BHP3 As Double

    Property BHP4 As Double

    Property BHP5 As Double

    Property SCFM As Double

    Property SCFM1 As Double

    Property SCFM2 As Double

    Property SCFM3 As Double

    Property SCFM4 As Double

    Property SCFM5 As Double

    Property ISP As Double

    ''' <summary>Total pressure, the sum of the isp + esp calculated . This is the value of ESP used for 
    ''' input data sheet</summary>
    Property TSP As Double

    ''' <summary>
    ''' TSPMax and MinESP are only filled from the belt blower; after a direct drive run they keep
    ''' the -999 set by ClearOutCollections.
    ''' </summary>
    Property TSPMax As Double

    Property MinESP As Double

    ''' <summary>
    ''' Filled once in the constructor from GetDLLVersion.
    ''' </summary>
    Property DLLVersion As String

    'Errors/Warnings
    Private mcolALLErrors As Collection
    ''' <summary>
    ''' Both message lists are replaced with new empty collections at the start of every validation,
    ''' so they only hold messages from the latest Execute call.
    ''' </summary>
    Private mcolALLWarnings As Collection

    ''' <summary>
    ''' Holds upper-cased accessory names keyed by themselves, so the key lookup in AddAccessory
    ''' rejects a second add of the same name in any letter case.
    ''' </summary>
    Private mcolAccessories As New Collection

    Private mstrDatabasePath As String
    ''' <summary>
    ''' Setting this writes the path to the shared global and pushes it into both helper objects,
    ''' replacing the folder the constructor chose.
    ''' </summary>
    Property DatabasePath As String
        Get
            DatabasePath = mstrDatabasePath
        End Get
        Set(value As String)
            mstrDatabasePath = value
            'set global database path
            gstrDatabasePath = mstrDatabasePath
            'call set in the sub modules
            mobjBlower.DatabasePath = mstrDatabasePath
            mobjDDFan.DatabasePath = mstrDatabasePath
        End Set
    End Property

    ''' <summary>
    ''' Unit type and size are filled as ByRef outputs of LongCodeStringFromModelNumber during
    ''' validation and then forwarded to the helper in Execute.
    ''' </summary>
    Private mstrUnitType As String
    Private mlngUnitSize As Integer

    ''' <summary>
    ''' Empty strings are ignored and names are stored upper case, so adding "hood" and then "HOOD"
    ''' leaves one entry, "HOOD".
    ''' </summary>
    WriteOnly Property AddAccessory As String
        Set(value As String)
            'check if a value is present and if it is already in the collection
            If value.Length > 0 And Not mcolAccessories.Contains(value.ToUpper) Then
                mcolAccessories.Add(value.ToUpper, value.ToUpper)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Long code built from the model code with ":Accessories:NAME" appended per accessory; for
    ''' example, accessories A and B add ":Accessories:A:Accessories:B".
    ''' </summary>
    Dim mstrLongCodeString As String

    ''' <summary>
    ''' Both helpers live as long as this object and are cleared with ClearAll before each use, so
    ''' their sound data reflects the last Execute.
    ''' </summary>
    Private mobjBlower As New clsBlower
    Private mobjDDFan As New DuctFanSelector

#End Region
#Region "Class New/Terminate"

    '------------------------------------------------------------------------------
    Public Sub New()

        'initialize class data where applicable

        Initialize_Class()

    End Sub

    ''' <summary>
    ''' Resets outputs and message lists, then picks the default database folder: the deployment
    ''' data directory when network deployed, otherwise the application's own folder. Only the
    ''' global is set here; the helpers get a path only through the DatabasePath setter.
    ''' </summary>
    Private Sub Initialize_Class()

        DLLVersion = GetDLLVersion()

        ClearOutCollections()

        'INITIALIZE gstrDatabasePath on first Initialize call
        'IF NETWORK DEPLOYMENT - Use current deployment DataDirectory
        If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            gstrDatabasePath = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.DataDirectory
        Else
            'stand alone dll or local networking
            gstrDatabasePath = My.Application.Info.DirectoryPath
        End If

    End Sub
#End Region
#Region "Class Methods"
    'Name:      SoundLw
    '------------------------------------------------------------------------------
    Public ReadOnly Property SoundLw(ByVal index As Integer) As Long
        Get
            'Pass on call to unit type sub class to calculate the item
            Dim lngReturn As Long = 0

            ' Each sound property returns 0 when no valid drive type has been set, for example
            ' before the first Execute.
            If DriveType = "Belt" Then
                lngReturn = mobjBlower.SoundLw(index)
            ElseIf DriveType = "Direct" Or DriveType = "ECM" Then
                lngReturn = mobjDDFan.SoundLw(index)
            End If

            SoundLw = lngReturn

        End Get
    End Property

    'Name:      SoundLwA
    '------------------------------------------------------------------------------
    Public ReadOnly Property SoundLwA(ByVal index As Integer) As Long
        Get
            'Pass on call to unit type sub class to calculate the item
            Dim lngReturn As Long = 0

            If DriveType = "Belt" Then
                lngReturn = mobjBlower.SoundLwA(index)
            ElseIf DriveType = "Direct" Or DriveType = "ECM" Then
                lngReturn = mobjDDFan.SoundLwA(index)
            End If

            SoundLwA = lngReturn

        End Get
    End Property

    ''' <summary>
    ''' Index is 1-based over the global list gAPDOptions; an index outside 1 to the count returns
    ''' an empty string rather than failing.
    ''' </summary>
    Public ReadOnly Property ISP_Component_Name(ByVal index As Integer) As String
        Get
            Dim objAPDOption As APDOptionRecord
            ISP_Component_Name = ""
            If index > 0 And index <= gAPDOptions.Count Then
                objAPDOption = gAPDOptions.Item(index)
                ISP_Component_Name = objAPDOption.Screen
            End If
        End Get
    End Property

    Public ReadOnly Property ISP_Component_SP(ByVal index As Integer) As Double
        Get
            Dim objAPDOption As APDOptionRecord
            ISP_Component_SP = 0
            If index > 0 And index <= gAPDOptions.Count Then
                objAPDOption = gAPDOptions.Item(index)
                ' Face velocity is ACFM divided by the component's face area; for example, 2000
                ' over a face area of 4 gives 500. CalcEquipAPD turns that velocity into a
                ' pressure drop using the three coefficients, and the result is scaled by mult.
                ' This uses ACFM, not SCFM.
                ISP_Component_SP = CalcEquipAPD(ACFM / objAPDOption.FaceArea, _
                                                objAPDOption.Coefficient0, _
                                                objAPDOption.Coefficient1, _
                                                objAPDOption.Coefficient2) * _
                                                objAPDOption.mult
            End If
        End Get
    End Property


    ''' <summary>
    ''' Count comes from the shared global list, not from this object's inputs.
    ''' </summary>
    ReadOnly Property ISP_Component_Count As Long
        Get
            ISP_Component_Count = gAPDOptions.Count
        End Get
    End Property

    'Name:      OctaveBand
    '------------------------------------------------------------------------------
    Public ReadOnly Property OctaveBand(ByVal index As Integer) As Long
        Get
            'Pass on call to unit type sub class to calculate the item
            Dim lngReturn As Long = 0

            If DriveType = "Belt" Then
                lngReturn = mobjBlower.OctaveBand(index)
            ElseIf DriveType = "Direct" Or DriveType = "ECM" Then
                lngReturn = mobjDDFan.OctaveBand(index)
            End If

            OctaveBand = lngReturn

        End Get
    End Property

    ''' <summary>
    ''' The errors collection exists from construction on, because the constructor runs
    ''' ClearOutCollections and every later assignment is a new Collection.
    ''' </summary>
    Public ReadOnly Property OutErrors_Count As Integer
        Get
            OutErrors_Count = mcolALLErrors.Count
        End Get
    End Property

    Public ReadOnly Property OutErrors(ByVal index As Integer) As String
        Get
            ' Collection indexing is 1-based, so valid indexes run from 1 to the count; anything
            ' else gives an empty string.
            If index > 0 And index <= OutErrors_Count Then
                OutErrors = mcolALLErrors.Item(index)
            Else
                OutErrors = ""
            End If
        End Get
    End Property


    Public ReadOnly Property OutWarnings_Count As Integer
        Get
            OutWarnings_Count = mcolALLWarnings.Count
        End Get
    End Property
    ''' <summary>
    ''' Same 1-based, empty-on-out-of-range pattern as OutErrors.
    ''' </summary>
    Public ReadOnly Property OutWarnings(ByVal index As Integer) As String
        Get
            If index > 0 And index <= OutWarnings_Count Then
                OutWarnings = mcolALLWarnings.Item(index)
            Else
                OutWarnings = ""
            End If
        End Get
    End Property

    Public ReadOnly Property Accessories_Count As Integer
        Get
            Accessories_Count = mcolAccessories.Count
        End Get
    End Property
    ''' <summary>
    ''' Accessories come back upper cased, in the order they were first added.
    ''' </summary>
    Public ReadOnly Property Accessories(ByVal index As Integer) As String
        Get
            If index > 0 And index <= Accessories_Count Then
                Accessories = mcolAccessories.Item(index)
            Else
                Accessories = ""
            End If
        End Get
    End Property


    'Name:  ClearOutCollections
    '------------------------------------------------------------------------------
    Private Sub ClearOutCollections()
        'clear out collection size to 0
        mcolALLErrors = New Collection
        mcolALLWarnings = New Collection

        'clear out old values in case of an unsuccessful attempt later
        RPM = -999
        ' -999 marks a value that was not calculated: either the selection failed or the branch
        ' that ran does not supply that value.
        BHP = -999
        Watts = -999
        WattsHigh = -999
        WattsMed = -999
        WattsLow = -999
        SCFM1 = -999
        SCFM2 = -999
        SCFM3 = -999
        SCFM4 = -999
        SCFM5 = -999
        ISP = -999
        TSP = -999
        TSPMax = -999
        MinESP = -999
        SCFM = -999
        Watts1 = -999
        Watts2 = -999
        Watts3 = -999
        Watts4 = -999
        Watts5 = -999
        BHP1 = -999
        BHP2 = -999
        BHP3 = -999
        BHP4 = -999
        BHP5 = -999

    End Sub

    'Name:  VerifyInputs
    '---------------------------------------------------------------------------
    Private Function VerifyInputs() As Boolean

        ' Returns True only when no error was recorded. The parse and the drive type check still
        ' run after an empty model code, so one pass can collect several errors.
        Dim blnOK As Boolean = True
        Dim strAccessory As String

        Try
            ' Clearing here, inside validation, is what makes each Execute start from -999 outputs
            ' and empty lists even when validation then fails.
            ClearOutCollections()

            'get modelcode
            If Me.ModelCode.Length = 0 Then
                AddError(0, " You must supply a valid Modelcode.")
            End If

            'try to parse the modelcode and build a ldb long code string
            mstrLongCodeString = LongCodeStringFromModelNumber(Me.ModelCode, mstrUnitType, mlngUnitSize)

            'add accessories
            For Each strAccessory In mcolAccessories
                ' Accessories are appended after the parse because the parse assigns a fresh
                ' string.
                mstrLongCodeString &= ":Accessories:" & strAccessory
            Next strAccessory

            'set drivetype here using unit type and exception as needed
            mstrDriveType = GetDriveType(mstrUnitType)

            ' Only the three drive types that Execute's branches handle are accepted. Any other
            ' value from GetDriveType is recorded as an error, which stops Execute before either
            ' helper is touched.
            If DriveType <> "Belt" And DriveType <> "Direct" And DriveType <> "ECM" Then
                Dim str As String = String.Format(String.Format(" Cannot process UnitType [{0}] " _
                                                   & "with Drive Type:[{1}].", mstrUnitType, DriveType))
                AddError(0, str)
            End If

        Catch ex As Exception
            ' Any exception from the parse or the drive type lookup, including one from a model
            ' code left as Nothing, becomes one error message instead of escaping to the caller.
            AddError(0, " Cannot process Modelcode: " & ex.Message)
        End Try

        If mcolALLErrors.Count > 0 Then blnOK = False

        Return blnOK

    End Function

    'Name:      Execute
    '------------------------------------------------------------------------------
    Public Function Execute() As Boolean

        'Created for Ducted Unit Interim Template sheets filling in the form data
        Dim strESPWarning As String = ""
        ' Warnings are gathered in locals from whichever helper ran and added to the list only
        ' after the branch; an empty text adds nothing.
        Dim strLDBWarning As String = ""
        Dim strFanPowerWarning As String = ""

        Try

            ' When validation fails, the errors already sit in mcolALLErrors and every output
            ' stays at -999.
            If VerifyInputs() Then

                'convert to SCFM
                SCFM = CalcSCFM(ACFM, 70, Altitude)

                ' SCFM is computed just above, from ACFM at 70 degrees and the given altitude, so
                ' both helpers receive standard airflow.
                If DriveType = "Belt" Then

                    With mobjBlower

                        'clear out values
                        .ClearAll()

                        'assign output properties for CFM and sound data
                        .UnitType = mstrUnitType
                        .UnitSize = mlngUnitSize
                        .CFM = SCFM
                        .Altitude = Altitude

                        'Extract/Assign modifier properties from longcode string
                        .LongCodestring = mstrLongCodeString

                        .Codestring = ModelCode

                        'Here needs be set back to esp from Tsp
                        .ESP = ESP

                        ' A return of 0 from the helper means success. On any other value the
                        ' speed, power and airflow outputs keep -999, but the pressure limits and
                        ' warnings below are still read.
                        If .Execute = 0 Then
                            RPM = .RPM
                            BHP = .BHP
                            Watts = .Watts
                            ' The belt blower gives one operating point, so SCFM1 repeats the
                            ' standard airflow and SCFM2 to SCFM5 are zeroed.
                            SCFM1 = CalcSCFM(ACFM, 70, Altitude)
                            SCFM2 = 0
                            SCFM3 = 0
                            SCFM4 = 0
                            SCFM5 = 0
                            ISP = .InternalSP
                            SCFM = SCFM1
                        End If

                        MinESP = .MinESP
                        TSPMax = .MaxSP
                        strESPWarning = .ESPWarning
                        ' The fan power warning is only read from the belt blower; in the direct
                        ' drive branch it stays empty.
                        strLDBWarning = .HighLATWarning(LDB)
                        strFanPowerWarning = .FanPowerWarning


                    End With


                ElseIf DriveType = "Direct" Or DriveType = "ECM" Then

                    ' The duct fan helper is loaded with the same inputs in the same order as the
                    ' blower. It then reports either five ECM speed settings or three fixed
                    ' speeds.
                    With mobjDDFan

                        'clear out values
                        .ClearAll()

                        'assign output properties for CFM and sound data
                        .UnitType = mstrUnitType
                        .UnitSize = mlngUnitSize
                        .CFM = SCFM
                        .Altitude = Altitude

                        'Extract/Assign modifier properties from longcode string
                        .LongCodestring = mstrLongCodeString

                        .Codestring = ModelCode

                        .ESP = ESP

                        If .Execute = 0 Then

                            ' For an ECM fan, the drive type is overwritten to "ECM" and the five
                            ' settings fill SCFM1-5, Watts1-5 and BHP1-5. High, medium and low
                            ' watts come from settings 5, 3 and 1.
                            If .ECMFanType Then
                                mstrDriveType = "ECM"
                                RPM = .RPM
                                SCFM1 = .ECMCFM(1)
                                SCFM2 = .ECMCFM(2)
                                SCFM3 = .ECMCFM(3)
                                SCFM4 = .ECMCFM(4)
                                SCFM5 = .ECMCFM(5)
                                Watts1 = .ECMWatts(1)
                                Watts2 = .ECMWatts(2)
                                Watts3 = .ECMWatts(3)
                                Watts4 = .ECMWatts(4)
                                Watts5 = .ECMWatts(5)
                                WattsHigh = .ECMWatts(5)
                                WattsMed = .ECMWatts(3)
                                WattsLow = .ECMWatts(1)
                                BHP1 = .ECMBHP(1)
                                BHP2 = .ECMBHP(2)
                                BHP3 = .ECMBHP(3)
                                BHP4 = .ECMBHP(4)
                                BHP5 = .ECMBHP(5)
                                ISP = .InternalSP
                                ' The headline SCFM, Watts, BHP and RPM all describe setting 5, so
                                ' the RPM read from .RPM above is replaced by setting 5's RPM.
                                SCFM = SCFM5
                                Watts = Watts5
                                BHP = BHP5
                                RPM = .ECMRPM(5)
                            Else
                                ' A non-ECM direct drive reports RPM as 0. Its high, medium and
                                ' low airflows fill SCFM1-3, SCFM4 and SCFM5 are 0, and the
                                ' headline SCFM is the high airflow.
                                RPM = 0
                                BHP = .BHP
                                Watts = .Watts
                                SCFM1 = .CFMHigh
                                SCFM2 = .CFMMed
                                SCFM3 = .CFMLow
                                SCFM4 = 0
                                SCFM5 = 0
                                ISP = .InternalSP
                                SCFM = SCFM1
                                WattsHigh = .WATTSHigh
                                WattsMed = .WATTSMed
                                WattsLow = .WATTSLow
                            End If
                        End If

                        ' These warnings are read even when the helper's Execute did not return 0.
                        strESPWarning = .ESPWarning
                        strLDBWarning = .HighLATWarning(LDB)

                    End With

                End If

                'Add new errors to collection
                If strESPWarning.Length > 0 Then mcolALLWarnings.Add(strESPWarning)
                If strLDBWarning.Length > 0 Then mcolALLWarnings.Add(strLDBWarning)
                If strFanPowerWarning.Length > 0 Then mcolALLWarnings.Add(strFanPowerWarning)

                ' True means validation passed, not that the helper succeeded; a helper failure
                ' still reaches this line and leaves -999 outputs.
                Execute = True

            Else
                'show errors - this may be formatted for a user friendly display if desired before returning
                For Each str As String In mcolALLErrors
                Next str
                Execute = False
            End If

        Catch ex As Exception
            'show errors - this may be formatted for a user friendly display if desired before returning
            Dim str As String = String.Format(">>>>>  SYSTEM ERROR <<<<<< clsLannoTix - Execute() " _
                                               & Err.Description & ", " _
                                               & Err.Number & ", " & Err.Source & ", " _
                                               & Err.LastDllError)

            ' The system error text is built from the VB Err object and lands in the same error
            ' list as validation errors.
            AddError(0, str)
            Execute = False

        End Try

        ' Runs on every path, including failure. If ISP is still -999, TSP becomes ESP minus 999;
        ' for example, an ESP of 0.5 gives -998.5.
        TSP = ISP + ESP

    End Function

    'Name:  AddError
    '------------------------------------------------------------------------------
    Private Sub AddError(ByVal errNo As Integer, ByVal errString As String, _
                         Optional ByVal str1 As String = "", Optional ByVal str2 As String = "", _
                         Optional ByVal str3 As String = "", Optional ByVal str4 As String = "", _
                         Optional ByVal str5 As String = "", Optional ByVal str6 As String = "")

        'adds the error to the error array checking to see if it already exists
        'add [" BR "] for carraige returns that will be used to format layout onto web page
        'errString may contain {0},{1},{2},{3},{4},{5}, strX substituted here

        Dim strError As String

        ' Nothing is recorded before the error list has been created.
        If mcolALLErrors IsNot Nothing Then
            strError = "" & errString

            ' Placeholders {0} to {5} are replaced by str1 to str6 in turn, so "Size {0}" with
            ' str1 "12" becomes "Size 12". Omitted arguments default to empty, so leftover
            ' placeholders are simply removed.
            strError = strError.Replace("{0}", str1)
            strError = strError.Replace("{1}", str2)
            strError = strError.Replace("{2}", str3)
            strError = strError.Replace("{3}", str4)
            strError = strError.Replace("{4}", str5)
            strError = strError.Replace("{5}", str6)

            If errNo > 0 Then
                ' A positive number is zero-padded to five digits as a prefix, so 42 gives "00042
                ' - message". Every call in this class passes 0, so no prefix appears here.
                strError = Format(errNo, "00000") & " - " & strError
            End If

            'check to see if error is already there
            For Each msg As String In mcolALLErrors
                ' The comparison ignores leading and trailing spaces, so " Cannot..." and
                ' "Cannot..." count as the same message and only the first is kept.
                If Trim(msg) = Trim(strError) Then Exit Sub
            Next msg

            mcolALLErrors.Add(strError)

        End If

    End Sub

#End Region

End Class

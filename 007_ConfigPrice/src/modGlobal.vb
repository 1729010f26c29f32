''' <summary>
''' Holds program-wide shared state: report and print option flags, the selected job line item, an
''' FTP client with a list of per-file records, and many loose working variables. Named constants
''' pair display strings with numeric codes by position (coil configurations, drive types,
''' quick-ship levels, fluids) and set numeric input ranges. A block of Declare statements exposes
''' functions from the native HDPsyTech.DLL that take air-condition inputs, mostly two plus
''' altitude, and return one Double. Every member is public and module-level, so all callers share
''' one copy and any of them can change it at any time.
''' </summary>
Module modGlobal
    ''' <summary>
    ''' One record per file, pairing a unit type and file name with the remote size and timestamp
    ''' and the local timestamp. Being a Structure, an item read from glstFTPFileMap is a copy, so
    ''' assigning glstFTPFileMap(i).Filename does not compile; read the item, change the copy, then
    ''' assign it back.
    ''' </summary>
    Public Structure FTPFileMapRecord
        Dim UnitType As String
        Dim Filename As String
        Dim FtpFileSize As Double
        Dim FtpFileDate As Date
        ''' <summary>
        ''' Holds Date's default, Date.MinValue, until assigned, so an unset local date compares
        ''' earlier than any real one.
        ''' </summary>
        Dim LocalFileDate As Date
    End Structure

#Region ""

	''' <summary>
	''' Each Declare binds by its Alias to that export name. The DLL is loaded on the first call,
	''' not at startup, so a missing DLL raises DllNotFoundException and a missing export raises
	''' EntryPointNotFoundException at that call. All arguments and results pass by value as Double.
	''' </summary>
	Declare Function HDSpecificHeat Lib "HDPsyTech.DLL" Alias "HDSPECIFICHEAT" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDViscosity Lib "HDPsyTech.DLL" Alias "HDVISCOSITY" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDThermalConductivity Lib "HDPsyTech.DLL" Alias "HDTHERMALCONDUCTIVITY" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDKinematicViscosity Lib "HDPsyTech.DLL" Alias "HDKINEMATICVISCOSITY" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDPrandtlNumber Lib "HDPsyTech.DLL" Alias "HDPRANDTLNUMBER" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	''' <summary>
	''' Unlike most functions here, this one takes only enthalpy and altitude.
	''' </summary>
	Declare Function HDTsat Lib "HDPsyTech.DLL" Alias "HDTSAT" (ByVal Enthalpy As Double, ByVal Altitude As Double) As Double
	''' <summary>
	''' Takes no altitude; it works only from humidity ratio and specific volume, as HDDensity does.
	''' </summary>
	Declare Function HDAbsoluteHumidity Lib "HDPsyTech.DLL" Alias "HDABSOLUTEHUMIDITY" (ByVal HumidityRatio As Double, ByVal SpecificVolume As Double) As Double
	Declare Function HDAltitude_BP Lib "HDPsyTech.DLL" Alias "HDALTITUDE_BP" (ByVal BarometricPressure As Double) As Double
	Declare Function HDAltitude_AP Lib "HDPsyTech.DLL" Alias "HDALTITUDE_AP" (ByVal AtmosphericPressure As Double) As Double
	Declare Function HDAtmosphericPressure Lib "HDPsyTech.DLL" Alias "HDATMOSPHERICPRESSURE" (ByVal Altitude As Double) As Double
	Declare Function HDBarometricPressure Lib "HDPsyTech.DLL" Alias "HDBAROMETRICPRESSURE" (ByVal Altitude As Double) As Double
	''' <summary>
	''' This humidity-ratio variant has no altitude argument, unlike the other _DB_ variants below
	''' it.
	''' </summary>
	Declare Function HDHumidityRatio_DB_E Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DB_E" (ByVal DryBulb As Double, ByVal Enthalpy As Double) As Double
	Declare Function HDHumidityRatio_DB_RH Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DB_RH" (ByVal DryBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDHumidityRatio_DB_SP Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DB_SP" (ByVal DryBulb As Double, ByVal SpecificVolume As Double, ByVal Altitude As Double) As Double
	Declare Function HDHumidityRatio_DB_WB Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DB_WB" (ByVal DryBulb As Double, ByVal WetBulb As Double, ByVal Altitude As Double) As Double
	Declare Function HDHumidityRatio_DP Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DP" (ByVal DewPoint As Double, ByVal Altitude As Double) As Double
	''' <summary>
	''' The suffix names the two inputs: _HR_WB takes humidity ratio and wet bulb, _DP_E takes dew
	''' point and enthalpy. The plain HDDryBulb takes humidity ratio and specific volume.
	''' </summary>
	Declare Function HDDryBulb Lib "HDPsyTech.DLL" Alias "HDDRYBULB" (ByVal HumidityRatio As Double, ByVal SpecificVolume As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_HR_RH Lib "HDPsyTech.DLL" Alias "HDDRYBULB_HR_RH" (ByVal HumidityRatio As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_HR_WB Lib "HDPsyTech.DLL" Alias "HDDRYBULB_HR_WB" (ByVal HumidityRatio As Double, ByVal WetBulb As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_HR_E Lib "HDPsyTech.DLL" Alias "HDDRYBULB_HR_E" (ByVal HumidityRatio As Double, ByVal Enthalpy As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_WB_RH Lib "HDPsyTech.DLL" Alias "HDDRYBULB_WB_RH" (ByVal WetBulb As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_E_RH Lib "HDPsyTech.DLL" Alias "HDDRYBULB_E_RH" (ByVal Enthalpy As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_DP_RH Lib "HDPsyTech.DLL" Alias "HDDRYBULB_DP_RH" (ByVal DewPoint As Double, ByVal RelativeHumidity As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_E_WB Lib "HDPsyTech.DLL" Alias "HDDRYBULB_E_WB" (ByVal Enthalpy As Double, ByVal WetBulb As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_DP_WB Lib "HDPsyTech.DLL" Alias "HDDRYBULB_DP_WB" (ByVal DewPoint As Double, ByVal WetBulb As Double, ByVal Altitude As Double) As Double
	Declare Function HDDryBulb_DP_E Lib "HDPsyTech.DLL" Alias "HDDRYBULB_DP_E" (ByVal DewPoint As Double, ByVal Enthalpy As Double, ByVal Altitude As Double) As Double
	Declare Function HDWetBulb Lib "HDPsyTech.DLL" Alias "HDWETBULB" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDEnthalpy Lib "HDPsyTech.DLL" Alias "HDENTHALPY" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDRelativeHumidity Lib "HDPsyTech.DLL" Alias "HDRELATIVEHUMIDITY" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDDewPoint Lib "HDPsyTech.DLL" Alias "HDDEWPOINT" (ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDDensity Lib "HDPsyTech.DLL" Alias "HDDENSITY" (ByVal SpecificVolume As Double, ByVal HumidityRatio As Double) As Double
	''' <summary>
	''' Differs from HDDensity by its inputs: dry bulb, humidity ratio and altitude instead of
	''' specific volume and humidity ratio.
	''' </summary>
	Declare Function HDDensity2 Lib "HDPsyTech.DLL" Alias "HDDENSITY2" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDSpecificVolume_DB_HR Lib "HDPsyTech.DLL" Alias "HDSPECIFICVOLUME_DB_HR" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	Declare Function HDSpecificVolume_D_HR Lib "HDPsyTech.DLL" Alias "HDSPECIFICVOLUME_D_HR" (ByVal Density As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
	''' <summary>
	''' Takes a dew point alone, with no altitude.
	''' </summary>
	Declare Function HDVaporPressure Lib "HDPsyTech.DLL" Alias "HDVAPORPRESSURE" (ByVal DewPoint As Double) As Double
	Declare Function HDSATHumidityRatio Lib "HDPsyTech.DLL" Alias "HDSATHUMIDITYRATIO" (ByVal DryBulb As Double, ByVal Altitude As Double) As Double
	Declare Function HDppmW Lib "HDPsyTech.DLL" Alias "HDPPMW" (ByVal HumidityRatio As Double) As Double
	Declare Function HDppmV Lib "HDPsyTech.DLL" Alias "HDPPMV" (ByVal ppmW As Double) As Double
#End Region

    ''' <summary>
    ''' Both IDs are 64-bit Long and start at 0 until something assigns them.
    ''' </summary>
    Public gLineItemID As Long
    Public gSortOrderID As Long
    Public gstrCodestring As String
    Public gstrReportName As String
    '---[keep all report options global]---
    Public gbShowPerformance As Boolean
    ''' <summary>
    ''' All of these flags start False. gbAllowPricing and gbShowPricing are separate, so setting
    ''' one leaves the other unchanged.
    ''' </summary>
    Public gbAddByModelCode As Boolean
    Public gbPrintElectric As Boolean
    Public gbPrintSound As Boolean
    Public gbPrintCrossplot As Boolean
    Public gbAllowPricing As Boolean
    Public gbShowPricing As Boolean
    Public gstrPrinterName As String
    ''' <summary>
    ''' Entries follow the same order as the DRIVETYPE_ strings, so gDriveTypes(1) is "Direct" and
    ''' gDriveTypes(5) is "ECM". Index 6 or above, or a negative index, throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public gDriveTypes() As String = {"Unknown", "Direct", "Belt", "CFM Only", "Other", "ECM"}
    Public gbShowQuoteReport As Boolean

    ''' <summary>
    ''' The New initializers here run once, when the module is first touched. Code that replaces
    ''' this reference changes what every reader sees from then on.
    ''' </summary>
    Public oSelectedLineItem As New clsJobLineItem
    Public gFtpClient As New PribeVo.Utilities.FTP.FTPclient
    ''' <summary>
    ''' Starts empty; it holds FTPFileMapRecord values, not references.
    ''' </summary>
    Public glstFTPFileMap As New List(Of FTPFileMapRecord)

    ''' <summary>
    ''' The two sentinels are exact opposites in sign, so testing only the magnitude cannot tell
    ''' them apart.
    ''' </summary>
    Public Const IGNORE_VALUE As Long = -9999
    Public Const CURRENT_VALUE As Long = 9999
	''' <summary>
	''' The S suffix makes &amp;H100S a Short literal, 256, which widens to Long unchanged because
	''' it is positive.
	''' </summary>
	Public Const FEATURE_UNLOCK_DD As Long = &H100S

    ''' <summary>
    ''' The standard sea-level barometric pressure in inches of mercury.
    ''' </summary>
    Public Const BP_SEA_LEVEL As Double = 29.921


    ''' <summary>
    ''' Consecutive codes 0 to 7, with 0 meaning no performance type.
    ''' </summary>
    Public Const PERF_TYPE_NONE As Short = 0
    Public Const PERF_TYPE_COOLING As Short = 1
    Public Const PERF_TYPE_DX As Short = 2
    Public Const PERF_TYPE_HEATING As Short = 3
    Public Const PERF_TYPE_STEAM As Short = 4
    Public Const PERF_TYPE_ELECTRIC_PSC As Short = 5
    Public Const PERF_TYPE_ELECTRIC_ECM As Short = 6
    Public Const PERF_TYPE_VALVE_PACKAGE As Short = 7

    ''' <summary>
    ''' The CONFIGS_ texts are listed in the same order as the CONFIG_ codes below. Each code is
    ''' that text's zero-based position, so CONFIG_4_PIPE_REHEAT = 6 pairs with "4 Pipe Reheat".
    ''' </summary>
    Public Const CONFIGS_2_PIPE As String = "2 Pipe"
    Public Const CONFIGS_4_PIPE As String = "4 Pipe"
    Public Const CONFIGS_COOLING_ONLY As String = "Cooling Only"
    Public Const CONFIGS_HEATING_ONLY As String = "Heating Only"
    Public Const CONFIGS_NO_COIL As String = "No Coil"
    Public Const CONFIGS_4_PIPE_PREHEAT As String = "4 Pipe Preheat"
    Public Const CONFIGS_4_PIPE_REHEAT As String = "4 Pipe Reheat"
    Public Const CONFIGS_VALVE_PACKAGE As String = "Valve Package"
    Public Const CONFIG_2_PIPE As Short = 0
    Public Const CONFIG_4_PIPE As Short = 1
    Public Const CONFIG_COOLING_ONLY As Short = 2
    Public Const CONFIG_HEATING_ONLY As Short = 3
    Public Const CONFIG_NO_COIL As Short = 4
    Public Const CONFIG_4_PIPE_PREHEAT As Short = 5
    Public Const CONFIG_4_PIPE_REHEAT As Short = 6
    Public Const CONFIG_VALVE_PACKAGE As Short = 7

    ''' <summary>
    ''' These texts equal the gDriveTypes entries one for one, so a string compare against either
    ''' gives the same result.
    ''' </summary>
    Public Const DRIVETYPE_UNKNOWN As String = "Unknown"
    Public Const DRIVETYPE_DIRECT As String = "Direct"
    Public Const DRIVETYPE_BELT As String = "Belt"
    Public Const DRIVETYPE_CFM_ONLY As String = "CFM Only"
    Public Const DRIVETYPE_OTHER As String = "Other"
    Public Const DRIVETYPE_ECM As String = "ECM"

    Public Const ABMC_DEFAULT_FV_MULT As Integer = 200
    Public Const ABMC_DEFAULT_GPM_MULT As Integer = 3

    ''' <summary>
    ''' Three shipping codes, 0 to 2.
    ''' </summary>
    Public Const SHIPPING_STANDARD As Short = 0
    Public Const SHIPPING_EXPEDITED As Short = 1
    Public Const SHIPPING_CUSTOM As Short = 2

    ''' <summary>
    ''' QUICKSHIP_STD through QUICKSHIP_15DAY (0 to 4) index gQuickship_Desc. QUICKSHIP_RATES is 5,
    ''' which equals that array's entry count, so it is not a valid index into it.
    ''' </summary>
    Public Const QUICKSHIP_STD As Long = 0
    Public Const QUICKSHIP_2DAY As Long = 1
    Public Const QUICKSHIP_5DAY As Long = 2
    Public Const QUICKSHIP_10DAY As Long = 3
    Public Const QUICKSHIP_15DAY As Long = 4
    Public Const QUICKSHIP_RATES As Long = 5
    ''' <summary>
    ''' Each description ends with a space, so text appended directly after it stays separated.
    ''' </summary>
    Public gQuickship_Desc() As String = {"STD ", "2-day Quickship ", "5-day Quickship ", "10-day Quickship ", "15-day Quickship "}

    ''' <summary>
    ''' REPORT_SALES_ORDER (0) goes with REPORTTYPE_PURCHASE_ORDER, whose text is "Sales Order
    ''' Report".
    ''' </summary>
    Public Const REPORT_SALES_ORDER As Integer = 0
    Public Const REPORT_QUOTE As Integer = 1

    Public Const COOLTYPE_CW As String = "Chilled Water"
    Public Const COOLTYPE_DX As String = "DX"
    ''' <summary>
    ''' COOLTYPE_NONE and HEATTYPE_NONE hold the same text "NONE", so that string alone does not
    ''' tell which side it came from.
    ''' </summary>
    Public Const COOLTYPE_NONE As String = "NONE"
    Public Const HEATTYPE_HW As String = "Hot Water"
    Public Const HEATTYPE_STEAM As String = "Steam"
    Public Const HEATTYPE_ELECTRIC_PSC As String = "Electric (PSC Motor)"
    Public Const HEATTYPE_ELECTRIC_ECM As String = "Electric (ECM Motor)"
    Public Const HEATTYPE_NONE As String = "NONE"

    Public Const ICON_COOLTYPE_CW As String = "CoolOnly.ico"
    Public Const ICON_COOLTYPE_DX As String = "DX.ico"
    Public Const ICON_HEATTYPE_HW As String = "HeatOnly.ico"
    Public Const ICON_HEATTYPE_STEAM As String = "STEAM.ico"
    Public Const ICON_HEATTYPE_ELECTRIC_PSC As String = "ELECTRIC.ico"
    ''' <summary>
    ''' Both electric heat types share one icon file.
    ''' </summary>
    Public Const ICON_HEATTYPE_ELECTRIC_ECM As String = "ELECTRIC.ico"

    ''' <summary>
    ''' ChrW(176) is the degree sign.
    ''' </summary>
    Public Const COOLLABEL_EWT As String = "Entering Water Temp (" & ChrW(176) & "F):"
    Public Const COOLLABEL_SCT As String = "Saturated Cond Temp (" & ChrW(176) & "F):"
    Public Const COOLLABEL_GPM As String = "Flow Rate GPM (gallons/min):"
    Public Const COOLLABEL_SAT As String = "Saturated Evap Temp (" & ChrW(176) & "F):"
    Public Const LABEL_APD As String = "APD (in w.g.):"
    Public Const LABEL_APD_VP As String = "Control Valve Cv:"
    ''' <summary>
    ''' The cooling and heating WPD labels give identical text. The valve-package variants differ:
    ''' the cooling one ends at "WPD:" with no unit, and the heating one adds "(ft w.g.)".
    ''' </summary>
    Public Const COOLLABEL_WPD As String = "WPD" & " (ft w.g.):"
    Public Const COOLLABEL_WPD_VP As String = "Valve Package " & "Only WPD:"
    Public Const COOLLABEL_RPD As String = "Refrig PD (psid):"

    Public Const HEATLABEL_ROWS As String = "Rows:"
    Public Const HEATLABEL_VOLTAGE As String = "Voltage:"
    ''' <summary>
    ''' Same text as COOLLABEL_EWT, and HEATLABEL_GPM matches COOLLABEL_GPM.
    ''' </summary>
    Public Const HEATLABEL_EWT As String = "Entering Water Temp (" & ChrW(176) & "F):"
    Public Const HEATLABEL_KW As String = "KW:"
    Public Const HEATLABEL_GPM As String = "Flow Rate GPM (gallons/min):"
    Public Const HEATLABEL_PRESSURE As String = "Steam Pressure (psig):"
    Public Const HEATLABEL_WPD As String = "WPD" & " (ft w.g.):"
    Public Const HEATLABEL_WPD_VP As String = "Valve Package " & "Only WPD (ft w.g.):"
    Public Const HEATLABEL_COND As String = "Condensate (lbs/hr):"
    ''' <summary>
    ''' These labels follow the order of the fluid codes below: WATER 0, ETHYLENE 1, PROPYLENE 2.
    ''' </summary>
    Public Const FLUID_LABEL_WATER As String = "Water"
    Public Const FLUID_LABEL_ETHYLENE As String = "Ethylene"
    Public Const FLUID_LABEL_PROPYLENE As String = "Propylene"

    Public Const ADD_NEW_COMPANY As String = "No Company"
    Public Const ADD_NEW_SCHEDULE As String = "No Job Name"

    Public Const REPORTTYPE_PURCHASE_ORDER As String = "Sales Order Report"
    Public Const REPORTTYPE_QUOTE As String = "Quote Report"

    ''' <summary>
    ''' Three summary sizes, from 0 (full) to 2 (small).
    ''' </summary>
    Public Const SUMMARY_FULL As Short = 0
    Public Const SUMMARY_MEDIUM As Short = 1
    Public Const SUMMARY_SMALL As Short = 2

    Public Const WATER As Short = 0
    Public Const ETHYLENE As Short = 1
    Public Const PROPYLENE As Short = 2

    ''' <summary>
    ''' Each MIN_/MAX_ pair bounds one input: SCT 85 to 105, SAT 42 to 48, cooling EWB 57 to 77.
    ''' Cooling EDB has only a maximum, 110. The SAT bounds equal the cooling EWT bounds.
    ''' </summary>
    Public Const MIN_SCT As Short = 85
    Public Const MAX_SCT As Short = 105
    Public Const MIN_SAT As Short = 42
    Public Const MAX_SAT As Short = 48
    Public Const MIN_COOL_EWB As Short = 57
    Public Const MAX_COOL_EWB As Short = 77
    Public Const MAX_COOL_EDB As Short = 110
    Public Const MIN_GPM As Short = 2
    Public Const MAX_GPM As Short = 16
    Public Const MIN_COOL_EWT As Short = 42
    Public Const MAX_COOL_EWT As Short = 48
    ''' <summary>
    ''' Heating EWT runs 160 to 180 and heating EDB 40 to 60, both with their minimum below their
    ''' maximum.
    ''' </summary>
    Public Const MIN_HEAT_EWT As Short = 160
    Public Const MAX_HEAT_EWT As Short = 180
    Public Const MIN_HEAT_EDB As Short = 40
    Public Const MAX_HEAT_EDB As Short = 60
    ''' <summary>
    ''' The steam pressure range starts at 0, so a zero reading is inside it.
    ''' </summary>
    Public Const MIN_STEAM_PRESS As Short = 0
    Public Const MAX_STEAM_PRESS As Short = 6

    ''' <summary>
    ''' Loose working variables shared by every caller. A value written by one routine stays until
    ''' another overwrites it, so a reader depends on the writer having run first.
    ''' </summary>
    Public TableName As String
    ''' <summary>
    ''' With no As clause, this is typed Object and can hold any value.
    ''' </summary>
    Public response
    Public SelectionIndex As Short
    Public Screen As String
    Public sqlString As String
    Public UnitType As String
    Public DriveType As String
    ''' <summary>
    ''' Codestring is a separate variable from gstrCodestring; setting one does not change the
    ''' other.
    ''' </summary>
    Public Codestring As String
    Public CurrentGeneration As String
    Public sqlDefinitionsString As String
    Public sqlOptionsString As String
    Public CurrentFilename As String
    Public SelectedText As String
    Public SelectedTextPrice As String

    Public MLP As Single

    ''' <summary>
    ''' Five String/Short pairs that share their numbering (Bit1 with Bit1Comma, and so on).
    ''' </summary>
    Public Bit1 As String
    Public Bit1Comma As Short
    Public Bit2 As String
    Public Bit2Comma As Short
    Public Bit3 As String
    Public Bit3Comma As Short
    Public Bit4 As String
    Public Bit4Comma As Short
    Public Bit5 As String
    Public Bit5Comma As Short
    ''' <summary>
    ''' Seven numbered strings, 0 to 6, separate from sqlString above.
    ''' </summary>
    Public SqlString0 As String
    Public SqlString1 As String
    Public SqlString2 As String
    Public SqlString3 As String
    Public SqlString4 As String
    Public SqlString5 As String
    Public SqlString6 As String
    Public ItemCounter As Short

    Public BHP As Single
    Public FilePath As String

    ''' <summary>
    ''' Starts False until something sets it.
    ''' </summary>
    Public gbSaveData As Boolean

End Module

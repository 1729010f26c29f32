' Holds shared status codes, the path variables used to find data files, and the drive type names.
' The order of gDriveTypes is the numeric FanType code that modCalcs uses as an index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module modGlobals

    Public Const NO_ERROR As Integer = 0
    Public Const NO_DATA_FOUND As Integer = 1
    Public Const NO_DATABASE_FOUND As Integer = 2
    Public Const NOT_SET As Integer = -999

    Public APDEquipOptions As Collection

    Public gstrDatabasePath As String

    Public CurrentProgramPath As String
    Public CurrentDataPath As String

    Public Const DRIVETYPE_UNKNOWN As String = "Unknown"
    Public Const DRIVETYPE_DIRECT As String = "Direct"
    Public Const DRIVETYPE_BELT As String = "Belt"
    Public Const DRIVETYPE_CFM_ONLY As String = "CFM Only"
    Public Const DRIVETYPE_OTHER As String = "Other"
    Public Const DRIVETYPE_ECM As String = "ECM"
    ''' <summary>
    ''' The position in this array is the drive code: 0 is Unknown and 5 is ECM. Changing the order
    ''' changes what every stored code means.
    ''' </summary>
    Public gDriveTypes() As String = {DRIVETYPE_UNKNOWN, DRIVETYPE_DIRECT, DRIVETYPE_BELT, DRIVETYPE_CFM_ONLY, DRIVETYPE_OTHER, DRIVETYPE_ECM}

End Module

Option Explicit On


Module modGlobals
    'This is to hold the database path
    Public gstrDatabasePath As String
    'Current file path variables
    Public CurrentProgramPath As String
    Public CurrentDataPath As String
    'Notify users they have newer versions of ipm-models files available:
    Public Const IPM_FILENAME As String = "IPMModels.dat"
    Public Const DXF_FILENAME As String = "DXFFiles.dat"
    Public strCompressionStatusMessage As String
    'FTP Config Vars
    Public Const DXF_METHOD As Byte = 6
    Public Const DXF_FTP_HOST As String = "ftp://ftp.dxf-downloads.example/"
    Public Const DXF_FTP_USERNAME As String = "YOUR_FTP_USERNAME"
    Public Const DXF_FTP_PASSWORD As String = "YOUR_FTP_PASSWORD"
    Public Const DXF_FTP_BASE_DATE As Date = #1/31/2020#
    Public FTP_BaseDate As Date = #1/31/2020#


    Public APDEquipOptions As Collection

    ''' <summary>
    ''' Status codes returned by clsSteam.Execute. NO_DATABASE_FOUND means LoadDatabase failed;
    ''' other values come from GETSteamPerformance.
    ''' </summary>
    Public Const NO_ERROR As Integer = 0
    Public Const NO_DATA_FOUND As Integer = 1
    Public Const NO_DATABASE_FOUND As Integer = 2

End Module

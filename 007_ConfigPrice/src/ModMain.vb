' Holds the application's shared global state and the startup routine that fills it from per-user
' saved settings. InitializeMain reads each option with GetSetting and falls back to the matching
' gVersion value, so those fields must be set before it runs. It finds the configuration database
' by probing up to three folders and stores the chosen folder back into settings. It then loads
' default multipliers and design conditions, decrypts the saved pricing key and passes it to
' PricingKeyLookup. On first run it drives the options dialog so that it saves its settings.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Data.OleDb
Imports System.Resources
Imports System.Deployment.Application
Imports System

Module ModMain

    Public gbShowExpirationMsg As Boolean = True
    ''' <summary>
    ''' Created when the module is first touched, so every caller shares the same job instance.
    ''' </summary>
    Public gTheJob As New clsJob

    Public gsDefaultDatabaseDir As String
    Public gsDefaultJobFileDir As String
    Public gsCommonAppDataPath As String
    Public gsJobFileDir As String
    Public gsDBDataFileDir As String
    Public gsDataFileDir As String
    Public gsDataFileName As String
    ''' <summary>
    ''' Starts with a backslash so it can be appended directly to a folder path that has no trailing
    ''' separator.
    ''' </summary>
    Public Const CONFIG_DATABASE_NAME As String = "\Unit Configurator.MDB"
    Public Const QUOTE_BANNER_IMAGE_FILE As String = "\MYLOGO.TXT"
    Public gsClientDatabaseName As String
    Public gsFrmMainTitle As String
    Public gsCompanyName As String
    Public gsCompanyEmail As String
    Public gsMailingAddress As String
    Public gsCity As String
    Public gsState As String
    Public gsZipCode As String
    Public gsFAXNumber As String
    Public gbFirstRun As Boolean
    Public gDBDateCode As String
    Public gDBVersion As String
    Public gsImageFileName As String

    ''' <summary>
    ''' The gVersion fields supply the fallback values used by InitializeMain when no user setting
    ''' is stored, so they must be filled before it is called.
    ''' </summary>
    Public gVersionpicBannerC As Image
    Public gVersionpicBannerBW As Image
    Public gVersionpicBannerQuote As Image
    Public gVersionProductName As String
    Public gVersionTitle As String
    Public gVersionAssemblyName As String
    Public gVersionVersion As String
    Public gVersionCopyright As String
    Public gVersionDescription As String
    Public gVersionFrmMainTitle As String
    Public gVersionCompanyName As String
    Public gVersionSubmittalEmail As String
    Public gVersionDivision As String
    Public gVersionWebSite As String
    Public gVersionCoAddress As String
    Public gVersionCoCityState As String
    Public gVersionEmailInstructions As String
    Public gVersionFAXNumber As String
    Public gVersionFooterDisclaimer1 As String
    Public gVersionFooterDisclaimer2 As String
    Public gVersionFooterDisclaimer3 As String
    Public gVersionCompany As String
    Public gVersionJobCarrierCall As String
    Public gVersionJobSpecialInstructions As String
    Public gVersionClientDatabaseName As String
    Public gVersionCompanyEmail As String
    Public gVersionMailingAddress As String
    Public gVersionCity As String
    Public gVersionState As String
    Public gVersionZipCode As String
    Public gVersionSaveFileFolderName As String
    Public gVersionSaveFileExt As String
    Public gVersionDoFileSend As Boolean
    Public gVersionSkipFreightCost As Boolean

    Public gFileDBDateCode As String
    Public gFileDBVersion As String
    Public gFileVersion As String
    Public gDBPriceKey As String
    Public gDBExpireDays As String
    Public gExpireDays As String
    Public gKeyCompanyName As String
    Public gDBHasExpired As String
    Public gDBProductMask As Integer
    Public giProductMask As Integer
    Public gsCodeOutput As String
    Public PContainer As Object
    Public ErrorState As Boolean
    Public PrintState As Boolean

    ' Per ARI demand, the following should, in the presence of First Run, come from the Versionclass.vb file
    Public gDCoolPCT As Double
    Public gDHeatPCT As Double
    Public gDLockFluid As Boolean
    Public gDCoolEWT As Double
    Public gDCoolEDB As Double
    Public gDCoolEWB As Double
    Public gDCoolSCT As Double
    Public gDCoolSAT As Double
    Public gDHeatEWT As Double
    Public gDHeatEDB As Double
    Public gDPressure As Double
    Public gDAltitude As Double

    ' Default Multip[liers
    Public gDefaultMultiSOStd As Double
    Public gDefaultMultiSO2D As Double
    Public gDefaultMultiSO5D As Double
    Public gDefaultMultiSO10D As Double
    Public gDefaultMultiSO15D As Double
    Public gDefaultMultiQRStd As Double
    Public gDefaultMultiQR2D As Double
    Public gDefaultMultiQR5D As Double
    Public gDefaultMultiQR10D As Double
    Public gDefaultMultiQR15D As Double

    ''' <summary>
    ''' After InitializeMain this holds the decrypted key, not the stored settings text.
    ''' </summary>
    Public gsPricingKey As String

    Public JobPrint As Boolean
    Public JobSubmittalAddress As String

    Sub MainStartup()

        ModCommonTasks.DBVersion_Lookup()

    End Sub

    ''' <summary>
    ''' Order matters: folders and company details are resolved before multipliers and defaults, and
    ''' the pricing key is looked up before the first-run dialog can save settings.
    ''' </summary>
    Public sub InitializeMain()

        ' GetSetting returns text, which Option Strict Off converts to Boolean; the default "True"
        ' makes a machine with no stored value count as a first run.
        gbFirstRun = GetSetting(My.Application.Info.Title, "Options", "FirstRun", CStr(True))

        gsDefaultDatabaseDir = Application.LocalUserAppDataPath & "\Databases"

        gsDefaultJobFileDir = Application.UserAppDataPath

        ' This profile-based folder is only the default; a stored JobFileDir setting takes
        ' precedence on the next line.
        gsDefaultJobFileDir = System.Environment.GetEnvironmentVariable("userprofile") & "\My Documents\" & gVersionSaveFileFolderName

        gsJobFileDir = GetSetting(My.Application.Info.Title, "Options", "JobFileDir", gsDefaultJobFileDir)

        ' A ClickOnce-deployed copy keeps its database in the deployment's data folder; otherwise
        ' the per-user local application data folder is used.
        If ApplicationDeployment.IsNetworkDeployed Then 
            gsDBDataFileDir = ApplicationDeployment.CurrentDeployment.DataDirectory
        Else
            gsDBDataFileDir = Application.LocalUserAppDataPath
        End If

        gsDataFileName = gsDBDataFileDir & CONFIG_DATABASE_NAME

        ' Probing order: the base folder, then its databases subfolder, then the databases
        ' subfolder of the application's own folder; the first existing file wins.
        If Not System.IO.File.Exists(gsDataFileName) Then
            gsDBDataFileDir = gsDBDataFileDir & "\databases"
            gsDataFileName = gsDBDataFileDir & CONFIG_DATABASE_NAME
        End If

        If Not System.IO.File.Exists(gsDataFileName) Then
            gsDBDataFileDir = My.Application.Info.DirectoryPath & "\databases"
            gsDataFileName = gsDBDataFileDir & CONFIG_DATABASE_NAME
        End If

        ' If no candidate exists, the name is left pointing into the application folder and no
        ' error is raised here.
        If Not System.IO.File.Exists(gsDataFileName) Then
            gsDataFileName = gsDBDataFileDir & CONFIG_DATABASE_NAME
        End If

        ' The folder actually chosen is saved, so the next start records where the database was
        ' found.
        SaveSetting(My.Application.Info.Title, "Options", "DatabaseDir", gsDBDataFileDir)

        ' The client database is assumed to sit beside the configuration database; its existence
        ' is not checked.
        gsClientDatabaseName = gsDBDataFileDir & "\Client.mdb"

        gsFrmMainTitle = GetSetting(My.Application.Info.Title, "Options", "MainTitle", gVersionFrmMainTitle)
        gsCompanyName = GetSetting(My.Application.Info.Title, "Options", "CompanyName", gVersionCompanyName)
        gsCompanyEmail = GetSetting(My.Application.Info.Title, "Options", "CompanyEmail", gVersionCompanyEmail)
        ' For one specific gVersionCompany value, the stored email is ignored and the built-in
        ' address is always used.
        If gVersionCompany = "JALBERIO" Then
            gsCompanyEmail = gVersionCompanyEmail
        End If

        gsMailingAddress = GetSetting(My.Application.Info.Title, "Options", "MailingAddress", gVersionMailingAddress)
        gsCity = GetSetting(My.Application.Info.Title, "Options", "City", gVersionCity)
        gsState = GetSetting(My.Application.Info.Title, "Options", "State", gVersionState)
        gsZipCode = GetSetting(My.Application.Info.Title, "Options", "ZipCode", gVersionZipCode)
        gsFAXNumber = GetSetting(My.Application.Info.Title, "Options", "FaxNumber", gVersionFAXNumber)
        JobSubmittalAddress = GetSetting(My.Application.Info.Title, "Options", "JobSubmittalAddress", gVersionSubmittalEmail)

        ' Load default multipliers

        LoadMultipliers()

        ' CDbl parses with the current culture, so a stored value that is not a number raises an
        ' InvalidCastException and stops initialization.
        gDCoolPCT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolPCT", "0"))
        gDHeatPCT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "HeatPCT", "0"))

        gDCoolEWT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolEWT", "45"))
        gDCoolEDB = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolEDB", "80"))
        gDCoolEWB = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolEWB", "67"))
        gDCoolSCT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolSCT", "95"))
        gDCoolSAT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "CoolSAT", "45"))

        gDHeatEWT = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "HeatEWT", "170"))
        gDHeatEDB = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "HeatEDB", "55"))

        gDPressure = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "Pressure", "5"))
        gDAltitude = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "Altitude", "0"))
        ' The fluid lock defaults to on when nothing is stored.
        gDLockFluid = CBool(GetSetting(My.Application.Info.Title, "Defaults", "LockFluid", "True"))

        ' Default GUID
        Dim sDefaultGUID As String = "d70da78e-15ee-4257-82f8-ce6973199d0b"
        ' The stored value is a prefix as long as sDefaultGUID (36 characters) followed by the
        ' encrypted key; Mid from position 37 keeps only the encrypted part. For example, a
        ' 50-character setting yields its last 14 characters. A missing or shorter setting yields
        ' an empty string.
        gsPricingKey = GetSetting(My.Application.Info.Title, "Defaults", "GUID", "")
        Dim sEncryptedKey As String = Mid(gsPricingKey, sDefaultGUID.Length + 1)
        gsPricingKey = decrypt(sEncryptedKey)

        ' The lookup receives the decrypted key; an empty stored setting reaches it as the result
        ' of decrypting an empty string.
        Call ModCommonTasks.PricingKeyLookup(gsPricingKey)

        ' Showing and then hiding forces the default dialog instance to be created and loaded
        ' without leaving it on screen. FirstRun is cleared only when DoSaveSettings returns True,
        ' so an unsuccessful save repeats the first-run path on the next start.
        If gbFirstRun = True Then
            dlgOptions.Show()
            dlgOptions.Hide()
            If dlgOptions.DoSaveSettings() Then SaveSetting(My.Application.Info.Title, "Options", "FirstRun", CStr(False))
        End If

        ' Starts the session with no job file name.
        CurrentFilename = ""

    End Sub

    ''' <summary>
    ''' Any multiplier key that is missing reads as 0.0. A stored value that is not a number makes
    ''' CDbl throw, as with the other defaults.
    ''' </summary>
    Public Sub LoadMultipliers()

        ' We've got to have a default multiplier record and we need to populate it
        gDefaultMultiSOStd = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierSOStd", "0.0"))
        gDefaultMultiSO2D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierSO2D", "0.0"))
        gDefaultMultiSO5D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierSO5D", "0.0"))
        gDefaultMultiSO10D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierSO10D", "0.0"))
        gDefaultMultiSO15D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierSO15D", "0.0"))

        ' The QR set mirrors the SO set key for key, differing only in the prefix.
        gDefaultMultiQRStd = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierQRStd", "0.0"))
        gDefaultMultiQR2D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierQR2D", "0.0"))
        gDefaultMultiQR5D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierQR5D", "0.0"))
        gDefaultMultiQR10D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierQR10D", "0.0"))
        gDefaultMultiQR15D = CDbl(GetSetting(My.Application.Info.Title, "Defaults", "MultiplierQR15D", "0.0"))

    End Sub
End Module

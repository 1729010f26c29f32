' Shared helpers for a unit configurator and pricing application. They load the database version
' and pricing key into global state, check software expiry, run queries over two shared OLE DB
' connections, read fields from readers and rows, price the job's line-item grid, parse and format
' strings, save line-item performance data, handle ClickOnce updates and map drawing files on an
' FTP server. DBVersion_Lookup fills the gDB* globals and calls SetVersionGlobals.
' PricingKeyLookup then narrows the product mask and expiry from those values and calls
' CheckExpirationDate, and FTPInitialization filters unit types with the same masks. Messages go
' through MyMsgBox, which stays silent while gbAddByModelCode is set.
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports System.Drawing.Printing
Imports System.IO
Imports System.Deployment.Application
Imports System.Text
Imports LannoTix
Imports PribeVo
Imports PribeVo.Utilities.FTP


Module ModCommonTasks
    ''' <summary>
    ''' Shared connections to the configurator and calc-data databases. The Connect/Disconnect
    ''' routines and the two RunQuery functions open and close them, so anything that opens one
    ''' first keeps it open across several queries.
    ''' </summary>
    Public WithEvents ConnectionConfigurator As New OleDb.OleDbConnection
    Public WithEvents ConnectionCalcData As New OleDb.OleDbConnection

    ''' <summary>
    ''' Module-level text buffers. The line-item calculations store the grid's list-price and
    ''' multiplier cell text in msListPrice and msMultiplier before converting them.
    ''' </summary>
    Private msQuantity As String
    Private msNetPrice As String
    Private msCommissionDollar As String
    Private msCommissionPercent As String
    Private msListPrice As String
    Private msMultiplier As String


    ''' <summary>
    ''' Sentinel meaning that no value was supplied. GetSCFMFactor uses it as its default altitude
    ''' and skips the correction for it. GetGlycolPercent maps it to the first combo entry.
    ''' GetFluidTypeStr returns an empty string for it because it lies below -100.
    ''' </summary>
    Private Const NOT_SET = -9999

#Region "State Table Support"
    ''' <summary>
    ''' Clears the combo first, so repeated calls do not duplicate entries. It then adds 51
    ''' two-letter codes, which include DC and VI alongside the states.
    ''' </summary>
    Public Sub LoadStateAbr(ComboBox As UltraComboEditor)
        With ComboBox
            .Items.Clear()
            .Items.Add("AL")
            .Items.Add("AK")
            .Items.Add("AZ")
            .Items.Add("AR")
            .Items.Add("CA")
            .Items.Add("CO")
            .Items.Add("CT")
            .Items.Add("DE")
            .Items.Add("DC")
            .Items.Add("FL")
            .Items.Add("GA")
            .Items.Add("HI")
            .Items.Add("ID")
            .Items.Add("IL")
            .Items.Add("IN")
            .Items.Add("IA")
            .Items.Add("KS")
            .Items.Add("KY")
            .Items.Add("LA")
            .Items.Add("ME")
            .Items.Add("MD")
            .Items.Add("MA")
            .Items.Add("MI")
            .Items.Add("MN")
            .Items.Add("MS")
            .Items.Add("MO")
            .Items.Add("MT")
            .Items.Add("NE")
            .Items.Add("NV")
            .Items.Add("NH")
            .Items.Add("NJ")
            .Items.Add("NM")
            .Items.Add("NY")
            .Items.Add("NC")
            .Items.Add("ND")
            .Items.Add("OH")
            .Items.Add("OK")
            .Items.Add("OR")
            .Items.Add("PA")
            .Items.Add("RI")
            .Items.Add("SC")
            .Items.Add("SD")
            .Items.Add("TN")
            .Items.Add("TX")
            .Items.Add("UT")
            .Items.Add("VT")
            .Items.Add("VI")
            .Items.Add("VA")
            .Items.Add("WA")
            .Items.Add("WV")
            .Items.Add("WI")
            .Items.Add("WY")
        End With
    End Sub
#End Region

#Region "String Manipulations"

    ''' <summary>
    ''' Asc reads only the first character, so the result depends on that character alone: "A1" is
    ''' True and "1A" is False. An empty string makes Asc raise an error.
    ''' </summary>
    Public Function IsAlpha(ByRef theValue As String) As Boolean
        Dim bResult As Boolean

        ' The ranges 65-90 and 97-122 are ASCII upper-case and lower-case letters. Accented
        ' letters and other characters fall outside them.
        bResult = ((Asc(theValue) >= 65 And Asc(theValue) <= 90) Or (Asc(theValue) >= 97 And Asc(theValue) <= 122))

        Return bResult
    End Function

    Public Function IsAlphaNumeric(ByRef theValue As String) As Boolean
        Dim bResult As Boolean

        ' Mixes a first-character test with a whole-string test. "A1" passes through IsAlpha and
        ' "42" passes through IsNumeric, but "1A" passes neither.
        bResult = (IsAlpha(theValue) Or IsNumeric(theValue))

        Return bResult
    End Function

#End Region

#Region "Setup/Initialization routines"

    ''' <summary>
    ''' Reads the DBValidate row for the configured DBVersion into the gDB* globals and copies the
    ''' date code and version into the gFile* globals. Errors jump to L0, which shows a message and
    ''' calls Terminate_DBVersion.
    ''' </summary>
    Public Sub DBVersion_Lookup()

        On Error GoTo L0

        Dim theKey = My.Settings.DBVersion
        Dim sqlString As String = "SELECT * FROM [DBValidate] WHERE [DBVersion] = ?;"

        Using connection As New OleDbConnection(My.Settings.Unit_ConfiguratorConnectionString)
            Dim command As New OleDbCommand(sqlString, connection)
            command.Parameters.AddWithValue("DBVersion", theKey)


            connection.Open()

            Dim reader As OleDbDataReader = command.ExecuteReader
            ' With several matching rows, the last row read supplies the values. With no match,
            ' the globals keep whatever they held before.
            While reader.Read
                gDBDateCode = CType(reader("DateCode").ToString, String)
                gDBVersion = CType(reader("VersionCode").ToString, String)
                gDBPriceKey = CType(reader("PriceKey").ToString, String)
                ' Val turns a null or non-numeric ExpireDays into 0, which CheckExpirationDate
                ' treats as "never expires".
                gDBExpireDays = CType(Val(reader("ExpireDays")), String)
                gDBProductMask = Val(reader("ProductCategory").ToString)
                gExpireDays = gDBExpireDays
            End While
            reader.Close()

            connection.Close()
        End Using

        gFileDBDateCode = gDBDateCode
        gFileDBVersion = gDBVersion

        ' A product category of 0 means no restriction. It becomes &HFF, all eight low bits set,
        ' so every category bit tested later by the And masks in PricingKeyLookup and
        ' FTPInitialization passes.
        If gDBProductMask = 0 Then gDBProductMask = &HFF

        ' SetVersionGlobals runs only once. A non-empty gVersionProductName shows that it has
        ' already filled the branding globals.
        If gVersionProductName <> "" Then Exit Sub
        SetVersionGlobals()
        Exit Sub
L0:
        MyMsgBox("DBVersion_Lookup() Error: " & CType(Err.Number, String) & " - " & Err.Description, , "DBVersion_Lookup()")
        Call Terminate_DBVersion()
    End Sub
    ''' <summary>
    ''' Fills the gVersion* globals. It reads product, title and version text from the assembly
    ''' info, then picks one of three branding sets from My.Settings.DBVersion. Finally it sets the
    ''' common data path and the quote banner image. Any error shows a message and calls
    ''' Terminate_DBVersion.
    ''' </summary>
    Public Sub SetVersionGlobals()
        Try


            gVersionProductName = My.Application.Info.ProductName
            gVersionTitle = My.Application.Info.Title
            gVersionAssemblyName = My.Application.Info.AssemblyName
            gVersionVersion = String.Format("Version {0}.{1:00}.{2}.{3}", _
                                            My.Application.Info.Version.Major, My.Application.Info.Version.Minor, _
                                            My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
            gVersionCopyright = My.Application.Info.Copyright
            gVersionCompanyName = My.Application.Info.CompanyName
            gVersionDescription = My.Application.Info.Description
            ' Only the three exact setting values are handled. Any other value leaves every
            ' branding global except the quote banner untouched, and the banner is then copied
            ' from gVersionpicBannerBW as it stood.
            If My.Settings.DBVersion = "CURRENT" Then
                gVersionpicBannerC = My.Resources.MALogo
                gVersionpicBannerBW = My.Resources.MALogo
                gVersionCompany = "Northwind Climate"
                gVersionDivision = "Division of Example Holdings, L.P."
                gVersionWebSite = "www.northwindclimate.example"
                gVersionCoAddress = "100 Example St."
                gVersionCoCityState = "Springfield, TX 75001"
                gVersionSubmittalEmail = "orders@northwindclimate.example"
                gVersionEmailInstructions = "Email orders to orders@northwindclimate.example"
                gVersionFAXNumber = "555.010.0100"
                gVersionFooterDisclaimer1 = "Standard Northwind Climate design and construction unless noted otherwise.  Must include copy of this quote with order."
                gVersionFooterDisclaimer2 = "Prices Subject to change without notice 30 days after date on this quote."
                gVersionFooterDisclaimer3 = "Reference Northwind Climate Terms and Conditions."
                gVersionJobCarrierCall = "Shipped Via:"
                gVersionJobSpecialInstructions = ""
                gVersionCompanyEmail = "support@northwindclimate.example"
                gVersionMailingAddress = "100 Example St."
                gVersionCity = "Springfield"
                gVersionState = "TX"
                gVersionZipCode = "75001"
                gVersionSaveFileFolderName = "Northwind Climate Job Files"
                gVersionSaveFileExt = ".mtj"
                gVersionDoFileSend = False
                gVersionSkipFreightCost = False
                gVersionFrmMainTitle = gVersionTitle & " by " & gVersionCompanyName
            ElseIf My.Settings.DBVersion = "JALBERIO" Then
                gVersionpicBannerC = My.Resources.CRESTLogoC
                gVersionpicBannerBW = My.Resources.CRESTLogo
                gVersionCompanyName = ""
                gVersionCompany = "JALBERIO"
                gVersionDivision = "Example Holdings LP"
                gVersionWebSite = ""
                gVersionCoAddress = ""
                gVersionCoCityState = ""
                gVersionSubmittalEmail = ""
                gVersionEmailInstructions = ""
                gVersionFAXNumber = ""
                gVersionCompanyEmail = ""
                gVersionMailingAddress = ""
                gVersionCity = ""
                gVersionState = ""
                gVersionZipCode = ""
                gVersionFooterDisclaimer1 = "Standard product design and construction unless noted otherwise.  Must include copy of this quote with order."
                gVersionFooterDisclaimer2 = "Prices Subject to change without notice 30 days after date on this quote."
                gVersionFooterDisclaimer3 = "Reference Example Holdings LP Terms and Conditions."
                gVersionJobCarrierCall = "Carrier Call:"
                gVersionJobSpecialInstructions = "Special Instructions"
                gVersionSaveFileFolderName = "CREST Job Files"
                gVersionSaveFileExt = ".juv"
                gVersionDoFileSend = False
                gVersionSkipFreightCost = True
                gVersionFrmMainTitle = gVersionTitle

            ElseIf My.Settings.DBVersion = "JALBERIO DISABLED" Then
                gVersionCompany = "JALBERIO"
                gVersionDivision = "Fabrikam, Inc. "
                gVersionWebSite = "www.fabrikam.example"
                gVersionCoAddress = "200 Sample Avenue"
                gVersionCoCityState = "Riverton, WI  " & Chr(160) & "53001"
                gVersionSubmittalEmail = "orders@northwindclimate.example"
                gVersionEmailInstructions = "Email orders to orders@northwindclimate.example"
                gVersionFAXNumber = " "     'return fax number to blank
                gVersionCompanyEmail = "orders@northwindclimate.example"
                gVersionMailingAddress = "200 Sample Avenue"
                gVersionCity = "Riverton"
                gVersionState = "WI"
                gVersionZipCode = "53001"
                gVersionFooterDisclaimer1 = "Standard Fabrikam design " & _
                                            "and construction unless noted otherwise.  " & _
                                            "Must include copy of this quote with order."
                gVersionFooterDisclaimer2 = "Prices Subject to change without notice " & _
                                            "30 days after date on this quote."
                gVersionFooterDisclaimer3 = "Reference Fabrikam Terms and Conditions."
                gVersionJobCarrierCall = "Carrier Call:"
                gVersionJobSpecialInstructions = "Special Instructions"
                gVersionSaveFileFolderName = "Fabrikam Job Files"
                gVersionSaveFileExt = ".juv"
                gVersionDoFileSend = False
                gVersionSkipFreightCost = True
            End If
            ' The quote banner defaults to the black-and-white banner. It is replaced below only
            ' if the logo file exists and decodes.
            gVersionpicBannerQuote = gVersionpicBannerBW
            gsCommonAppDataPath = Application.CommonAppDataPath
            gsDataFileDir = gsCommonAppDataPath
            gsImageFileName = gsDataFileDir & "\MYLOGO.TXT"
            Try
                ' MYLOGO.TXT in the common application data folder is read as raw image bytes. A
                ' file that is missing or cannot be decoded leaves the default banner, because the
                ' inner Catch swallows the error.
                If Dir(gsImageFileName) <> "" Then
                    Dim stream = New MemoryStream(My.Computer.FileSystem.ReadAllBytes(gsImageFileName))
                    gVersionpicBannerQuote = New Bitmap(stream)
                End If
            Catch ex2 As Exception
            End Try
        Catch ex As Exception
            MsgBox("SetVersionGlobals() Error: " & CType(Err.Number, String) & " - " & Err.Description, , "SetVersionGlobals()")
            Call Terminate_DBVersion()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the trimmed key matches a PricingValidate row and the software has
    ''' not expired. It first resets gExpireDays and giProductMask to the DBValidate values. It
    ''' always stores the key, company name and pricing flag in globals, so an unknown key leaves
    ''' "General User" with pricing off.
    ''' </summary>
    Public Function PricingKeyLookup(ByVal thePricingKey As String) As Boolean

        Dim DBExpireDays As Long
        Dim KeyCompanyName As String = "General User"
        Dim KeyAllowPricing As Boolean = False
        Dim sqlString As String = "SELECT * FROM [PricingValidate] WHERE [PriceKey] = ?;"

        Try
            PricingKeyLookup = False    'Start with no price key found
            gExpireDays = gDBExpireDays
            giProductMask = gDBProductMask  ' Initial value 

            Using connection As New OleDbConnection(My.Settings.Unit_ConfiguratorConnectionString)
                Dim command As New OleDbCommand(sqlString, connection)
                ' The key is trimmed for the query but stored in gsPricingKey exactly as passed
                ' in.
                command.Parameters.AddWithValue("PriceKey", Trim(thePricingKey))
                connection.Open()
                Dim reader As OleDbDataReader = command.ExecuteReader

                If reader.HasRows Then

                    While reader.Read()
                        PricingKeyLookup = True
                        DBExpireDays = reader("ExpireDays")
                        KeyAllowPricing = reader("AllowPricing")
                        KeyCompanyName = reader("CompanyName")

                        ' A null category is stored as 0 so that the step after the loop falls
                        ' back to the database mask. With several rows, the last row's values win.
                        If Convert.IsDBNull(reader("ProductCategory")) Then
                            giProductMask = 0
                        Else
                            giProductMask = Convert.ToInt32(reader("ProductCategory"))
                        End If

                    End While
                    ' The key can only narrow the database mask. For example, a key category of
                    ' &H0F with a database mask of &H05 gives &H05, and a key category of 0 gives
                    ' the database mask unchanged.
                    If giProductMask = 0 Then
                        giProductMask = gDBProductMask
                    Else
                        giProductMask = giProductMask And gDBProductMask
                    End If
                    ' A key ExpireDays of 0 keeps the DBValidate value. A non-zero value replaces
                    ' it before the expiry check below.
                    If DBExpireDays <> 0 Then _
                            gExpireDays = CType(DBExpireDays, String)
                End If
                reader.Close()
                connection.Close()
            End Using
            gsPricingKey = thePricingKey
            gKeyCompanyName = KeyCompanyName
            gbAllowPricing = KeyAllowPricing
            ' The expiry check uses the gExpireDays just chosen, so a key can lengthen or shorten
            ' the period counted from gDBDateCode.
            Call CheckExpirationDate()
            If gDBHasExpired Then PricingKeyLookup = False

        Catch ex As Exception

        End Try

    End Function

    'Subroutine determines if a field name exists in a recordset
    Public Function FieldExists(rsRawData As ADODB.Recordset, Key As String) As Boolean
        ' Compares each field name to Key with a case-sensitive exact match. Any error, including
        ' a Nothing recordset, yields False.
        Dim ADOfld As ADODB.Field
        Try

            FieldExists = False
            For Each ADOfld In rsRawData.Fields
                If ADOfld.Name = Key Then
                    FieldExists = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            FieldExists = False
        End Try

    End Function

#End Region

#Region "Database Query Services"


    ''' <summary>
    ''' Finds the column by case-insensitive name. It returns "" when the column is missing, the
    ''' value is DBNull, or the read or conversion fails.
    ''' </summary>
    Public Function GetDBFieldStr(ByRef reader As OleDbDataReader, strFieldName As String) As String
        Dim myFieldStr As String

        Try

            myFieldStr = ""
            For i As Int64 = 0 To reader.FieldCount - 1
                If reader.GetName(i).ToUpper = strFieldName.ToUpper Then
                    If Not System.DBNull.Value.Equals(reader(reader.GetName(i))) Then
                        myFieldStr = CType(reader(reader.GetName(i)), String)
                    Else
                        myFieldStr = ""
                    End If
                    Exit For
                End If
            Next
            GetDBFieldStr = CType(myFieldStr, String)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Same lookup as the string version. A missing column, DBNull or a value that cannot convert
    ''' to Double gives 0, so a real 0 cannot be told apart from absent data.
    ''' </summary>
    Public Function GetDBFieldDbl(ByRef reader As OleDbDataReader, strFieldName As String) As Double
        Dim myFieldDbl As Double

        Try

            myFieldDbl = 0
            For i As Int64 = 0 To reader.FieldCount - 1
                If reader.GetName(i).ToUpper = strFieldName.ToUpper Then
                    Try

                        If Not System.DBNull.Value.Equals(reader(reader.GetName(i))) Then
                            myFieldDbl = CType(reader(reader.GetName(i)), Double)
                        Else
                            myFieldDbl = 0
                        End If
                    Catch ex As Exception
                        myFieldDbl = 0
                    End Try

                    Exit For
                End If
            Next
            GetDBFieldDbl = CType(myFieldDbl, Double)
        Catch ex As Exception
            GetDBFieldDbl = 0
        End Try
    End Function
    ''' <summary>
    ''' DataRow variant of the reader lookup. It matches the column name case-insensitively and
    ''' gives "" for a missing column, DBNull or any error.
    ''' </summary>
    Public Function GetDBFieldStr(ByRef readerRow As DataRow, strFieldName As String) As String
        Dim myFieldStr As String

        Try

            myFieldStr = ""
            For Each column As DataColumn In readerRow.Table.Columns
                If column.ColumnName.ToUpper = strFieldName.ToUpper Then
                    If Not System.DBNull.Value.Equals(readerRow(column.ColumnName)) Then
                        myFieldStr = CType(readerRow(column.ColumnName), String)
                    Else
                        myFieldStr = ""
                    End If
                    Exit For
                End If
            Next
            GetDBFieldStr = CType(myFieldStr, String)
        Catch ex As Exception
            GetDBFieldStr = ""
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the drive-type label for a unit type and passes its PerfTracking value back through
    ''' PerfDate. The result stays "Unknown" when the unit type is not found or FanType falls
    ''' outside 0-5. Errors are swallowed, leaving the values set so far.
    ''' </summary>
    Public Function GetDriveTypePerfTrack(ByVal sUnitType As String, _
                                          Optional ByRef PerfDate As String = "") As String

        GetDriveTypePerfTrack = "Unknown"
        PerfDate = ""
        Try

            ' Quotes in the unit type are doubled so the value stays a single SQL string literal.
            Dim myDataSet As DataSet = ConfiguratorRunQuery("SELECT * FROM [UnitTypes] WHERE [UnitTypes].[UnitType] = '" & Replace(sUnitType, "'", "''") & "'")
            If myDataSet.Tables.Count > 0 Then
                If myDataSet.Tables(0).Rows.Count > 0 Then
                    Dim fanType As Long = myDataSet.Tables(0).Rows(0).Item("FanType")
                    ' Only FanType values 0 through 5 are used as indexes into gDriveTypes.
                    If fanType >= 0 And fanType <= 5 Then
                        GetDriveTypePerfTrack = gDriveTypes(fanType)
                    End If
                    PerfDate = myDataSet.Tables(0).Rows(0).Item("PerfTracking")
                End If
            End If
            Exit Function
        Catch ex As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Looks up standard and expedited freight zones and surcharges by postal-code prefix through
    ''' the ByRef arguments. All four outputs start at 0 and stay 0 when no zone matches, when the
    ''' prefix is rejected, or when a query fails.
    ''' </summary>
    Public Sub LookupFreightZone(ByVal sZipCode As String, ByRef stdZone As Integer, ByRef stdFreightAdd As Double, ByRef expZone As Integer, ByRef expFreightAdd As Double)
        Dim sZipKey As String
        Dim dbData As DataSet
        Dim sZipKeyFirst As String

        Try
            stdZone = 0
            stdFreightAdd = 0
            expZone = 0
            expFreightAdd = 0

            If sZipCode.Length > 0 Then
                ' The key starts as the first two characters. "75001" gives "75", but "00501" uses
                ' three characters, "005", because "00" alone is too broad. A code starting with a
                ' letter, such as "K1A", is cut down to "K".
                sZipKey = Left(sZipCode.ToUpper, 2)

                If sZipKey = "00" Then sZipKey = Left(sZipCode.ToUpper, 3)
                sZipKeyFirst = Left(sZipKey, 1)
                If IsAlpha(sZipKeyFirst) Then
                    sZipKey = Left(sZipKey, 1)
                End If


                ' A numeric prefix of two or more characters or a single letter is searched. Mixed
                ' keys such as "1A" are not.
                If (IsNumeric(sZipKey) And sZipKey.Length > 1) Or (IsAlpha(sZipKey) And sZipKey.Length = 1) Then
                    ' ZipCodePrefixes holds a comma-led list, so the pattern '%,75%' matches any
                    ' entry that begins with the key after a comma.
                    dbData = ConfiguratorRunQuery("SELECT * FROM [FreightZones] WHERE " & _
                                                        "(([FreightZones].ZipCodePrefixes) like '%," & _
                                                        Replace(sZipKey, "'", "''") & "%') ORDER BY [FreightZones].[Zone]")

                    ' More than two matches means the two-character prefix is ambiguous. The
                    ' search is repeated with the first three characters of the code, such as
                    ' "750".
                    If dbData.Tables(0).Rows.Count > 2 Then
                        sZipKey = Left(sZipCode, 3)
                        dbData = ConfiguratorRunQuery("SELECT * FROM [FreightZones] WHERE " & _
                                                           "(([FreightZones].ZipCodePrefixes) like '%," & _
                                                           Replace(sZipKey, "'", "''") & "%') ORDER BY [FreightZones].[Zone]")
                        If dbData.Tables(0).Rows.Count < 2 Then
                            sZipKey = Left(sZipCode, 3)
                            dbData = ConfiguratorRunQuery("SELECT * FROM [FreightZones] WHERE " & _
                                                               "(([FreightZones].ZipCodePrefixes) like '%," & _
                                                               Replace(sZipKey, "'", "''") & "%') ORDER BY [FreightZones].[Zone]")
                        End If


                    End If
                    ' Each row's Option picks which pair it fills. If several rows share an
                    ' Option, the last one in Zone order wins. FreightAdd is scaled by 100 on the
                    ' way out.
                    If dbData.Tables(0).Rows.Count > 0 Then
                        For Each dbRow As DataRow In dbData.Tables(0).Rows
                            If dbRow("Option") = "Standard" Then
                                stdZone = dbRow("Zone")
                                stdFreightAdd = dbRow("FreightAdd") * 100
                            ElseIf dbRow("Option") = "Expedited" Then
                                expZone = dbRow("Zone")
                                expFreightAdd = dbRow("FreightAdd") * 100
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs a SELECT on the configurator connection and returns the filled DataSet. If the
    ''' connection was closed it is opened for this call and closed afterwards, while an already
    ''' open connection is left open. On a query error the message is shown and the DataSet comes
    ''' back with no tables, so indexing Tables(0) then throws.
    ''' </summary>
    Public Function ConfiguratorRunQuery(ByVal sqlString As String) As DataSet
        Dim sqlAdapter As New OleDbDataAdapter
        Dim bCloseAfterExecution As Boolean = False

        If Not (ConnectionConfigurator Is Nothing) Then
            If ConnectionConfigurator.State = ConnectionState.Closed Then
                ConfiguratorConnect()
                bCloseAfterExecution = True
            End If
        End If

        Dim mySqlCommand As OleDbCommand = New OleDbCommand(sqlString, _
                                                             ConnectionConfigurator)
        sqlAdapter.SelectCommand = mySqlCommand

        Dim myContentDataSet As New DataSet
        Try
            sqlAdapter.Fill(myContentDataSet)
        Catch ex As Exception
            MyMsgBox("ConfiguratorRunQuery - Error:" & ex.Message & vbCrLf & " sqlString=" & sqlString)
        End Try

        If bCloseAfterExecution Then ConfiguratorDisconnect()

        Return myContentDataSet

    End Function
    ''' <summary>
    ''' Same pattern as ConfiguratorRunQuery but on the calc-data connection. A failed query shows
    ''' the SQL text and returns a DataSet with no tables.
    ''' </summary>
    Public Function CalcDataRunQuery(ByVal sqlString As String) As DataSet
        Dim sqlAdapter As New OleDbDataAdapter
        Dim bCloseAfterExecution As Boolean = False

        If Not (ConnectionCalcData Is Nothing) Then
            If ConnectionCalcData.State = ConnectionState.Closed Then
                CalcDataConnect()
                bCloseAfterExecution = True
            End If
        End If

        Dim mySqlCommand As OleDbCommand = New OleDbCommand(sqlString, _
                                                             ConnectionCalcData)
        sqlAdapter.SelectCommand = mySqlCommand

        Dim myContentDataSet As New DataSet
        Try
            sqlAdapter.Fill(myContentDataSet)
        Catch ex As Exception
            MyMsgBox("CalcDataRunQuery - Error:" & ex.Message & vbCrLf & " sqlString=" & sqlString)
        End Try

        If bCloseAfterExecution Then CalcDataDisconnect()

        Return myContentDataSet

    End Function
#End Region

#Region "Dates and Time expiration"

    ''' <summary>
    ''' Sets gDBHasExpired and shows at most one expiry message per run of warnings, using
    ''' gbShowExpirationMsg as a one-shot flag. An expiry of 0 or less disables the check and leaves
    ''' the flag as it was.
    ''' </summary>
    Public Sub CheckExpirationDate()
        Dim DBdate As Date
        Dim numDays As Long

        gDBHasExpired = False

        If gExpireDays > 0 Then
            ' gDBDateCode must convert to a Date; otherwise the conversion throws to the caller.
            DBdate = CType(gDBDateCode, Date)
            numDays = DateDiff(DateInterval.Day, DBdate, Now)

            ' numDays becomes the days remaining. With 365 expiry days and a date code 340 days
            ' old, 25 remain, so the warning branch runs. With 400 days elapsed, -35 remains and
            ' the software is marked expired.
            numDays = gExpireDays - numDays
            If numDays < 0 Then
                If gbShowExpirationMsg Then _
                    MyMsgBox("Sorry - Your Software has expired.  Please contact the factory for assistance.", MsgBoxStyle.MsgBoxSetForeground)
                gDBHasExpired = True
                gbShowExpirationMsg = False
            ElseIf numDays < 30 Then
                If gbShowExpirationMsg Then _
                    MyMsgBox("Warning - Software expires in " & Str(numDays) & " days.  ", MsgBoxStyle.MsgBoxSetForeground)
                gbShowExpirationMsg = False
            Else
                ' When more than 30 days remain, the flag is re-armed so a later approach to
                ' expiry can warn again.
                gbShowExpirationMsg = True

            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns the date code plus gExpireDays as a short date string. With no positive expiry it
    ''' returns the date code itself. It also clears gDBHasExpired as a side effect.
    ''' </summary>
    Public Function GetExpirationDate() As String

        gDBHasExpired = False
        Dim DBdate As Date = gDBDateCode
        Dim numDays As Double
        If gExpireDays > 0 Then
            numDays = gExpireDays
            DBdate = DateAdd(DateInterval.Day, numDays, DBdate)
        End If


        GetExpirationDate = Format(DBdate, "d")

    End Function
#End Region

#Region "Line Item Price calculations"

    ''' <summary>
    ''' Computes list price times multiplier for one grid row and rounds it up to whole dollars with
    ''' RoundUp. For example, 1001 × 0.5 = 500.5, which gives "501". The guard checks the first
    ''' row's model code, and when it is blank the result is "0".
    ''' </summary>
    Public Function CalcLineItemNet(ByRef iLineNum As Int16) As String
        Dim dblListPrice As Double
        Dim dblMULT As Double
        Dim sNetPrice As String
        Dim dblNetPrice As Double

        msListPrice = dlgJob.grdLineItems.Rows(iLineNum).Cells("ItemList").Text
        msMultiplier = dlgJob.grdLineItems.Rows(iLineNum).Cells("Multiplier").Text
        If dlgJob.grdLineItems.Rows.Count >= 1 And Trim(dlgJob.grdLineItems.Rows(0).Cells("ModelCode").Text) <> "" Then
            ' The cell text is converted implicitly to Double, so non-numeric text in ItemList or
            ' Multiplier throws to the caller.
            dblListPrice = msListPrice
            dblMULT = msMultiplier
            dblNetPrice = (dblListPrice * dblMULT)
            sNetPrice = RoundUp(dblNetPrice)
        Else
            sNetPrice = "0"
        End If
        Return sNetPrice
    End Function

    ''' <summary>
    ''' Returns a commission percentage text for a row's multiplier. With a multiplier of 0.5,
    ''' (0.0236 + 0.05) / 0.5 × 100 = 14.72, and truncating to five characters and rounding to two
    ''' places gives "14.72".
    ''' </summary>
    Private Function CalcLineItemCommissionPercent(ByRef iLineNum As Int16) As String
        Dim dblMULT As Double
        Dim sCommission As String
        Dim dblCommissionPercent As Single

        msMultiplier = dlgJob.grdLineItems.Rows(iLineNum).Cells("Multiplier").Text

        dblMULT = Val(msMultiplier)
        If dlgJob.grdLineItems.Rows.Count >= 1 And Trim(dlgJob.grdLineItems.Rows(0).Cells("ModelCode").Text) <> "" Then
            dblCommissionPercent = ((0.0236 + (CDbl(msMultiplier) - 0.4) / 2) / CDbl(msMultiplier) * 100 + 0.00001)
            ' Keeping the first five characters of the Single text trims extra digits before the
            ' final two-place rounding.
            sCommission = Left(CType(dblCommissionPercent, String), 5)
            sCommission = Math.Round(CType(sCommission, Double), 2)
        Else
            sCommission = "0.00"
        End If

        Return sCommission

    End Function

    ''' <summary>
    ''' Turns a string of quick-ship codes into readable text: 2 is 2-day, 5 is 5-day, A is 10-day
    ''' and F is 15-day. "25F" gives "2-day, 5-day, 15-day", and a string with no known codes gives
    ''' "N/A".
    ''' </summary>
    Public Function GetQuickShipString(ByVal strQSExcl As String) As String
        Dim i As Integer
        Dim theNum As String
        Dim sep As String = ""
        Dim myResult As String = ""

        Try
            For i = 1 To strQSExcl.Length
                theNum = Mid(strQSExcl, i, 1)
                Select Case theNum
                    Case "2"
                        myResult = myResult + sep + "2-day"
                    Case "5"
                        myResult = myResult + sep + "5-day"
                    Case "A"
                        myResult = myResult + sep + "10-day"
                    Case "F"
                        myResult = myResult + sep + "15-day"
                End Select
                sep = ", "

            Next
            If myResult = "" Then myResult = "N/A"
        Catch ex As Exception

        End Try
        GetQuickShipString = myResult

    End Function

    ''' <summary>
    ''' Numeric counterpart of the code-string version. It maps 2, 5, 10 and 15 days to labels and
    ''' returns "" for any other count.
    ''' </summary>
    Public Function GetQuickShipString(ByVal intDays As Long) As String
        Dim myResult As String = ""
        Select Case intDays
            Case 2
                myResult = "2-day"
            Case 5
                myResult = "5-day"
            Case 10
                myResult = "10-day"
            Case 15
                myResult = "15-day"
        End Select

        Return myResult
    End Function

    ''' <summary>
    ''' Returns the union of the codes in both strings, in the fixed order "25AF", without
    ''' duplicates. For example, qs1 "F2" and qs2 "A" give "2AF". InStr compares case-sensitively
    ''' here, so "a" does not count as "A".
    ''' </summary>
    Public Function MergeQSFlags(ByVal qs1 As String, ByVal qs2 As String) As String

        Dim theFlag As String
        Dim strPriority As String = "25AF"
        Dim myQS As String = ""

        For iCtr = 1 To strPriority.Length
            theFlag = Mid(strPriority, iCtr, 1)
            If InStr(qs1, theFlag) > 0 Or InStr(qs2, theFlag) > 0 Then
                myQS = myQS & theFlag
            End If
        Next
        Return (myQS)

    End Function


#End Region

#Region "Pricing"

    ''' <summary>
    ''' Recalculates every line item, optionally refreshes the grid, then totals ItemList across all
    ''' rows into dlgJob.txtList and gTheJob.ListPrice. It does nothing unless pricing is shown and
    ''' no add-by-model-code run is in progress.
    ''' </summary>
    Public Sub PriceJob(Optional ByVal bNeedRefreshLineItemGrid As Boolean = True)

        If gbShowPricing = True And gbAddByModelCode = False Then
            If dlgJob.grdLineItems.Rows.Count >= 1 Then
                Call RecalcPriceLineItemRecords()

                If bNeedRefreshLineItemGrid Then
                    dlgJob.RefreshLineItemGrid()
                End If

                Dim i As Int16
                Dim CurrentListPrice As Double = 0
                Dim CurrentNetPrice As Double = 0
                Dim sFormat As String
                Dim strItemList As String
                Dim strItemNet As String

                'NOTE:  if no units are configured, the first line item is still in memory.
                'so we only need to check the line item's model code for a value...

                If Trim(dlgJob.grdLineItems.Rows(0).Cells("ModelCode").Text) <> "" Then

                    For i = 0 To dlgJob.grdLineItems.Rows.Count - 1
                        strItemList = dlgJob.grdLineItems.Rows(i).Cells("ItemList").Text
                        strItemNet = dlgJob.grdLineItems.Rows(i).Cells("ItemNet").Text
                        ' GetDollarValueFromString turns a non-numeric cell into 0, so one bad
                        ' cell adds nothing rather than stopping the total.
                        CurrentListPrice = CurrentListPrice + GetDollarValueFromString(strItemList)
                        CurrentNetPrice = CurrentNetPrice + GetDollarValueFromString(strItemNet)
                    Next
                End If
                ' Format rounds to whole dollars. A total of 12345.6 shows as "$12,346".
                sFormat = "$##,##0"         'Remove cents
                dlgJob.txtList.Text = Format(CurrentListPrice, sFormat)
                gTheJob.ListPrice = CurrentListPrice
            End If
        End If

    End Sub

#End Region

#Region "String Formatting"

    ''' <summary>
    ''' Rounds to cents, then moves any non-zero cents up to the next whole dollar. "500.05" becomes
    ''' "501", "455" stays "455", and text that cannot be parsed becomes "0".
    ''' </summary>
    Public Function RoundUp(ByVal DollarVal As String) As String
        Try
            DollarVal = CType(Math.Round(CType(DollarVal, Double), 2), String)

            If InStr(1, DollarVal, ".", CompareMethod.Text) <> 0 Then
                ' The last two characters after rounding hold the cents, or one digit plus the
                ' point, as in "500.5" giving ".5". Any value above zero triggers the ceiling.
                If CType(Right(DollarVal, 2), Double) > 0 Then
                    DollarVal = CType(Math.Ceiling(CType(DollarVal, Double)), String)
                End If
            End If

        Catch ex As Exception
            DollarVal = CType(0, String)
        End Try

        Return DollarVal
    End Function

    ''' <summary>
    ''' Converts text to a Double rounded to two places. Anything that cannot be converted gives 0.
    ''' </summary>
    Public Function GetDollarValueFromString(ByVal DollarVal As String) As Double
        GetDollarValueFromString = 0
        Try
            GetDollarValueFromString = Math.Round(CType(DollarVal, Double), 2)

        Catch ex As Exception
            GetDollarValueFromString = 0
        End Try

    End Function
    ''' <summary>
    ''' Parses the number that follows srchstr, or the whole string when srchstr is empty or absent.
    ''' "CFM=1200 cfm" with "CFM=" gives 1200. Val stops at the first character that cannot belong
    ''' to a number and yields 0 when none is found.
    ''' </summary>
    Public Function GetValueFromString(ByVal theString As String, Optional ByVal srchstr As String = "") As Double

        Dim iStartPos As Integer

        GetValueFromString = 0

        Try
            iStartPos = 1
            If srchstr.Length > 0 Then
                iStartPos = InStr(theString, srchstr) + srchstr.Length
                ' When InStr finds nothing it returns 0, making the start equal srchstr.Length.
                ' That case, and a match at the very end of the string, fall back to parsing from
                ' the start.
                If iStartPos = srchstr.Length Or iStartPos > theString.Length Then
                    iStartPos = 1
                End If
            End If
            GetValueFromString = Val(Mid(theString, iStartPos))
        Catch

        End Try


    End Function
    ''' <summary>
    ''' Returns the text from the first digit up to, but not including, the next blank. "Size 24 in"
    ''' gives "24", "Rev2" gives "2", and a string with no digits gives "".
    ''' </summary>
    Public Function FindValueStr(ByVal theString As String) As String
        'Locate the first number in the string.  return string from there to the first blank after that

        Dim i As Integer, j As Integer
        Dim sTmp As String = ""

        For i = 1 To Len(Trim(theString))
            If IsNumeric(Mid(theString, i, 1)) Then
                sTmp = Mid(theString, i)
                j = InStr(sTmp, " ")
                If j <= 0 Then
                    Exit For
                End If
                sTmp = Mid(sTmp, 1, j - 1)
                Exit For
            End If
        Next

        FindValueStr = sTmp
    End Function
#End Region

#Region "Dialog Box runtime replacements"

    ''' <summary>
    ''' Recalculation itself lives on the job dialog; PriceJob calls this before summing the grid.
    ''' </summary>
    Public Sub RecalcPriceLineItemRecords()
        dlgJob.RecalcPricingLineItemGrid()
    End Sub

#Region "Message Box"
    ''' <summary>
    ''' Shows the shared message dialog and returns the clicked button. While gbAddByModelCode is
    ''' set nothing is shown and the result is MsgBoxResult's default value 0, which matches no
    ''' button. A Yes/No caller testing for No therefore goes ahead.
    ''' </summary>
    Public Function MyMsgBox(Prompt As Object, Optional ByVal Style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        If Not gbAddByModelCode Then
            dlgMyMsgBox.theTitle = Title
            dlgMyMsgBox.thePrompt = Prompt
            dlgMyMsgBox.theStyle = Style
            dlgMyMsgBox.bNeedResponse = False
            dlgMyMsgBox.ShowDialog()
            MyMsgBox = dlgMyMsgBox.theButton
            dlgMyMsgBox.Close()
        End If
    End Function

    ''' <summary>
    ''' Shows the dialog with an editable response and OK/Cancel. OK returns the edited text; Cancel
    ''' or closing returns the original Response. The ByRef argument itself is not changed.
    ''' </summary>
    Public Function MyMsgBoxResponse(Prompt As Object, ByRef Response As String,
                                     Optional ByVal Title As Object = Nothing) As String
        Dim bDefaultResponse As String = Response

        MyMsgBoxResponse = ""
        dlgMyMsgBox.theTitle = Title
        dlgMyMsgBox.thePrompt = Prompt
        dlgMyMsgBox.theStyle = MsgBoxStyle.OkCancel
        dlgMyMsgBox.bNeedResponse = True
        dlgMyMsgBox.theResponse = Response
        dlgMyMsgBox.ShowDialog()
        If dlgMyMsgBox.theButton = MsgBoxResult.Ok Then
            MyMsgBoxResponse = dlgMyMsgBox.theResponse
        Else
            MyMsgBoxResponse = bDefaultResponse
        End If
        dlgMyMsgBox.Close()

    End Function

    ''' <summary>
    ''' Shows the dialog unconditionally, even while gbAddByModelCode suppresses MyMsgBox.
    ''' </summary>
    Public Function DebugMsgBox(Prompt As Object, Optional ByVal Style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        dlgMyMsgBox.theTitle = Title
        dlgMyMsgBox.thePrompt = Prompt
        dlgMyMsgBox.theStyle = Style
        dlgMyMsgBox.ShowDialog()
        DebugMsgBox = dlgMyMsgBox.theButton
        dlgMyMsgBox.Close()
    End Function

#End Region

#End Region

#Region "Filename Manipulations"
    ''' <summary>
    ''' Returns the lngSectionNumber-th part (1-based) of theString split by strSeparator. "A:B:C"
    ''' gives "B" for 2 and "C" for 3, and asking past the last part gives "". A separator in the
    ''' very first position is not treated as a split point.
    ''' </summary>
    Public Function GetStrPart(ByVal theString As String, Optional ByVal lngSectionNumber As Long = 1,
                         Optional ByVal strSeparator As String = ":") As String
        Dim lngSectionCnt As Long

        Dim intStart As Int32 = 1
        Dim intStop As Int32 = 0
        Dim TheLen As Int32 = 32576
        Dim myString As String = theString

        For lngSectionCnt = 0 To lngSectionNumber - 1
            intStart = intStop + 1
            intStop = InStr(intStart, myString, strSeparator)
            ' When no further separator is found, TheLen is set large enough that Mid returns the
            ' rest of the string. Setting the counter to the same large value ends the loop. The
            ' string is blanked only when parts are still outstanding.
            If intStop > 1 Then
                TheLen = intStop - intStart
            Else
                TheLen = 32576
                If lngSectionCnt < lngSectionNumber - 1 Then
                    myString = ""
                End If
                lngSectionCnt = 32576
            End If
        Next
        GetStrPart = Mid(myString, intStart, TheLen)

    End Function

    ''' <summary>
    ''' Builds the model number from every other part of a colon-separated code, starting at part 4
    ''' (parts 4, 6, 8, ...), skipping parts that read "Acc" and stopping at the first empty part.
    ''' "a:b:c:MA:x:12:y:Acc:z" gives "MA12".
    ''' </summary>
    Public Function ModelNumberFromLongCodeString(ByVal longCodestring As String) As String
        Dim MNSection As String
        Dim i As Integer = 4
        Dim strModelNumber As String

        MNSection = "START"
        strModelNumber = ""
        Do While MNSection <> ""
            MNSection = GetStrPart(longCodestring, i)
            If MNSection <> "Acc" Then
                strModelNumber = strModelNumber + MNSection
            End If
            i = i + 2
        Loop
        ModelNumberFromLongCodeString = strModelNumber

        Exit Function
    End Function

    ''' <summary>
    ''' Returns the part that follows strKey's first occurrence. "X:KEY:VAL:Y" with "KEY" gives
    ''' "VAL". A key found at position 1, or not found at all, gives "".
    ''' </summary>
    Public Function GetStrOption(ByVal theString As String, ByVal strKey As String, _
                            Optional ByVal strSeparator As String = ":") As String
        Dim iStartPos As Int32 = 0

        iStartPos = InStr(theString, strKey)
        If iStartPos > 1 Then
            GetStrOption = GetStrPart(Mid(theString, iStartPos), 2, strSeparator)
        Else
            GetStrOption = ""
        End If

    End Function

    ''' <summary>
    ''' Formats a value right-aligned in theWidth characters. When deci is -1 it picks 3 decimals
    ''' for magnitudes up to 10, 2 above 10, 1 above 100 and 0 above 1000. Because deci is ByRef,
    ''' that chosen count is written back to a caller's variable.
    ''' </summary>
    Public Function RFormat(ByRef TheValue As Object, Optional ByRef theWidth As Int16 = 1, Optional ByRef deci As Int16 = -1) As String
        Dim tmpval As String = ""
        Dim valString As String
        Dim TempValue As Single


        ' Auto-set the number of decimal places if it wasn't specified in the call (deci = -1)
        ' --------------------------------------------------------------------------
        If deci < 0 Then
            TempValue = CType(Val(TheValue), Single)
            deci = 3
            If Math.Abs(TempValue) > 10 Then deci = 2
            If Math.Abs(TempValue) > 100 Then deci = 1
            If Math.Abs(TempValue) > 1000 Then deci = 0
        End If
        '---------------------------------------------------------------------------
        valString = ""
        ' Values above 1 get only "#" before the point, while smaller values keep a leading "0".
        ' With deci 3 and width 6, 0.5 becomes "0.500" padded to " 0.500", and 12.345 with width 8
        ' uses two decimals: "   12.35".
        If deci > 0 Then
            If Val(TheValue) > 1 Then
                valString = (New String("#", theWidth)) & "." & (New String("#", deci - 1)) & "0"
            Else
                valString = (New String("#", theWidth - 1)) & "0." & (New String("#", deci - 1)) & "0"
            End If
        Else
            valString = (New String("#", theWidth))
        End If
        If theWidth > 1 Then
            tmpval = Right((New String(" ", theWidth)) & Format(Val(TheValue), valString), theWidth)
        Else
            tmpval = Format(Val(TheValue), valString)
        End If
        ' A format that leaves nothing, such as 0 with no decimals, is shown as "0".
        If Trim(tmpval) = "" Then tmpval = CType(0, String)

        RFormat = tmpval
    End Function
    ''' <summary>
    ''' Runs frmMain's save dialog and returns the chosen path, or "" on Cancel or a declined
    ''' overwrite. A defExt starting with "." replaces the current file's extension and sets the
    ''' filter. With bSaveFolder the dialog opens in gsJobFileDir, and that folder is updated from
    ''' the dialog after OK.
    ''' </summary>
    Public Function GetOutputfileName(Optional ByVal defExt As String = "", Optional ByVal bSaveFolder As Boolean = True) As String
        Dim myfile As String = ""
        Dim newfile As String
        Dim sTitle As String

        With frmMain.dlgCommonDialogSave
            sTitle = IO.Path.GetFileNameWithoutExtension(.FileName)
            If bSaveFolder = True Then
                .InitialDirectory = gsJobFileDir & "\"
            End If
            If defExt <> "" And Left(defExt, 1) = "." Then
                .FileName = sTitle & defExt
                .DefaultExt = defExt
                .Filter = UCase(defExt) & " Files (*" & defExt & ")|*" & defExt
            End If

            If .ShowDialog() = DialogResult.OK Then
                If Len(.FileName) = 0 Then Return ""
                newfile = .FileName

                If Dir(newfile) = newfile Then
                    If MyMsgBox("File Exists! Do you want to overwrite it?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then
                        Return ""
                    End If
                End If
                If bSaveFolder Then
                    gsJobFileDir = .InitialDirectory
                End If
            Else
                Return ""           'Alt-F4 or Cancel was pressed
            End If
            myfile = newfile
        End With
        Return myfile

    End Function

#End Region

#Region "Conversions from Glycol Percent and Glycol Factor"

    ''' <summary>
    ''' Selects the fluid type in ComboBox from the sign of thePct and returns the percentage
    ''' multiplied by that entry's glycol factor. Zero and NOT_SET select index 0, positive selects
    ''' 1 and negative selects 2. If index 2 reads "Propylene", -30 returns 30.
    ''' </summary>
    Public Function GetGlycolPercent(ByVal ComboBox As UltraComboEditor, ByVal thePct As Double) As Double
        Dim sign As Integer

        ' Return value = selected combobox from GetGlycolFactor by decoding thePct value
        ' thePct value represents the glycol % as read from the database.
        ' Coil:GlycolPct value > 0 represents ethylene/water, if < 0 then propylene/water.

        If thePct = NOT_SET Then
            sign = 0
        Else
            sign = Math.Sign(thePct)
            If sign < 0 Then sign = 2
        End If

        ComboBox.SelectedIndex = sign
        GetGlycolPercent = GetGlycolFactor(ComboBox.Text) * thePct
    End Function

    ''' <summary>
    ''' Describes a glycol value as text. 0 gives "Water", 30 gives " 30% Ethylene" and -25 gives "
    ''' 25% Propylene"; Str adds the leading space. Values below -100, including NOT_SET, give "".
    ''' </summary>
    Public Function GetFluidTypeStr(ByVal thePct As Double) As String
        GetFluidTypeStr = ""
        If thePct < -100 Then Exit Function

        Dim sign As Integer
        sign = Math.Sign(thePct)
        Select Case sign
            Case 0
                GetFluidTypeStr = "Water"
            Case Is > 0
                GetFluidTypeStr = Str(thePct * sign) & "% Ethylene"
            Case Is < 0
                GetFluidTypeStr = Str(thePct * sign) & "% Propylene"
        End Select
    End Function
#End Region

#Region "Calculation"

    ''' <summary>
    ''' Returns the commission as a fraction rounded to whole percent. A multiplier of 0.5 gives
    ''' (0.0236 + 0.05) / 0.5 × 100 = 14.72, which rounds to 15 and returns 0.15. A zero multiplier
    ''' returns 0 instead of dividing.
    ''' </summary>
    Public Function GetCommissionPercent(dblMULT As Double) As Double

        If dblMULT Then
            GetCommissionPercent = Math.Round((0.0236 + (dblMULT - 0.4) / 2) / dblMULT * 100 + 0.00001) / 100
        Else
            GetCommissionPercent = 0
        End If
    End Function

    ''' <summary>
    ''' Maps the combo text to a sign factor: Ethylene 1, Propylene -1, and Water or any other text
    ''' 0.
    ''' </summary>
    Public Function GetGlycolFactor(ByVal fluidType As String) As Double
        Dim glycolFac As Double = 0
        Select Case fluidType
            Case "Water"
                glycolFac = 0
            Case "Ethylene"
                glycolFac = 1
            Case "Propylene"
                glycolFac = -1
        End Select
        GetGlycolFactor = glycolFac
    End Function

#End Region

#Region "Printing"
    ''' <summary>
    ''' Opens a file from the application folder with its associated program. It returns what
    ''' Process.Start reports, False when the file is missing, and False on any error.
    ''' </summary>
    Public Function LaunchPDF(ByVal filename As String) As Boolean
        Try
            Dim myFile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, filename)
            If Dir(myFile) <> "" Then
                Dim P As New Process
                P.StartInfo.FileName = myFile
                ' Mono's shell execution only runs programs, so on Linux the desktop's opener opens the file.
                If Environment.OSVersion.Platform = PlatformID.Unix Then P.StartInfo.FileName = "xdg-open" : P.StartInfo.Arguments = """" & myFile & """"
                P.StartInfo.UseShellExecute = True
                LaunchPDF = P.Start
                P.Dispose()
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Starts the file's associated program with the Print verb in a hidden window. It returns
    ''' False when the file is missing or starting fails.
    ''' </summary>
    Public Function PrintPDF(ByVal filename As String) As Boolean
        Try
            PrintPDF = False
            Dim myFile As String = My.Application.Info.DirectoryPath & "\" & filename
            If Dir(myFile) <> "" Then
                Dim P As New Process
                P.StartInfo.FileName = myFile
                P.StartInfo.Verb = "Print"
                P.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                P.StartInfo.CreateNoWindow = True
                PrintPDF = P.Start
                P.Dispose()
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "New Configurator Data tracking"

    ''' <summary>
    ''' Cuts the unit-type code from the front of a model string. "MA" and "JC" strings keep 4
    ''' characters, "ACC" and "AEH" keep 3, "X" keeps 1, and anything else keeps 2. Any key other
    ''' than "UNITTYPE" returns "NOT DEFINED".
    ''' </summary>
    Public Function GetUnitType(ByVal theString As String, Optional ByVal theKey As String = "UNITTYPE") As String
        GetUnitType = theKey
        Select Case theKey
            Case "UNITTYPE"
                If Left(theString, 2) = "MA" Or Left(theString, 2) = "JC" Then
                    GetUnitType = Left(theString, 4)
                ElseIf Left(theString, 3) = "ACC" Then
                    GetUnitType = Left(theString, 3)
                ElseIf Left(theString, 3) = "AEH" Then
                    GetUnitType = Left(theString, 3)
                ElseIf Left(theString, 1) = "X" Then
                    GetUnitType = Left(theString, 1)
                Else
                    GetUnitType = Left(theString, 2)
                End If

            Case Else
                GetUnitType = "NOT DEFINED"

        End Select

    End Function

    ''' <summary>
    ''' Loads one LineItems row into a new clsJobLineItem, copying parameters, coil parameters,
    ''' model code, tag and ID. When the ID matches no row or more than one, the object is returned
    ''' empty. Errors show a message and also return what was filled so far.
    ''' </summary>
    Public Function GetJobLineItemRecord(ByVal theLineItemID As Long) As clsJobLineItem
        Dim myData As New clsJobLineItem
        Dim Prgm00LItable As Unit_Configurator_SelectionsDataSet.LineItemsDataTable
        Try
            Dim tmpTA As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter

            If tmpTA.GetDataByLineItem(theLineItemID).Count = 1 Then
                Prgm00LItable = New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
                tmpTA.FillByLineItem(Prgm00LItable, theLineItemID)
                Dim row As DataRow = Prgm00LItable.Rows(0)
                myData.Parameters = row("LineItemParameters")
                myData.Coil1.Parameters = row("Coil1Parameters")
                myData.Coil2.Parameters = row("Coil2Parameters")
                myData.ModelNumber = row("ModelCode")
                myData.Tag = row("Tag")
                myData.ItemNumber = row("LineItemID")

            End If
            Return myData
        Catch ex As Exception
            MyMsgBox(ex.Message)
            Return myData
        End Try

    End Function
    ''' <summary>
    ''' Copies the line item's coil, fan and electrical values into LineItemPerformance, updating
    ''' the existing row for LineItemID or inserting a new one. A missing tmpJobLineItem defaults to
    ''' oSelectedLineItem, and because the parameter is ByRef the caller's variable then points to
    ''' that item. Any error is swallowed.
    ''' </summary>
    Public Function SetLinePerformanceRecord(LineItemID As Int32, Optional ByRef tmpJobLineItem As clsJobLineItem = Nothing) As Integer
        'Add a new record to the performance 
        Dim tmpTA As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
        Dim Coil2Config As String, CFM As Integer, HeatType As Integer, HeatRows As Integer, HeatEDB As Double, HeatGPM As Double
        Dim HeatGlycol As Integer, HeatEWT As Double, HeatTLD As Double, HeatWPD As Double, HeatLWT As Double, HeatLDB As Double
        Dim pressure As Double, KW As Double, RPM As Double
        Dim CoolType As Integer, CoolRows As Integer, CoolEDB As Double, CoolEWB As Double, CoolGPM As Double, CoolGlycol As Integer
        Dim CoolEWT, CoolLDB, CoolWPD, CoolSLD, CoolTLD, CoolLWT, CoolLWB, CoolSCT, CoolSAT As Double
        Dim motorHP As String
        Dim iFanSpeedCntrl As Integer = 0
        Dim myOutput As Integer
        Dim VOLTAGE1, KW1, MotorFLA1, EHFLA1, MCA1, MOPD1, VOLTAGE2, KW2b, MotorFLA2, EHFLA2, MCA2, MOPD2 As Double
        Dim Phase As Double, Frequency As Double
        Dim Watts As Double, CoolLDP As Double

        Try
            If tmpJobLineItem Is Nothing Then tmpJobLineItem = oSelectedLineItem
            With tmpJobLineItem

                'Cooling Section
                Coil2Config = .CoilConfig
                ' CFM is rounded to a whole number because FanSpeed is stored as an Integer.
                CFM = Math.Round(.CFM)

                'HeatingSection
                HeatType = .Coil2.CoilType
                HeatRows = .Coil2.Rows
                HeatEDB = .Coil2.EDB
                HeatGPM = .Coil2.GPM
                HeatGlycol = .Coil2.PCT          ' 0/+/- - 1/+1 = eth/prop, < 0 = prop
                HeatEWT = .Coil2.EWT
                HeatTLD = .Coil2.TLD
                HeatWPD = .Coil2.WPD
                HeatLWT = .Coil2.LWT
                HeatLDB = .Coil2.LDB
                pressure = .Coil2.Pressure
                VOLTAGE1 = 0
                ' The fan's BHP is kept in the variable named KW and written to the HP column.
                KW = .BHP
                KW1 = .Coil2.KW
                motorHP = .ElectricData.MotorHP
                RPM = .RPM

                Phase = .ElectricData.Phase
                Frequency = .ElectricData.Frequency
                VOLTAGE1 = .ElectricData.Voltage1.Voltage
                KW1 = .ElectricData.Voltage1.KW
                MotorFLA1 = .ElectricData.Voltage1.MotorFLA
                EHFLA1 = .ElectricData.Voltage1.EHFLA(1)
                MCA1 = .ElectricData.Voltage1.MCA(1)
                MOPD1 = .ElectricData.Voltage1.MOPD(1)

                VOLTAGE2 = .ElectricData.Voltage2.Voltage
                KW2b = .ElectricData.Voltage2.KW
                MotorFLA2 = .ElectricData.Voltage2.MotorFLA
                EHFLA2 = .ElectricData.Voltage2.EHFLA(1)
                MCA2 = .ElectricData.Voltage2.MCA(1)
                MOPD2 = .ElectricData.Voltage2.MOPD(1)

                CoolLDP = .Coil1.LDP
                Watts = .Watts
                CoolType = .Coil1.CoilType
                CoolRows = .Coil1.Rows
                CoolEDB = .Coil1.EDB
                CoolEWB = .Coil1.EWB                   'AHRI STD 410 -Coil entering Wet Bulb
                CoolGPM = .Coil1.GPM
                CoolGlycol = .Coil1.PCT
                CoolEWT = .Coil1.EWT
                CoolSLD = .Coil1.SLD
                CoolTLD = .Coil1.TLD
                CoolLWT = .Coil1.LWT
                CoolLWB = .Coil1.LWB
                CoolWPD = .Coil1.WPD
                CoolLDB = .Coil1.LDB
                CoolSCT = .Coil1.SCT
                CoolSAT = .Coil1.SAT
            End With
            ' A non-zero row count for this ID means an update; otherwise a new row is inserted.
            If tmpTA.GetDataByLineItemID(LineItemID).Count Then
                Dim tmpTable As New Unit_Configurator_SelectionsDataSet.LineItemPerformanceDataTable
                tmpTA.FillByLineItemID(tmpTable, LineItemID)
                Dim row As DataRow = tmpTable.Rows(0)
                row("Configuration") = Coil2Config
                row("FanSpeed") = CFM
                row("HeatType") = HeatType
                row("HeatRows") = HeatRows
                row("HeatEDB") = HeatEDB
                row("HeatGPM") = HeatGPM
                row("HeatGlycol") = HeatGlycol          ' 0/+/- - 1/+1 = eth/prop, < 0 = prop
                row("HeatEWT") = HeatEWT
                row("HeatTLD") = HeatTLD
                row("HeatWPD") = HeatWPD
                row("HeatLWT") = HeatLWT
                row("HeatLDB") = HeatLDB
                row("SteamPressure") = pressure
                row("VOLTAGE1") = VOLTAGE1
                row("HP") = KW
                row("KW1") = KW1
                row("MotorHP") = motorHP
                row("RPM") = RPM
                row("MCA1") = MCA1
                row("MOPD1") = MOPD1
                row("CoolType") = CoolType
                row("CoolRows") = CoolRows
                row("CoolEDB") = CoolEDB
                row("CoolEWB") = CoolEWB                   'AHRI STD 410 -Coil entering Wet Bulb
                row("CoolGPM") = CoolGPM
                row("CoolGlycol") = CoolGlycol
                row("CoolEWT") = CoolEWT
                row("CoolSLD") = CoolSLD
                row("CoolTLD") = CoolTLD
                row("CoolLWT") = CoolLWT
                row("CoolLWB") = CoolLWB
                row("CoolWPD") = CoolWPD
                row("CoolLDB") = CoolLDB
                row("CoolSCT") = CoolSCT
                row("CoolSAT") = CoolSAT
                row("Phase") = Phase
                row("Frequency") = Frequency
                row("MotorFLA1") = MotorFLA1
                row("EHFLA1") = EHFLA1
                row("VOLTAGE2") = VOLTAGE2
                row("KW2") = KW2b
                row("MotorFLA2") = MotorFLA2
                row("EHFLA2") = EHFLA2
                row("MCA2") = MCA2
                row("MOPD2") = MOPD2
                row("CoolLDP") = CoolLDP
                row("Watts") = Watts
                myOutput = tmpTA.Update(row)
                ' Assign the updates back to the Main database table
                tmpTA.Update(tmpTable)

            Else
                ' Add a new record and populate the tables
                Dim tmpTable As New Unit_Configurator_SelectionsDataSet

                ' Argument order must follow the table adapter's Insert signature, which differs
                ' from the column order in the update branch. iFanSpeedCntrl is always 0 here.
                myOutput = tmpTA.Insert(LineItemID, Coil2Config, CFM, HeatType, HeatRows, HeatEDB, HeatGPM, HeatGlycol,
                                        HeatEWT, HeatTLD, HeatWPD, HeatLWT,
                                        HeatLDB, pressure, KW, motorHP, RPM, CoolType, CoolRows, CoolEDB, CoolEWB, CoolGPM,
                                        CoolGlycol, CoolEWT, CoolSLD, CoolTLD, CoolLWT, CoolLWB, CoolWPD, CoolLDB, CoolSCT, CoolSAT,
                                        VOLTAGE1, KW1, MCA1, Phase, Frequency, MotorFLA1, EHFLA1, VOLTAGE2, KW2b, MotorFLA2, EHFLA2,
                                        MCA2, MOPD1, MOPD2, iFanSpeedCntrl, CoolLDP, Watts)
                ' Update the Main database table
                tmpTA.Update(tmpTable)
            End If
            Exit Function
        Catch ex As Exception
            Exit Function
        End Try


    End Function

#End Region

#Region "ADO.NET Connection routines"
    ''' <summary>
    ''' Applies the connection string from settings each time before opening, and only when the
    ''' shared connection is closed. An open connection is left as it is, and failures are shown
    ''' rather than thrown.
    ''' </summary>
    Public Sub ConfiguratorConnect()
        Try

            If Not (ConnectionConfigurator Is Nothing) Then
                If ConnectionConfigurator.State = ConnectionState.Closed Then

                    ConnectionConfigurator.ConnectionString = My.Settings.Unit_ConfiguratorConnectionString

                    ConnectionConfigurator.Open()
                End If
            End If

        Catch ex As Exception
            MyMsgBox("ConnectConfigurator - Error:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the shared configurator connection unless it is already closed; errors are shown, not
    ''' thrown.
    ''' </summary>
    Public Sub ConfiguratorDisconnect()
        Try

            If Not (ConnectionConfigurator Is Nothing) Then
                If ConnectionConfigurator.State <> ConnectionState.Closed Then
                    ConnectionConfigurator.Close()
                End If

            End If
        Catch ex As Exception
            MyMsgBox("DisconnectConfigurator - Error:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Calc-data counterpart of ConfiguratorConnect, using Calc_DataConnectionString.
    ''' </summary>
    Public Sub CalcDataConnect()
        Try

            If Not (ConnectionCalcData Is Nothing) Then
                If ConnectionCalcData.State = ConnectionState.Closed Then
                    ConnectionCalcData.ConnectionString = My.Settings.Calc_DataConnectionString
                    ConnectionCalcData.Open()
                End If
            End If

        Catch ex As Exception
            MyMsgBox("ConnectCalcData - Error:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the calc-data connection unless it is already closed; errors are shown, not thrown.
    ''' </summary>
    Public Sub CalcDataDisconnect()
        Try

            If Not (ConnectionCalcData Is Nothing) Then
                If ConnectionCalcData.State <> ConnectionState.Closed Then
                    ConnectionCalcData.Close()
                End If
            End If
        Catch ex As Exception
            MyMsgBox("DisconnectCalcData - Error:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Encodes the whole stream buffer as Base64, whatever the stream's current position.
    ''' </summary>
    Public Function MSToString(ByVal ms As MemoryStream) As String
        Return Convert.ToBase64String(ms.ToArray())
    End Function

    ''' <summary>
    ''' Decodes Base64 into a new stream. The position is left at the end after writing, so a reader
    ''' must reset Position to 0 first. Invalid Base64 throws FormatException.
    ''' </summary>
    Public Function StringtoMS(str As String) As MemoryStream

        Dim ms As New MemoryStream
        Dim b As Object = System.Convert.FromBase64String(str)
        ms.Write(b, 0, b.LongLength)
        Return ms

    End Function

#End Region

#Region "Installer Support"

    ''' <summary>
    ''' Runs a ClickOnce update check and install with messages at each step. Optional updates ask
    ''' first; required updates install without asking. A successful update restarts the
    ''' application. When the application was not installed through ClickOnce, only a message is
    ''' shown.
    ''' </summary>
    Public Sub InstallUpdateSyncWithInfo()
        Dim info As UpdateCheckInfo = Nothing
        If (ApplicationDeployment.IsNetworkDeployed) Then
            Dim ad As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
            Try
                info = ad.CheckForDetailedUpdate()
            Catch dde As DeploymentDownloadException
                MessageBox.Show(
                "The new version of the application cannot be downloaded at this time. " +
                ControlChars.Lf + ControlChars.Lf +
                "Please check your network connection, or try again later. Error: " + dde.Message)
                Return
            Catch ioe As InvalidOperationException
                MessageBox.Show(
                    "This application cannot be updated. It is likely not a ClickOnce application. Error: " +
                    ioe.Message)
                Return
            End Try
            ' info is set only when CheckForDetailedUpdate succeeds. Both failure paths return
            ' before this line.
            If (info.UpdateAvailable) Then
                Dim doUpdate As Boolean = True
                If (Not info.IsUpdateRequired) Then
                    Dim dr As DialogResult =
                        MessageBox.Show("An update is available. Would you like to update the application now?",
                            "Update Available", MessageBoxButtons.OKCancel)
                    If (System.Windows.Forms.DialogResult.OK <> dr) Then
                        doUpdate = False
                    End If
                Else
                    ' Display a message that the app MUST reboot. Display the minimum required version.
                    MessageBox.Show("This application has detected a mandatory update from your current " +
                        "version to version " + info.MinimumRequiredVersion.ToString() +
                        ". The application will now install the update and restart.",
                        "Update Available", MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
                End If
                If (doUpdate) Then
                    Try
                        ad.Update()
                        MessageBox.Show("The application has been upgraded, and will now restart.")
                        Application.Restart()
                    Catch dde As DeploymentDownloadException
                        MessageBox.Show("Cannot install the latest version of the application. " +
                        ControlChars.Lf + ControlChars.Lf +
                        "Please check your network connection, or try again later.")
                    End Try
                End If
            Else
                MessageBox.Show("This application is up to date.")
            End If
        Else
            MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application.")
        End If

    End Sub

    ''' <summary>
    ''' Reports True only for a ClickOnce installation whose last update check is more than three
    ''' whole days old. TimeSpan.Days ignores the remaining hours, so 3 days 23 hours is not due.
    ''' </summary>
    Public Function CheckForUpdateDue() As Boolean
        Dim bUpdateDue As Boolean = False
        If (ApplicationDeployment.IsNetworkDeployed) Then
            Dim ad As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
            Dim timeSinceUpdateCheck = Date.Now - ad.TimeOfLastUpdateCheck
            If (timeSinceUpdateCheck.Days > 3) Then
                bUpdateDue = True
            End If
        End If
        Return bUpdateDue
    End Function

#End Region

#Region "FTP Transactions"

    ''' <summary>
    ''' Rebuilds glstFTPFileMap from scratch. Each unit type whose category passes both product
    ''' masks has its drawing files mapped against the FTP listing and the local drawing zip. The
    ''' zip is closed on both the normal and the error path.
    ''' </summary>
    Public Sub FTPInitialization()
        Dim i As Int32
        Dim tmpTUTA As New Unit_ConfiguratorDataSetTableAdapters.UnitTypesTableAdapter
        glstFTPFileMap.Clear()

        Dim dbRow As DataRow
        Dim dbRows As DataRowCollection
        Dim myzip As ZipFile = OpenDXFZipFile()
        Try
            Dim iRecCnt = tmpTUTA.GetData.Count
            dbRows = tmpTUTA.GetData.Rows
            For i = 0 To iRecCnt - 1
                dbRow = dbRows(i)
                ' A unit type is included when its category shares a bit with both masks. Category
                ' &H04 with masks &H05 and &HFF gives &H04 and is included.
                If (CType(dbRow("ProductCategory"), Integer) And giProductMask And gDBProductMask) > 0 Then
                    Call PopulateFTPFileMap(CType(dbRow("UnitType"), String), myzip)
                End If

            Next
            If myzip IsNot Nothing Then myzip.Close()

        Catch ex As Exception
            MyMsgBox("There was an Error in OptionsLoadUnitTypes():")
            MyMsgBox(Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError)

            If myzip IsNot Nothing Then myzip.Close()

        End Try


    End Sub

    ''' <summary>
    ''' Appends one map record per distinct drawing file for the unit type, pairing the FTP size and
    ''' date with the local zip entry's date. It returns True only when files were found. An
    ''' unavailable FTP connection, no files, or an error returns False and adds nothing.
    ''' </summary>
    Private Function PopulateFTPFileMap(ByVal theUnitType As String, _
                                        Optional zipArchive As ZipFile = Nothing) As Boolean

        Try

            If gFtpClient.FTPAvailable Then
                Dim theFTPDirectory As FTPdirectory = gFtpClient.FTPDirectoryDetailList

                Dim DXFfilename As String
                Dim CurrentLocalDateTime As DateTime
                Dim CurrentFtpDateTime As DateTime
                Dim CurrentFtpFileSize As Int32
                Dim theFileNames As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
                Dim theDXFinfo As FTPfileInfo
                Dim dbData As DataSet = CalcDataRunQuery(String.Format( _
                                                    "SELECT distinct FileName FROM [DwgDrawingView] WHERE [DwgDrawingView].UnitType = '{0}'", Replace(theUnitType, "'", "''")))

                If dbData.Tables(0).Rows.Count > 0 Then
                    If zipArchive IsNot Nothing Then
                        theFileNames = zipArchive.FileNames
                    End If
                    For Each dbRow As DataRow In dbData.Tables(0).Rows
                        ' Names are trimmed and lowercased before lookup, so the FTP directory and
                        ' zip name lookups must use the same lowercase form.
                        DXFfilename = dbRow("FileName").ToString.ToLower.Trim
                        theDXFinfo = theFTPDirectory.FileInfo(DXFfilename)

                        ' A file missing from the FTP listing is recorded with size 0 and an empty
                        ' date.
                        If theDXFinfo Is Nothing Then
                            CurrentFtpFileSize = 0
                            CurrentFtpDateTime = Nothing
                        Else
                            CurrentFtpFileSize = theDXFinfo.Size
                            CurrentFtpDateTime = theDXFinfo.FileDateTime
                        End If
                        CurrentLocalDateTime = Nothing
                        If zipArchive IsNot Nothing Then
                            ' The zip's FileNames dictionary gives each entry's index. A negative
                            ' index or a missing name leaves the local date empty.
                            If theFileNames.ContainsKey(DXFfilename) Then
                                Dim iZipEntry As Integer = theFileNames.Item(DXFfilename)
                                If iZipEntry >= 0 Then
                                    CurrentLocalDateTime = zipArchive.Entries(iZipEntry).ModifiedDateTime
                                End If
                            End If
                        End If
                        Dim strMapRec As FTPFileMapRecord
                        strMapRec.UnitType = theUnitType
                        strMapRec.Filename = DXFfilename
                        strMapRec.FtpFileSize = CurrentFtpFileSize
                        strMapRec.FtpFileDate = CurrentFtpDateTime
                        strMapRec.LocalFileDate = CurrentLocalDateTime

                        glstFTPFileMap.Add(strMapRec)
                    Next
                    Return True
                Else
                    Return False

                End If
            End If
        Catch ex As Exception
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Opens the drawing zip named by clsDxfDrawing, creating a new archive with its compression
    ''' method when the file does not exist. Any error returns Nothing, which callers check before
    ''' use.
    ''' </summary>
    Public Function OpenDXFZipFile() As ZipFile
        Dim myZIpFile As ZipFile = Nothing

        Try
            Dim myDXFhandler As New clsDxfDrawing

            Dim zipFileName = myDXFhandler.ZipFileName
            Dim MymethodZip = myDXFhandler.ZipMethod
            If File.Exists(zipFileName) Then
                myZIpFile = New ZipFile(zipFileName, True)
            Else
                myZIpFile = New ZipFile(zipFileName, MymethodZip, FileMode.CreateNew)
            End If


        Catch ex As Exception

        End Try
        Return myZIpFile

    End Function


#End Region

#Region "String Utility for Line lengths"

    ''' <summary>
    ''' Word-wraps text into lines of at most maxWidth characters, breaking at the last blank within
    ''' each slice. With width 12, "the quick brown fox" becomes "the quick" and "brown fox". Widths
    ''' of 10 or less return the text unchanged. A slice with no blank after its first character
    ''' stops wrapping and leaves the rest on one line.
    ''' </summary>
    Public Function FormatStringtoParagraph(ByVal theString As String, _
                                            Optional ByVal maxWidth As Long = 80) As String
        Dim iLastBlank As Long
        Dim tmpString As String
        Dim rtnString As String
        Dim sep As String

        rtnString = ""
        sep = ""
        Try
            If (maxWidth > 10) Then
                Do While theString.Length > maxWidth
                    tmpString = theString.Substring(0, maxWidth)
                    iLastBlank = tmpString.LastIndexOf(" ")
                    If iLastBlank <= 0 Then
                        'no blank found between 0 and maxWidth
                        Exit Do
                    End If
                    rtnString = rtnString & sep & theString.Substring(0, iLastBlank)
                    theString = theString.Substring(iLastBlank + 1)
                    sep = ControlChars.NewLine
                Loop
                rtnString = rtnString & sep & theString
            Else
                rtnString = theString
            End If

        Catch ex As Exception
            rtnString = theString
        End Try
        Return rtnString

    End Function

#End Region

#Region "Altitude calculation constants"
    ''' <summary>
    ''' Returns a standard-air correction factor: 529.67 / (459.67 + EDB), which is exactly 1 at the
    ''' default 70. An altitude other than 0 or NOT_SET multiplies in a quadratic term; 1000 gives
    ''' about 0.9631, so the factor at 70 is about 0.9631.
    ''' </summary>
    Public Function GetSCFMFactor(Optional ByVal Altitude As Double = NOT_SET, _
                                  Optional ByVal theEDB As Double = 70) As Double
        Dim SF As Double

        ' Altitude is gDefaultAltitude or gTheJob.Altitude

        SF = 529.67 / (459.67 + theEDB)
        If Altitude <> 0 And Altitude <> NOT_SET Then
            SF *= (0.9988532 - Altitude * 0.0000362303 + 0.0000000005265152 * Altitude * Altitude)
        End If
        Return SF
    End Function

#End Region

End Module

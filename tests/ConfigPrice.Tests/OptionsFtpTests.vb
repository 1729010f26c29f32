Imports System.IO
Imports System.Reflection

Namespace Tests

    ''' <summary>Options, tab 4: a newer DXF template on the FTP server is downloaded into DXFFiles.dat.</summary>
    Public Class OptionsFtpTests
        Implements IClassFixture(Of TestDatabases)

        ''' <summary>
        ''' Folder of the class fixture's test databases; it serves as DataDirectory in the child
        ''' domain, holds the FTP root and the generated config, and receives the extracted
        ''' template.
        ''' </summary>
        Private ReadOnly mFolder As String

        Public Sub New(databases As TestDatabases)
            mFolder = databases.Folder
            ' Each test instance overwrites the fixture's Calc Data.mdb with the copy from the
            ' test output's databases folder.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "databases", "Calc Data.mdb"), Path.Combine(mFolder, "databases", "Calc Data.mdb"), True)
        End Sub

        ''' <summary>In a domain whose DXF_FTP_HOST names the test's server: the map of tab 4, then Retrieve Files for BV.</summary>
        Private Shared Sub RetrieveBV()
            ' This runs inside the child domain, whose shared globals start fresh, so the flags
            ' and the product mask are set here rather than by the test.
            gbAddByModelCode = True     ' MyMsgBox shows no dialog
            DBVersion_Lookup()
            ' The product mask comes from DBVersion_Lookup just above, so the lookup must run
            ' first.
            giProductMask = gDBProductMask
            FTPInitialization()
            Using dlg As New dlgOptions()
                ' FTPDownloadUnitType is private, so it is reached by reflection; its result must
                ' convert to True for the BV retrieval to count as passed.
                Assert.True(CBool(GetType(dlgOptions).GetMethod("FTPDownloadUnitType", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {"BV", 1, 1024})))
            End Using
        End Sub

        <Fact>
        Public Sub NewerTemplateIsDownloadedIntoTheTemplateZip()
            Dim served = Directory.CreateDirectory(Path.Combine(mFolder, "served")).FullName
            ' The exact text is compared after extraction from the zip.
            File.WriteAllText(Path.Combine(served, "bv20_cabinet.dxf"), "0" & vbLf & "EOF" & vbLf)
            ' A fixed write time, checked later against the zip entry's modified time.
            File.SetLastWriteTimeUtc(Path.Combine(served, "bv20_cabinet.dxf"), #3/1/2021#)
            ' Port 0 is given and the real port is read back from server.Port for the host
            ' setting.
            Dim server As New FtpServer.Server(served, 0)
            server.Start()
            Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = Path.Combine(mFolder, "ftp.config")}
            ' The child domain's config copies the test domain's config, with an appSettings block
            ' inserted right after the opening tag that points DXF_FTP_HOST at the loopback
            ' server.
            File.WriteAllText(setup.ConfigurationFile, File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace("<configuration>",
                $"<configuration><appSettings><add key=""DXF_FTP_HOST"" value=""ftp://127.0.0.1:{server.Port}/"" /></appSettings>"))
            Dim zipName = New PribeVo.clsDxfDrawing().ZipFileName
            ' The zip is rewritten by the download, so its original bytes are kept for the Finally
            ' block.
            Dim shipped = File.ReadAllBytes(zipName)
            Dim domain = AppDomain.CreateDomain("OptionsFtp", Nothing, setup)
            Try
                domain.SetData("DataDirectory", mFolder)
                ' DoCallBack takes a shared method with no arguments, which is why RetrieveBV has
                ' that shape.
                domain.DoCallBack(AddressOf RetrieveBV)
                Dim zip As New PribeVo.ZipFile(zipName, False)
                Dim entry = zip.CheckFileExists("bv20_cabinet.dxf")
                Dim modified = zip.Entries(entry).ModifiedDateTime
                zip.Extract(entry, mFolder)
                zip.Close()
                ' The entry time is compared in UTC, matching the UTC write time set on the served
                ' file.
                Assert.Equal(#3/1/2021#, modified.ToUniversalTime())
                Assert.Equal("0" & vbLf & "EOF" & vbLf, File.ReadAllText(Path.Combine(mFolder, "bv20_cabinet.dxf")))
            Finally
                ' The domain is unloaded first, then the server is stopped, then the original zip
                ' bytes are written back for later tests.
                AppDomain.Unload(domain)
                server.Stop()
                File.WriteAllBytes(zipName, shipped)
            End Try
        End Sub

    End Class

End Namespace

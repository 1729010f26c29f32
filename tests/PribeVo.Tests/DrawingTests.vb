Imports System.IO
Imports System.IO.Compression
Imports PribeVo

''' <summary>Unit drawings from the seed templates in DXFFiles.dat, the template zip and the FTP update.</summary>
Public Class DrawingTests
    ''' <summary>
    ''' Deletes any folder left by an earlier run, so each test starts from an empty directory, and
    ''' returns its full path.
    ''' </summary>
    Private Shared Function TempFolder(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "PribeVoTests", name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Return Directory.CreateDirectory(folder).FullName
    End Function

    ''' <summary>
    ''' Builds a drawing on the seed database: it registers the caller's substitution pairs, sets
    ''' the code string and output file, checks that the seed offers only the UNIT view, then
    ''' creates it and uses ErrorMessage as the failure text.
    ''' </summary>
    Private Shared Function Drawing(model As String, file As String, format As String) As clsDXFData
        Dim d As New clsDXFData With {.DatabasePath = CoilTests.DataPath}
        d.AddSubstPairs("@ModelNo", model)
        d.AddSubstPairs("@TagNo", "AHU-1")
        d.Codestring = model
        d.SaveFileName = file
        Assert.Equal({"UNIT"}, d.Views.ToArray())
        Assert.True(d.CreateDrawing(format, "Unit"), d.ErrorMessage)
        Return d
    End Function

    <Fact>
    Public Sub UnitDrawingHoldsTheSubstitutedTokens()
        Dim file = Path.Combine(TempFolder("dxf"), "BVA20BFCWHTS1AN - Unit.DXF")
        Drawing("BVA20BFCWHTS1AN", file, "DXF")
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains("Size 20 cabinet 48 in. W x 24 in. H", text)   ' row's Other: @WIDTH, @HEIGHT
        Assert.Contains("Supply 3/4  Return 3/4", text)                 ' row's PS1, PR1
        Assert.Contains("Tag: AHU-1", text)                             ' caller's pairs
        Assert.Contains("BVA20BFCWHTS1AN", text)
        Assert.Contains("Unit: BV", text)
        Assert.DoesNotContain("@WIDTH", text)
        ' Reads the written file back with the CAD library; the two entities match the two
        ' templates inserted for this unit.
        Dim model = WW.Cad.IO.DxfReader.Read(file)
        Assert.Equal(2, model.Entities.Count)                           ' one insert per template
    End Sub

    <Fact>
    Public Sub UnitDrawingExportsToPdf()
        Dim folder = TempFolder("pdf")
        ' The file is saved with an upper-case extension and read back with a lower-case one,
        ' which works only on a case-insensitive file system.
        Drawing("DVA10EFCWHTS1AN", Path.Combine(folder, "DVA10EFCWHTS1AN - Unit.PDF"), "PDF")
        Dim pdf = IO.File.ReadAllText(Path.Combine(folder, "DVA10EFCWHTS1AN - Unit.pdf"))
        Assert.StartsWith("%PDF-1.4", pdf)
        ' The text appears as a literal string shown with the Tj operator, which proves the
        ' substitution reached the page.
        Assert.Contains("(Size 10 cabinet 36 in. W x 18 in. H) Tj", pdf)
    End Sub

    <Fact>
    Public Sub ReplaceInZipSwapsTheEntryForTheNewerFile()
        Dim folder = TempFolder("zip")
        Dim dat = Path.Combine(folder, "DXFFiles.dat"), dxf = Path.Combine(folder, "a.dxf")
        IO.File.WriteAllText(dxf, "old")
        Dim zip As New ZipFile(dat, 6, FileMode.CreateNew)
        ' The entry gets an older stamp than the rewritten file will get, so ReplaceInZip sees the
        ' file on disk as newer.
        zip.Add(dxf, #1/1/2020#)
        zip.Close()
        IO.File.WriteAllText(dxf, "new")
        IO.File.SetLastWriteTime(dxf, #6/1/2021 10:00:00 AM#)
        zip = New ZipFile(dat, True)
        Assert.True(zip.ReplaceInZip(dxf))
        zip.Close()
        ' Deleting the source means the later contents can only have come from the archive.
        IO.File.Delete(dxf)
        zip = New ZipFile(dat, False)
        ' A single key shows that the old entry was replaced, not kept beside a second one.
        Assert.Equal({"a.dxf"}, zip.FileNames.Keys.ToArray())
        Assert.Equal(#6/1/2021 10:00:00 AM#, zip.Entries(0).ModifiedDateTime)
        ' The upper-case lookup still finds the lower-case entry.
        zip.Extract(zip.CheckFileExists("A.DXF"), folder)
        zip.Close()
        Assert.Equal("new", IO.File.ReadAllText(dxf))
    End Sub

    ' Options tab 4: newer templates on the server are listed and downloaded into the template zip.
    <Fact>
    Public Sub TemplateUpdateDownloadsNewerFilesFromTheServer()
        Dim served = TempFolder("served"), local = TempFolder("local")
        ' The template body is 6 bytes ("0", line feed, "EOF", line feed), the size checked after
        ' download.
        IO.File.WriteAllText(Path.Combine(served, "bv20_cabinet.dxf"), "0" & vbLf & "EOF" & vbLf)
        IO.File.SetLastWriteTimeUtc(Path.Combine(served, "bv20_cabinet.dxf"), #3/1/2021#)
        Dim server As New FtpServer.Server(served, 0)
        server.Start()
        ' FTPclient takes its host from the settings: a domain whose settings name the server's free port.
        Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = Path.Combine(local, "ftp.config")}
        ' Copies the test configuration, changing only the port, so the client in the new domain
        ' reaches this server.
        IO.File.WriteAllText(setup.ConfigurationFile, IO.File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace(":2121/", $":{server.Port}/"))
        Dim domain = AppDomain.CreateDomain("Ftp", Nothing, setup)
        Try
            domain.SetData("local", local)
            domain.DoCallBack(AddressOf DownloadIntoTemplateZip)
        Finally
            AppDomain.Unload(domain)
            server.Stop()
        End Try
    End Sub

    Private Shared Sub DownloadIntoTemplateZip()
        ' The callback takes no arguments, so the folder arrives through the domain's data slot
        ' set by the caller.
        Dim local = CStr(AppDomain.CurrentDomain.GetData("local"))
        Dim ftp As New Utilities.FTP.FTPclient
        Assert.True(ftp.FTPAvailable)
        Dim info = ftp.FTPDirectoryDetailList.FileInfo("BV20_CABINET.DXF")
        Assert.Equal(6, info.Size)
        ' Compared in UTC because the served file's time was set in UTC.
        Assert.Equal(#3/1/2021#, info.FileDateTime.ToUniversalTime())
        Dim target = local & "\bv20_cabinet.dxf"                      ' as Options tab 4 builds it
        Assert.True(ftp.Download("bv20_cabinet.dxf", target, True))
        ' Works on a copy of the seed archive so the shared seed stays unchanged.
        IO.File.Copy(Path.Combine(CoilTests.DataPath, "DXFFiles.dat"), Path.Combine(local, "DXFFiles.dat"))
        Dim zip As New ZipFile(Path.Combine(local, "DXFFiles.dat"), True)
        Assert.True(zip.ReplaceInZip(target))
        zip.Close()
        Using archive = New ZipArchive(IO.File.OpenRead(Path.Combine(local, "DXFFiles.dat")))
            Assert.Equal(3, archive.Entries.Count)
            ' The 6-byte length shows the entry now holds the downloaded file.
            Assert.Equal(6, archive.GetEntry("bv20_cabinet.dxf").Length)
        End Using
    End Sub
End Class

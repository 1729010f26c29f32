Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Compression

''' <summary>
''' A zip archive of data files (DXFFiles.dat, IPMModels.dat) over System.IO.Compression. Entries are
''' found by file name without regard to case; an index stays valid until the next Remove or Add.
''' The archive is read until something changes it, and written back by Close.
''' </summary>
Public Class ZipFile
    Private mPath As String
    Private mLevel As CompressionLevel = CompressionLevel.Optimal
    Private mArchive As ZipArchive

    ''' <summary>
    ''' Opens an archive; with create True a missing one is started empty.
    ''' </summary>
    Public Sub New(ByVal path As String, ByVal create As Boolean)
        mPath = path
        If create AndAlso Not File.Exists(path) Then
            mArchive = New ZipArchive(File.Open(path, FileMode.CreateNew), ZipArchiveMode.Update)
        Else
            mArchive = New ZipArchive(File.OpenRead(path), ZipArchiveMode.Read)
        End If
    End Sub

    ''' <summary>
    ''' Opens or makes an archive as mode says; method 0 stores, 1-5 compress fast, 6 and up compress best.
    ''' </summary>
    Public Sub New(ByVal path As String, ByVal method As Byte, ByVal mode As FileMode)
        mPath = path
        mLevel = If(method = 0, CompressionLevel.NoCompression, If(method < 6, CompressionLevel.Fastest, CompressionLevel.Optimal))
        mArchive = New ZipArchive(File.Open(path, mode), ZipArchiveMode.Update)
    End Sub

    Public ReadOnly Property Entries As List(Of ZipEntry)
        Get
            Return mArchive.Entries.Select(Function(e) New ZipEntry(e)).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Entry names, lower case and trimmed, to their index.
    ''' </summary>
    Public ReadOnly Property FileNames As Dictionary(Of String, Integer)
        Get
            Dim names As New Dictionary(Of String, Integer)
            For i As Integer = 0 To mArchive.Entries.Count - 1
                names(mArchive.Entries(i).Name.ToLower.Trim) = i
            Next
            Return names
        End Get
    End Property

    ''' <summary>
    ''' Index of the entry named like filename (its folder ignored), or -1.
    ''' </summary>
    Public Function CheckFileExists(ByVal filename As String) As Integer
        Dim name As String = EntryName(filename)
        For i As Integer = 0 To mArchive.Entries.Count - 1
            If String.Compare(mArchive.Entries(i).Name, name, True) = 0 Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes entry index into folder, replacing a file of that name, with the entry's date.
    ''' </summary>
    Public Sub Extract(ByVal index As Integer, ByVal folder As String)
        Dim entry As ZipArchiveEntry = mArchive.Entries(index)
        Dim target As String = Path.Combine(folder.TrimEnd("\"c, "/"c), entry.Name)
        entry.ExtractToFile(target, True)
        File.SetLastWriteTime(target, entry.LastWriteTime.DateTime)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        Writable()
        mArchive.Entries(index).Delete()
    End Sub

    ''' <summary>
    ''' Adds the file under its own name, dated modified. A zip entry keeps its time to the even second, so a time
    ''' between is rounded up: the entry is then never older than the file it came from.
    ''' </summary>
    Public Sub Add(ByVal filename As String, ByVal modified As Date)
        Writable()
        Dim entry As ZipArchiveEntry = mArchive.CreateEntry(EntryName(filename), mLevel)
        Dim twoSeconds As Long = 2 * TimeSpan.TicksPerSecond
        If modified.Ticks Mod twoSeconds <> 0 Then modified = New Date(modified.Ticks - modified.Ticks Mod twoSeconds + twoSeconds, modified.Kind)
        entry.LastWriteTime = modified
        Using source As FileStream = File.OpenRead(filename), target As Stream = entry.Open()
            source.CopyTo(target)
        End Using
    End Sub

    ''' <summary>
    ''' Puts the file in place of the entry of the same name, dated by its last write time.
    ''' </summary>
    Public Function ReplaceInZip(ByVal filename As String) As Boolean
        Try
            Dim index As Integer = CheckFileExists(filename)
            If index >= 0 Then Remove(index)
            Add(filename, File.GetLastWriteTime(filename))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub Close()
        If mArchive IsNot Nothing Then mArchive.Dispose()
        mArchive = Nothing
    End Sub

    ''' <summary>
    ''' The file name part of a path written with either separator.
    ''' </summary>
    Private Shared Function EntryName(ByVal filename As String) As String
        Return Path.GetFileName(filename.Replace("\", "/")).Trim
    End Function

    Private Sub Writable()
        If mArchive.Mode = ZipArchiveMode.Update Then Exit Sub
        mArchive.Dispose()
        mArchive = New ZipArchive(File.Open(mPath, FileMode.Open, FileAccess.ReadWrite), ZipArchiveMode.Update)
    End Sub
End Class

Public Class ZipEntry
    Private mEntry As ZipArchiveEntry

    Public Sub New(ByVal entry As ZipArchiveEntry)
        mEntry = entry
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return mEntry.Name
        End Get
    End Property

    Public ReadOnly Property ModifiedDateTime As Date
        Get
            Return mEntry.LastWriteTime.DateTime
        End Get
    End Property
End Class

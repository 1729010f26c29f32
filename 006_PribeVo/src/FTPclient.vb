Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Net

Namespace Utilities.FTP

    ''' <summary>
    ''' Client of the DXF template server, over the framework's FtpWebRequest. Host, user and password
    ''' are those of modGlobals unless the application settings DXF_FTP_HOST, DXF_FTP_USERNAME and
    ''' DXF_FTP_PASSWORD name others. Only files dated after BaseDate are listed.
    ''' </summary>
    Public Class FTPclient
        Private mHost As String
        Private mUser As String
        Private mPassword As String
        Private mBaseDate As Date = FTP_BaseDate
        Private mAvailable As Boolean?
        Private mDirectory As FTPdirectory

        Public Sub New()
            mHost = If(System.Configuration.ConfigurationManager.AppSettings("DXF_FTP_HOST"), DXF_FTP_HOST)
            mUser = If(System.Configuration.ConfigurationManager.AppSettings("DXF_FTP_USERNAME"), DXF_FTP_USERNAME)
            mPassword = If(System.Configuration.ConfigurationManager.AppSettings("DXF_FTP_PASSWORD"), DXF_FTP_PASSWORD)
            If Not mHost.EndsWith("/") Then mHost &= "/"
        End Sub

        Public Property BaseDate As Date
            Get
                Return mBaseDate
            End Get
            Set(value As Date)
                mBaseDate = value
                ' The cached listing was filtered by the old date, so it is dropped and the next
                ' read lists the server again.
                mDirectory = Nothing
            End Set
        End Property

        ''' <summary>
        ''' True when the server answered a listing; asked once, then remembered.
        ''' </summary>
        Public ReadOnly Property FTPAvailable As Boolean
            Get
                ' The answer is cached either way, so a server that fails once stays unavailable
                ' for the life of this object.
                If Not mAvailable.HasValue Then
                    Try
                        ' Any exception while listing counts as unavailable, whether from the
                        ' network, the per-file date requests or a size that CLng cannot parse.
                        mAvailable = FTPDirectoryDetailList IsNot Nothing
                    Catch ex As Exception
                        mAvailable = False
                    End Try
                End If
                Return mAvailable.Value
            End Get
        End Property

        Public ReadOnly Property FTPDirectoryDetailList As FTPdirectory
            Get
                If mDirectory Is Nothing Then
                    Dim dir As New FTPdirectory
                    Dim listing As String
                    ' An empty remote name makes the request URI the host folder itself.
                    Using response As FtpWebResponse = GetRequest("", WebRequestMethods.Ftp.ListDirectoryDetails).GetResponse()
                        Using reader As New StreamReader(response.GetResponseStream())
                            listing = reader.ReadToEnd()
                        End Using
                    End Using
                    ' Unix listing: "-rw-r--r-- 1 owner group size month day time|year name"; files only.
                    For Each line As String In listing.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        ' The limit of nine parts keeps a file name that contains spaces whole in
                        ' parts(8), while the size stays in parts(4).
                        Dim parts() As String = line.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
                        ' Only lines for regular files start with "-", so directories ("d"), links
                        ' ("l") and short lines such as a "total" header are skipped.
                        If parts.Length = 9 AndAlso line.StartsWith("-") Then
                            ' The date comes from a separate timestamp request for each file, not
                            ' from the listing's month and day fields, so every listed file costs
                            ' one more round trip.
                            Dim info As New FTPfileInfo(parts(8), CLng(parts(4)), GetDateTime(parts(8)))
                            ' The comparison is strict, so a file dated exactly BaseDate is left
                            ' out.
                            If info.FileDateTime > mBaseDate Then dir.Add(info)
                        End If
                    Next
                    mDirectory = dir
                End If
                Return mDirectory
            End Get
        End Property

        ''' <summary>
        ''' Copies the server file to localFile; False when it exists and overwrite is False, or on error.
        ''' </summary>
        Public Function Download(ByVal remoteFile As String, ByVal localFile As String, ByVal overwrite As Boolean) As Boolean
            Try
                ' An existing local file is left untouched unless overwrite is set.
                If File.Exists(localFile) AndAlso Not overwrite Then Return False
                Using response As FtpWebResponse = GetRequest(remoteFile, WebRequestMethods.Ftp.DownloadFile).GetResponse()
                    Using source As Stream = response.GetResponseStream(), target As FileStream = File.Create(localFile)
                        source.CopyTo(target)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' Every failure, including a missing remote file or an unwritable local path,
                ' reaches the caller only as False.
                Return False
            End Try
        End Function

        Private Function GetDateTime(ByVal remoteFile As String) As Date
            Using response As FtpWebResponse = GetRequest(remoteFile, WebRequestMethods.Ftp.GetDateTimestamp).GetResponse()
                ' LastModified is read before the Using block disposes the response.
                Return response.LastModified
            End Using
        End Function

        Private Function GetRequest(ByVal remoteFile As String, ByVal method As String) As FtpWebRequest
            ' A new request is built for each call; with KeepAlive False, each one closes its
            ' connection when it finishes.
            Dim request As FtpWebRequest = CType(WebRequest.Create(mHost & remoteFile), FtpWebRequest)
            request.Method = method
            request.Credentials = New NetworkCredential(mUser, mPassword)
            request.UseBinary = True
            request.UsePassive = True
            request.KeepAlive = False
            ' Timeout is in milliseconds, so 15000 allows 15 seconds for each request.
            request.Timeout = 15000
            Return request
        End Function
    End Class

    ''' <summary>
    ''' The server's file list; names match without regard to case.
    ''' </summary>
    Public Class FTPdirectory
        Inherits List(Of FTPfileInfo)

        Public Function FileInfo(ByVal filename As String) As FTPfileInfo
            ' Only the argument is trimmed, not the stored names, and the first case-insensitive
            ' match wins; Nothing means the file is not listed.
            Return Find(Function(f) String.Compare(f.Filename, filename.Trim, True) = 0)
        End Function

        Public Function FileExists(ByVal filename As String) As Boolean
            Return FileInfo(filename) IsNot Nothing
        End Function

        Public Function FileDateTime(ByVal filename As String) As Date
            ' Check FileExists first: this dereferences FileInfo's result, which is Nothing for a
            ' file that is not listed.
            Return FileInfo(filename).FileDateTime
        End Function
    End Class

    ''' <summary>
    ''' One listed file, with its size from the listing and its date from the server's timestamp,
    ''' both fixed at construction.
    ''' </summary>
    Public Class FTPfileInfo
        Public ReadOnly Property Filename As String
        Public ReadOnly Property Size As Long
        Public ReadOnly Property FileDateTime As Date

        Public Sub New(ByVal name As String, ByVal length As Long, ByVal modified As Date)
            Filename = name
            Size = length
            FileDateTime = modified
        End Sub
    End Class

End Namespace

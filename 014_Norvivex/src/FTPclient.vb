Imports System.IO
Imports System.Net

Namespace Utilities.FTP
    ''' <summary>
    ''' The FTP client of the website upload. Hostname is "host" or "host:port"; remote paths are taken from
    ''' the login folder, with or without a leading "/".
    ''' </summary>
    Public Class FTPclient
        Private ReadOnly _hostname, _username, _password As String

        Public Sub New(ByVal Hostname As String, ByVal Username As String, ByVal Password As String)
            _hostname = Hostname
            _username = Username
            _password = Password
        End Sub

        Private Function Request(ByVal sPath As String, ByVal sMethod As String) As FtpWebRequest
            Dim r As FtpWebRequest = CType(WebRequest.Create("ftp://" & _hostname & "/" & sPath.TrimStart("/"c)), FtpWebRequest)
            r.Credentials = New NetworkCredential(_username, _password)
            r.Method = sMethod
            r.KeepAlive = False
            Return r
        End Function

        ''' <summary>
        ''' False when the server refuses the request, e.g. the size of a missing file or a folder already there.
        ''' </summary>
        Private Function Succeeds(ByVal sPath As String, ByVal sMethod As String) As Boolean
            Try
                Request(sPath, sMethod).GetResponse().Close()
                Return True
            Catch ex As WebException
                Return False
            End Try
        End Function

        Public Function FtpFileExists(ByVal sPath As String) As Boolean
            Return Succeeds(sPath, WebRequestMethods.Ftp.GetFileSize)
        End Function

        Public Function FtpDelete(ByVal sPath As String) As Boolean
            Request(sPath, WebRequestMethods.Ftp.DeleteFile).GetResponse().Close()
            Return True
        End Function

        Public Function FtpCreateDirectory(ByVal sPath As String) As Boolean
            Return Succeeds(sPath, WebRequestMethods.Ftp.MakeDirectory)
        End Function

        Public Function Upload(ByVal sLocalFile As String, ByVal sTarget As String) As Boolean
            Dim r As FtpWebRequest = Request(sTarget, WebRequestMethods.Ftp.UploadFile)
            r.UseBinary = True
            Using s As Stream = r.GetRequestStream(), f As FileStream = File.OpenRead(sLocalFile)
                f.CopyTo(s)
            End Using
            r.GetResponse().Close()
            Return True
        End Function
    End Class
End Namespace

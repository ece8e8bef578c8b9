Imports System.IO
''' <summary>
''' Copies recordings into the archive folder and removes them from storage.
''' </summary>
Public Class clsAccessMgr
    Private m_sPath As String

    Public Sub New(ByVal sPath As String)
        m_sPath = sPath
    End Sub

    ''' <summary>
    ''' The copy keeps the name sFileName with the found file's extension; sDes gets its path, or the
    ''' error.
    ''' </summary>
    Public Function CopyFile(ByVal sFilePath As String, ByVal sFileName As String, ByRef sDes As String) As Boolean
        Try
            If clsFileInfo.CheckMp3(sFilePath) <> enmFileInfo.NoProblem Then
                sDes = "File not found"
                Return False
            End If
            Dim sTarget As String = m_sPath & "\" & sFileName & Path.GetExtension(sFilePath)
            File.Copy(sFilePath, sTarget)
            sDes = sTarget
            Return True
        Catch ex As Exception
            sDes = ex.Message
            Return False
        End Try
    End Function

    Public Function DeleteFile(ByVal sFilePath As String, ByRef sDes As String) As Boolean
        Try
            File.Delete(sFilePath)
            Return True
        Catch ex As Exception
            sDes = ex.Message
            Return False
        End Try
    End Function
End Class

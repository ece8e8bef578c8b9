Public Class clsConnectDB

    ' Connect Database 
    Function ConnectDB(ByVal sConnect As String)

        Try
            Dim c As New SqlClient.SqlConnection(sConnect)
            If (c.State = ConnectionState.Closed) Then
                c.Open()
            End If
            ' The shared cn is not set here: this library's calls set it from the result, and a
            ' caller's own connection must not become the one that a library call then closes.
            Return c
        Catch ex As Exception
            ' The function has no declared type, so it returns Object: either an open
            ' SqlConnection or this string. Callers must check which one they got before using it.
            Return "Error"
        End Try

    End Function
    ' Check Connection 
    Function TestConnection(ByVal sConnect As String) As String
        Try
            cn = New SqlClient.SqlConnection(sConnect)
            If (cn.State = ConnectionState.Closed) Then
                cn.Open()
            End If
            ' Closing right away means the test holds no connection open.
            cn.Close()
            ' "Z" marks success, and any other text is the failure message.
            Return "Z"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    'Read Config (Server Name)
    Function ConfigReadLine(ByVal iLine As Integer) As String
        Try
            ' The relative path is resolved against the current working directory.
            Dim sr As New System.IO.StreamReader("Config.xml")
            Dim n As Short
            Dim tempString As String
            For n = 1 To iLine - 1
                sr.ReadLine()
            Next

            tempString = sr.ReadLine
            sr.Close()
            Return tempString
        Catch ex As Exception
            MsgBox("clsConnectDB\ConfigReadLine : " & ex.Message)
            Return "Error"
        End Try
    End Function

    Sub Save(ByVal ServerName As String, ByVal DBName As String, ByVal UserName As String)
        Dim path As String = "Config.xml"
        Try

            If System.IO.File.Exists(path) Then
                System.IO.File.Delete(path)
            End If
            Dim sw As System.IO.StreamWriter = System.IO.File.CreateText(path)
            sw.WriteLine("<ServerInfo>")
            ' Values are read by position, so these tag lines only need to keep their count.
            sw.WriteLine("_<Server_NameIP>")
            sw.WriteLine(ServerName)
            sw.WriteLine("</Server_NameIP>")
            sw.WriteLine("_<DB_Name>")
            sw.WriteLine(DBName)
            sw.WriteLine("</DB_Name>")
            sw.WriteLine("_<UserName>")
            sw.WriteLine(UserName)
            sw.WriteLine("</UserName>")
            sw.WriteLine("</ServerInfo>")
            sw.Flush()
            sw.Close()
        Catch ex As Exception
            MsgBox("clsConnectDB\Save : " & ex.Message)
            Console.WriteLine("The process failed: {0}", ex.ToString())
        End Try
    End Sub

    Sub Save_Batch(ByVal s0 As String, ByVal s1 As String)
        Dim path As String = "Update.bat"
        Try

            If System.IO.File.Exists(path) Then
                System.IO.File.Delete(path)
            End If
            Dim sw As System.IO.StreamWriter = System.IO.File.CreateText(path)

            ' Quotes are stripped so the path can be wrapped in exactly one pair below.
            s1 = Replace(s1, """", "")
            sw.WriteLine("@echo off")
            ' Escaping keeps characters such as & or | in the title from starting another command.
            sw.WriteLine("title " & EscapeBatchText(s0))
            sw.WriteLine("Color 70")
            sw.WriteLine("@echo Please wait... (copy IMStmp.exe)")
            ' The new build is copied under a temporary name first. The running program can then
            ' be stopped, kept as BravoVioLast.exe, and replaced by a rename.
            sw.WriteLine("copy """ & s1 & """  IMStmp.exe ")
            sw.WriteLine("@echo Please wait...(tskill BravoVio)")
            sw.WriteLine("taskkill /IM BravoVio.exe /F ")
            sw.WriteLine("@echo Please wait...(del BravoVioLast.exe)")
            sw.WriteLine("del BravoVioLast.exe")
            sw.WriteLine("@echo Please wait... (del NorvivexFileManager.exe)")
            sw.WriteLine("del NorvivexFileManager.dll ")
            sw.WriteLine("@echo Please wait...(rename BravoVio.exe  BravoVioLast.exe)")
            sw.WriteLine("rename BravoVio.exe  BravoVioLast.exe")
            sw.WriteLine("@echo Please wait...(rename IMStmp.exe BravoVio.exe)")
            sw.WriteLine("rename IMStmp.exe BravoVio.exe")
            sw.WriteLine("@echo Please wait...(copy NorvivexFileManager.dll)")
            ' Strip the program name so only its folder is left, and the libraries are copied from
            ' the same place. For example, "\\srv\app\BravoVio.exe" becomes "\\srv\app\".
            s1 = Replace(s1, "BravoVio.exe", "", 1, -1, CompareMethod.Text)
            sw.WriteLine("copy """ & s1 & "NorvivexFileManager.dll""  NorvivexFileManager.dll ")
            sw.WriteLine("copy """ & s1 & "NorvivexProjectManager.dll""  NorvivexProjectManager.dll ")
            sw.WriteLine("copy """ & s1 & "NetworkApi.dll""  NetworkApi.dll ")
            sw.WriteLine("@echo Please wait ...")
            sw.WriteLine("Start BravoVio.exe")
            sw.Flush()
            sw.Close()
            ' This launches the script that was just written.
            Process.Start(path)
            Exit Sub
        Catch ex As Exception
            MsgBox("clsConnectDB\Save_Batch : " & ex.Message)
            Console.WriteLine("The process failed: {0}", ex.ToString())
        End Try

    End Sub

    ' Escape characters that the command interpreter treats specially
    Private Function EscapeBatchText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        ' Carets are doubled first, so the carets added by the later replacements are not doubled
        ' again.
        s = Replace(s, "^", "^^")
        s = Replace(s, "&", "^&")
        s = Replace(s, "|", "^|")
        s = Replace(s, "<", "^<")
        s = Replace(s, ">", "^>")
        ' In a batch file, % becomes %% so that no variable expansion happens.
        s = Replace(s, "%", "%%")
        Return s
    End Function
End Class

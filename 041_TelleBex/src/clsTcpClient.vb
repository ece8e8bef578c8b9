''' <summary>
''' Keeps one TCP exchange with a server. Events from the wrapped client drive the steps: a password
''' prompt is answered and followed by "cs". The reply is then decrypted, forwarded to g_frmSetting
''' with the id given at construction, and the connection is dropped.
''' </summary>
Public Class clsTcpClient

    Dim WithEvents m_TcpClient As BRIREVEL.clsTcpClient
    Dim m_strServerName As String
    Dim m_iId As Int32
    Public Sub New(ByVal iId As Int32, ByVal strName As String, ByVal iport As Int32)
        m_strServerName = strName
        m_iId = iId
        m_TcpClient = New BRIREVEL.clsTcpClient(strName, iport, False)
    End Sub
    Private Sub m_TcpClient_Rec(ByVal strMsg As String) Handles m_TcpClient.m_eventReceived
        If (strMsg.ToLower.Contains("password")) Then
            m_TcpClient.SendMsg("TCP_PASSWORD_PLACEHOLDER")
            m_TcpClient.SendMsg("cs")

        ElseIf (strMsg.ToLower.Contains("cs : ")) Then
            ' The four Replace calls cover each letter casing of the prefix that the lowercase
            ' test matched.
            strMsg = strMsg.Replace("cs : ", "")
            strMsg = strMsg.Replace("Cs : ", "")
            strMsg = strMsg.Replace("cS : ", "")
            strMsg = strMsg.Replace("CS : ", "")
            Dim Organ As String = MSIEncryption.clsStringCipher.Decrypt(strMsg, "CIPHER_KEY_PLACEHOLDER")
            g_frmSetting.RaisEventTcpRec(Organ, m_iId)
            m_TcpClient.Disconnect()


        End If
    End Sub
End Class

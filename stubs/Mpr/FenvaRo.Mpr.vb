' Stand-in for mpr.dll (WNetUseConnectionW, WNetCancelConnectionW) and oleaut32.dll (SysAllocString,
' SysFreeString) as FenvaRo.AddSession calls them; FenvaRo.vb leaves its Declares of them out when
' STUB_MPR is defined. There is no Windows networking here: the credential prompt is a small form, and
' a connection is made when the server of the UNC name resolves. A BSTR is a handle into a table,
' since the code keeps it in a 32-bit Integer.
Imports System.Collections.Generic
Imports System.Net
Imports System.Windows.Forms

Partial Public Class FenvaRo
    Private Const ERROR_BAD_NETPATH As UInteger = 53
    Private Const ERROR_NOT_CONNECTED As UInteger = 2250
    Private Shared ReadOnly s_bstr As New Dictionary(Of Integer, String)
    Private Shared s_lastBstr As Integer
    Private Shared ReadOnly s_connections As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Private Shared Function SysAllocString(ByVal sz As String) As Integer
        SyncLock s_bstr
            s_lastBstr += 1
            s_bstr(s_lastBstr) = sz
            Return s_lastBstr
        End SyncLock
    End Function

    Private Shared Sub SysFreeString(ByVal bstr As Integer)
        SyncLock s_bstr
            s_bstr.Remove(bstr)
        End SyncLock
    End Sub

    Private Shared Function WNetCancelConnection(ByVal lpName As String, ByVal fForce As Integer) As UInteger
        SyncLock s_connections
            Return If(s_connections.Remove(lpName), CUInt(NO_ERROR), ERROR_NOT_CONNECTED)
        End SyncLock
    End Function

    Private Shared Function WNetUseConnection(ByVal hWndOwner As Integer, ByRef lpNetResource As NETRESOURCE, ByVal lpUsername As Integer, ByVal lpPassword As Integer, ByVal dwFlags As UInteger, ByVal lpAccessName As Integer, ByRef lpBufferSize As UInteger, ByRef lpResult As UInteger) As UInteger
        Dim name As String
        SyncLock s_bstr
            name = s_bstr(lpNetResource.lpRemoteName)
        End SyncLock
        Dim server As String = name.TrimStart("\"c).Split("\"c)(0)
        Dim user As String = ""
        If (dwFlags And CONNECT_PROMPT) <> 0 Then
            Using f As New Form With {.Text = "Connect to " & server, .ClientSize = New Drawing.Size(260, 100), .FormBorderStyle = FormBorderStyle.FixedDialog}
                Dim txtUser As New TextBox With {.Name = "txtUser", .Location = New Drawing.Point(80, 10), .Width = 170}
                Dim txtPassword As New TextBox With {.Name = "txtPassword", .Location = New Drawing.Point(80, 38), .Width = 170, .UseSystemPasswordChar = True}
                Dim btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(94, 68)}
                Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(175, 68)}
                f.Controls.AddRange(New Control() {New Label With {.Text = "User name:", .Location = New Drawing.Point(8, 13), .AutoSize = True}, txtUser,
                                                   New Label With {.Text = "Password:", .Location = New Drawing.Point(8, 41), .AutoSize = True}, txtPassword, btnOk, btnCancel})
                f.AcceptButton = btnOk
                f.CancelButton = btnCancel
                If f.ShowDialog(Control.FromHandle(New IntPtr(hWndOwner))) <> DialogResult.OK Then Return ERROR_CANCELLED
                user = txtUser.Text
            End Using
        End If
        Try
            Dns.GetHostAddresses(server)
        Catch ex As Exception
            Return ERROR_BAD_NETPATH
        End Try
        SyncLock s_connections
            s_connections(name) = user
        End SyncLock
        Return NO_ERROR
    End Function
End Class

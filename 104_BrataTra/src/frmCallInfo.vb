Imports System.Data.SqlClient
Imports DalteZa
Imports BrataTra

Namespace Global.Norvivex3CallInfo

    ''' <summary>
    ''' The recorded calls list opened by frmDailyWork.btnVoice: the CallCenterMessage rows (alias C)
    ''' that match the caller's condition sQ, such as "C.PhoneBookId = 12", newest first.
    ''' </summary>
    Public Class frmCallInfo
        Inherits Form
        Private ReadOnly sConnect As String
        Private ReadOnly iUserId As Integer
        Public sQ As String = ""
        Friend dgCall As New DataGridView

        Public Sub New(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal UserAccess As String)
            sConnect = ConnectionString
            iUserId = iUId
            RightToLeft = RightToLeft.Yes
            Size = New Size(760, 400)
            dgCall.Dock = DockStyle.Fill
            dgCall.ReadOnly = True
            dgCall.AllowUserToAddRows = False
            Controls.Add(dgCall)
        End Sub

        Private Sub frmCallInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            Try
                Using cn As SqlConnection = New clsConnectDB().ConnectDB(sConnect)
                    Dim da As New SqlDataAdapter("select C.MessageID,C.StartDate,C.StartTime,C.Ext,C.Direction,C.CallNumber,C.CallerID,C.Duration,C.PhoneBookName,C.Comment from CallCenterMessage C" & IIf(sQ <> "", " where " & sQ, "") & " order by C.MessageID desc", cn)
                    Dim dt As New DataTable
                    da.Fill(dt)
                    dgCall.DataSource = dt
                End Using
            Catch ex As Exception
                Call New clsBug().Save(iUserId, sConnect, BrataTra.My.User.Name, Text & "\frmCallInfo_Load", "", sQ, 7, 0, "", True, 0)
            End Try
        End Sub
    End Class

End Namespace

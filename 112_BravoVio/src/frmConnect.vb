Imports BravoVio

Namespace Global.NorvivexLogIn
    ''' <summary>
    ''' Login form opened by SplashScreen1. Server, database and user are kept in Config.xml
    ''' (DalteZa.clsConnectDB); the user is checked against [User] with DalteZa.clsLogin. On success
    ''' lblResult gets Tag 1 and Text "uid|connStr|user|server|pwd|version"; cancel sets Tag -1.
    ''' </summary>
    Public Class frmConnect
        Inherits Form

        Private lblResult As Label
        Friend txtServer, txtDB, txtUser, txtPassword As TextBox
        Friend lblMsg As Label
        Friend WithEvents btnOK, btnCancel As Button

        Public Sub New(ByVal lblResult As Label)
            Me.lblResult = lblResult
            Text = "ورود به سیستم" : RightToLeft = RightToLeft.Yes : StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
            ClientSize = New Size(320, 210)
            txtServer = AddField("سرور", 10) : txtDB = AddField("بانک اطلاعاتی", 40)
            txtUser = AddField("نام کاربر", 70) : txtPassword = AddField("رمز عبور", 100)
            txtPassword.UseSystemPasswordChar = True
            lblMsg = New Label With {.Location = New Point(10, 130), .Size = New Size(300, 30), .ForeColor = Color.Red}
            btnOK = New Button With {.Text = "ورود", .Location = New Point(200, 170)}
            btnCancel = New Button With {.Text = "انصراف", .Location = New Point(40, 170)}
            Controls.AddRange(New Control() {lblMsg, btnOK, btnCancel})
            AcceptButton = btnOK : CancelButton = btnCancel
            If IO.File.Exists("Config.xml") Then
                txtServer.Text = Connect.ConfigReadLine(3) : txtDB.Text = Connect.ConfigReadLine(6) : txtUser.Text = Connect.ConfigReadLine(9)
            End If
        End Sub

        Private Function AddField(ByVal sCaption As String, ByVal iTop As Integer) As TextBox
            Dim t As New TextBox With {.Location = New Point(10, iTop), .Size = New Size(190, 20)}
            Controls.Add(New Label With {.Text = sCaption, .Location = New Point(205, iTop + 3), .Size = New Size(105, 20)})
            Controls.Add(t)
            Return t
        End Function

        ''' <summary>
        ''' Connects, creates the missing tables on a first start and checks the user. Returns True
        ''' and hands the login on to lblResult when the user is accepted.
        ''' </summary>
        Public Function LogIn() As Boolean
            Dim s As String = "Data Source=" & txtServer.Text & ";Initial Catalog=" & txtDB.Text & ";User ID=" & txtUser.Text & ";Password=" & txtPassword.Text
            lblMsg.Text = Connect.TestConnection(s)
            If lblMsg.Text <> "Z" Then Return False
            Dim t As New DalteZa.clsCreateTables
            If t.tblExist(0, s) <> "" Then t.Create_Tables(0, s)
            Dim sId As String = New DalteZa.clsLogin().Search(0, s, txtUser.Text, txtPassword.Text)
            Select Case sId
                Case "Z1" : lblMsg.Text = "نام کاربر یا رمز عبور اشتباه است"
                Case "Z3" : lblMsg.Text = "کاربر غیر فعال است"
                Case "Error", "" : lblMsg.Text = "خطا در ارتباط با سرور"
                Case Else
                    Connect.Save(txtServer.Text, txtDB.Text, txtUser.Text)
                    lblResult.Text = sId & "|" & s & "|" & txtUser.Text & "|" & txtServer.Text & "|" & txtPassword.Text & "|" & My.Application.Info.Version.ToString
                    lblResult.Tag = 1
                    Return True
            End Select
            Return False
        End Function

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If LogIn() Then Close()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Close()
        End Sub

        Private Sub frmConnect_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If Not Equals(lblResult.Tag, 1) Then lblResult.Tag = -1
        End Sub
    End Class
End Namespace

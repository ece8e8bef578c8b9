Imports System.ComponentModel

''' <summary>
''' Publishes the website: the FTP host ("name" or "name:port"), user and password are typed here, and Update
''' runs NorvivexWebSiteUpdater.UpdateWebSite in the background, listing its progress; Cancel stops it between steps.
''' </summary>
Public Class frmWebsiteUpdate
    Inherits System.Windows.Forms.Form
    Friend WithEvents txtHost As New TextBox With {.Name = "txtHost", .Location = New Point(110, 12), .Width = 260}
    Friend WithEvents txtUser As New TextBox With {.Name = "txtUser", .Location = New Point(110, 40), .Width = 260}
    Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .Location = New Point(110, 68), .Width = 260, .UseSystemPasswordChar = True}
    Friend WithEvents btnUpdate As New Button With {.Name = "btnUpdate", .Text = "Update", .Location = New Point(214, 96)}
    Friend WithEvents btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(295, 96), .Enabled = False}
    Friend WithEvents lstReport As New ListBox With {.Name = "lstReport", .Location = New Point(12, 128), .Size = New Size(358, 200), .RightToLeft = RightToLeft.Yes}
    Friend WithEvents bkwUpdate As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
    Private ReadOnly m_sConnect As String
    Private ReadOnly m_iUserId As Integer
    Private ReadOnly m_sPassword As String
    Private m_updater As NorvivexWebSiteUpdater

    Public Sub New(ByVal sConnect As String, ByVal iUserId As Integer, ByVal sUserPasswordDll As String)
        m_sConnect = sConnect
        m_iUserId = iUserId
        m_sPassword = sUserPasswordDll
        Text = "بروز رسانی سایت"
        ClientSize = New Size(382, 340)
        Controls.Add(New Label With {.Text = "FTP host:", .Location = New Point(12, 15), .AutoSize = True})
        Controls.Add(New Label With {.Text = "User:", .Location = New Point(12, 43), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Password:", .Location = New Point(12, 71), .AutoSize = True})
        Controls.AddRange(New Control() {txtHost, txtUser, txtPassword, btnUpdate, btnCancel, lstReport})
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        Dim u As New NorvivexWebSiteUpdater(m_sConnect, m_iUserId, m_sPassword)
        u.strExtHostName = txtHost.Text
        u.strExtUserName = txtUser.Text
        u.strExtPassWord = txtPassword.Text
        m_updater = u
        lstReport.Items.Clear()
        btnUpdate.Enabled = False
        btnCancel.Enabled = True
        bkwUpdate.RunWorkerAsync()
    End Sub

    Private Sub bkwUpdate_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bkwUpdate.DoWork
        m_updater.UpdateWebSite(sender, e)
    End Sub

    Private Sub bkwUpdate_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bkwUpdate.ProgressChanged
        lstReport.Items.Add(e.UserState)
    End Sub

    Private Sub bkwUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bkwUpdate.RunWorkerCompleted
        If e.Error IsNot Nothing Then lstReport.Items.Add(e.Error.Message)
        btnUpdate.Enabled = True
        btnCancel.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        bkwUpdate.CancelAsync()
    End Sub
End Class

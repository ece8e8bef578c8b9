Imports System.Data.Sql

''' <summary>
''' Advanced database setting: a connection string typed by hand, or (automatic) gathered from the
''' background programs on the SQL servers found in the network, which answer the TCP probe of
''' clsTcpClient on port 2000 with their own connection string (RaisEventTcpRec). OK tests the chosen
''' string and keeps it as the last connection string.
''' </summary>
Public Class frmAdvancedSetting
    Inherits Form

    Private m_bAuto As Boolean
    Private lstBoxConnectionStrings As New ListBox
    Private txtBoxConnectionString As New TextBox
    Private WithEvents btnOk As New Button
    Private btnCancel As New Button

    Public Sub New(bAuto As Boolean)
        m_bAuto = bAuto
        Me.Text = "Advanced Setting"
        Me.ClientSize = New Size(460, 230)
        lstBoxConnectionStrings.SetBounds(12, 12, 436, 140)
        lstBoxConnectionStrings.Enabled = bAuto
        AddHandler lstBoxConnectionStrings.SelectedIndexChanged, Sub() txtBoxConnectionString.Text = lstBoxConnectionStrings.Text
        txtBoxConnectionString.SetBounds(12, 160, 436, 20)
        btnOk.SetBounds(292, 195, 75, 23)
        btnOk.Text = "Ok"
        btnCancel.SetBounds(373, 195, 75, 23)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lstBoxConnectionStrings, txtBoxConnectionString, btnOk, btnCancel})
    End Sub

    Private Sub frmAdvancedSetting_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If m_bAuto Then
            Try
                Dim count As Integer = 1
                For Each row As DataRow In SqlDataSourceEnumerator.Instance.GetDataSources.Rows
                    Dim objtcp As New clsTcpClient(count, row(0).ToString, 2000)
                    count += 1
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error!")
            End Try
        End If
    End Sub

    Public Sub RaisEventTcpRec(strConnectionString As String, iId As Int32)
        If lstBoxConnectionStrings.InvokeRequired Then
            lstBoxConnectionStrings.Invoke(New Action(Of String, Int32)(AddressOf RaisEventTcpRec), strConnectionString, iId)
            Exit Sub
        End If
        If Not lstBoxConnectionStrings.Items.Contains(strConnectionString) Then lstBoxConnectionStrings.Items.Add(strConnectionString)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim cn As New SqlClient.SqlConnection(txtBoxConnectionString.Text)
            cn.Open()
            cn.Close()
        Catch ex As Exception
            MsgBox("error in connecting : " & ex.Message)
            Exit Sub
        End Try
        Dim strLog As String = ""
        If New ZendeZa.clsXmlSearch().SetLastConnectionString(txtBoxConnectionString.Text, strLog) Then
            g_strConnectionString = txtBoxConnectionString.Text
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("error in saving your information : " & strLog)
        End If
    End Sub
End Class

' Lets a user set a new ADMIN password by typing it twice. When both entries match, the password
' is hashed with SHA256 and written to the ADMIN rows of two tables over one connection. Only
' after both updates run does the plain text go into g_strPassword and the form close; otherwise a
' message box is shown.
Imports DraleDor
Imports System.Data.SqlClient

Imports TFCustomerAcceptance.TFCustomerAcceptance
Imports TFLicenceGeneralTools
Public Class frmChangPassword

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If (txtBoxConfirm.Text = txtBoxPass.Text) Then
            If SetNewPassword(txtBoxPass.Text) Then
                Me.Close()
            Else
                MsgBox("تغییر رمز عبور انجام نشد")
            End If
        Else
            MsgBox("رمز عبور وارد شده همخوانی ندارد")
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Function SetNewPassword(ByVal strNewPass As String) As Boolean
        Try
            Dim strNewPassHash As String = HashPassword(strNewPass)

            Using conn As New SqlConnection(g_strConnectionString), cmd As New SqlCommand
            cmd.Connection = conn
            cmd.Connection.Open()
            cmd.CommandText = "UPDATE [dbo].[User]             SET Password = @Pass WHERE Nickname = 'ADMIN'"
            cmd.Parameters.AddWithValue("@Pass", strNewPassHash)
            cmd.ExecuteNonQuery()
            ' The command and its @Pass parameter are reused, so this second update writes the
            ' same hash.
            cmd.CommandText = "UPDATE [dbo].[tblIMS_Personnel] SET    chPas = @Pass WHERE chUserName = 'ADMIN'"
            cmd.ExecuteNonQuery()
            g_strPassword = strNewPass
            Return True
            End Using
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function HashPassword(ByVal strPass As String) As String
        Return clsHSA.ComputeHash(strPass, "SHA256", Nothing)
    End Function
End Class

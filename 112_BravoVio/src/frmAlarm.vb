Public Class frmAlarm
    Private Sub frmAlarm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the one from btnExit, so Tag is 0 after any close.
        Me.Tag = 0
    End Sub
    Private Sub frmAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The update runs only when the form caption equals this exact literal.
        If (Me.Text = "یادآوری") Then
            Dim clsG As New DalteZa.clsGenaral
            ' Marks as seen the current user's undeleted alarms that are unseen and dated before
            ' today, plus today's alarms with no time. Dates are fixed-width strings, so 14020315
            ' becomes "1402/03/15" and compares correctly as text.
            Dim strSql$ = "update tblIMS_Work set bAlarmSee=1 where ( iUserId = " & iUserId & "" & _
                          " AND bDelete = 0 AND chAlarmDate <> '' AND chAlarmDate< '" & iFarsiDate.ToString("####/##/##") & "' AND bAlarmSee = 0 )" & _
                          " or  (iUserId = " & iUserId & " AND bDelete = 0 AND chAlarmDate= '" & iFarsiDate.ToString("####/##/##") & "'" & _
                          " And chAlarmTime='')"
            strSql = clsG.ExecuteQuery(iUserId, sConnect, strSql)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub
End Class

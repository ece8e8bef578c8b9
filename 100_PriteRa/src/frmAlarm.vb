' Form that, when opened with one particular caption, marks the current user's due alarms in
' tblIMS_Work as seen.
Imports DalteZa

Public Class frmAlarm
    Private Sub frmAlarm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Tag is set to 0 on every close, by any route.
        Me.Tag = 0
    End Sub

    Private Sub frmAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.Text = "یادآوری" Then
            Dim gen As New clsGenaral
            Dim sSQL As String
            ' Matches undeleted unseen alarms dated before today, plus today's alarms with no
            ' time; dates compare as strings, e.g. 14020512 formats to 1402/05/12.
            sSQL = "update tblIMS_Work set bAlarmSee=1 " & _
            "where ( iUserId = " & iUserId & " AND bDelete = 0 AND chAlarmDate <> '' " & _
            "AND chAlarmDate< '" & iFarsiDate.ToString("####/##/##") & "' AND bAlarmSee = 0 ) or " & _
            " (iUserId = " & iUserId & " AND bDelete = 0 AND chAlarmDate= '" & iFarsiDate.ToString("####/##/##") & "' " & _
            "And chAlarmTime='')"

            sSQL = gen.ExecuteQuery(iUserId, sConnect, sSQL)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class

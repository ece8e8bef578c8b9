Imports System.Data.SqlClient

Partial Class mdiMain
    ''' <summary>
    ''' Every 30 s: today's reminders that have a time (the ones Timer2_Tick leaves out) pop up in
    ''' BrideVia's frmAlarmTime once their time has come, as "customer|text|time~" records, and are marked as seen.
    ''' </summary>
    Private Sub Timer2_AlarmTime(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Const sWhere As String = "iUserId=@iUserId AND bDelete=0 AND bAlarmSee=0 AND chAlarmDate=@chDate AND chAlarmTime<>'' AND chAlarmTime<=@chTime"
        Dim sRes As String = ""
        Try
            Using c As New SqlConnection(sConnect)
                c.Open()
                Dim k As New SqlCommand("select C.chName + ' ' + C.chPFName, W.chDes, W.chAlarmTime from tblIMS_Work W inner join tblIMS_CompanyPerson C on C.iId=W.iCPId where W." & Replace(sWhere, " AND ", " AND W."), c)
                k.Parameters.AddWithValue("@iUserId", iUserId)
                k.Parameters.AddWithValue("@chDate", iFarsiDate.ToString("####/##/##"))
                k.Parameters.AddWithValue("@chTime", Now.ToString("HH:mm"))
                Using r As SqlDataReader = k.ExecuteReader()
                    While r.Read()
                        sRes &= Trim(r(0)) & "|" & Trim(r(1)) & "|" & Trim(r(2)) & "~"
                    End While
                End Using
                If sRes = "" Then Exit Sub
                k.CommandText = "update tblIMS_Work set bAlarmSee=1 where " & sWhere
                k.ExecuteNonQuery()
            End Using
            Call New BrideVia.clsNorvivex4AlarmTime().Main(sConnect, iUserId, sRes)
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, "mdiMain\Timer2_AlarmTime", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
End Class

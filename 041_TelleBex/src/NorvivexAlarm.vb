Namespace Global.NorvivexAlarm
    ''' <summary>
    ''' Shows the user the alarms sent to him for a program that he has not seen yet, one message each,
    ''' and marks each as seen (DraleDor's TF_Alarm).
    ''' </summary>
    Public Class clsMain
        Public Sub ShowNotSeenAlarmUI(strConnectionString As String, strUserId As String, strReceiverProjectId As String)
            Dim strLog As String = ""
            Dim alarm As New DraleDor.clsAlarm(strConnectionString)
            For Each r As DraleDor.clsAlarm.clsRow In alarm.GetAllAlarmNotSeenForUserIdAndReceiverProjectId(strUserId, strReceiverProjectId, strLog)
                MessageBox.Show(r.m_strMessage)
                alarm.IsSeen(r.m_strId, strLog)
            Next
        End Sub
    End Class
End Namespace

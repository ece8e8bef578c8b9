''' <summary>
''' Shows one call-center message in a form and lets the user save an edited comment back to the
''' database. Init must run first: it keeps the message, copies its fields into labels and
''' checkboxes, and stores its id in the Tag of both the form and the save button. The save handler
''' checks the form Tag, then updates the row whose id matches the button Tag with the text box
''' contents.
''' </summary>
Public Class frmMessageInfo
    Private m_tc As NorreRen.TCallCenterMessage

    Public Sub Init(ByVal m As NorreRen.TCallCenterMessage)
        m_tc = m
        lblCallerId.Text = m.m_sCid
        lblCallNumber.Text = m.m_sCallNumber
        lblCo.Text = m.m_sCo.ToString
        ' A direction of 0 shows as incoming, and any other value shows as outgoing.
        lblDirection.Text = IIf(m.m_iDirection = 0, "InComming", "OutGoing")
        lblDuration.Text = m.m_iDuration.ToString
        lblExt.Text = m.m_sExt
        lblName.Text = m.m_sName
        lblPalse.Text = m.m_sPalse
        lblPStartDate.Text = m.m_sPersianStartDate
        lblrawMessage.Text = m.m_sRawMessage
        lblRing.Text = m.m_iRing.ToString
        lblstartDate.Text = m.m_sStartDate.ToString
        lblStartTime.Text = m.m_sStartTime
        txtComment.Text = m.m_sComment
        chkIsInternal.Checked = m.m_bIsInternal
        chkIsNotAnswered.Checked = m.m_bIsNotanswered
        chkIsTransefered.Checked = m.m_bInTransfer

        ' The save handler exits early while this Tag is empty, so saving does nothing before
        ' Init.
        Me.Tag = m.m_iMessageId.ToString
        btnSaveComment.Tag = m.m_iMessageId.ToString
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub btnSaveComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveComment.Click
        If Me.Tag Is Nothing OrElse Me.Tag.ToString.Length = 0 Then Exit Sub
        Dim mm As LordeNix.clsSQLConnection = New LordeNix.clsSQLConnection
        Dim sqlConn As Data.SqlClient.SqlConnection

        Dim sqlCmd As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("", mm.SimpleConnectToDB(sqlConn))
        ' If no connection was obtained, the handler returns without updating anything or showing
        ' a message.
        If sqlCmd.Connection Is Nothing Then
            Exit Sub
        End If


        sqlCmd.CommandText = "Update dbo.CallCenterMessage set Comment = @Comment Where MessageId  = @MessageId"
        sqlCmd.Parameters.AddWithValue("@Comment", txtComment.Text)
        ' The id is passed as text, taken from the button Tag set in Init.
        sqlCmd.Parameters.AddWithValue("@MessageId", btnSaveComment.Tag.ToString)
        Try
            sqlCmd.ExecuteNonQuery()
            MsgBox("تغییرات با موفقیت ثبت شد")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not sqlCmd.Connection Is Nothing Then
                sqlCmd.Connection.Close()
            End If
        End Try

    End Sub
End Class

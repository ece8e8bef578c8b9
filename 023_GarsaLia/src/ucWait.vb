' A waiting indicator control that moves one RoyalBlue highlight along fifteen Lavender panels in
' a loop while its timer runs, and shows a colored status message. Enable and Disable start and
' stop the timer, which drives the tick handler, and ShowReport may be called from any thread.
Imports System.Windows.Forms
Public Class ucWait

#Region "Enable, Disable Wait"
    ''' <summary>
    ''' Stopping the timer leaves the panels as they are, so a later Enable resumes the highlight
    ''' from where it stopped.
    ''' </summary>
    Public Sub Enable()
        Me.Timer1.Enabled = True
    End Sub
    Public Sub Disable()
        Me.Timer1.Enabled = False
    End Sub
#End Region

    ''' <summary>
    ''' The signature matches ShowReport, so the method can pass itself through Invoke.
    ''' </summary>
    Delegate Sub delShowReport(ByVal strReport As String, ByVal cColor As Color)
    Public Sub ShowReport(ByVal strReport As String, ByVal cColor As Color)
        ' A call from a worker thread re-invokes ShowReport on the control's thread. Invoke waits
        ' until the label is updated, and the second pass takes the Else branch.
        If Me.lblReport.InvokeRequired Then
            Dim d As New delShowReport(AddressOf ShowReport)
            Me.Invoke(d, New Object() {strReport, cColor})
        Else
            Me.lblReport.Text = strReport
            Me.lblReport.ForeColor = cColor
        End If
    End Sub

    ''' <summary>
    ''' The first panel found in RoyalBlue, checked from 1 to 15, goes Lavender and the next one
    ''' turns RoyalBlue. For example, Panel3 blue becomes Panel4 blue. If no panel is RoyalBlue, a
    ''' tick changes nothing.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.Panel1.BackColor = Color.RoyalBlue Then
            Me.Panel1.BackColor = Color.Lavender
            Me.Panel2.BackColor = Color.RoyalBlue
        ElseIf Me.Panel2.BackColor = Color.RoyalBlue Then
            Me.Panel2.BackColor = Color.Lavender
            Me.Panel3.BackColor = Color.RoyalBlue
        ElseIf Me.Panel3.BackColor = Color.RoyalBlue Then
            Me.Panel3.BackColor = Color.Lavender
            Me.Panel4.BackColor = Color.RoyalBlue
        ElseIf Me.Panel4.BackColor = Color.RoyalBlue Then
            Me.Panel4.BackColor = Color.Lavender
            Me.Panel5.BackColor = Color.RoyalBlue
        ElseIf Me.Panel5.BackColor = Color.RoyalBlue Then
            Me.Panel5.BackColor = Color.Lavender
            Me.Panel6.BackColor = Color.RoyalBlue
        ElseIf Me.Panel6.BackColor = Color.RoyalBlue Then
            Me.Panel6.BackColor = Color.Lavender
            Me.Panel7.BackColor = Color.RoyalBlue
        ElseIf Me.Panel7.BackColor = Color.RoyalBlue Then
            Me.Panel7.BackColor = Color.Lavender
            Me.Panel8.BackColor = Color.RoyalBlue
        ElseIf Me.Panel8.BackColor = Color.RoyalBlue Then
            Me.Panel8.BackColor = Color.Lavender
            Me.Panel9.BackColor = Color.RoyalBlue
        ElseIf Me.Panel9.BackColor = Color.RoyalBlue Then
            Me.Panel9.BackColor = Color.Lavender
            Me.Panel10.BackColor = Color.RoyalBlue
        ElseIf Me.Panel10.BackColor = Color.RoyalBlue Then
            Me.Panel10.BackColor = Color.Lavender
            Me.Panel11.BackColor = Color.RoyalBlue
        ElseIf Me.Panel11.BackColor = Color.RoyalBlue Then
            Me.Panel11.BackColor = Color.Lavender
            Me.Panel12.BackColor = Color.RoyalBlue
        ElseIf Me.Panel12.BackColor = Color.RoyalBlue Then
            Me.Panel12.BackColor = Color.Lavender
            Me.Panel13.BackColor = Color.RoyalBlue
        ElseIf Me.Panel13.BackColor = Color.RoyalBlue Then
            Me.Panel13.BackColor = Color.Lavender
            Me.Panel14.BackColor = Color.RoyalBlue
        ElseIf Me.Panel14.BackColor = Color.RoyalBlue Then
            Me.Panel14.BackColor = Color.Lavender
            Me.Panel15.BackColor = Color.RoyalBlue
        ElseIf Me.Panel15.BackColor = Color.RoyalBlue Then
            ' Panel15 wraps back to Panel1, so the highlight cycles without end.
            Me.Panel15.BackColor = Color.Lavender
            Me.Panel1.BackColor = Color.RoyalBlue
        End If
    End Sub
End Class

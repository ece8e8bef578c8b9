''' <summary>
''' Shows reminders parsed from a result string and places the window by reminder count. The load
''' handler splits the string into "~"-separated records and each record into "|"-separated fields.
''' It appends the first two fields to the message label and shows the third in a time label that
''' the timer makes blink. The form closes at once for "Z1" or "Error".
''' </summary>
Public Class frmAlarmTime
    Dim sConnect As String
    Dim sResult As String
    Dim iUserId As Integer

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal sRes As String)
        iUserId = UserId
        sConnect = ConnectionString
        sResult = sRes
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Flipping visibility on each tick makes the time label blink.
        lblTime1.Visible = Not lblTime1.Visible
    End Sub

    Private Sub frmAlarmTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case sResult
            Case "Z1", "Error"
                ' Close is queued through BeginInvoke so that it runs after the Load handler has
                ' finished.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
        End Select

        Dim arr As String()
        Dim arrR As String()
        arrR = Split(sResult, "~")
        Dim n As Integer
        ' The piece after the last "~" is skipped, so "a|b|c~" handles one record. A string with
        ' no "~" handles none.
        For n = 0 To UBound(arrR) - 1
            arr = Split(arrR(n), "|")
            If arr(0) <> "" Then

                lbl.Text &= arr(0) & vbCrLf
            End If
            lbl.Text &= arr(1) & vbCrLf
            lblTime1.Text = arr(2)
            ' Tag keeps the running reminder count from record to record.
            Tag += 1
            lblNo.Text = "یادآوری:" & Tag
            Dim w As Integer = Tag
            ' Counts are grouped in sixes, and each group sets a column. For example, Tag 8 gives
            ' w = 2 and Left = Width + 20. Counts above 30 go back to 1.
            Select Case Tag
                Case Is < 7


                Case Is < 13
                    w = Tag - 6
                    Me.Left = Me.Width + 20
                Case Is < 19
                    w = Tag - 12
                    Me.Left = Me.Width * 2 + 40
                Case Is < 25
                    w = Tag - 18
                    Me.Left = 200
                Case Is < 31
                    w = Tag - 24
                    Me.Left = 500
                Case Else
                    Tag = 1
                    w = 1
            End Select

            Me.Text = lblNo.Text & " _ " & lblTime1.Text
            ' Each count in a group moves the window down 100 pixels, so w = 2 gives Top = 200.
            Me.Top = w * 100
            Me.Show()
            Me.BringToFront()
            Beep()

        Next
    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        ' Label2 minimizes the reminder and leaves it open.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class

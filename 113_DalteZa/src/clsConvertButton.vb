Imports System.Windows.Forms
''' <summary>
''' A message box whose buttons carry the caller's own (Persian) texts: sButton1..3 label the
''' buttons that Buttons asks for, in order, and the answer is the DialogResult of the button
''' pressed, as MessageBox.Show gives it. An empty or blank text keeps the button's usual name.
''' </summary>
Public Class clsConvertButton

    Public Function ShowMessage(ByVal iOwner As Integer, ByVal sText As String, ByVal sCaption As String, ByVal sButton1 As String, Optional ByVal sButton2 As String = "", Optional ByVal sButton3 As String = "", Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal Icon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional ByVal Options As MessageBoxOptions = 0) As DialogResult
        Dim r As DialogResult()
        Select Case Buttons
            Case MessageBoxButtons.OKCancel : r = {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore : r = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case MessageBoxButtons.YesNoCancel : r = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo : r = {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.RetryCancel : r = {DialogResult.Retry, DialogResult.Cancel}
            Case Else : r = {DialogResult.OK}
        End Select
        Dim sTexts As String() = {sButton1, sButton2, sButton3}
        Dim f As New Form With {.Text = sCaption, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, _
                                .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        If (Options And (MessageBoxOptions.RightAlign Or MessageBoxOptions.RtlReading)) <> 0 Then f.RightToLeft = RightToLeft.Yes
        Dim p As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(10)}
        Dim l As New Label With {.Text = sText, .AutoSize = True, .MaximumSize = New Size(500, 0), .Margin = New Padding(3, 3, 3, 12)}
        Dim ic As Icon = Nothing
        Select Case Icon
            Case MessageBoxIcon.Error : ic = SystemIcons.Error
            Case MessageBoxIcon.Question : ic = SystemIcons.Question
            Case MessageBoxIcon.Exclamation : ic = SystemIcons.Exclamation
            Case MessageBoxIcon.Asterisk : ic = SystemIcons.Asterisk
        End Select
        Dim row As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
        If ic IsNot Nothing Then row.Controls.Add(New PictureBox With {.Image = ic.ToBitmap, .SizeMode = PictureBoxSizeMode.AutoSize})
        row.Controls.Add(l)
        Dim bp As New FlowLayoutPanel With {.AutoSize = True, .Anchor = AnchorStyles.Right}
        Dim i As Integer
        For i = 0 To r.Length - 1
            Dim b As New Button With {.DialogResult = r(i), .Text = IIf(Trim(sTexts(i)) = "", r(i).ToString, sTexts(i))}
            bp.Controls.Add(b)
            If i = DefaultButton \ &H100 Then f.AcceptButton = b
        Next
        If r.Length = 1 Or Array.IndexOf(r, DialogResult.Cancel) >= 0 Then f.CancelButton = bp.Controls(r.Length - 1)
        p.Controls.Add(row)
        p.Controls.Add(bp)
        f.Controls.Add(p)
        Using f
            Return f.ShowDialog()
        End Using
    End Function

End Class

''' <summary>
''' A small form that converts dates between its two text boxes. Each button splits its box on "/",
''' passes year, month and day to a DalteZa.clsConvertDate method, and writes the padded result into
''' the other box; btnCalc opens calc.exe.
''' </summary>
Public Class frmCivilPersian

    Private Sub btnShamsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShamsi.Click
        Dim Aray As String()
        Aray = Split(txtMiladi.Text, "/")
        ' Fewer than three parts leaves both boxes unchanged, and any parts after the third are
        ' ignored.
        If UBound(Aray) < 2 Then Exit Sub
        Dim mdate As String = ""
        Dim clsDate As New DalteZa.clsConvertDate
        mdate = clsDate.civil_persian(Aray(0), Aray(1), Aray(2))
        ' A result shorter than ten characters gets its month and day padded to two digits, e.g.
        ' "1402/5/7" becomes "1402/05/07"; the year is kept as returned.
        If Len(mdate) < 10 Then
            Dim Arry As String()
            Arry = Split(mdate, "/")
            If Len(Arry(2)) < 2 Then Arry(2) = "0" & Arry(2)
            If Len(Arry(1)) < 2 Then Arry(1) = "0" & Arry(1)
            mdate = Arry(0) & "/" & Arry(1) & "/" & Arry(2)
        End If
        txtShamsi.Text = mdate
    End Sub


    Private Sub btnMiladi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMiladi.Click
        Dim Aray As String()
        Aray = Split(txtShamsi.Text, "/")
        If UBound(Aray) < 2 Then Exit Sub
        Dim mdate As String = ""
        Dim clsDate As New DalteZa.clsConvertDate
        mdate = clsDate.persian_civil(Aray(0), Aray(1), Aray(2))
        ' Same padding as the other button, applied to the result of persian_civil.
        If Len(mdate) < 10 Then
            Dim Arry As String()
            Arry = Split(mdate, "/")
            If Len(Arry(2)) < 2 Then Arry(2) = "0" & Arry(2)
            If Len(Arry(1)) < 2 Then Arry(1) = "0" & Arry(1)
            mdate = Arry(0) & "/" & Arry(1) & "/" & Arry(2)
        End If
        txtMiladi.Text = mdate
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub


    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        System.Diagnostics.Process.Start("calc.exe")
    End Sub

End Class

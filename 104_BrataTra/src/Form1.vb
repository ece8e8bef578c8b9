''' <summary>
''' Button1 splits a pipe-delimited settings string, replaces its fifth field, clears
''' PersianDateHelper.sWorkHour and shows an frmHour window inside this form's MDI container;
''' Button2 does nothing.
''' </summary>
Public Class Form1


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim s() As String = Split("513|data source=SQLServer;uid=sa;pwd=DB_PASSWORD_PLACEHOLDER;Database='ElriRix'|DEMOUSER|SQLServer|Password|Version 1.0.0.0|BravoVio", "|")

        s(4) = "ENCRYPTED_PASSWORD_PLACEHOLDER"
        ' frmHour gets the second field and the trimmed fifth field.
        Dim frm As New frmHour(s(1), 1, Trim(s(4)))
        PersianDateHelper.sWorkHour = ""


        With frm
            .BringToFront()
            .Name = "Hour"

            .MdiParent = Me.MdiParent
            .Show()

        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
End Class

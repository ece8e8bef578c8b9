Imports System.Windows.Forms

Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Dim sVar As String
        Dim sSplitVar() As String
        sVar = "<encrypted-password>"


        sSplitVar = Split("513|data source=SQLServer;uid=sa;pwd=<password>;Database='ElriRix'|USER01|SQLServer|Password|Version 1.0.0.0|BravoVio", "|")

        sSplitVar(4) = sVar

        ' Main checks the password and the frmOptions permission before it opens the window.
        Call New clsSelsaVel().Main(sSplitVar(1), sSplitVar(0), sSplitVar(4))

    End Sub
End Class

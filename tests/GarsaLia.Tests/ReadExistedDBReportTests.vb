Imports System.Windows.Forms
Imports Xunit

Partial Public Class GarsaLiaTests
    ' ReadExistedDB (093 through SMO, which can't read the stand-in) reports its failure in a message and the editor stays open.
    <Fact>
    Public Sub ReadExistedDB_ReportsTheFailureAndTheEditorStays()
        Dim f As Form = OpenEditor()
        Dim sShown As String = ""
        Try
            WithDialog(Of Form)(Sub(m)
                                    If m.Modal Then sShown &= m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m) : m.Close()
                                End Sub, Sub() Handler(f, "btnReadExistedDB_Click"))
        Finally
            Dim sErr As String = "" ' 093's group row, whose empty id SQL Server would refuse and the stand-in keeps
            BRADATEC.clsGeneralTools.ExecuteCommand(Cs, "delete from TelsaFrameWork where Data='ReadExistedDatabase'", sErr)
        End Try
        Assert.Contains("ex in ReadExistedDB : ", sShown)
        Assert.False(f.IsDisposed)
    End Sub
End Class

Imports System.Linq
Imports System.Windows.Forms
Imports Xunit

Public Class FenvaRoTests
    ' Answers the credential prompt with the given button and returns its title.
    Private Shared Function Connect(server As String, answer As String, ByRef title As String) As UInteger
        Dim seen As String = Nothing
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       seen = f.Text
                                       f.Controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
                                   Next
                               End Sub
            t.Start()
            Connect = New Global.FenvaRo.FenvaRo().AddSession(0, server)
        End Using
        title = seen
    End Function

    <Fact>
    Public Sub AddSessionPromptsAndConnectsUnlessCancelled()
        Dim title As String = Nothing
        Assert.Equal(0UI, Connect("\\localhost\share", "OK", title))
        Assert.Equal("Connect to localhost", title)
        Assert.Equal(1223UI, Connect("\\localhost\share", "Cancel", title))
    End Sub
End Class

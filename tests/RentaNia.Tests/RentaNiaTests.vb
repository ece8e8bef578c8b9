Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class RentaNiaTests
    Private Shared Function Member(f As RentaNia.frmMain, name As String) As Object
        Dim p = GetType(RentaNia.frmMain).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If p IsNot Nothing Then Return p.GetValue(f)
        GetType(RentaNia.frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Path.GetTempPath() & "udp.txt"})
        Return Nothing
    End Function

    ' Runs the worker's reports on the test thread, as Application.Run does on the program's.
    Private Class Pump
        Inherits Threading.SynchronizationContext
        Public ReadOnly Posted As New Collections.Concurrent.ConcurrentQueue(Of Action)
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Posted.Enqueue(Sub() d(state))
        End Sub
    End Class
    Private Shared ReadOnly s_pump As New Pump()

    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        Dim t = DateTime.Now.AddSeconds(10)
        Dim a As Action = Nothing
        While Not cond() AndAlso DateTime.Now < t
            Application.DoEvents()
            While s_pump.Posted.TryDequeue(a)
                a()
            End While
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub ListsCountsSavesAndStopsUdpMessages()
        Dim f As New RentaNia.frmMain With {.PortNumber = 23101}
        Threading.SynchronizationContext.SetSynchronizationContext(s_pump)
        f.Show()
        Dim lv As ListBox = Member(f, "lv")
        ' The port is bound once; datagrams sent back to back all arrive.
        Using c As New UdpClient()
            WaitFor(Function() CStr(Member(f, "lblStatus").Text).StartsWith("Connet"))
            For Each m In {"ab", "cde"}
                c.Send(Text.Encoding.ASCII.GetBytes(m), m.Length, "127.0.0.1", 23101)
            Next
            WaitFor(Function() lv.Items.Count = 2)
        End Using
        Assert.Equal("5", Member(f, "lblRecbytes").Text)
        Member(f, "SaveInFile")
        Assert.Equal({"ab", "cde"}, File.ReadAllLines(Path.GetTempPath() & "udp.txt"))

        Member(f, "btnPause").PerformClick()
        WaitFor(Function() Member(f, "lblStatus").Text = "Connection closed.")
        Assert.True(Member(f, "Button1").Enabled)
        f.Close()
    End Sub
End Class

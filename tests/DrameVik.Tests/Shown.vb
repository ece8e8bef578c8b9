Imports System.Windows.Forms

' The modal windows (entry forms, message boxes) that a job opens, by type name, each closed
' after act (if given) ran on it.
Public Class Shown
    Public Shared Function Run(ByVal job As Action, Optional ByVal act As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim names As New List(Of String)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Not seen.Contains(f) AndAlso f.Modal Then
                                       seen.Add(f) : names.Add(f.GetType().Name)
                                       Dim g As Form = f
                                       g.BeginInvoke(Sub()
                                                         If act IsNot Nothing Then act(g)
                                                         g.Close()
                                                     End Sub)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
        Return names
    End Function
End Class

Imports System.Windows.Forms

' The windows (entry forms, message boxes) that a job opens, by type name, each closed
' after act (if given) ran on it.
Public Class Shown
    Public Shared Function Run(ByVal job As Action, Optional ByVal act As Action(Of Form) = Nothing) As List(Of String)
        Return OfficeDb.WithForms(job, Sub(f) f.BeginInvoke(Sub()
                                                                If act IsNot Nothing Then act(f)
                                                                f.Close()
                                                            End Sub)).Select(Function(f) f.GetType().Name).ToList()
    End Function
End Class

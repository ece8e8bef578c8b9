Namespace Global.NorvivexShowVerion

    ''' <summary>The version text that each form shows in its caption.</summary>
    Public Class Version

        ''' <summary>
        ''' Returns the version of the loaded assembly named sName (a plug-in such as "CydeLin"),
        ''' or of the running program when no assembly has that name.
        ''' </summary>
        Public Function VersionCaption(ByVal sName As String) As String
            Dim a As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
            For Each x As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If String.Equals(x.GetName().Name, sName, StringComparison.OrdinalIgnoreCase) Then a = x
            Next
            If a Is Nothing Then a = Reflection.Assembly.GetCallingAssembly()
            Return a.GetName().Version.ToString()
        End Function

    End Class

End Namespace

''' <summary>The message style and severity that clsBug.Save takes (clsCreateTables passes them).</summary>
Partial Public Class clsGenaral

    Public Enum msgBoxStyle
        vbError = 7
    End Enum

    Public Enum Severity
        Medium = 1
    End Enum

End Class

''' <summary>
''' The log manager that the GVal module creates for this part's forms (g_LogMng); none of its
''' members is called.
''' </summary>
Public Class clsLogManager
End Class

' Declares the print class, whose only region is empty.
Imports System.Math
Imports System.Data.SqlClient
Imports vb = Microsoft.VisualBasic
Public Class clsPrint
#Region "Print PreFactor Pos"

#End Region

End Class

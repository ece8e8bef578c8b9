Imports NorvivexPassword
Imports System.Data.SqlClient
Imports DalteZa

Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

End Class

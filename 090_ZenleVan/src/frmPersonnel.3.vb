Imports ZenleVanTszie
Imports DalteZa
Imports NorvivexPassword
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports LandaLio
Imports PelsaRio
Imports NorvivexShowVerion
Imports ObmeTro

Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

End Class

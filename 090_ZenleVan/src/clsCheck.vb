''' <summary>The key check frmPersonnel imports (Imports ZenleVan.clsCheck): refuses the record separators.</summary>
Public Class clsCheck
    Public Shared Function Check_Text(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Return New DalteZa.clsIMS_Module().Check_Text(e)
    End Function
End Class

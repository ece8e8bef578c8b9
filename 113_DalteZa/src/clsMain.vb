''' <summary>
''' The shared entry class that the plug-in forms import (Imports DalteZa.clsMain); they take
''' no member of it by name.
''' </summary>
Public Class clsMain
End Class

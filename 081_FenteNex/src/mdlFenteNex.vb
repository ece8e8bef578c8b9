''' <summary>The part's error log (FenteNex.bug), as the other office parts keep theirs.</summary>
Public Module mdlFenteNex
    Public bug As New DalteZa.clsBug
End Module

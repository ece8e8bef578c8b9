' Holds shared program-wide state: two framework references, a cache reference, two fixed
' identifier strings and a two-colour structure. The g_Telsa read-only properties return the
' g_Norvivex fields, so both names always read the same stored values.
Imports DraleDor
Imports System.Windows.Forms
Imports ZennoLin

Friend Module Globals

    Public g_DBMngNorvivexFrameWork As clsNorvivexFramWork
    Public g_NorvivexFrameWork As ZennoLin.MainClass

    Public ReadOnly Property g_DBMngTelsaFrameWork As clsTelsaFramWork
        Get
            Return g_DBMngNorvivexFrameWork
        End Get
    End Property

    Public ReadOnly Property g_TelsaFrameWork As ZennoLin.MainClass
        Get
            Return g_NorvivexFrameWork
        End Get
    End Property

    Public g_DBMngTFCache As clsTFCache
    Public g_cElriRixDBId = "ae1f027d-915b-4b8e-8697-2c41b9331e27"
    Public g_cNorvivexFrameWorkTblId = "6e7b3d93-2d63-46b9-9bdf-5f0220832f76"

    Public Structure structColor
        Public m_Color1 As System.Drawing.Color
        Public m_Color2 As System.Drawing.Color
    End Structure
End Module

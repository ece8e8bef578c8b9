''' <summary>
''' Holds program-wide connection, login and settings-form state; the strings start empty and the
''' numeric user id starts at zero.
''' </summary>
Module GVal
	Public g_strConnectionString As String = ""
	Public g_strServerName As String = ""
	Public g_strUsername As String = ""
	Public g_strUserId As String = ""
	Public g_iUserId As Integer = 0
	Public WithEvents g_frmSetting As frmAdvancedSetting
	Public g_strPassword As String = ""
End Module

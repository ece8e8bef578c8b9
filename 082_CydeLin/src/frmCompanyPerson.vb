' Holds the state of a Windows Forms form: private fields for a SQL command, a connection string,
' user details, access flags and form status, plus WithEvents controls such as buttons, grid
' columns, text boxes and a context menu. It also exposes a public event and imports the user32
' keyboard-layout function, which the form can call to switch the input language.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class frmCompanyPerson
    Inherits System.Windows.Forms.Form


    Private cmd As SqlCommand
    Private sLatinUserName As String
    Private chUserName As String
    Private iFarsiDate As Integer
    Private iUserId As Integer
    Private sConnect As String
    Private sUserAccess As String
    Private bFullAccess As Boolean
    Private sResult As String
    Private sCJobGroup As String
    Private sWorkQ As String
    Private sPath As String
    Private bFound As Boolean
    Private bNew As Boolean
    Private bChange As Boolean
    Private iFormId As Integer
    Private iIndex As Integer
    Private sFilePath As String
    Private iUserUnit As Integer
    ''' <summary>
    ''' Because these fields are declared WithEvents, handlers on this class that use Handles
    ''' clauses bind to the controls they hold. Assigning a new control to a field detaches the
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnFinance As Button

    Friend WithEvents btnRepFinance As Button
    Friend WithEvents dlgOpen As OpenFileDialog
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents btnFinanceDetail As Button
    Friend WithEvents lblP As Label
    Friend WithEvents colImage As DataGridViewImageColumn
    Friend WithEvents txtId As DataGridViewTextBoxColumn
    Friend WithEvents txtRow As DataGridViewTextBoxColumn
    Friend WithEvents txtDay As DataGridViewTextBoxColumn
    Friend WithEvents txtDate As DataGridViewTextBoxColumn
    Friend WithEvents txtTime As DataGridViewTextBoxColumn
    Friend WithEvents txtPId As DataGridViewTextBoxColumn
    Friend WithEvents txtP As DataGridViewTextBoxColumn
    Friend WithEvents txtDes As DataGridViewTextBoxColumn
    Friend WithEvents txtCPName As DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmDate As DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmTime As DataGridViewTextBoxColumn
    Friend WithEvents txtiUserId As DataGridViewTextBoxColumn
    Friend WithEvents txtiPId As DataGridViewTextBoxColumn
    Friend WithEvents colSerial As DataGridViewTextBoxColumn
    Friend WithEvents colProduct As DataGridViewTextBoxColumn
    Friend WithEvents txtbSee As DataGridViewCheckBoxColumn
    Friend WithEvents txtFilePath As DataGridViewTextBoxColumn
    Friend WithEvents CallId As DataGridViewTextBoxColumn
    Friend WithEvents Cartabl As DataGridViewTextBoxColumn
    Friend WithEvents CartablId As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItemCopy As ToolStripMenuItem
    Friend WithEvents btnCall As Button
    Friend WithEvents btnLicenseMng As Button
    Friend WithEvents btnFactur As Button
    Friend WithEvents chkQ As CheckBox
    Private sUserPasswordDll As String
    ''' <summary>
    ''' The Windows Forms designer uses this container to hold components that must be disposed
    ''' along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnVIPSupport As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnExpandTree As Button
    Friend WithEvents btnCloseTree As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnRoot As Button
    Friend WithEvents gCP As GroupBox
    Friend WithEvents txtWeb_Page As TextBox
    Friend WithEvents txtPostalCode As TextBox
    Friend WithEvents txtE_Mail As TextBox
    Friend WithEvents txtFax As TextBox
    Friend WithEvents txtAddress As TextBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents cmbCType As ComboBox
    Friend WithEvents txtNote As TextBox
    Friend WithEvents lblCType As Label
    Friend WithEvents lblPJobTitle As Label
    ''' <summary>
    ''' The delegate type named here sets the event's signature. Code outside the form can subscribe
    ''' to it, but it is raised only where this class calls RaiseEvent.
    ''' </summary>
    Public Event m_evtShowCantactRecord As m_evtShowCantactRecordEventHandler


    ''' <summary>
    ''' The alias binds to the ANSI entry point, so the layout identifier string is marshalled as
    ''' ANSI text. A Declare inside a class is implicitly Shared, so the function is called through
    ''' the class rather than an instance. It returns zero if the layout cannot be loaded.
    ''' </summary>
    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer


End Class

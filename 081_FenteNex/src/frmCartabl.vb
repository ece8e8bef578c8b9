' Declares the controls and working state of a Windows Forms window. The controls include a tree
' view, several data grids, grouped buttons, colour radio buttons and a background worker. The
' form also holds a SQL connection and command, user and date values, helper objects and a load
' flag, along with a native keyboard-layout import. Every control is declared WithEvents, so any
' method can hook its events through a Handles clause. Construction and layout are not done in
' these declarations, so every field starts as Nothing, zero or False until something assigns it.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports DalteZa.clsGenaral
Imports System.IO.Compression
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCartabl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer so non-visual components can be grouped under one owner and disposed
    ''' together. It stays Nothing until a container is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because the field is declared WithEvents, assigning a new control to it moves every
    ''' Handles-based subscription from the old instance to the new one. Setting it to Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents grpWait As System.Windows.Forms.GroupBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblATemp As System.Windows.Forms.Label
    Friend WithEvents lblA As System.Windows.Forms.Label
    Friend WithEvents txtDTMF As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnListenVoice As System.Windows.Forms.Button
    Friend WithEvents btnCartablVoice As System.Windows.Forms.Button
    Friend WithEvents lblCartablName As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the label-style name, this is a RichTextBox, so its content can be edited and
    ''' formatted rather than only displayed.
    ''' </summary>
    Friend WithEvents lblDes As System.Windows.Forms.RichTextBox
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents rbWhite As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlue3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGreen3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGreen2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlue2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGreen1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlue1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' One of several DataGridView fields on the form. Each grid has its own column set declared
    ''' further down, so a column field belongs to whichever grid it is added to.
    ''' </summary>
    Friend WithEvents dgWork As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents btnListen As System.Windows.Forms.Button
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents FilePath1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tvCartabl As System.Windows.Forms.TreeView
    Friend WithEvents btnUpdateDes As System.Windows.Forms.Button
    Friend WithEvents grpButton As System.Windows.Forms.GroupBox
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chkComplate As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents myComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' DoWork on a BackgroundWorker runs on a thread-pool thread, so controls on this form must not
    ''' be touched there. ProgressChanged and RunWorkerCompleted are raised back on the UI thread
    ''' when the worker is started from it, so grid and tree updates belong in those handlers.
    ''' </summary>
    Friend WithEvents bwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRoot As System.Windows.Forms.Button
    Friend WithEvents cmbAtach As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnClearColor As System.Windows.Forms.Button
    Friend WithEvents btnClearPath As System.Windows.Forms.Button
    Friend WithEvents cmbAtachCd As System.Windows.Forms.ComboBox
    Friend WithEvents btnAtachFile As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grpSearchHalf As System.Windows.Forms.GroupBox
    Friend WithEvents dgSearch As System.Windows.Forms.DataGridView
    Friend WithEvents iCartablId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chCartablName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRe2 As System.Windows.Forms.Button
    Friend WithEvents btnRefreshAtach As System.Windows.Forms.Button
    Friend WithEvents btnAutoCreateCartabl As System.Windows.Forms.Button
    Friend WithEvents grpAutoCartabl As System.Windows.Forms.GroupBox
    Friend WithEvents btnAuto As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbPName As System.Windows.Forms.ComboBox
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents dg5 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' In an unbound grid, a check-box cell's Value is Nothing until it is set, so reads should
    ''' treat Nothing as unchecked rather than assume a Boolean.
    ''' </summary>
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmbInfo As System.Windows.Forms.ComboBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeb As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaskedTextBox.Text may or may not include the mask literals, depending on TextMaskFormat.
    ''' Code that parses this value must match that setting.
    ''' </summary>
    Friend WithEvents mskIP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCartablId As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpHelp As System.Windows.Forms.GroupBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents btnHelpClose As System.Windows.Forms.Button
    ''' <summary>
    ''' An image column shows its Value as a picture. A Nothing value renders the column's default
    ''' empty image instead of failing.
    ''' </summary>
    Friend WithEvents colImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents txtId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtRow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtCPName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiUserId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSerial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProduct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtbSee As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtFilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CallId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cartabl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CartablId As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A SqlCommand can only execute when its Connection refers to a connection that is already
    ''' open. The command field below depends on this field being opened first.
    ''' </summary>
    Private cn As SqlConnection
    Private Connect As DalteZa.clsConnectDB
    Private bug As DalteZa.clsBug
    Private cmd As SqlCommand
    Private msg As DalteZa.clsConvertButton
    ''' <summary>
    ''' A String field that starts as Nothing, so it must be filled before it is used to build or
    ''' open a connection.
    ''' </summary>
    Private sConnect As String
    Private sUserAccess As String
    Private sPa As String
    Private iUserId As Integer
    ''' <summary>
    ''' An Integer field that defaults to 0 until assigned, so code reading it before assignment
    ''' sees zero.
    ''' </summary>
    Private iFarsiDate As Integer
    Private chUserName As String
    Private sLatinUserName As String
    Private a As DalteZa.clsIMS_Module
    Private G As DalteZa.clsGenaral
    ''' <summary>
    ''' A String field that defaults to Nothing, so concatenating it yields an empty contribution
    ''' while calling its members throws.
    ''' </summary>
    Private sQ As String
    Private sResult As String
    Private sFilePath As String

    ''' <summary>
    ''' Boolean fields default to False, so any check on this flag reads False until it is
    ''' explicitly set.
    ''' </summary>
    Private bLoad As Boolean

    ''' <summary>
    ''' Ansi marshals the String argument as an 8-bit string, which matches the ANSI entry point
    ''' named in the Alias. The Win32 function takes the layout identifier as a hexadecimal text
    ''' string and a flag set such as KLF_ACTIVATE, and returns zero on failure.
    ''' </summary>
    Public Declare Ansi Function LoadKeyboardLayout Lib "user32" Alias _
    "LoadKeyboardLayoutA" _
    (ByVal pwszKLID As String, _
ByVal Flags As Integer) As Integer
End Class

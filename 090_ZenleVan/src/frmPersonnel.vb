' Declares the state of a Windows Forms form: a SQL command and a connection object, integer and
' string values that any of its methods can read and write, and many controls held in WithEvents
' fields. The controls include text and masked boxes, combo boxes, data grids, tree views, picture
' boxes and tab pages, plus a month view and a grid date column from FarsiLibrary. A Win32
' function that loads a keyboard layout is also declared. Option Strict Off allows late binding
' and implicit narrowing conversions, so a type mismatch in this class surfaces at run time rather
' than at compile time.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports FarsiLibrary.Win
Imports FarsiLibrary.Win.Localization
Imports FarsiLibrary.Utils
Imports FarsiLibrary.Win.Events
Imports DalteZa.clsCommon
Partial Public Class frmPersonnel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level command, so its text and parameters stay on the object between uses until code
    ''' changes them.
    ''' </summary>
    Private cmd As SqlCommand
    ''' <summary>
    ''' Starts as Nothing and is not created here, so it must be assigned before any member is
    ''' called on it.
    ''' </summary>
    Private Connect As DalteZa.clsConnectDB
    ''' <summary>
    ''' Both integers start at zero until assigned, so a zero here can mean "never set".
    ''' </summary>
    Private iUserId, iFarsiDate As Integer
    ''' <summary>
    ''' Starts as Nothing, not an empty string, until assigned.
    ''' </summary>
    Private chDay As String
    ''' <summary>
    ''' Both strings start as Nothing until assigned.
    ''' </summary>
    Private sConnect, sUserAccess As String
    Private sVersion As String
    ''' <summary>
    ''' WithEvents lets a Handles clause bind to the control; assigning a new object to the field
    ''' moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents mskBirthDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents cmbCompanyUnitCd As System.Windows.Forms.ComboBox
    Friend WithEvents btnCompanyUnit As System.Windows.Forms.Button
    Friend WithEvents cmbCompanyUnit As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Masked boxes hold text that matches a mask, so dates read from them arrive as strings and
    ''' need converting.
    ''' </summary>
    Friend WithEvents mskEndWDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskStartWDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkEndWork As System.Windows.Forms.CheckBox
    Friend WithEvents colPersonnelName As System.Windows.Forms.ColumnHeader
    Friend WithEvents gcp As System.Windows.Forms.GroupBox
    Friend WithEvents btnCity As System.Windows.Forms.Button
    Friend WithEvents txtWeb_Page As System.Windows.Forms.TextBox
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtE_Mail As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnPJobTitle As System.Windows.Forms.Button
    Friend WithEvents txtPFName As System.Windows.Forms.TextBox
    Friend WithEvents cmbPJobTitle As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCity As System.Windows.Forms.ComboBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents g7 As System.Windows.Forms.GroupBox
    Friend WithEvents tTel1 As System.Windows.Forms.TextBox
    Friend WithEvents tTel10 As System.Windows.Forms.TextBox
    Friend WithEvents tTel9 As System.Windows.Forms.TextBox
    Friend WithEvents tTel8 As System.Windows.Forms.TextBox
    Friend WithEvents tTel7 As System.Windows.Forms.TextBox
    Friend WithEvents tTel6 As System.Windows.Forms.TextBox
    Friend WithEvents tTel5 As System.Windows.Forms.TextBox
    Friend WithEvents tTel4 As System.Windows.Forms.TextBox
    Friend WithEvents tTel3 As System.Windows.Forms.TextBox
    Friend WithEvents tTel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents cmbPJobTitleCd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCityCd As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbP As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkComplate As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearchCP As System.Windows.Forms.Button
    Friend WithEvents btnEmploy As System.Windows.Forms.Button
    Friend WithEvents dgAccess As System.Windows.Forms.DataGridView
    Friend WithEvents chkAllDel As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllRead As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllWrite As System.Windows.Forms.CheckBox
    Friend WithEvents dg2 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal; with Option Strict Off, assigning it to an Integer
    ''' converts it silently and rounds any fraction.
    ''' </summary>
    Friend WithEvents nKartNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgSalary As System.Windows.Forms.DataGridView
    Friend WithEvents nEmployId As System.Windows.Forms.NumericUpDown
    Friend WithEvents Tab As System.Windows.Forms.TabControl
    Friend WithEvents tab1 As System.Windows.Forms.TabPage
    Friend WithEvents tab2 As System.Windows.Forms.TabPage
    Friend WithEvents tab3 As System.Windows.Forms.TabPage
    Friend WithEvents tab4 As System.Windows.Forms.TabPage
    Friend WithEvents tv1 As System.Windows.Forms.TreeView
    Friend WithEvents btnRoot As System.Windows.Forms.Button
    Friend WithEvents txtManagerDes As System.Windows.Forms.TextBox
    Friend WithEvents grpNoteBook As System.Windows.Forms.GroupBox
    Friend WithEvents chkHour As System.Windows.Forms.CheckBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay As System.Windows.Forms.CheckBox
    Friend WithEvents chkMin As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddChild As System.Windows.Forms.Button
    Friend WithEvents btnAddRoot As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Friend WithEvents btnFilltree As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' A month calendar control from FarsiLibrary, imported at the top of the file.
    ''' </summary>
    Friend WithEvents FaMonthView1 As FarsiLibrary.Win.Controls.FAMonthView
    Friend WithEvents txtBime As System.Windows.Forms.TextBox
    Friend WithEvents colRow As System.Windows.Forms.ColumnHeader
    Friend WithEvents mskBimeDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbEmploy As System.Windows.Forms.ComboBox
    Friend WithEvents lblPN2 As System.Windows.Forms.Label
    Friend WithEvents chkFullAccess As System.Windows.Forms.CheckBox
    Friend WithEvents grpRep As System.Windows.Forms.GroupBox
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents tab5 As System.Windows.Forms.TabPage
    Friend WithEvents lblPN As System.Windows.Forms.Label
    Friend WithEvents tvUserAccess As System.Windows.Forms.TreeView
    Friend WithEvents lblUserAccess As System.Windows.Forms.Label
    Friend WithEvents P1 As System.Windows.Forms.PictureBox
    Friend WithEvents P2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnDeleteP1 As System.Windows.Forms.Button
    Friend WithEvents lblAccess As System.Windows.Forms.Label
    Friend WithEvents btnCopyAccess As System.Windows.Forms.Button
    Friend WithEvents colchDay As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Grid column from FarsiLibrary whose cells edit a date through a date picker.
    ''' </summary>
    Friend WithEvents coliDate As FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
    Friend WithEvents coliFix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliIncreaseHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check box cell's value can be Nothing until it is set, so reading it as a Boolean should
    ''' allow for that case.
    ''' </summary>
    Friend WithEvents bInsurance As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents bBenefit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAccessDone As System.Windows.Forms.Button
    ''' <summary>
    ''' Typed as the IContainer interface and starts as Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpPersonal As System.Windows.Forms.GroupBox
    Friend WithEvents picUser As System.Windows.Forms.PictureBox
    Friend WithEvents txtMeliCd As System.Windows.Forms.TextBox
    Friend WithEvents txtShNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDadName As System.Windows.Forms.TextBox
    Friend WithEvents lblDad As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    ''' <summary>
    ''' A ListView shows its data through items and subitems; the ColumnHeader fields declared in
    ''' this class are the kind of object that names such columns.
    ''' </summary>
    Friend WithEvents lvP As System.Windows.Forms.ListView
    Friend WithEvents colUserId As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCd As System.Windows.Forms.Label
    ''' <summary>
    ''' Integer that starts at zero until assigned.
    ''' </summary>
    Private iSize As Integer
    ''' <summary>
    ''' Both flags start as False until code sets them.
    ''' </summary>
    Private bChangePerson As Boolean
    Private bChangePersonnel As Boolean
    Private sImagePath As String
    ''' <summary>
    ''' A Bitmap wraps an unmanaged GDI+ image, so each one assigned here holds that resource until
    ''' it is disposed or collected.
    ''' </summary>
    Private image1 As Bitmap
    Private sC As String
    Private sResult As String
    Private sPath As String
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private bFound As Boolean
    ''' <summary>
    ''' The Alias selects the ANSI export, so the String argument is marshalled as ANSI text;
    ''' Declare members are Public by default. The Win32 function takes an input locale identifier
    ''' string and flags, and returns a layout handle or zero on failure.
    ''' </summary>
    Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

End Class

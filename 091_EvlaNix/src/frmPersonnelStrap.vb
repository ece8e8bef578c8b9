' Declares the designer-held parts of a Windows Forms form: a selector, two buttons, the columns
' of a salary grid, a SQL Server select/insert/update/delete command set with its adapter,
' form-level state fields and a Win32 keyboard-layout import.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports FarsiLibrary.Utils
Imports FarsiLibrary.Win
Imports DalteZa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonnelStrap
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmbPSelect As System.Windows.Forms.ComboBox
    Friend WithEvents btnNewStrap As System.Windows.Forms.Button
    Friend WithEvents SalaryCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalaryDay As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Unlike the neighbouring text columns, this column edits dates through the FarsiLibrary date
    ''' picker.
    ''' </summary>
    Friend WithEvents SalaryDate As FarsiLibrary.Win.Controls.DataGridViewFADateTimePickerColumn
    Friend WithEvents coliFix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliIncreaseHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coliByLawUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bInsurance As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents bBenefit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Once the four commands above are assigned to it, Fill runs the select command and Update
    ''' picks insert, update or delete by each changed row's state.
    ''' </summary>
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents btnOffCalculate As System.Windows.Forms.Button

    Dim sRes As String
    Dim iMonth As Integer
    Dim sQTerm As String
    Dim iUserId As Integer
    Dim iFarsiDate As Integer

    Dim chDay As String
    Dim sConnect As String
    Dim sUserAccess As String
    Dim bFullaccess As Boolean
    ''' <summary>
    ''' Set by a field initializer, so each form instance gets its own object before its constructor
    ''' body runs.
    ''' </summary>
    Dim CalendarUtils As New clsIMS_Module

    ''' <summary>
    ''' Binds the ANSI entry point; the string is a keyboard layout identifier, and the result is
    ''' the layout handle, zero on failure.
    ''' </summary>
    Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" _
   (ByVal pwszKLID As String, ByVal Flags As Int32) As Int32

End Class

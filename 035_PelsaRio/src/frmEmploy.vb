' Declares the controls and private state of an employment form. It lays out a personal tab page,
' lettered group boxes of check box and text box pairs, and two parallel sets of eight numeric
' scores with opinion boxes. It also holds several data grids with their column objects, and a
' background worker with a wait picture. Every control field is Friend WithEvents, so handlers
' attached through Handles clauses follow the field when it is reassigned. Beside the controls sit
' a SQL connection, a command, a clsConnectDB instance, flags, ids, user strings and a Win32
' keyboard-layout import.
Imports System.Data.SqlClient
Imports DalteZa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' rb1 here and rb2 to rb4 further down behave as one exclusive group only while they share a
    ''' parent container, because WinForms unchecks the other radio buttons in the same container
    ''' when one is checked; moving one into another group box lets two be checked at once.
    ''' </summary>
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The Text of a MaskedTextBox may include or drop the mask's literal characters depending on
    ''' TextMaskFormat, and MaskCompleted stays False while required positions are blank. Code
    ''' reading this date should therefore check completeness and the text format before converting
    ''' it.
    ''' </summary>
    Friend WithEvents mskDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Personal As System.Windows.Forms.TabPage
    Friend WithEvents txtU1Opinion As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtItem1 to txtItem8 and lblItem1 to lblItem8 are numbered one to eight, the same range as
    ''' the two NumericUpDown score sets declared below, so adding an item means adding fields in
    ''' all four series.
    ''' </summary>
    Friend WithEvents txtItem8 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem7 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem6 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem5 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem4 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem3 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem2 As System.Windows.Forms.TextBox
    Friend WithEvents txtItem1 As System.Windows.Forms.TextBox
    Friend WithEvents lblU2 As System.Windows.Forms.Label
    Friend WithEvents lblU1 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtU2Opinion As System.Windows.Forms.TextBox
    Friend WithEvents lblItem7 As System.Windows.Forms.Label
    Friend WithEvents lblItem6 As System.Windows.Forms.Label
    Friend WithEvents lblItem5 As System.Windows.Forms.Label
    Friend WithEvents lblItem4 As System.Windows.Forms.Label
    Friend WithEvents lblItem8 As System.Windows.Forms.Label
    Friend WithEvents lblItem3 As System.Windows.Forms.Label
    Friend WithEvents lblItem2 As System.Windows.Forms.Label
    Friend WithEvents lblItem1 As System.Windows.Forms.Label
    Friend WithEvents cmbReligion As System.Windows.Forms.ComboBox
    Friend WithEvents txtNationality As System.Windows.Forms.TextBox
    Friend WithEvents cmbPJobTitleCd As System.Windows.Forms.ComboBox
    Friend WithEvents txtPresentMan As System.Windows.Forms.TextBox
    Friend WithEvents rb4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Scores come in two sets, nU1Item1 to nU1Item8 and nU2Item1 to nU2Item8, alongside
    ''' txtU1Opinion and txtU2Opinion and the labels lblU1 and lblU2. NumericUpDown.Value is a
    ''' Decimal. Setting it in code outside Minimum to Maximum throws ArgumentOutOfRangeException,
    ''' while typed input is pulled back into range on validation.
    ''' </summary>
    Friend WithEvents nU2Item8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU2Item1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nU1Item1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The lettered sections share one pattern: an unnumbered text box named by the letter plus
    ''' numbered check box and text box pairs. There are ten pairs for C, five each for A and B, two
    ''' for D, six for E and four for F, and G has only txtG. Fields are declared out of numeric
    ''' order, so declaration order says nothing about tab or layout order.
    ''' </summary>
    Friend WithEvents grpC As System.Windows.Forms.GroupBox
    Friend WithEvents txtC8 As System.Windows.Forms.TextBox
    Friend WithEvents chkC8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC9 As System.Windows.Forms.CheckBox
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents txtC10 As System.Windows.Forms.TextBox
    Friend WithEvents txtC9 As System.Windows.Forms.TextBox
    Friend WithEvents txtC7 As System.Windows.Forms.TextBox
    Friend WithEvents txtC6 As System.Windows.Forms.TextBox
    Friend WithEvents chkC10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtC5 As System.Windows.Forms.TextBox
    Friend WithEvents txtC4 As System.Windows.Forms.TextBox
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC1 As System.Windows.Forms.TextBox
    Friend WithEvents chkC5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpB As System.Windows.Forms.GroupBox
    Friend WithEvents txtB5 As System.Windows.Forms.TextBox
    Friend WithEvents txtB4 As System.Windows.Forms.TextBox
    Friend WithEvents txtB3 As System.Windows.Forms.TextBox
    Friend WithEvents txtB2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB1 As System.Windows.Forms.TextBox
    Friend WithEvents chkB5 As System.Windows.Forms.CheckBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents chkB4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkB3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkB2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkB1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpA As System.Windows.Forms.GroupBox
    Friend WithEvents txtA5 As System.Windows.Forms.TextBox
    Friend WithEvents txtA4 As System.Windows.Forms.TextBox
    Friend WithEvents txtA3 As System.Windows.Forms.TextBox
    Friend WithEvents txtA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtA1 As System.Windows.Forms.TextBox
    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents chkA2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpD As System.Windows.Forms.GroupBox
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtD1 As System.Windows.Forms.TextBox
    Friend WithEvents chkD2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkD1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpG As System.Windows.Forms.GroupBox
    Friend WithEvents txtG As System.Windows.Forms.TextBox
    Friend WithEvents grpE As System.Windows.Forms.GroupBox
    Friend WithEvents txtE6 As System.Windows.Forms.TextBox
    Friend WithEvents chkE6 As System.Windows.Forms.CheckBox
    Friend WithEvents txtE5 As System.Windows.Forms.TextBox
    Friend WithEvents txtE4 As System.Windows.Forms.TextBox
    Friend WithEvents txtE3 As System.Windows.Forms.TextBox
    Friend WithEvents txtE2 As System.Windows.Forms.TextBox
    Friend WithEvents txtE1 As System.Windows.Forms.TextBox
    Friend WithEvents txtE As System.Windows.Forms.TextBox
    Friend WithEvents chkE5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkE4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkE3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkE2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkE1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpF As System.Windows.Forms.GroupBox
    Friend WithEvents txtF4 As System.Windows.Forms.TextBox
    Friend WithEvents txtF3 As System.Windows.Forms.TextBox
    Friend WithEvents txtF2 As System.Windows.Forms.TextBox
    Friend WithEvents txtF1 As System.Windows.Forms.TextBox
    Friend WithEvents txtF As System.Windows.Forms.TextBox
    Friend WithEvents chkF4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkF3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkF1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCityCd As System.Windows.Forms.ComboBox
    Friend WithEvents btnUpdate_Opinion As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCd As System.Windows.Forms.Label
    Friend WithEvents lblPersonInfo1 As System.Windows.Forms.Label
    Friend WithEvents lblCooperation As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents grpPersonal As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbLikeReligion As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLikeGroupWork As System.Windows.Forms.ComboBox
    Friend WithEvents rich3 As System.Windows.Forms.RichTextBox
    Friend WithEvents rich2 As System.Windows.Forms.RichTextBox
    Friend WithEvents rich1 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' rbYes2 with rbNo2 and rbYes3 with rbNo3 only work as yes/no pairs if each pair sits in its
    ''' own container. If all four share one parent, checking any one clears the other three.
    ''' </summary>
    Friend WithEvents rbYes3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbNo3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbNo2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents btnCompanyUnit As System.Windows.Forms.Button
    Friend WithEvents cmbCompanyUnit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCompanyUnitCd As System.Windows.Forms.ComboBox
    Friend WithEvents picUser As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    ''' <summary>
    ''' rbEmploy and rbTrainee exclude each other only while they have the same parent control.
    ''' Placing them in different containers would allow both to be checked.
    ''' </summary>
    Friend WithEvents rbEmploy As System.Windows.Forms.RadioButton
    Friend WithEvents rbTrainee As System.Windows.Forms.RadioButton
    Friend WithEvents grpEmployType As System.Windows.Forms.GroupBox
    Friend WithEvents grpSchoolDoc As System.Windows.Forms.GroupBox
    Friend WithEvents btnBylaw As System.Windows.Forms.Button
    Friend WithEvents grpRep As System.Windows.Forms.GroupBox
    Friend WithEvents dg1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgWorkHistory As System.Windows.Forms.DataGridView
    Friend WithEvents dgLanguage As System.Windows.Forms.DataGridView
    Friend WithEvents dgPersonal As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgSchoolDoc As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmbWTitle1 and cmbWType1 are ordinary ComboBoxes, separate objects from the grid columns
    ''' cmbWTitle and cmbWType below. Filling or changing the items of one does not affect the
    ''' other.
    ''' </summary>
    Friend WithEvents cmbWTitle1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWType1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The nine W-prefixed fields are DataGridViewColumn objects, not standalone controls. A column
    ''' appears only once added to a grid's Columns collection, and its values are read through that
    ''' grid's rows and cells rather than through these fields.
    ''' </summary>
    Friend WithEvents txtWName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtWTel As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewComboBoxColumn raises the owning grid's DataError event when a cell holds a
    ''' value not found among its Items or data source. Values loaded into this column must
    ''' therefore match its list.
    ''' </summary>
    Friend WithEvents cmbWType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmbWTitle As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents txtWStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtWEnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtWSalary As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtWHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtWNote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtLoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTermTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtStartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Despite the msk prefix this is a plain DataGridViewTextBoxColumn, so no input mask limits
    ''' what is typed into its cells.
    ''' </summary>
    Friend WithEvents mskEndDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtNote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtRelation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtStudy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtJob As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These language columns are text columns even though they carry an n prefix. Their cell
    ''' values are whatever was typed or bound and need converting before any numeric use.
    ''' </summary>
    Friend WithEvents nSpeakingLang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nVocabularyLang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nWritingLang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, so controls such as picWait or the
    ''' combo boxes must not be touched there. ProgressChanged and RunWorkerCompleted run on the UI
    ''' thread when the worker is started from it, making them the place for control updates.
    ''' </summary>
    Friend WithEvents bwUnitRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents picWait As System.Windows.Forms.PictureBox

    Private cn As SqlConnection
    ''' <summary>
    ''' A SqlCommand must have its Connection set to an open SqlConnection before ExecuteReader,
    ''' ExecuteNonQuery or ExecuteScalar, otherwise it throws InvalidOperationException.
    ''' </summary>
    Private cmd As SqlCommand
    Private Connect As clsConnectDB

    ''' <summary>
    ''' Until assigned, these Boolean fields start as False, the Integer fields as 0 and the String
    ''' fields as Nothing. Code reading sUserName or sConnect before they are set therefore sees
    ''' Nothing rather than an empty string.
    ''' </summary>
    Private bChange As Boolean
    Private bSave As Boolean
    Private sResult As String
    Private iFarsiDate As Integer
    Private iUserId As Integer
    Private iId As Integer
    Private sConnect As String
    Private sUserAccess As String
    Private sUserName As String
    Private msg As clsConvertButton
    Private bug As clsBug
    Private a As clsIMS_Module
    Private bFullAccess As Boolean

    ''' <summary>
    ''' A Declare statement inside a class is implicitly Shared, and with an Alias ending in A and
    ''' no Unicode or Auto modifier its String argument is marshalled as ANSI. The first argument is
    ''' an eight-hexadecimal-digit keyboard layout identifier string. Flags takes values such as
    ''' KLF_ACTIVATE, which is 1, to make the loaded layout active, and the result is the layout
    ''' handle or zero on failure.
    ''' </summary>
    Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

End Class

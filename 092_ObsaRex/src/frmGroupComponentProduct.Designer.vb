Partial Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        MyBase.New()

        bug = New DalteZa.clsBug()
        cn = New System.Data.SqlClient.SqlConnection()
        Connect = New DalteZa.clsConnectDB()
        msg = New DalteZa.clsConvertButton()
        a = New DalteZa.clsIMS_Module()
        sImageName1 = ""
        sImageName2 = ""

        'This call is required by the Windows Form Designer.
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents tv1 As System.Windows.Forms.TreeView
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents myComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents grpSearchHalf As System.Windows.Forms.GroupBox
    Friend WithEvents lvReport As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents iId As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRoot As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRemoveP As System.Windows.Forms.Button
    Friend WithEvents grpButton As System.Windows.Forms.GroupBox
    Friend WithEvents rbGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rbComponent As System.Windows.Forms.RadioButton
    Friend WithEvents rbProduct As System.Windows.Forms.RadioButton
    Friend WithEvents grpProduct As System.Windows.Forms.GroupBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Pic0 As System.Windows.Forms.PictureBox
    Friend WithEvents btnProductCode As System.Windows.Forms.Button
    Friend WithEvents cmbBoxProductCode As System.Windows.Forms.ComboBox
    Friend WithEvents txtBoxPriceInDollar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtBoxProductNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dgWork As System.Windows.Forms.DataGridView
    Friend WithEvents colImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents txtId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtRow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtCPName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAlarmTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiUserId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtiPId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProduct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtbSee As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtFilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CallID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cartabl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CartablId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnWork As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
#End Region

End Class

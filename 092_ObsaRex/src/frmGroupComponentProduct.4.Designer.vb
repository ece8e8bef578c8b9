Partial Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupComponentProduct))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tv1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlStateImages = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkComplate = New System.Windows.Forms.CheckBox()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.myComboBox = New System.Windows.Forms.ComboBox()
        Me.grpSearchHalf = New System.Windows.Forms.GroupBox()
        Me.lvReport = New System.Windows.Forms.ListView()
        Me.Image = New System.Windows.Forms.ColumnHeader()
        Me.iId = New System.Windows.Forms.ColumnHeader()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.ParentId = New System.Windows.Forms.ColumnHeader()
        Me.Type = New System.Windows.Forms.ColumnHeader()
        Me.btnRe2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.btnRoot = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.grpButton = New System.Windows.Forms.GroupBox()
        Me.btnWork = New System.Windows.Forms.Button()
        Me.btnPDelete = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Pic0 = New System.Windows.Forms.PictureBox()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.grpImage = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSaveP2 = New System.Windows.Forms.Button()
        Me.btnSaveP1 = New System.Windows.Forms.Button()
        Me.PicSmall = New System.Windows.Forms.PictureBox()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.PicBig = New System.Windows.Forms.PictureBox()
        Me.btnDeleteP2 = New System.Windows.Forms.Button()
        Me.P2 = New System.Windows.Forms.PictureBox()
        Me.btnDeleteP1 = New System.Windows.Forms.Button()
        Me.P1 = New System.Windows.Forms.PictureBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.txtCCount = New System.Windows.Forms.TextBox()
        Me.lvComponent = New System.Windows.Forms.ListView()
        Me.iImage = New System.Windows.Forms.ColumnHeader()
        Me.iCId = New System.Windows.Forms.ColumnHeader()
        Me.colComponentName = New System.Windows.Forms.ColumnHeader()
        Me.colCount = New System.Windows.Forms.ColumnHeader()
        Me.colType = New System.Windows.Forms.ColumnHeader()
        Me.colIndex = New System.Windows.Forms.ColumnHeader()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnRemoveP = New System.Windows.Forms.Button()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.btnAddComponent = New System.Windows.Forms.Button()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnPAdd = New System.Windows.Forms.Button()
        Me.btnPUpdate = New System.Windows.Forms.Button()
        Me.cmbGroup = New System.Windows.Forms.ComboBox()
        Me.cmbGroupCd = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbProduct = New System.Windows.Forms.RadioButton()
        Me.rbComponent = New System.Windows.Forms.RadioButton()
        Me.rbGroup = New System.Windows.Forms.RadioButton()
        Me.rbService = New System.Windows.Forms.RadioButton()
        Me.grpWeb = New System.Windows.Forms.GroupBox()
        Me.dgW1 = New System.Windows.Forms.DataGridView()
        Me.c1iId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgW2 = New System.Windows.Forms.DataGridView()
        Me.c2iId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chNote1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chNote2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpChangePlace = New System.Windows.Forms.GroupBox()
        Me.lblId2 = New System.Windows.Forms.Label()
        Me.lblId1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblN2 = New System.Windows.Forms.Label()
        Me.lblParentId2 = New System.Windows.Forms.Label()
        Me.lblN1 = New System.Windows.Forms.Label()
        Me.lblParentId1 = New System.Windows.Forms.Label()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnChangePlace = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkService = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nDiscount = New System.Windows.Forms.NumericUpDown()
        Me.nGTime = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkWeb = New System.Windows.Forms.CheckBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.grp = New System.Windows.Forms.GroupBox()
        Me.txtBoxPriceInDollar = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbBoxProductCode = New System.Windows.Forms.ComboBox()
        Me.btnProductCode = New System.Windows.Forms.Button()
        Me.txtBoxProductNumber = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dgWork = New System.Windows.Forms.DataGridView()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.txtId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtRow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtCPName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtAlarmDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtAlarmTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtiUserId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtiPId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProduct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtbSee = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CallID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cartabl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CartablId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bwRefresh = New System.ComponentModel.BackgroundWorker()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grpSearch.SuspendLayout()
        Me.grpSearchHalf.SuspendLayout()
        Me.grpButton.SuspendLayout()
        CType(Me.Pic0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImage.SuspendLayout()
        CType(Me.PicSmall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProduct.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grpWeb.SuspendLayout()
        CType(Me.dgW1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgW2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpChangePlace.SuspendLayout()
        CType(Me.nDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nGTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp.SuspendLayout()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tv1
        '
        Me.tv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tv1.BackColor = System.Drawing.SystemColors.Window
        Me.tv1.FullRowSelect = True
        Me.tv1.HotTracking = True
        Me.tv1.ImageIndex = 1
        Me.tv1.ImageList = Me.ImageList1
        Me.tv1.Location = New System.Drawing.Point(274, 151)
        Me.tv1.Name = "tv1"
        Me.tv1.PathSeparator = "/"
        Me.tv1.SelectedImageIndex = 6
        Me.tv1.Size = New System.Drawing.Size(383, 310)
        Me.tv1.StateImageList = Me.imlStateImages
        Me.tv1.TabIndex = 6
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "HP-Service.ico")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        '
        'imlStateImages
        '
        Me.imlStateImages.ImageStream = CType(resources.GetObject("imlStateImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlStateImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlStateImages.Images.SetKeyName(0, "CheckBoxNotSelected.bmp")
        Me.imlStateImages.Images.SetKeyName(1, "CheckBoxSelected.bmp")
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(7, 141)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(120, 24)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "F4                &Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(7, 184)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 24)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = " خروج                  Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(743, 3)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(217, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Tag = "0"
        '
        'btnExpand
        '
        Me.btnExpand.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnExpand.ForeColor = System.Drawing.Color.White
        Me.btnExpand.Location = New System.Drawing.Point(7, 119)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(120, 24)
        Me.btnExpand.TabIndex = 4
        Me.btnExpand.Text = "بازکردن درخت    F12"
        Me.btnExpand.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(7, 97)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "بستن درخت       F11"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnDelete.Enabled = False
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(7, 75)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "حذف                      F8"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'lblName
        '
        Me.lblName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.ForeColor = System.Drawing.Color.White
        Me.lblName.Location = New System.Drawing.Point(954, 2)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(60, 21)
        Me.lblName.TabIndex = 10
        Me.lblName.Text = "گروه"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpSearch.Controls.Add(Me.btnSearch)
        Me.grpSearch.Controls.Add(Me.chkComplate)
        Me.grpSearch.Controls.Add(Me.chkMatchCase)
        Me.grpSearch.Controls.Add(Me.myComboBox)
        Me.grpSearch.ForeColor = System.Drawing.Color.White
        Me.grpSearch.Location = New System.Drawing.Point(134, 152)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(200, 58)
        Me.grpSearch.TabIndex = 6
        Me.grpSearch.TabStop = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Location = New System.Drawing.Point(4, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(65, 44)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = " جستجو   F6"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'chkComplate
        '
        Me.chkComplate.AutoSize = True
        Me.chkComplate.Location = New System.Drawing.Point(66, 35)
        Me.chkComplate.Name = "chkComplate"
        Me.chkComplate.Size = New System.Drawing.Size(128, 17)
        Me.chkComplate.TabIndex = 1
        Me.chkComplate.Text = "Match &whole word"
        Me.chkComplate.UseVisualStyleBackColor = True
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.BackColor = System.Drawing.Color.Transparent
        Me.chkMatchCase.Location = New System.Drawing.Point(104, 16)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(90, 17)
        Me.chkMatchCase.TabIndex = 0
        Me.chkMatchCase.Text = "Match case"
        Me.chkMatchCase.UseVisualStyleBackColor = False
        '
        'myComboBox
        '
        Me.myComboBox.Items.AddRange(New Object() {"", "نود بعدي", "نود قبلي", "نود اول", "نود آخر"})
        Me.myComboBox.Location = New System.Drawing.Point(19, 15)
        Me.myComboBox.Name = "myComboBox"
        Me.myComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.myComboBox.Size = New System.Drawing.Size(48, 21)
        Me.myComboBox.TabIndex = 3
        Me.myComboBox.Visible = False
        '
        'grpSearchHalf
        '
        Me.grpSearchHalf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearchHalf.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpSearchHalf.Controls.Add(Me.Button1)
        Me.grpSearchHalf.Controls.Add(Me.lvReport)
        Me.grpSearchHalf.Location = New System.Drawing.Point(662, 110)
        Me.grpSearchHalf.Name = "grpSearchHalf"
        Me.grpSearchHalf.Size = New System.Drawing.Size(345, 351)
        Me.grpSearchHalf.TabIndex = 45
        Me.grpSearchHalf.TabStop = False
        Me.grpSearchHalf.Visible = False
        '
        'lvReport
        '
        Me.lvReport.Activation = System.Windows.Forms.ItemActivation.TwoClick
        Me.lvReport.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvReport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Image, Me.iId, Me.chName, Me.ParentId, Me.Type})
        Me.lvReport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvReport.FullRowSelect = True
        Me.lvReport.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvReport.HideSelection = False
        Me.lvReport.Location = New System.Drawing.Point(10, 20)
        Me.lvReport.MultiSelect = False
        Me.lvReport.Name = "lvReport"
        Me.lvReport.Size = New System.Drawing.Size(328, 167)
        Me.lvReport.SmallImageList = Me.ImageList1
        Me.lvReport.TabIndex = 6
        Me.lvReport.UseCompatibleStateImageBehavior = False
        Me.lvReport.View = System.Windows.Forms.View.Details
        '
        'Image
        '
        Me.Image.Text = ""
        Me.Image.Width = 52
        '
        'iId
        '
        Me.iId.Width = 0
        '
        'chName
        '
        Me.chName.Text = "نام"
        Me.chName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chName.Width = 257
        '
        'ParentId
        '
        Me.ParentId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ParentId.Width = 0
        '
        'Type
        '
        Me.Type.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Type.Width = 0
        '
        'btnRe2
        '
        Me.btnRe2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnRe2.ForeColor = System.Drawing.Color.White
        Me.btnRe2.Location = New System.Drawing.Point(91, 312)
        Me.btnRe2.Name = "btnRe2"
        Me.btnRe2.Size = New System.Drawing.Size(169, 25)
        Me.btnRe2.TabIndex = 74
        Me.btnRe2.Text = "بازگشت"
        Me.btnRe2.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(608, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(44, 27)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = ": مسير"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPath
        '
        Me.lblPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPath.Location = New System.Drawing.Point(273, 122)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(307, 26)
        Me.lblPath.TabIndex = 47
        '
        'btnRoot
        '
        Me.btnRoot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRoot.BackColor = System.Drawing.Color.White
        Me.btnRoot.Location = New System.Drawing.Point(289, 156)
        Me.btnRoot.Name = "btnRoot"
        Me.btnRoot.Size = New System.Drawing.Size(39, 26)
        Me.btnRoot.TabIndex = 7
        Me.btnRoot.Text = "..."
        Me.btnRoot.UseVisualStyleBackColor = False
        Me.btnRoot.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Location = New System.Drawing.Point(7, 53)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(119, 24)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "ویرایش                 F3"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'grpButton
        '
        Me.grpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.grpButton.Controls.Add(Me.btnWork)
        Me.grpButton.Controls.Add(Me.grpSearch)
        Me.grpButton.Controls.Add(Me.grpImage)
        Me.grpButton.Controls.Add(Me.btnNew)
        Me.grpButton.Controls.Add(Me.btnRefresh)
        Me.grpButton.Controls.Add(Me.btnExit)
        Me.grpButton.Controls.Add(Me.btnDelete)
        Me.grpButton.Controls.Add(Me.btnUpdate)
        Me.grpButton.Controls.Add(Me.btnAdd)
        Me.grpButton.Controls.Add(Me.btnExpand)
        Me.grpButton.Controls.Add(Me.btnClose)
        Me.grpButton.Controls.Add(Me.Pic0)
        Me.grpButton.Controls.Add(Me.Pic3)
        Me.grpButton.Controls.Add(Me.Pic1)
        Me.grpButton.Controls.Add(Me.Pic2)
        Me.grpButton.Location = New System.Drawing.Point(662, 113)
        Me.grpButton.Name = "grpButton"
        Me.grpButton.Size = New System.Drawing.Size(345, 214)
        Me.grpButton.TabIndex = 5
        Me.grpButton.TabStop = False
        '
        'btnWork
        '
        Me.btnWork.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnWork.ForeColor = System.Drawing.Color.White
        Me.btnWork.Location = New System.Drawing.Point(6, 163)
        Me.btnWork.Name = "btnWork"
        Me.btnWork.Size = New System.Drawing.Size(120, 24)
        Me.btnWork.TabIndex = 297
        Me.btnWork.Text = "ثبت تعامل"
        Me.btnWork.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWork.UseVisualStyleBackColor = False
        '
        'btnPDelete
        '
        Me.btnPDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnPDelete.ForeColor = System.Drawing.Color.White
        Me.btnPDelete.Location = New System.Drawing.Point(91, 287)
        Me.btnPDelete.Name = "btnPDelete"
        Me.btnPDelete.Size = New System.Drawing.Size(169, 25)
        Me.btnPDelete.TabIndex = 76
        Me.btnPDelete.Text = "حذف محصول                   F8"
        Me.btnPDelete.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(7, 9)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(120, 24)
        Me.btnNew.TabIndex = 295
        Me.btnNew.Text = "جدید                      F5"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(7, 31)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(120, 24)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "اضافه"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'Pic0
        '
        Me.Pic0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic0.BackColor = System.Drawing.Color.Transparent
        Me.Pic0.BackgroundImage = CType(resources.GetObject("Pic0.BackgroundImage"), System.Drawing.Image)
        Me.Pic0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic0.Location = New System.Drawing.Point(137, 10)
        Me.Pic0.Name = "Pic0"
        Me.Pic0.Size = New System.Drawing.Size(194, 141)
        Me.Pic0.TabIndex = 63
        Me.Pic0.TabStop = False
        '
        'Pic3
        '
        Me.Pic3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic3.BackColor = System.Drawing.Color.Transparent
        Me.Pic3.BackgroundImage = CType(resources.GetObject("Pic3.BackgroundImage"), System.Drawing.Image)
        Me.Pic3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pic3.Location = New System.Drawing.Point(136, 11)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(194, 140)
        Me.Pic3.TabIndex = 66
        Me.Pic3.TabStop = False
        '
        'Pic1
        '
        Me.Pic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic1.BackColor = System.Drawing.Color.Transparent
        Me.Pic1.BackgroundImage = CType(resources.GetObject("Pic1.BackgroundImage"), System.Drawing.Image)
        Me.Pic1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pic1.Location = New System.Drawing.Point(136, 10)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(194, 141)
        Me.Pic1.TabIndex = 88
        Me.Pic1.TabStop = False
        '
        'Pic2
        '
        Me.Pic2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2.BackColor = System.Drawing.Color.Transparent
        Me.Pic2.BackgroundImage = CType(resources.GetObject("Pic2.BackgroundImage"), System.Drawing.Image)
        Me.Pic2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2.Location = New System.Drawing.Point(136, 10)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(194, 141)
        Me.Pic2.TabIndex = 87
        Me.Pic2.TabStop = False
        '
        'grpImage
        '
        Me.grpImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpImage.Controls.Add(Me.Label10)
        Me.grpImage.Controls.Add(Me.btnSaveP2)
        Me.grpImage.Controls.Add(Me.btnSaveP1)
        Me.grpImage.Controls.Add(Me.PicSmall)
        Me.grpImage.Controls.Add(Me.btnReturn)
        Me.grpImage.Controls.Add(Me.PicBig)
        Me.grpImage.Controls.Add(Me.btnDeleteP2)
        Me.grpImage.Controls.Add(Me.P2)
        Me.grpImage.Controls.Add(Me.btnDeleteP1)
        Me.grpImage.Controls.Add(Me.P1)
        Me.grpImage.Location = New System.Drawing.Point(5, 392)
        Me.grpImage.Name = "grpImage"
        Me.grpImage.Size = New System.Drawing.Size(339, 67)
        Me.grpImage.TabIndex = 295
        Me.grpImage.TabStop = False
        Me.grpImage.Visible = False
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(74, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(259, 40)
        Me.Label10.TabIndex = 295
        Me.Label10.Text = "پس از زدن تیک نمایش سایت" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "جهت انتصاب تصاویر بر روی هر یک کلیک نمایید"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSaveP2
        '
        Me.btnSaveP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(11, Byte), Integer))
        Me.btnSaveP2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSaveP2.Location = New System.Drawing.Point(181, 21)
        Me.btnSaveP2.Name = "btnSaveP2"
        Me.btnSaveP2.Size = New System.Drawing.Size(53, 25)
        Me.btnSaveP2.TabIndex = 293
        Me.btnSaveP2.Text = "تصویر2"
        Me.btnSaveP2.UseVisualStyleBackColor = False
        Me.btnSaveP2.Visible = False
        '
        'btnSaveP1
        '
        Me.btnSaveP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(11, Byte), Integer))
        Me.btnSaveP1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSaveP1.Location = New System.Drawing.Point(234, 21)
        Me.btnSaveP1.Name = "btnSaveP1"
        Me.btnSaveP1.Size = New System.Drawing.Size(53, 25)
        Me.btnSaveP1.TabIndex = 291
        Me.btnSaveP1.Text = "تصویر1"
        Me.btnSaveP1.UseVisualStyleBackColor = False
        Me.btnSaveP1.Visible = False
        '
        'PicSmall
        '
        Me.PicSmall.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.PicSmall.BackgroundImage = CType(resources.GetObject("PicSmall.BackgroundImage"), System.Drawing.Image)
        Me.PicSmall.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicSmall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicSmall.Location = New System.Drawing.Point(1, 10)
        Me.PicSmall.Name = "PicSmall"
        Me.PicSmall.Size = New System.Drawing.Size(66, 49)
        Me.PicSmall.TabIndex = 297
        Me.PicSmall.TabStop = False
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnReturn.ForeColor = System.Drawing.Color.White
        Me.btnReturn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReturn.Location = New System.Drawing.Point(73, 165)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(169, 25)
        Me.btnReturn.TabIndex = 73
        Me.btnReturn.Text = "بازگشت"
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'PicBig
        '
        Me.PicBig.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.PicBig.BackgroundImage = CType(resources.GetObject("PicBig.BackgroundImage"), System.Drawing.Image)
        Me.PicBig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicBig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBig.Location = New System.Drawing.Point(0, 58)
        Me.PicBig.Name = "PicBig"
        Me.PicBig.Size = New System.Drawing.Size(350, 84)
        Me.PicBig.TabIndex = 296
        Me.PicBig.TabStop = False
        '
        'btnDeleteP2
        '
        Me.btnDeleteP2.BackColor = System.Drawing.Color.Red
        Me.btnDeleteP2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeleteP2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnDeleteP2.Location = New System.Drawing.Point(55, 10)
        Me.btnDeleteP2.Name = "btnDeleteP2"
        Me.btnDeleteP2.Size = New System.Drawing.Size(12, 12)
        Me.btnDeleteP2.TabIndex = 294
        Me.btnDeleteP2.Text = "حذف تصویر2"
        Me.btnDeleteP2.UseVisualStyleBackColor = False
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P2.Location = New System.Drawing.Point(0, 10)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(66, 49)
        Me.P2.TabIndex = 88
        Me.P2.TabStop = False
        '
        'btnDeleteP1
        '
        Me.btnDeleteP1.BackColor = System.Drawing.Color.Red
        Me.btnDeleteP1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeleteP1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnDeleteP1.Location = New System.Drawing.Point(328, 59)
        Me.btnDeleteP1.Name = "btnDeleteP1"
        Me.btnDeleteP1.Size = New System.Drawing.Size(12, 12)
        Me.btnDeleteP1.TabIndex = 292
        Me.btnDeleteP1.Text = "حذف تصویر1"
        Me.btnDeleteP1.UseVisualStyleBackColor = False
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.P1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P1.Location = New System.Drawing.Point(0, 58)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(337, 84)
        Me.P1.TabIndex = 66
        Me.P1.TabStop = False
        '
        'lblId
        '
        Me.lblId.Location = New System.Drawing.Point(358, 7)
        Me.lblId.Name = "lblId"
        Me.lblId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblId.Size = New System.Drawing.Size(52, 11)
        Me.lblId.TabIndex = 64
        Me.lblId.Text = "0"
        '
        'grpProduct
        '
        Me.grpProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpProduct.Controls.Add(Me.grp1)
        Me.grpProduct.Controls.Add(Me.btnRe2)
        Me.grpProduct.Controls.Add(Me.Label4)
        Me.grpProduct.Controls.Add(Me.lblProductName)
        Me.grpProduct.Controls.Add(Me.btnPDelete)
        Me.grpProduct.Controls.Add(Me.btnAddComponent)
        Me.grpProduct.Controls.Add(Me.txtCount)
        Me.grpProduct.Controls.Add(Me.Label3)
        Me.grpProduct.Controls.Add(Me.btnPAdd)
        Me.grpProduct.Controls.Add(Me.btnPUpdate)
        Me.grpProduct.Controls.Add(Me.btnRemoveP)
        Me.grpProduct.ForeColor = System.Drawing.Color.Black
        Me.grpProduct.Location = New System.Drawing.Point(662, 110)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(345, 351)
        Me.grpProduct.TabIndex = 61
        Me.grpProduct.TabStop = False
        Me.grpProduct.Visible = False
        '
        'grp1
        '
        Me.grp1.BackColor = System.Drawing.Color.Transparent
        Me.grp1.Controls.Add(Me.txtCCount)
        Me.grp1.Controls.Add(Me.lvComponent)
        Me.grp1.Location = New System.Drawing.Point(33, 11)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(304, 203)
        Me.grp1.TabIndex = 78
        Me.grp1.TabStop = False
        '
        'txtCCount
        '
        Me.txtCCount.Location = New System.Drawing.Point(254, 22)
        Me.txtCCount.MaxLength = 50
        Me.txtCCount.Name = "txtCCount"
        Me.txtCCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCount.Size = New System.Drawing.Size(49, 21)
        Me.txtCCount.TabIndex = 70
        '
        'lvComponent
        '
        Me.lvComponent.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.lvComponent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.iImage, Me.iCId, Me.colComponentName, Me.colCount, Me.colType, Me.colIndex})
        Me.lvComponent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvComponent.ForeColor = System.Drawing.Color.Black
        Me.lvComponent.FullRowSelect = True
        Me.lvComponent.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvComponent.HideSelection = False
        Me.lvComponent.HoverSelection = True
        Me.lvComponent.LargeImageList = Me.ImageList1
        Me.lvComponent.Location = New System.Drawing.Point(1, 6)
        Me.lvComponent.MultiSelect = False
        Me.lvComponent.Name = "lvComponent"
        Me.lvComponent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvComponent.Size = New System.Drawing.Size(307, 191)
        Me.lvComponent.SmallImageList = Me.ImageList1
        Me.lvComponent.StateImageList = Me.ImageList1
        Me.lvComponent.TabIndex = 68
        Me.lvComponent.UseCompatibleStateImageBehavior = False
        Me.lvComponent.View = System.Windows.Forms.View.Details
        '
        'iImage
        '
        Me.iImage.Text = ""
        Me.iImage.Width = 48
        '
        'iCId
        '
        Me.iCId.Text = "کد قطعه"
        Me.iCId.Width = 0
        '
        'colComponentName
        '
        Me.colComponentName.Text = "قطعه"
        Me.colComponentName.Width = 206
        '
        'colCount
        '
        Me.colCount.Text = "تعداد"
        Me.colCount.Width = 47
        '
        'colType
        '
        Me.colType.Width = 0
        '
        'colIndex
        '
        Me.colIndex.Width = 0
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(121, 217)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(139, 23)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "حذف سطر انتخاب شده"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRemoveP
        '
        Me.btnRemoveP.Image = CType(resources.GetObject("btnRemoveP.Image"), System.Drawing.Image)
        Me.btnRemoveP.Location = New System.Drawing.Point(91, 217)
        Me.btnRemoveP.Name = "btnRemoveP"
        Me.btnRemoveP.Size = New System.Drawing.Size(22, 22)
        Me.btnRemoveP.TabIndex = 58
        Me.btnRemoveP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemoveP.UseVisualStyleBackColor = True
        '
        'lblProductName
        '
        Me.lblProductName.Location = New System.Drawing.Point(4, 29)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProductName.Size = New System.Drawing.Size(29, 23)
        Me.lblProductName.TabIndex = 71
        Me.lblProductName.Text = "lblProductName"
        Me.lblProductName.Visible = False
        '
        'btnAddComponent
        '
        Me.btnAddComponent.Image = CType(resources.GetObject("btnAddComponent.Image"), System.Drawing.Image)
        Me.btnAddComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddComponent.Location = New System.Drawing.Point(2, 133)
        Me.btnAddComponent.Name = "btnAddComponent"
        Me.btnAddComponent.Size = New System.Drawing.Size(28, 21)
        Me.btnAddComponent.TabIndex = 67
        Me.btnAddComponent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddComponent.UseVisualStyleBackColor = True
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(3, 169)
        Me.txtCount.MaxLength = 50
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(28, 21)
        Me.txtCount.TabIndex = 62
        Me.txtCount.Text = "1"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(33, 23)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "تعداد"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPAdd
        '
        Me.btnPAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnPAdd.ForeColor = System.Drawing.Color.White
        Me.btnPAdd.Image = CType(resources.GetObject("btnPAdd.Image"), System.Drawing.Image)
        Me.btnPAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPAdd.Location = New System.Drawing.Point(91, 239)
        Me.btnPAdd.Name = "btnPAdd"
        Me.btnPAdd.Size = New System.Drawing.Size(169, 25)
        Me.btnPAdd.TabIndex = 74
        Me.btnPAdd.Text = "اضافه کردن محصول"
        Me.btnPAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPAdd.UseVisualStyleBackColor = False
        '
        'btnPUpdate
        '
        Me.btnPUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.btnPUpdate.Location = New System.Drawing.Point(91, 263)
        Me.btnPUpdate.Name = "btnPUpdate"
        Me.btnPUpdate.Size = New System.Drawing.Size(169, 25)
        Me.btnPUpdate.TabIndex = 75
        Me.btnPUpdate.Text = "ویرایش محصول               F3"
        Me.btnPUpdate.UseVisualStyleBackColor = False
        '
        'cmbGroup
        '
        Me.cmbGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.Location = New System.Drawing.Point(459, 2)
        Me.cmbGroup.MaxLength = 50
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(186, 21)
        Me.cmbGroup.TabIndex = 1
        Me.cmbGroup.Tag = ""
        '
        'cmbGroupCd
        '
        Me.cmbGroupCd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroupCd.Location = New System.Drawing.Point(842, 3)
        Me.cmbGroupCd.MaxLength = 50
        Me.cmbGroupCd.Name = "cmbGroupCd"
        Me.cmbGroupCd.Size = New System.Drawing.Size(63, 21)
        Me.cmbGroupCd.TabIndex = 274
        Me.cmbGroupCd.Tag = "0"
        Me.cmbGroupCd.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(647, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(79, 21)
        Me.Label1.TabIndex = 276
        Me.Label1.Text = "اتصال به گروه"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbProduct
        '
        Me.rbProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.rbProduct.ForeColor = System.Drawing.Color.White
        Me.rbProduct.Image = CType(resources.GetObject("rbProduct.Image"), System.Drawing.Image)
        Me.rbProduct.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbProduct.Location = New System.Drawing.Point(654, 74)
        Me.rbProduct.Name = "rbProduct"
        Me.rbProduct.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.rbProduct.Size = New System.Drawing.Size(111, 43)
        Me.rbProduct.TabIndex = 4
        Me.rbProduct.Text = "محصول"
        Me.rbProduct.UseVisualStyleBackColor = False
        '
        'rbComponent
        '
        Me.rbComponent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbComponent.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.rbComponent.ForeColor = System.Drawing.Color.White
        Me.rbComponent.Image = CType(resources.GetObject("rbComponent.Image"), System.Drawing.Image)
        Me.rbComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbComponent.Location = New System.Drawing.Point(846, 74)
        Me.rbComponent.Name = "rbComponent"
        Me.rbComponent.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.rbComponent.Size = New System.Drawing.Size(98, 43)
        Me.rbComponent.TabIndex = 3
        Me.rbComponent.Text = "قطعه"
        Me.rbComponent.UseVisualStyleBackColor = False
        '
        'rbGroup
        '
        Me.rbGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.rbGroup.Checked = True
        Me.rbGroup.ForeColor = System.Drawing.Color.White
        Me.rbGroup.Image = CType(resources.GetObject("rbGroup.Image"), System.Drawing.Image)
        Me.rbGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbGroup.Location = New System.Drawing.Point(926, 74)
        Me.rbGroup.Name = "rbGroup"
        Me.rbGroup.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.rbGroup.Size = New System.Drawing.Size(90, 43)
        Me.rbGroup.TabIndex = 2
        Me.rbGroup.TabStop = True
        Me.rbGroup.Text = "گروه"
        Me.rbGroup.UseVisualStyleBackColor = False
        '
        'rbService
        '
        Me.rbService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbService.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.rbService.ForeColor = System.Drawing.Color.White
        Me.rbService.Image = CType(resources.GetObject("rbService.Image"), System.Drawing.Image)
        Me.rbService.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbService.Location = New System.Drawing.Point(754, 74)
        Me.rbService.Name = "rbService"
        Me.rbService.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.rbService.Size = New System.Drawing.Size(103, 43)
        Me.rbService.TabIndex = 288
        Me.rbService.Text = "خدمات"
        Me.rbService.UseVisualStyleBackColor = False
        '
        'grpWeb
        '
        Me.grpWeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpWeb.Controls.Add(Me.dgW1)
        Me.grpWeb.Controls.Add(Me.dgW2)
        Me.grpWeb.Enabled = False
        Me.grpWeb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpWeb.Location = New System.Drawing.Point(0, -6)
        Me.grpWeb.Name = "grpWeb"
        Me.grpWeb.Size = New System.Drawing.Size(273, 467)
        Me.grpWeb.TabIndex = 290
        Me.grpWeb.TabStop = False
        '
        'dgW1
        '
        Me.dgW1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgW1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.c1iId, Me.chNote})
        Me.dgW1.GridColor = System.Drawing.Color.White
        Me.dgW1.Location = New System.Drawing.Point(0, 7)
        Me.dgW1.MultiSelect = False
        Me.dgW1.Name = "dgW1"
        Me.dgW1.RowHeadersVisible = False
        Me.dgW1.Size = New System.Drawing.Size(273, 116)
        Me.dgW1.TabIndex = 91
        '
        'c1iId
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.c1iId.DefaultCellStyle = DataGridViewCellStyle1
        Me.c1iId.HeaderText = "ردیف"
        Me.c1iId.Name = "c1iId"
        Me.c1iId.Visible = False
        Me.c1iId.Width = 50
        '
        'chNote
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.chNote.DefaultCellStyle = DataGridViewCellStyle2
        Me.chNote.HeaderText = "ویژگی ها"
        Me.chNote.MaxInputLength = 1000
        Me.chNote.Name = "chNote"
        Me.chNote.Width = 1500
        '
        'dgW2
        '
        Me.dgW2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgW2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgW2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgW2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.c2iId, Me.chNote1, Me.chNote2})
        Me.dgW2.GridColor = System.Drawing.Color.Gray
        Me.dgW2.Location = New System.Drawing.Point(-1, 125)
        Me.dgW2.MultiSelect = False
        Me.dgW2.Name = "dgW2"
        Me.dgW2.RowHeadersVisible = False
        Me.dgW2.Size = New System.Drawing.Size(274, 342)
        Me.dgW2.TabIndex = 90
        '
        'c2iId
        '
        Me.c2iId.HeaderText = "کد"
        Me.c2iId.Name = "c2iId"
        Me.c2iId.Visible = False
        Me.c2iId.Width = 5
        '
        'chNote1
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.chNote1.DefaultCellStyle = DataGridViewCellStyle3
        Me.chNote1.HeaderText = "شرح 1"
        Me.chNote1.Name = "chNote1"
        Me.chNote1.Width = 120
        '
        'chNote2
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        Me.chNote2.DefaultCellStyle = DataGridViewCellStyle4
        Me.chNote2.HeaderText = "شرح 2"
        Me.chNote2.Name = "chNote2"
        Me.chNote2.Width = 1500
        '
        'grpChangePlace
        '
        Me.grpChangePlace.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.grpChangePlace.Controls.Add(Me.lblId2)
        Me.grpChangePlace.Controls.Add(Me.lblId1)
        Me.grpChangePlace.Controls.Add(Me.btnCancel)
        Me.grpChangePlace.Controls.Add(Me.lblN2)
        Me.grpChangePlace.Controls.Add(Me.lblParentId2)
        Me.grpChangePlace.Controls.Add(Me.lblN1)
        Me.grpChangePlace.Controls.Add(Me.lblParentId1)
        Me.grpChangePlace.Controls.Add(Me.btnChange)
        Me.grpChangePlace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpChangePlace.ForeColor = System.Drawing.Color.White
        Me.grpChangePlace.Location = New System.Drawing.Point(0, 0)
        Me.grpChangePlace.Name = "grpChangePlace"
        Me.grpChangePlace.Size = New System.Drawing.Size(273, 242)
        Me.grpChangePlace.TabIndex = 294
        Me.grpChangePlace.TabStop = False
        Me.grpChangePlace.Tag = "0"
        Me.grpChangePlace.Visible = False
        '
        'lblId2
        '
        Me.lblId2.Location = New System.Drawing.Point(60, 118)
        Me.lblId2.Name = "lblId2"
        Me.lblId2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblId2.Size = New System.Drawing.Size(10, 22)
        Me.lblId2.TabIndex = 287
        Me.lblId2.Text = "0"
        Me.lblId2.Visible = False
        '
        'lblId1
        '
        Me.lblId1.Location = New System.Drawing.Point(29, 118)
        Me.lblId1.Name = "lblId1"
        Me.lblId1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblId1.Size = New System.Drawing.Size(10, 23)
        Me.lblId1.TabIndex = 286
        Me.lblId1.Text = "0"
        Me.lblId1.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(13, 162)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 41)
        Me.btnCancel.TabIndex = 285
        Me.btnCancel.Tag = "0"
        Me.btnCancel.Text = "لغو"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblN2
        '
        Me.lblN2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblN2.Location = New System.Drawing.Point(16, 90)
        Me.lblN2.Name = "lblN2"
        Me.lblN2.Size = New System.Drawing.Size(240, 24)
        Me.lblN2.TabIndex = 283
        '
        'lblParentId2
        '
        Me.lblParentId2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParentId2.ForeColor = System.Drawing.Color.White
        Me.lblParentId2.Location = New System.Drawing.Point(231, 66)
        Me.lblParentId2.Name = "lblParentId2"
        Me.lblParentId2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParentId2.Size = New System.Drawing.Size(25, 23)
        Me.lblParentId2.TabIndex = 284
        Me.lblParentId2.Text = "با"
        Me.lblParentId2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1
        '
        Me.lblN1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblN1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblN1.Location = New System.Drawing.Point(16, 41)
        Me.lblN1.Name = "lblN1"
        Me.lblN1.Size = New System.Drawing.Size(240, 24)
        Me.lblN1.TabIndex = 281
        '
        'lblParentId1
        '
        Me.lblParentId1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParentId1.ForeColor = System.Drawing.Color.White
        Me.lblParentId1.Location = New System.Drawing.Point(186, 19)
        Me.lblParentId1.Name = "lblParentId1"
        Me.lblParentId1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParentId1.Size = New System.Drawing.Size(70, 21)
        Me.lblParentId1.TabIndex = 282
        Me.lblParentId1.Text = "تعویض محل"
        Me.lblParentId1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnChange
        '
        Me.btnChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnChange.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChange.ForeColor = System.Drawing.Color.White
        Me.btnChange.Image = CType(resources.GetObject("btnChange.Image"), System.Drawing.Image)
        Me.btnChange.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChange.Location = New System.Drawing.Point(167, 162)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(89, 41)
        Me.btnChange.TabIndex = 2
        Me.btnChange.Tag = "0"
        Me.btnChange.Text = "تعویض"
        Me.btnChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'btnChangePlace
        '
        Me.btnChangePlace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangePlace.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnChangePlace.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChangePlace.ForeColor = System.Drawing.Color.White
        Me.btnChangePlace.Location = New System.Drawing.Point(273, 1)
        Me.btnChangePlace.Name = "btnChangePlace"
        Me.btnChangePlace.Size = New System.Drawing.Size(82, 22)
        Me.btnChangePlace.TabIndex = 291
        Me.btnChangePlace.Text = "تعویض محل "
        Me.btnChangePlace.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(79, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(119, 23)
        Me.Label8.TabIndex = 284
        Me.Label8.Text = " تخفیف               درصد"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkService
        '
        Me.chkService.AutoSize = True
        Me.chkService.ForeColor = System.Drawing.Color.White
        Me.chkService.Location = New System.Drawing.Point(0, 15)
        Me.chkService.Name = "chkService"
        Me.chkService.Size = New System.Drawing.Size(81, 17)
        Me.chkService.TabIndex = 288
        Me.chkService.Text = "ش/سریال"
        Me.chkService.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(370, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(39, 23)
        Me.Label6.TabIndex = 280
        Me.Label6.Text = "قیمت "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(691, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(35, 23)
        Me.Label9.TabIndex = 286
        Me.Label9.Text = "شرح "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDes
        '
        Me.txtDes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDes.Location = New System.Drawing.Point(0, 34)
        Me.txtDes.MaxLength = 1000
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(686, 21)
        Me.txtDes.TabIndex = 285
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(233, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(72, 21)
        Me.Label5.TabIndex = 278
        Me.Label5.Text = "مدت گارانتی"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nDiscount
        '
        Me.nDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nDiscount.Location = New System.Drawing.Point(126, 11)
        Me.nDiscount.Name = "nDiscount"
        Me.nDiscount.Size = New System.Drawing.Size(40, 21)
        Me.nDiscount.TabIndex = 289
        '
        'nGTime
        '
        Me.nGTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nGTime.Location = New System.Drawing.Point(194, 11)
        Me.nGTime.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nGTime.Name = "nGTime"
        Me.nGTime.Size = New System.Drawing.Size(39, 21)
        Me.nGTime.TabIndex = 290
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(693, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(40, 23)
        Me.Label7.TabIndex = 293
        Me.Label7.Text = "توضیح"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkWeb
        '
        Me.chkWeb.AutoSize = True
        Me.chkWeb.BackColor = System.Drawing.Color.Transparent
        Me.chkWeb.ForeColor = System.Drawing.Color.White
        Me.chkWeb.Location = New System.Drawing.Point(360, 4)
        Me.chkWeb.Name = "chkWeb"
        Me.chkWeb.Size = New System.Drawing.Size(95, 17)
        Me.chkWeb.TabIndex = 291
        Me.chkWeb.Text = "نمایش سایت"
        Me.chkWeb.UseVisualStyleBackColor = False
        '
        'txtNote
        '
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtNote.Location = New System.Drawing.Point(551, 11)
        Me.txtNote.MaxLength = 1000
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(135, 21)
        Me.txtNote.TabIndex = 292
        '
        'txtPrice
        '
        Me.txtPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(310, 11)
        Me.txtPrice.MaxLength = 1000
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(60, 21)
        Me.txtPrice.TabIndex = 294
        '
        'grp
        '
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.Controls.Add(Me.txtBoxPriceInDollar)
        Me.grp.Controls.Add(Me.Label12)
        Me.grp.Controls.Add(Me.txtPrice)
        Me.grp.Controls.Add(Me.txtNote)
        Me.grp.Controls.Add(Me.Label7)
        Me.grp.Controls.Add(Me.nGTime)
        Me.grp.Controls.Add(Me.nDiscount)
        Me.grp.Controls.Add(Me.txtDes)
        Me.grp.Controls.Add(Me.Label9)
        Me.grp.Controls.Add(Me.Label5)
        Me.grp.Controls.Add(Me.Label6)
        Me.grp.Controls.Add(Me.chkService)
        Me.grp.Controls.Add(Me.Label8)
        Me.grp.Enabled = False
        Me.grp.Location = New System.Drawing.Point(274, 17)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(738, 58)
        Me.grp.TabIndex = 287
        Me.grp.TabStop = False
        '
        'txtBoxPriceInDollar
        '
        Me.txtBoxPriceInDollar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtBoxPriceInDollar.Location = New System.Drawing.Point(408, 11)
        Me.txtBoxPriceInDollar.MaxLength = 1000
        Me.txtBoxPriceInDollar.Name = "txtBoxPriceInDollar"
        Me.txtBoxPriceInDollar.Size = New System.Drawing.Size(60, 21)
        Me.txtBoxPriceInDollar.TabIndex = 296
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(473, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(72, 23)
        Me.Label12.TabIndex = 295
        Me.Label12.Text = "قیمت دلاری"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(590, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(62, 23)
        Me.Label11.TabIndex = 295
        Me.Label11.Text = "کد محصول"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbBoxProductCode
        '
        Me.cmbBoxProductCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBoxProductCode.FormattingEnabled = True
        Me.cmbBoxProductCode.Location = New System.Drawing.Point(416, 87)
        Me.cmbBoxProductCode.Name = "cmbBoxProductCode"
        Me.cmbBoxProductCode.Size = New System.Drawing.Size(165, 21)
        Me.cmbBoxProductCode.TabIndex = 296
        '
        'btnProductCode
        '
        Me.btnProductCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProductCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnProductCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnProductCode.ForeColor = System.Drawing.Color.White
        Me.btnProductCode.Location = New System.Drawing.Point(382, 86)
        Me.btnProductCode.Name = "btnProductCode"
        Me.btnProductCode.Size = New System.Drawing.Size(27, 22)
        Me.btnProductCode.TabIndex = 295
        Me.btnProductCode.Text = "..."
        Me.btnProductCode.UseVisualStyleBackColor = False
        '
        'txtBoxProductNumber
        '
        Me.txtBoxProductNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBoxProductNumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtBoxProductNumber.Location = New System.Drawing.Point(275, 87)
        Me.txtBoxProductNumber.MaxLength = 1000
        Me.txtBoxProductNumber.Name = "txtBoxProductNumber"
        Me.txtBoxProductNumber.Size = New System.Drawing.Size(60, 21)
        Me.txtBoxProductNumber.TabIndex = 297
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(342, 91)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 298
        Me.Label13.Text = "تعداد"
        '
        'dgWork
        '
        Me.dgWork.AllowUserToAddRows = False
        Me.dgWork.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.dgWork.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgWork.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgWork.ColumnHeadersHeight = 21
        Me.dgWork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.txtId, Me.txtRow, Me.txtDay, Me.txtDate, Me.txtTime, Me.txtPId, Me.txtP, Me.DataGridViewTextBoxColumn1, Me.txtCPName, Me.txtAlarmDate, Me.txtAlarmTime, Me.txtiUserId, Me.txtiPId, Me.SerialNumber, Me.colProduct, Me.txtbSee, Me.txtFilePath, Me.CallID, Me.Cartabl, Me.CartablId})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgWork.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgWork.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgWork.Location = New System.Drawing.Point(0, 462)
        Me.dgWork.MultiSelect = False
        Me.dgWork.Name = "dgWork"
        Me.dgWork.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgWork.RowHeadersWidth = 5
        Me.dgWork.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgWork.Size = New System.Drawing.Size(1007, 125)
        Me.dgWork.TabIndex = 1074
        '
        'colImage
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle7.NullValue = CType(resources.GetObject("DataGridViewCellStyle6.NullValue"), Object)
        Me.colImage.DefaultCellStyle = DataGridViewCellStyle7
        Me.colImage.HeaderText = ""
        Me.colImage.Name = "colImage"
        Me.colImage.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImage.Width = 30
        '
        'txtId
        '
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtId.DefaultCellStyle = DataGridViewCellStyle8
        Me.txtId.HeaderText = "شماره"
        Me.txtId.Name = "txtId"
        Me.txtId.Visible = False
        Me.txtId.Width = 5
        '
        'txtRow
        '
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtRow.DefaultCellStyle = DataGridViewCellStyle9
        Me.txtRow.HeaderText = "ردیف"
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Visible = False
        Me.txtRow.Width = 5
        '
        'txtDay
        '
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDay.DefaultCellStyle = DataGridViewCellStyle10
        Me.txtDay.HeaderText = "روز"
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Width = 60
        '
        'txtDate
        '
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtDate.DefaultCellStyle = DataGridViewCellStyle11
        Me.txtDate.HeaderText = "تاریخ"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtDate.Width = 78
        '
        'txtTime
        '
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTime.DefaultCellStyle = DataGridViewCellStyle12
        Me.txtTime.HeaderText = "زمان"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Width = 55
        '
        'txtPId
        '
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtPId.DefaultCellStyle = DataGridViewCellStyle13
        Me.txtPId.HeaderText = " از "
        Me.txtPId.Name = "txtPId"
        Me.txtPId.ReadOnly = True
        Me.txtPId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtPId.Width = 80
        '
        'txtP
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtP.DefaultCellStyle = DataGridViewCellStyle14
        Me.txtP.HeaderText = "به"
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtP.Width = 75
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn1.FillWeight = 300.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "شرح"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 250
        '
        'txtCPName
        '
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtCPName.DefaultCellStyle = DataGridViewCellStyle16
        Me.txtCPName.HeaderText = "نام شرکت "
        Me.txtCPName.Name = "txtCPName"
        Me.txtCPName.ReadOnly = True
        Me.txtCPName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'txtAlarmDate
        '
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmDate.DefaultCellStyle = DataGridViewCellStyle17
        Me.txtAlarmDate.HeaderText = "ت/یادآوری"
        Me.txtAlarmDate.Name = "txtAlarmDate"
        Me.txtAlarmDate.ReadOnly = True
        Me.txtAlarmDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAlarmDate.Width = 78
        '
        'txtAlarmTime
        '
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtAlarmTime.DefaultCellStyle = DataGridViewCellStyle18
        Me.txtAlarmTime.HeaderText = "ز/یادآوری"
        Me.txtAlarmTime.Name = "txtAlarmTime"
        Me.txtAlarmTime.Width = 78
        '
        'txtiUserId
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiUserId.DefaultCellStyle = DataGridViewCellStyle19
        Me.txtiUserId.HeaderText = "txtiUserId"
        Me.txtiUserId.Name = "txtiUserId"
        Me.txtiUserId.Visible = False
        Me.txtiUserId.Width = 50
        '
        'txtiPId
        '
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtiPId.DefaultCellStyle = DataGridViewCellStyle20
        Me.txtiPId.HeaderText = "txtiPId"
        Me.txtiPId.Name = "txtiPId"
        Me.txtiPId.Visible = False
        Me.txtiPId.Width = 50
        '
        'SerialNumber
        '
        Me.SerialNumber.HeaderText = "شماره سریال"
        Me.SerialNumber.Name = "SerialNumber"
        '
        'colProduct
        '
        Me.colProduct.HeaderText = "محصول"
        Me.colProduct.Name = "colProduct"
        '
        'txtbSee
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle21.NullValue = False
        Me.txtbSee.DefaultCellStyle = DataGridViewCellStyle21
        Me.txtbSee.HeaderText = "دیده"
        Me.txtbSee.Name = "txtbSee"
        Me.txtbSee.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtbSee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.txtbSee.Width = 30
        '
        'txtFilePath
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtFilePath.DefaultCellStyle = DataGridViewCellStyle22
        Me.txtFilePath.HeaderText = "فایل ضمیمه"
        Me.txtFilePath.Name = "txtFilePath"
        '
        'CallID
        '
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CallID.DefaultCellStyle = DataGridViewCellStyle23
        Me.CallID.HeaderText = "CallID"
        Me.CallID.Name = "CallID"
        Me.CallID.Visible = False
        '
        'Cartabl
        '
        Me.Cartabl.HeaderText = "کارتابل"
        Me.Cartabl.Name = "Cartabl"
        '
        'CartablId
        '
        Me.CartablId.HeaderText = "کدکارتابل"
        Me.CartablId.Name = "CartablId"
        Me.CartablId.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "BEICON~1.ICO")
        Me.ImageList2.Images.SetKeyName(1, "BEMESS~1.ICO")
        Me.ImageList2.Images.SetKeyName(2, "BEMAIL~2.ICO")
        Me.ImageList2.Images.SetKeyName(3, "Shell32 147.ico")
        Me.ImageList2.Images.SetKeyName(4, "EMAILI~1.ICO")
        Me.ImageList2.Images.SetKeyName(5, "Audiodev 005.ico")
        Me.ImageList2.Images.SetKeyName(6, "CKIT.ICO")
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(87, 307)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(169, 25)
        Me.Button1.TabIndex = 75
        Me.Button1.Text = "بازگشت"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frmGroupComponentProduct
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(1012, 587)
        Me.Controls.Add(Me.dgWork)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtBoxProductNumber)
        Me.Controls.Add(Me.btnProductCode)
        Me.Controls.Add(Me.cmbGroup)
        Me.Controls.Add(Me.grpButton)
        Me.Controls.Add(Me.cmbBoxProductCode)
        Me.Controls.Add(Me.grpChangePlace)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkWeb)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.btnChangePlace)
        Me.Controls.Add(Me.btnRoot)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.tv1)
        Me.Controls.Add(Me.grpWeb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.cmbGroupCd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rbProduct)
        Me.Controls.Add(Me.rbService)
        Me.Controls.Add(Me.rbComponent)
        Me.Controls.Add(Me.rbGroup)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.grpProduct)
        Me.Controls.Add(Me.grpSearchHalf)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmGroupComponentProduct"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "معرفی محصولات"
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grpSearchHalf.ResumeLayout(False)
        Me.grpButton.ResumeLayout(False)
        CType(Me.Pic0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImage.ResumeLayout(False)
        CType(Me.PicSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grpWeb.ResumeLayout(False)
        CType(Me.dgW1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgW2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpChangePlace.ResumeLayout(False)
        CType(Me.nDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nGTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        CType(Me.dgWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

Partial Class frmEmploy
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmploy))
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
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me.Opinion = New System.Windows.Forms.TabPage()
        Me.grpOpinion = New System.Windows.Forms.GroupBox()
        Me.picOpinion = New System.Windows.Forms.PictureBox()
        Me.picWait = New System.Windows.Forms.PictureBox()
        Me.btnCompanyUnit = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblU2 = New System.Windows.Forms.Label()
        Me.lblU1 = New System.Windows.Forms.Label()
        Me.cmbCompanyUnitCd = New System.Windows.Forms.ComboBox()
        Me.cmbCompanyUnit = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.btnUpdate_Opinion = New System.Windows.Forms.Button()
        Me.txtU2Opinion = New System.Windows.Forms.TextBox()
        Me.txtU1Opinion = New System.Windows.Forms.TextBox()
        Me.rbEmploy3 = New System.Windows.Forms.RadioButton()
        Me.rbEmploy4 = New System.Windows.Forms.RadioButton()
        Me.rbEmploy2 = New System.Windows.Forms.RadioButton()
        Me.rbEmploy1 = New System.Windows.Forms.RadioButton()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtItem1 = New System.Windows.Forms.TextBox()
        Me.nU2Item8 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item8 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item7 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item7 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item6 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item6 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item5 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item5 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item4 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item4 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item3 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item3 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item2 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item2 = New System.Windows.Forms.NumericUpDown()
        Me.nU2Item1 = New System.Windows.Forms.NumericUpDown()
        Me.nU1Item1 = New System.Windows.Forms.NumericUpDown()
        Me.lblItem7 = New System.Windows.Forms.Label()
        Me.lblItem6 = New System.Windows.Forms.Label()
        Me.lblItem5 = New System.Windows.Forms.Label()
        Me.lblItem4 = New System.Windows.Forms.Label()
        Me.lblItem8 = New System.Windows.Forms.Label()
        Me.lblItem3 = New System.Windows.Forms.Label()
        Me.lblItem2 = New System.Windows.Forms.Label()
        Me.lblItem1 = New System.Windows.Forms.Label()
        Me.txtItem8 = New System.Windows.Forms.TextBox()
        Me.txtItem7 = New System.Windows.Forms.TextBox()
        Me.txtItem6 = New System.Windows.Forms.TextBox()
        Me.txtItem5 = New System.Windows.Forms.TextBox()
        Me.txtItem4 = New System.Windows.Forms.TextBox()
        Me.txtItem3 = New System.Windows.Forms.TextBox()
        Me.txtItem2 = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Personal = New System.Windows.Forms.TabPage()
        Me.grpPersonal = New System.Windows.Forms.GroupBox()
        Me.dgPersonal = New System.Windows.Forms.DataGridView()
        Me.txtName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtRelation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtAge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtStudy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtJob = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbLikeReligion = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbNo2 = New System.Windows.Forms.RadioButton()
        Me.rbYes2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbNo3 = New System.Windows.Forms.RadioButton()
        Me.rbYes3 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbLikeGroupWork = New System.Windows.Forms.ComboBox()
        Me.rich3 = New System.Windows.Forms.RichTextBox()
        Me.rich2 = New System.Windows.Forms.RichTextBox()
        Me.rich1 = New System.Windows.Forms.RichTextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cooperation = New System.Windows.Forms.TabPage()
        Me.grpCooperation = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtPresentMan = New System.Windows.Forms.TextBox()
        Me.rb4 = New System.Windows.Forms.RadioButton()
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.rb3 = New System.Windows.Forms.RadioButton()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.rbHYes = New System.Windows.Forms.RadioButton()
        Me.rbHNo = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.txtPNote = New System.Windows.Forms.TextBox()
        Me.txtSalaryPrice = New System.Windows.Forms.TextBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.lblCooperation = New System.Windows.Forms.Label()
        Me.picCooperation = New System.Windows.Forms.PictureBox()
        Me.Knowledge = New System.Windows.Forms.TabPage()
        Me.grpKnowledge = New System.Windows.Forms.GroupBox()
        Me.grpE = New System.Windows.Forms.GroupBox()
        Me.txtE = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtE6 = New System.Windows.Forms.TextBox()
        Me.chkE6 = New System.Windows.Forms.CheckBox()
        Me.txtE5 = New System.Windows.Forms.TextBox()
        Me.txtE4 = New System.Windows.Forms.TextBox()
        Me.txtE3 = New System.Windows.Forms.TextBox()
        Me.txtE2 = New System.Windows.Forms.TextBox()
        Me.txtE1 = New System.Windows.Forms.TextBox()
        Me.chkE5 = New System.Windows.Forms.CheckBox()
        Me.chkE4 = New System.Windows.Forms.CheckBox()
        Me.chkE3 = New System.Windows.Forms.CheckBox()
        Me.chkE2 = New System.Windows.Forms.CheckBox()
        Me.chkE1 = New System.Windows.Forms.CheckBox()
        Me.grpF = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtF = New System.Windows.Forms.TextBox()
        Me.txtF4 = New System.Windows.Forms.TextBox()
        Me.txtF3 = New System.Windows.Forms.TextBox()
        Me.txtF2 = New System.Windows.Forms.TextBox()
        Me.txtF1 = New System.Windows.Forms.TextBox()
        Me.chkF4 = New System.Windows.Forms.CheckBox()
        Me.chkF3 = New System.Windows.Forms.CheckBox()
        Me.chkF2 = New System.Windows.Forms.CheckBox()
        Me.chkF1 = New System.Windows.Forms.CheckBox()
        Me.grpG = New System.Windows.Forms.GroupBox()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.grpD = New System.Windows.Forms.GroupBox()
        Me.txtD2 = New System.Windows.Forms.TextBox()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.txtD1 = New System.Windows.Forms.TextBox()
        Me.chkD2 = New System.Windows.Forms.CheckBox()
        Me.chkD1 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.grpB = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtB5 = New System.Windows.Forms.TextBox()
        Me.txtB4 = New System.Windows.Forms.TextBox()
        Me.txtB3 = New System.Windows.Forms.TextBox()
        Me.txtB2 = New System.Windows.Forms.TextBox()
        Me.txtB1 = New System.Windows.Forms.TextBox()
        Me.chkB5 = New System.Windows.Forms.CheckBox()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.chkB4 = New System.Windows.Forms.CheckBox()
        Me.chkB3 = New System.Windows.Forms.CheckBox()
        Me.chkB2 = New System.Windows.Forms.CheckBox()
        Me.chkB1 = New System.Windows.Forms.CheckBox()
        Me.grpA = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtA5 = New System.Windows.Forms.TextBox()
        Me.txtA4 = New System.Windows.Forms.TextBox()
        Me.txtA3 = New System.Windows.Forms.TextBox()
        Me.txtA2 = New System.Windows.Forms.TextBox()
        Me.txtA1 = New System.Windows.Forms.TextBox()
        Me.txtA = New System.Windows.Forms.TextBox()
        Me.chkA2 = New System.Windows.Forms.CheckBox()
        Me.chkA4 = New System.Windows.Forms.CheckBox()
        Me.chkA3 = New System.Windows.Forms.CheckBox()
        Me.chkA5 = New System.Windows.Forms.CheckBox()
        Me.chkA1 = New System.Windows.Forms.CheckBox()
        Me.grpC = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtC8 = New System.Windows.Forms.TextBox()
        Me.chkC8 = New System.Windows.Forms.CheckBox()
        Me.txtC = New System.Windows.Forms.TextBox()
        Me.txtC10 = New System.Windows.Forms.TextBox()
        Me.txtC9 = New System.Windows.Forms.TextBox()
        Me.txtC7 = New System.Windows.Forms.TextBox()
        Me.txtC6 = New System.Windows.Forms.TextBox()
        Me.chkC10 = New System.Windows.Forms.CheckBox()
        Me.chkC7 = New System.Windows.Forms.CheckBox()
        Me.chkC6 = New System.Windows.Forms.CheckBox()
        Me.txtC5 = New System.Windows.Forms.TextBox()
        Me.txtC4 = New System.Windows.Forms.TextBox()
        Me.txtC3 = New System.Windows.Forms.TextBox()
        Me.txtC2 = New System.Windows.Forms.TextBox()
        Me.txtC1 = New System.Windows.Forms.TextBox()
        Me.chkC5 = New System.Windows.Forms.CheckBox()
        Me.chkC3 = New System.Windows.Forms.CheckBox()
        Me.chkC2 = New System.Windows.Forms.CheckBox()
        Me.chkC1 = New System.Windows.Forms.CheckBox()
        Me.chkC4 = New System.Windows.Forms.CheckBox()
        Me.chkC9 = New System.Windows.Forms.CheckBox()
        Me.WorkHistory = New System.Windows.Forms.TabPage()
        Me.grpWorkHistory = New System.Windows.Forms.GroupBox()
        Me.cmbWType1 = New System.Windows.Forms.ComboBox()
        Me.cmbWTitle1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgWorkHistory = New System.Windows.Forms.DataGridView()
        Me.txtWName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtWTel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbWType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmbWTitle = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.txtWStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtWEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtWSalary = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtWHour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtWNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbPJobTitleCd = New System.Windows.Forms.ComboBox()
        Me.SchoolDoc = New System.Windows.Forms.TabPage()
        Me.grpSchoolDoc = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgLanguage = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nSpeakingLang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nVocabularyLang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nWritingLang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgSchoolDoc = New System.Windows.Forms.DataGridView()
        Me.c1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtLoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTermTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mskEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PersonInfo = New System.Windows.Forms.TabPage()
        Me.grpPersonInfo = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grpEmployType = New System.Windows.Forms.GroupBox()
        Me.rbEmploy = New System.Windows.Forms.RadioButton()
        Me.rbTrainee = New System.Windows.Forms.RadioButton()
        Me.cmbCity = New System.Windows.Forms.ComboBox()
        Me.cmbSoldierState = New System.Windows.Forms.ComboBox()
        Me.txtChildNo = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.mskDate = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rbMarried = New System.Windows.Forms.RadioButton()
        Me.rbSingle = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbFemail = New System.Windows.Forms.RadioButton()
        Me.rbMail = New System.Windows.Forms.RadioButton()
        Me.txtMeliCd = New System.Windows.Forms.TextBox()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.txtNationality = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtE_Mail = New System.Windows.Forms.TextBox()
        Me.txtEmergencyTel = New System.Windows.Forms.TextBox()
        Me.txtDadName = New System.Windows.Forms.TextBox()
        Me.mskBirthDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtHomeTel = New System.Windows.Forms.TextBox()
        Me.txtShNo = New System.Windows.Forms.TextBox()
        Me.txtMobileTel = New System.Windows.Forms.TextBox()
        Me.txtHomeAddress = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbCityCd = New System.Windows.Forms.ComboBox()
        Me.cmbReligion = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblPersonInfo1 = New System.Windows.Forms.Label()
        Me.picUser = New System.Windows.Forms.PictureBox()
        Me.btnBylaw = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblCd = New System.Windows.Forms.Label()
        Me.grpRep = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dg1 = New System.Windows.Forms.DataGridView()
        Me.bwUnitRefresh = New System.ComponentModel.BackgroundWorker()
        Me.SSTab.SuspendLayout()
        Me.Opinion.SuspendLayout()
        Me.grpOpinion.SuspendLayout()
        CType(Me.picOpinion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nU2Item8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU2Item1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nU1Item1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Personal.SuspendLayout()
        Me.grpPersonal.SuspendLayout()
        CType(Me.dgPersonal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Cooperation.SuspendLayout()
        Me.grpCooperation.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.picCooperation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Knowledge.SuspendLayout()
        Me.grpKnowledge.SuspendLayout()
        Me.grpE.SuspendLayout()
        Me.grpF.SuspendLayout()
        Me.grpG.SuspendLayout()
        Me.grpD.SuspendLayout()
        Me.grpB.SuspendLayout()
        Me.grpA.SuspendLayout()
        Me.grpC.SuspendLayout()
        Me.WorkHistory.SuspendLayout()
        Me.grpWorkHistory.SuspendLayout()
        CType(Me.dgWorkHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SchoolDoc.SuspendLayout()
        Me.grpSchoolDoc.SuspendLayout()
        CType(Me.dgLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSchoolDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PersonInfo.SuspendLayout()
        Me.grpPersonInfo.SuspendLayout()
        Me.grpEmployType.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRep.SuspendLayout()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(13, 517)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(99, 25)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "خروج    Esc"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSearch.ForeColor = System.Drawing.Color.Black
        Me.btnSearch.Location = New System.Drawing.Point(733, 517)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(99, 25)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "جستجو    F6"
        Me.btnSearch.UseVisualStyleBackColor = False
        Me.btnSearch.Visible = False
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.Opinion)
        Me.SSTab.Controls.Add(Me.Personal)
        Me.SSTab.Controls.Add(Me.Cooperation)
        Me.SSTab.Controls.Add(Me.Knowledge)
        Me.SSTab.Controls.Add(Me.WorkHistory)
        Me.SSTab.Controls.Add(Me.SchoolDoc)
        Me.SSTab.Controls.Add(Me.PersonInfo)
        Me.SSTab.Location = New System.Drawing.Point(0, 4)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(937, 507)
        Me.SSTab.TabIndex = 0
        '
        'Opinion
        '
        Me.Opinion.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Opinion.Controls.Add(Me.grpOpinion)
        Me.Opinion.ForeColor = System.Drawing.Color.White
        Me.Opinion.Location = New System.Drawing.Point(4, 22)
        Me.Opinion.Name = "Opinion"
        Me.Opinion.Size = New System.Drawing.Size(929, 481)
        Me.Opinion.TabIndex = 5
        Me.Opinion.Text = "ذخیره"
        '
        'grpOpinion
        '
        Me.grpOpinion.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpOpinion.Controls.Add(Me.picOpinion)
        Me.grpOpinion.Controls.Add(Me.picWait)
        Me.grpOpinion.Controls.Add(Me.btnCompanyUnit)
        Me.grpOpinion.Controls.Add(Me.lblMessage)
        Me.grpOpinion.Controls.Add(Me.lblU2)
        Me.grpOpinion.Controls.Add(Me.lblU1)
        Me.grpOpinion.Controls.Add(Me.cmbCompanyUnitCd)
        Me.grpOpinion.Controls.Add(Me.cmbCompanyUnit)
        Me.grpOpinion.Controls.Add(Me.Label71)
        Me.grpOpinion.Controls.Add(Me.btnUpdate_Opinion)
        Me.grpOpinion.Controls.Add(Me.txtU2Opinion)
        Me.grpOpinion.Controls.Add(Me.txtU1Opinion)
        Me.grpOpinion.Controls.Add(Me.rbEmploy3)
        Me.grpOpinion.Controls.Add(Me.rbEmploy4)
        Me.grpOpinion.Controls.Add(Me.rbEmploy2)
        Me.grpOpinion.Controls.Add(Me.rbEmploy1)
        Me.grpOpinion.Controls.Add(Me.Label72)
        Me.grpOpinion.Controls.Add(Me.GroupBox3)
        Me.grpOpinion.Controls.Add(Me.Label65)
        Me.grpOpinion.ForeColor = System.Drawing.Color.Black
        Me.grpOpinion.Location = New System.Drawing.Point(9, 12)
        Me.grpOpinion.Name = "grpOpinion"
        Me.grpOpinion.Size = New System.Drawing.Size(900, 464)
        Me.grpOpinion.TabIndex = 1
        Me.grpOpinion.TabStop = False
        '
        'picOpinion
        '
        Me.picOpinion.BackgroundImage = CType(resources.GetObject("picOpinion.BackgroundImage"), System.Drawing.Image)
        Me.picOpinion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picOpinion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picOpinion.Location = New System.Drawing.Point(-2, 7)
        Me.picOpinion.Name = "picOpinion"
        Me.picOpinion.Size = New System.Drawing.Size(367, 228)
        Me.picOpinion.TabIndex = 38
        Me.picOpinion.TabStop = False
        '
        'picWait
        '
        Me.picWait.BackgroundImage = CType(resources.GetObject("picWait.BackgroundImage"), System.Drawing.Image)
        Me.picWait.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picWait.Location = New System.Drawing.Point(35, 356)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(116, 18)
        Me.picWait.TabIndex = 80
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'btnCompanyUnit
        '
        Me.btnCompanyUnit.BackColor = System.Drawing.SystemColors.Control
        Me.btnCompanyUnit.Location = New System.Drawing.Point(6, 354)
        Me.btnCompanyUnit.Name = "btnCompanyUnit"
        Me.btnCompanyUnit.Size = New System.Drawing.Size(24, 21)
        Me.btnCompanyUnit.TabIndex = 77
        Me.btnCompanyUnit.Text = "..."
        Me.btnCompanyUnit.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(0, 7)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(902, 56)
        Me.lblMessage.TabIndex = 79
        Me.lblMessage.Text = "با تشکر از "
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'lblU2
        '
        Me.lblU2.Location = New System.Drawing.Point(391, 40)
        Me.lblU2.Name = "lblU2"
        Me.lblU2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblU2.Size = New System.Drawing.Size(347, 23)
        Me.lblU2.TabIndex = 69
        '
        'lblU1
        '
        Me.lblU1.Location = New System.Drawing.Point(391, 17)
        Me.lblU1.Name = "lblU1"
        Me.lblU1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblU1.Size = New System.Drawing.Size(348, 23)
        Me.lblU1.TabIndex = 68
        '
        'cmbCompanyUnitCd
        '
        Me.cmbCompanyUnitCd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCompanyUnitCd.Location = New System.Drawing.Point(34, 383)
        Me.cmbCompanyUnitCd.MaxLength = 50
        Me.cmbCompanyUnitCd.Name = "cmbCompanyUnitCd"
        Me.cmbCompanyUnitCd.Size = New System.Drawing.Size(116, 21)
        Me.cmbCompanyUnitCd.TabIndex = 78
        Me.cmbCompanyUnitCd.Visible = False
        '
        'cmbCompanyUnit
        '
        Me.cmbCompanyUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCompanyUnit.Location = New System.Drawing.Point(36, 355)
        Me.cmbCompanyUnit.MaxLength = 50
        Me.cmbCompanyUnit.Name = "cmbCompanyUnit"
        Me.cmbCompanyUnit.Size = New System.Drawing.Size(114, 21)
        Me.cmbCompanyUnit.TabIndex = 75
        Me.cmbCompanyUnit.Tag = "0"
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(388, 17)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(467, 81)
        Me.Label71.TabIndex = 46
        Me.Label71.Text = resources.GetString("Label71.Text")
        '
        'btnUpdate_Opinion
        '
        Me.btnUpdate_Opinion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdate_Opinion.Location = New System.Drawing.Point(5, 432)
        Me.btnUpdate_Opinion.Name = "btnUpdate_Opinion"
        Me.btnUpdate_Opinion.Size = New System.Drawing.Size(99, 25)
        Me.btnUpdate_Opinion.TabIndex = 74
        Me.btnUpdate_Opinion.Text = "ذخيره "
        Me.btnUpdate_Opinion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtU2Opinion
        '
        Me.txtU2Opinion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtU2Opinion.Location = New System.Drawing.Point(371, 395)
        Me.txtU2Opinion.MaxLength = 500
        Me.txtU2Opinion.Multiline = True
        Me.txtU2Opinion.Name = "txtU2Opinion"
        Me.txtU2Opinion.Size = New System.Drawing.Size(508, 63)
        Me.txtU2Opinion.TabIndex = 71
        '
        'txtU1Opinion
        '
        Me.txtU1Opinion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtU1Opinion.Location = New System.Drawing.Point(372, 302)
        Me.txtU1Opinion.MaxLength = 500
        Me.txtU1Opinion.Multiline = True
        Me.txtU1Opinion.Name = "txtU1Opinion"
        Me.txtU1Opinion.Size = New System.Drawing.Size(507, 63)
        Me.txtU1Opinion.TabIndex = 57
        '
        'rbEmploy3
        '
        Me.rbEmploy3.AutoSize = True
        Me.rbEmploy3.Location = New System.Drawing.Point(127, 310)
        Me.rbEmploy3.Name = "rbEmploy3"
        Me.rbEmploy3.Size = New System.Drawing.Size(46, 17)
        Me.rbEmploy3.TabIndex = 51
        Me.rbEmploy3.Text = "رزرو"
        Me.rbEmploy3.UseVisualStyleBackColor = True
        '
        'rbEmploy4
        '
        Me.rbEmploy4.AutoSize = True
        Me.rbEmploy4.Location = New System.Drawing.Point(80, 332)
        Me.rbEmploy4.Name = "rbEmploy4"
        Me.rbEmploy4.Size = New System.Drawing.Size(93, 17)
        Me.rbEmploy4.TabIndex = 50
        Me.rbEmploy4.Text = "عدم استخدام"
        Me.rbEmploy4.UseVisualStyleBackColor = True
        '
        'rbEmploy2
        '
        Me.rbEmploy2.AutoSize = True
        Me.rbEmploy2.Location = New System.Drawing.Point(51, 287)
        Me.rbEmploy2.Name = "rbEmploy2"
        Me.rbEmploy2.Size = New System.Drawing.Size(122, 17)
        Me.rbEmploy2.TabIndex = 49
        Me.rbEmploy2.Text = "استخدام آزمایشی"
        Me.rbEmploy2.UseVisualStyleBackColor = True
        '
        'rbEmploy1
        '
        Me.rbEmploy1.AutoSize = True
        Me.rbEmploy1.Location = New System.Drawing.Point(100, 264)
        Me.rbEmploy1.Name = "rbEmploy1"
        Me.rbEmploy1.Size = New System.Drawing.Size(73, 17)
        Me.rbEmploy1.TabIndex = 48
        Me.rbEmploy1.Text = "استخدام "
        Me.rbEmploy1.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(152, 239)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(128, 141)
        Me.Label72.TabIndex = 47
        Me.Label72.Text = ": نتیجه نهایی مصاحبه" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ": معرفی واحد فرد " & vbCrLf & vbCrLf
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtItem1)
        Me.GroupBox3.Controls.Add(Me.nU2Item8)
        Me.GroupBox3.Controls.Add(Me.nU1Item8)
        Me.GroupBox3.Controls.Add(Me.nU2Item7)
        Me.GroupBox3.Controls.Add(Me.nU1Item7)
        Me.GroupBox3.Controls.Add(Me.nU2Item6)
        Me.GroupBox3.Controls.Add(Me.nU1Item6)
        Me.GroupBox3.Controls.Add(Me.nU2Item5)
        Me.GroupBox3.Controls.Add(Me.nU1Item5)
        Me.GroupBox3.Controls.Add(Me.nU2Item4)
        Me.GroupBox3.Controls.Add(Me.nU1Item4)
        Me.GroupBox3.Controls.Add(Me.nU2Item3)
        Me.GroupBox3.Controls.Add(Me.nU1Item3)
        Me.GroupBox3.Controls.Add(Me.nU2Item2)
        Me.GroupBox3.Controls.Add(Me.nU1Item2)
        Me.GroupBox3.Controls.Add(Me.nU2Item1)
        Me.GroupBox3.Controls.Add(Me.nU1Item1)
        Me.GroupBox3.Controls.Add(Me.lblItem7)
        Me.GroupBox3.Controls.Add(Me.lblItem6)
        Me.GroupBox3.Controls.Add(Me.lblItem5)
        Me.GroupBox3.Controls.Add(Me.lblItem4)
        Me.GroupBox3.Controls.Add(Me.lblItem8)
        Me.GroupBox3.Controls.Add(Me.lblItem3)
        Me.GroupBox3.Controls.Add(Me.lblItem2)
        Me.GroupBox3.Controls.Add(Me.lblItem1)
        Me.GroupBox3.Controls.Add(Me.txtItem8)
        Me.GroupBox3.Controls.Add(Me.txtItem7)
        Me.GroupBox3.Controls.Add(Me.txtItem6)
        Me.GroupBox3.Controls.Add(Me.txtItem5)
        Me.GroupBox3.Controls.Add(Me.txtItem4)
        Me.GroupBox3.Controls.Add(Me.txtItem3)
        Me.GroupBox3.Controls.Add(Me.txtItem2)
        Me.GroupBox3.Location = New System.Drawing.Point(371, 90)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(463, 193)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        '
        'txtItem1
        '
        Me.txtItem1.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem1.Location = New System.Drawing.Point(100, 9)
        Me.txtItem1.MaxLength = 100
        Me.txtItem1.Name = "txtItem1"
        Me.txtItem1.Size = New System.Drawing.Size(357, 21)
        Me.txtItem1.TabIndex = 67
        Me.txtItem1.Text = "از نظر علمی"
        '
        'nU2Item8
        '
        Me.nU2Item8.Location = New System.Drawing.Point(2, 170)
        Me.nU2Item8.Name = "nU2Item8"
        Me.nU2Item8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item8.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item8.TabIndex = 124
        '
        'nU1Item8
        '
        Me.nU1Item8.Location = New System.Drawing.Point(50, 170)
        Me.nU1Item8.Name = "nU1Item8"
        Me.nU1Item8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item8.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item8.TabIndex = 123
        '
        'nU2Item7
        '
        Me.nU2Item7.Location = New System.Drawing.Point(2, 147)
        Me.nU2Item7.Name = "nU2Item7"
        Me.nU2Item7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item7.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item7.TabIndex = 122
        '
        'nU1Item7
        '
        Me.nU1Item7.Location = New System.Drawing.Point(50, 147)
        Me.nU1Item7.Name = "nU1Item7"
        Me.nU1Item7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item7.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item7.TabIndex = 121
        '
        'nU2Item6
        '
        Me.nU2Item6.Location = New System.Drawing.Point(2, 124)
        Me.nU2Item6.Name = "nU2Item6"
        Me.nU2Item6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item6.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item6.TabIndex = 120
        '
        'nU1Item6
        '
        Me.nU1Item6.Location = New System.Drawing.Point(50, 124)
        Me.nU1Item6.Name = "nU1Item6"
        Me.nU1Item6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item6.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item6.TabIndex = 119
        '
        'nU2Item5
        '
        Me.nU2Item5.Location = New System.Drawing.Point(2, 101)
        Me.nU2Item5.Name = "nU2Item5"
        Me.nU2Item5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item5.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item5.TabIndex = 118
        '
        'nU1Item5
        '
        Me.nU1Item5.Location = New System.Drawing.Point(50, 101)
        Me.nU1Item5.Name = "nU1Item5"
        Me.nU1Item5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item5.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item5.TabIndex = 117
        '
        'nU2Item4
        '
        Me.nU2Item4.Location = New System.Drawing.Point(3, 78)
        Me.nU2Item4.Name = "nU2Item4"
        Me.nU2Item4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item4.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item4.TabIndex = 116
        '
        'nU1Item4
        '
        Me.nU1Item4.Location = New System.Drawing.Point(51, 78)
        Me.nU1Item4.Name = "nU1Item4"
        Me.nU1Item4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item4.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item4.TabIndex = 115
        '
        'nU2Item3
        '
        Me.nU2Item3.Location = New System.Drawing.Point(3, 55)
        Me.nU2Item3.Name = "nU2Item3"
        Me.nU2Item3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item3.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item3.TabIndex = 114
        '
        'nU1Item3
        '
        Me.nU1Item3.Location = New System.Drawing.Point(51, 55)
        Me.nU1Item3.Name = "nU1Item3"
        Me.nU1Item3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item3.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item3.TabIndex = 113
        '
        'nU2Item2
        '
        Me.nU2Item2.Location = New System.Drawing.Point(3, 32)
        Me.nU2Item2.Name = "nU2Item2"
        Me.nU2Item2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item2.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item2.TabIndex = 112
        '
        'nU1Item2
        '
        Me.nU1Item2.Location = New System.Drawing.Point(51, 32)
        Me.nU1Item2.Name = "nU1Item2"
        Me.nU1Item2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item2.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item2.TabIndex = 111
        '
        'nU2Item1
        '
        Me.nU2Item1.Location = New System.Drawing.Point(3, 9)
        Me.nU2Item1.Name = "nU2Item1"
        Me.nU2Item1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU2Item1.Size = New System.Drawing.Size(47, 21)
        Me.nU2Item1.TabIndex = 110
        '
        'nU1Item1
        '
        Me.nU1Item1.Location = New System.Drawing.Point(51, 9)
        Me.nU1Item1.Name = "nU1Item1"
        Me.nU1Item1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nU1Item1.Size = New System.Drawing.Size(47, 21)
        Me.nU1Item1.TabIndex = 109
        '
        'lblItem7
        '
        Me.lblItem7.Location = New System.Drawing.Point(460, 150)
        Me.lblItem7.Name = "lblItem7"
        Me.lblItem7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem7.Size = New System.Drawing.Size(14, 23)
        Me.lblItem7.TabIndex = 105
        Me.lblItem7.Visible = False
        '
        'lblItem6
        '
        Me.lblItem6.Location = New System.Drawing.Point(460, 127)
        Me.lblItem6.Name = "lblItem6"
        Me.lblItem6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem6.Size = New System.Drawing.Size(14, 23)
        Me.lblItem6.TabIndex = 104
        Me.lblItem6.Visible = False
        '
        'lblItem5
        '
        Me.lblItem5.Location = New System.Drawing.Point(460, 104)
        Me.lblItem5.Name = "lblItem5"
        Me.lblItem5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem5.Size = New System.Drawing.Size(14, 23)
        Me.lblItem5.TabIndex = 103
        Me.lblItem5.Text = "از نظر ظاهری"
        Me.lblItem5.Visible = False
        '
        'lblItem4
        '
        Me.lblItem4.Location = New System.Drawing.Point(460, 81)
        Me.lblItem4.Name = "lblItem4"
        Me.lblItem4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem4.Size = New System.Drawing.Size(14, 23)
        Me.lblItem4.TabIndex = 102
        Me.lblItem4.Text = "از نظر استعداد فراگیری"
        Me.lblItem4.Visible = False
        '
        'lblItem8
        '
        Me.lblItem8.Location = New System.Drawing.Point(460, 172)
        Me.lblItem8.Name = "lblItem8"
        Me.lblItem8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem8.Size = New System.Drawing.Size(14, 23)
        Me.lblItem8.TabIndex = 99
        Me.lblItem8.Visible = False
        '
        'lblItem3
        '
        Me.lblItem3.Location = New System.Drawing.Point(460, 58)
        Me.lblItem3.Name = "lblItem3"
        Me.lblItem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem3.Size = New System.Drawing.Size(14, 23)
        Me.lblItem3.TabIndex = 98
        Me.lblItem3.Text = "از نظر تجربه کاری"
        Me.lblItem3.Visible = False
        '
        'lblItem2
        '
        Me.lblItem2.Location = New System.Drawing.Point(460, 35)
        Me.lblItem2.Name = "lblItem2"
        Me.lblItem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem2.Size = New System.Drawing.Size(14, 23)
        Me.lblItem2.TabIndex = 97
        Me.lblItem2.Text = "از نظر شخصیتی"
        Me.lblItem2.Visible = False
        '
        'lblItem1
        '
        Me.lblItem1.Location = New System.Drawing.Point(460, 11)
        Me.lblItem1.Name = "lblItem1"
        Me.lblItem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItem1.Size = New System.Drawing.Size(14, 23)
        Me.lblItem1.TabIndex = 74
        Me.lblItem1.Text = "از نظر علمی"
        Me.lblItem1.Visible = False
        '
        'txtItem8
        '
        Me.txtItem8.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem8.Location = New System.Drawing.Point(100, 172)
        Me.txtItem8.MaxLength = 100
        Me.txtItem8.Name = "txtItem8"
        Me.txtItem8.Size = New System.Drawing.Size(357, 21)
        Me.txtItem8.TabIndex = 74
        '
        'txtItem7
        '
        Me.txtItem7.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem7.Location = New System.Drawing.Point(100, 149)
        Me.txtItem7.MaxLength = 100
        Me.txtItem7.Name = "txtItem7"
        Me.txtItem7.Size = New System.Drawing.Size(357, 21)
        Me.txtItem7.TabIndex = 73
        '
        'txtItem6
        '
        Me.txtItem6.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem6.Location = New System.Drawing.Point(100, 125)
        Me.txtItem6.MaxLength = 100
        Me.txtItem6.Name = "txtItem6"
        Me.txtItem6.Size = New System.Drawing.Size(357, 21)
        Me.txtItem6.TabIndex = 72
        '
        'txtItem5
        '
        Me.txtItem5.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem5.Location = New System.Drawing.Point(100, 102)
        Me.txtItem5.MaxLength = 100
        Me.txtItem5.Name = "txtItem5"
        Me.txtItem5.Size = New System.Drawing.Size(357, 21)
        Me.txtItem5.TabIndex = 71
        Me.txtItem5.Text = "از نظر ظاهری"
        '
        'txtItem4
        '
        Me.txtItem4.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem4.Location = New System.Drawing.Point(100, 79)
        Me.txtItem4.MaxLength = 100
        Me.txtItem4.Name = "txtItem4"
        Me.txtItem4.Size = New System.Drawing.Size(357, 21)
        Me.txtItem4.TabIndex = 70
        Me.txtItem4.Text = "از نظر استعداد فراگیری"
        '
        'txtItem3
        '
        Me.txtItem3.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem3.Location = New System.Drawing.Point(100, 56)
        Me.txtItem3.MaxLength = 100
        Me.txtItem3.Name = "txtItem3"
        Me.txtItem3.Size = New System.Drawing.Size(357, 21)
        Me.txtItem3.TabIndex = 69
        Me.txtItem3.Text = "از نظر تجربه کاری"
        '
        'txtItem2
        '
        Me.txtItem2.BackColor = System.Drawing.SystemColors.Menu
        Me.txtItem2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem2.Location = New System.Drawing.Point(100, 32)
        Me.txtItem2.MaxLength = 100
        Me.txtItem2.Name = "txtItem2"
        Me.txtItem2.Size = New System.Drawing.Size(357, 21)
        Me.txtItem2.TabIndex = 68
        Me.txtItem2.Text = "از نظر شخصیتی"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(721, 286)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(158, 108)
        Me.Label65.TabIndex = 72
        Me.Label65.Text = ":  توضیحات مصاحبه کننده اول" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ":  توضیحات مصاحبه کننده دوم"
        '
        'Personal
        '
        Me.Personal.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Personal.Controls.Add(Me.grpPersonal)
        Me.Personal.ForeColor = System.Drawing.Color.Black
        Me.Personal.Location = New System.Drawing.Point(4, 22)
        Me.Personal.Name = "Personal"
        Me.Personal.Size = New System.Drawing.Size(929, 481)
        Me.Personal.TabIndex = 6
        Me.Personal.Text = "شخصی"
        '
        'grpPersonal
        '
        Me.grpPersonal.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpPersonal.Controls.Add(Me.dgPersonal)
        Me.grpPersonal.Controls.Add(Me.cmbLikeReligion)
        Me.grpPersonal.Controls.Add(Me.GroupBox2)
        Me.grpPersonal.Controls.Add(Me.GroupBox1)
        Me.grpPersonal.Controls.Add(Me.Label5)
        Me.grpPersonal.Controls.Add(Me.cmbLikeGroupWork)
        Me.grpPersonal.Controls.Add(Me.rich3)
        Me.grpPersonal.Controls.Add(Me.rich2)
        Me.grpPersonal.Controls.Add(Me.rich1)
        Me.grpPersonal.Controls.Add(Me.Label79)
        Me.grpPersonal.Controls.Add(Me.Label11)
        Me.grpPersonal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpPersonal.ForeColor = System.Drawing.Color.Black
        Me.grpPersonal.Location = New System.Drawing.Point(5, 10)
        Me.grpPersonal.Name = "grpPersonal"
        Me.grpPersonal.Size = New System.Drawing.Size(900, 464)
        Me.grpPersonal.TabIndex = 0
        Me.grpPersonal.TabStop = False
        '
        'dgPersonal
        '
        Me.dgPersonal.AllowUserToDeleteRows = False
        Me.dgPersonal.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgPersonal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPersonal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtName, Me.txtRelation, Me.txtAge, Me.txtStudy, Me.txtJob})
        Me.dgPersonal.GridColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgPersonal.Location = New System.Drawing.Point(15, 50)
        Me.dgPersonal.MultiSelect = False
        Me.dgPersonal.Name = "dgPersonal"
        Me.dgPersonal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgPersonal.RowHeadersWidth = 21
        Me.dgPersonal.Size = New System.Drawing.Size(867, 155)
        Me.dgPersonal.TabIndex = 1014
        Me.dgPersonal.Tag = "0"
        '
        'txtName
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtName.DefaultCellStyle = DataGridViewCellStyle1
        Me.txtName.HeaderText = "نام"
        Me.txtName.MaxInputLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Width = 120
        '
        'txtRelation
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtRelation.DefaultCellStyle = DataGridViewCellStyle2
        Me.txtRelation.HeaderText = "نسبت"
        Me.txtRelation.MaxInputLength = 10
        Me.txtRelation.Name = "txtRelation"
        Me.txtRelation.Width = 90
        '
        'txtAge
        '
        Me.txtAge.HeaderText = "سن"
        Me.txtAge.MaxInputLength = 3
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtAge.Width = 95
        '
        'txtStudy
        '
        Me.txtStudy.HeaderText = "میزان تحصیلات"
        Me.txtStudy.MaxInputLength = 50
        Me.txtStudy.Name = "txtStudy"
        Me.txtStudy.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtStudy.Width = 220
        '
        'txtJob
        '
        Me.txtJob.HeaderText = "شغل"
        Me.txtJob.MaxInputLength = 250
        Me.txtJob.Name = "txtJob"
        Me.txtJob.Width = 300
        '
        'cmbLikeReligion
        '
        Me.cmbLikeReligion.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLikeReligion.Items.AddRange(New Object() {"خیلی مذهبی", "متوسط", "کم", "اصلاً"})
        Me.cmbLikeReligion.Location = New System.Drawing.Point(544, 242)
        Me.cmbLikeReligion.MaxLength = 50
        Me.cmbLikeReligion.Name = "cmbLikeReligion"
        Me.cmbLikeReligion.Size = New System.Drawing.Size(94, 21)
        Me.cmbLikeReligion.TabIndex = 36
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbNo2)
        Me.GroupBox2.Controls.Add(Me.rbYes2)
        Me.GroupBox2.Location = New System.Drawing.Point(266, 205)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(109, 30)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'rbNo2
        '
        Me.rbNo2.AutoSize = True
        Me.rbNo2.Location = New System.Drawing.Point(3, 9)
        Me.rbNo2.Name = "rbNo2"
        Me.rbNo2.Size = New System.Drawing.Size(41, 17)
        Me.rbNo2.TabIndex = 38
        Me.rbNo2.TabStop = True
        Me.rbNo2.Text = "خیر"
        Me.rbNo2.UseVisualStyleBackColor = True
        '
        'rbYes2
        '
        Me.rbYes2.AutoSize = True
        Me.rbYes2.Location = New System.Drawing.Point(60, 10)
        Me.rbYes2.Name = "rbYes2"
        Me.rbYes2.Size = New System.Drawing.Size(43, 17)
        Me.rbYes2.TabIndex = 37
        Me.rbYes2.TabStop = True
        Me.rbYes2.Text = "بلی"
        Me.rbYes2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbNo3)
        Me.GroupBox1.Controls.Add(Me.rbYes3)
        Me.GroupBox1.Location = New System.Drawing.Point(266, 233)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 30)
        Me.GroupBox1.TabIndex = 1013
        Me.GroupBox1.TabStop = False
        '
        'rbNo3
        '
        Me.rbNo3.AutoSize = True
        Me.rbNo3.Location = New System.Drawing.Point(3, 9)
        Me.rbNo3.Name = "rbNo3"
        Me.rbNo3.Size = New System.Drawing.Size(41, 17)
        Me.rbNo3.TabIndex = 40
        Me.rbNo3.TabStop = True
        Me.rbNo3.Text = "خیر"
        Me.rbNo3.UseVisualStyleBackColor = True
        '
        'rbYes3
        '
        Me.rbYes3.AutoSize = True
        Me.rbYes3.Location = New System.Drawing.Point(60, 9)
        Me.rbYes3.Name = "rbYes3"
        Me.rbYes3.Size = New System.Drawing.Size(43, 17)
        Me.rbYes3.TabIndex = 39
        Me.rbYes3.TabStop = True
        Me.rbYes3.Text = "بلی"
        Me.rbYes3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(283, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(600, 19)
        Me.Label5.TabIndex = 343
        Me.Label5.Text = "پدر – مادر – برادر – خواهر – همسر – فرزندان ) وارد کردن اطلاعات اعضایی که مدرک آنها بالاتر از فوق دیپلم می باشد الزامی است" & _
            ")"
        '
        'cmbLikeGroupWork
        '
        Me.cmbLikeGroupWork.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLikeGroupWork.Items.AddRange(New Object() {"خیلی", "متوسط ", "کم", "خیلی کم", "اصلاً"})
        Me.cmbLikeGroupWork.Location = New System.Drawing.Point(544, 218)
        Me.cmbLikeGroupWork.MaxLength = 50
        Me.cmbLikeGroupWork.Name = "cmbLikeGroupWork"
        Me.cmbLikeGroupWork.Size = New System.Drawing.Size(94, 21)
        Me.cmbLikeGroupWork.TabIndex = 35
        '
        'rich3
        '
        Me.rich3.BackColor = System.Drawing.Color.White
        Me.rich3.Location = New System.Drawing.Point(17, 319)
        Me.rich3.MaxLength = 500
        Me.rich3.Name = "rich3"
        Me.rich3.Size = New System.Drawing.Size(344, 133)
        Me.rich3.TabIndex = 43
        Me.rich3.Text = ""
        '
        'rich2
        '
        Me.rich2.BackColor = System.Drawing.Color.White
        Me.rich2.Location = New System.Drawing.Point(370, 319)
        Me.rich2.MaxLength = 500
        Me.rich2.Name = "rich2"
        Me.rich2.Size = New System.Drawing.Size(227, 133)
        Me.rich2.TabIndex = 42
        Me.rich2.Text = ""
        '
        'rich1
        '
        Me.rich1.BackColor = System.Drawing.Color.White
        Me.rich1.Location = New System.Drawing.Point(606, 319)
        Me.rich1.MaxLength = 500
        Me.rich1.Name = "rich1"
        Me.rich1.Size = New System.Drawing.Size(276, 133)
        Me.rich1.TabIndex = 41
        Me.rich1.Text = ""
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label79.Location = New System.Drawing.Point(752, 11)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(130, 18)
        Me.Label79.TabIndex = 20
        Me.Label79.Text = ": اطلاعات اعضاء خانواده"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.Location = New System.Drawing.Point(132, 218)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(748, 93)
        Me.Label11.TabIndex = 1012
        Me.Label11.Text = resources.GetString("Label11.Text")
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cooperation
        '
        Me.Cooperation.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cooperation.Controls.Add(Me.grpCooperation)
        Me.Cooperation.Location = New System.Drawing.Point(4, 22)
        Me.Cooperation.Name = "Cooperation"
        Me.Cooperation.Size = New System.Drawing.Size(929, 481)
        Me.Cooperation.TabIndex = 3
        Me.Cooperation.Text = "نوع همکاری و حقوق پیشنهادی"
        '
        'grpCooperation
        '
        Me.grpCooperation.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpCooperation.Controls.Add(Me.GroupBox9)
        Me.grpCooperation.Controls.Add(Me.rbHYes)
        Me.grpCooperation.Controls.Add(Me.rbHNo)
        Me.grpCooperation.Controls.Add(Me.Label24)
        Me.grpCooperation.Controls.Add(Me.chk3)
        Me.grpCooperation.Controls.Add(Me.txtPNote)
        Me.grpCooperation.Controls.Add(Me.txtSalaryPrice)
        Me.grpCooperation.Controls.Add(Me.chk2)
        Me.grpCooperation.Controls.Add(Me.chk1)
        Me.grpCooperation.Controls.Add(Me.lblCooperation)
        Me.grpCooperation.Controls.Add(Me.picCooperation)
        Me.grpCooperation.Location = New System.Drawing.Point(5, 10)
        Me.grpCooperation.Name = "grpCooperation"
        Me.grpCooperation.Size = New System.Drawing.Size(900, 464)
        Me.grpCooperation.TabIndex = 1
        Me.grpCooperation.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtPresentMan)
        Me.GroupBox9.Controls.Add(Me.rb4)
        Me.GroupBox9.Controls.Add(Me.rb1)
        Me.GroupBox9.Controls.Add(Me.rb3)
        Me.GroupBox9.Controls.Add(Me.rb2)
        Me.GroupBox9.Location = New System.Drawing.Point(526, 350)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(346, 104)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        '
        'txtPresentMan
        '
        Me.txtPresentMan.BackColor = System.Drawing.Color.White
        Me.txtPresentMan.Enabled = False
        Me.txtPresentMan.Location = New System.Drawing.Point(7, 12)
        Me.txtPresentMan.MaxLength = 50
        Me.txtPresentMan.Name = "txtPresentMan"
        Me.txtPresentMan.Size = New System.Drawing.Size(227, 21)
        Me.txtPresentMan.TabIndex = 8
        '
        'rb4
        '
        Me.rb4.AutoSize = True
        Me.rb4.Location = New System.Drawing.Point(246, 80)
        Me.rb4.Name = "rb4"
        Me.rb4.Size = New System.Drawing.Size(94, 17)
        Me.rb4.TabIndex = 382
        Me.rb4.TabStop = True
        Me.rb4.Text = "آگهی روزنامه"
        Me.rb4.UseVisualStyleBackColor = True
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.Location = New System.Drawing.Point(244, 12)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(96, 17)
        Me.rb1.TabIndex = 7
        Me.rb1.TabStop = True
        Me.rb1.Text = "معرفی توسط"
        Me.rb1.UseVisualStyleBackColor = True
        '
        'rb3
        '
        Me.rb3.AutoSize = True
        Me.rb3.Location = New System.Drawing.Point(209, 57)
        Me.rb3.Name = "rb3"
        Me.rb3.Size = New System.Drawing.Size(131, 17)
        Me.rb3.TabIndex = 381
        Me.rb3.TabStop = True
        Me.rb3.Text = "آشنایی در نمایشگاه"
        Me.rb3.UseVisualStyleBackColor = True
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.Location = New System.Drawing.Point(241, 34)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(99, 17)
        Me.rb2.TabIndex = 380
        Me.rb2.TabStop = True
        Me.rb2.Text = "تبلیغات شرکت"
        Me.rb2.UseVisualStyleBackColor = True
        '
        'rbHYes
        '
        Me.rbHYes.AutoSize = True
        Me.rbHYes.Location = New System.Drawing.Point(537, 289)
        Me.rbHYes.Name = "rbHYes"
        Me.rbHYes.Size = New System.Drawing.Size(45, 17)
        Me.rbHYes.TabIndex = 5
        Me.rbHYes.TabStop = True
        Me.rbHYes.Text = "بلی"
        Me.rbHYes.UseVisualStyleBackColor = True
        '
        'rbHNo
        '
        Me.rbHNo.AutoSize = True
        Me.rbHNo.Location = New System.Drawing.Point(493, 289)
        Me.rbHNo.Name = "rbHNo"
        Me.rbHNo.Size = New System.Drawing.Size(43, 17)
        Me.rbHNo.TabIndex = 6
        Me.rbHNo.TabStop = True
        Me.rbHNo.Text = "خیر"
        Me.rbHNo.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Black
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(444, 231)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(430, 4)
        Me.Label24.TabIndex = 379
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(790, 92)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(71, 17)
        Me.chk3.TabIndex = 2
        Me.chk3.Text = "پروژه ای"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'txtPNote
        '
        Me.txtPNote.BackColor = System.Drawing.Color.White
        Me.txtPNote.Location = New System.Drawing.Point(444, 167)
        Me.txtPNote.MaxLength = 500
        Me.txtPNote.Multiline = True
        Me.txtPNote.Name = "txtPNote"
        Me.txtPNote.Size = New System.Drawing.Size(428, 61)
        Me.txtPNote.TabIndex = 4
        '
        'txtSalaryPrice
        '
        Me.txtSalaryPrice.BackColor = System.Drawing.Color.White
        Me.txtSalaryPrice.Location = New System.Drawing.Point(595, 122)
        Me.txtSalaryPrice.MaxLength = 21
        Me.txtSalaryPrice.Name = "txtSalaryPrice"
        Me.txtSalaryPrice.Size = New System.Drawing.Size(145, 21)
        Me.txtSalaryPrice.TabIndex = 3
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(676, 69)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(185, 17)
        Me.chk2.TabIndex = 1
        Me.chk2.Text = "تمام وقت (180 ساعت در  ماه) "
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(628, 46)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(233, 17)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "پاره وقت (حدود 80 تا 120 ساعت در ماه)"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'lblCooperation
        '
        Me.lblCooperation.BackColor = System.Drawing.Color.Transparent
        Me.lblCooperation.Location = New System.Drawing.Point(423, 19)
        Me.lblCooperation.Name = "lblCooperation"
        Me.lblCooperation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblCooperation.Size = New System.Drawing.Size(449, 330)
        Me.lblCooperation.TabIndex = 1012
        Me.lblCooperation.Text = resources.GetString("lblCooperation.Text")
        '
        'picCooperation
        '
        Me.picCooperation.BackgroundImage = CType(resources.GetObject("picCooperation.BackgroundImage"), System.Drawing.Image)
        Me.picCooperation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picCooperation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCooperation.Location = New System.Drawing.Point(5, 10)
        Me.picCooperation.Name = "picCooperation"
        Me.picCooperation.Size = New System.Drawing.Size(230, 448)
        Me.picCooperation.TabIndex = 39
        Me.picCooperation.TabStop = False
        '
        'Knowledge
        '
        Me.Knowledge.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Knowledge.Controls.Add(Me.grpKnowledge)
        Me.Knowledge.Location = New System.Drawing.Point(4, 22)
        Me.Knowledge.Name = "Knowledge"
        Me.Knowledge.Size = New System.Drawing.Size(929, 481)
        Me.Knowledge.TabIndex = 4
        Me.Knowledge.Text = "تجربه های کاری  "
        '
        'grpKnowledge
        '
        Me.grpKnowledge.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpKnowledge.Controls.Add(Me.grpE)
        Me.grpKnowledge.Controls.Add(Me.grpF)
        Me.grpKnowledge.Controls.Add(Me.grpG)
        Me.grpKnowledge.Controls.Add(Me.grpD)
        Me.grpKnowledge.Controls.Add(Me.grpB)
        Me.grpKnowledge.Controls.Add(Me.grpA)
        Me.grpKnowledge.Controls.Add(Me.grpC)
        Me.grpKnowledge.Location = New System.Drawing.Point(5, 10)
        Me.grpKnowledge.Name = "grpKnowledge"
        Me.grpKnowledge.Size = New System.Drawing.Size(900, 464)
        Me.grpKnowledge.TabIndex = 0
        Me.grpKnowledge.TabStop = False
        '
        'grpE
        '
        Me.grpE.Controls.Add(Me.txtE)
        Me.grpE.Controls.Add(Me.Label16)
        Me.grpE.Controls.Add(Me.txtE6)
        Me.grpE.Controls.Add(Me.chkE6)
        Me.grpE.Controls.Add(Me.txtE5)
        Me.grpE.Controls.Add(Me.txtE4)
        Me.grpE.Controls.Add(Me.txtE3)
        Me.grpE.Controls.Add(Me.txtE2)
        Me.grpE.Controls.Add(Me.txtE1)
        Me.grpE.Controls.Add(Me.chkE5)
        Me.grpE.Controls.Add(Me.chkE4)
        Me.grpE.Controls.Add(Me.chkE3)
        Me.grpE.Controls.Add(Me.chkE2)
        Me.grpE.Controls.Add(Me.chkE1)
        Me.grpE.ForeColor = System.Drawing.Color.Black
        Me.grpE.Location = New System.Drawing.Point(6, 21)
        Me.grpE.Name = "grpE"
        Me.grpE.Size = New System.Drawing.Size(293, 198)
        Me.grpE.TabIndex = 14
        Me.grpE.TabStop = False
        Me.grpE.Text = " آشنایی عمومی با کامپیوتر : "
        '
        'txtE
        '
        Me.txtE.BackColor = System.Drawing.Color.White
        Me.txtE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE.Location = New System.Drawing.Point(1, 157)
        Me.txtE.MaxLength = 250
        Me.txtE.Multiline = True
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(225, 40)
        Me.txtE.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(228, 169)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(64, 17)
        Me.Label16.TabIndex = 1003
        Me.Label16.Text = "سایر موارد"
        '
        'txtE6
        '
        Me.txtE6.BackColor = System.Drawing.Color.White
        Me.txtE6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE6.Location = New System.Drawing.Point(2, 134)
        Me.txtE6.MaxLength = 100
        Me.txtE6.Name = "txtE6"
        Me.txtE6.Size = New System.Drawing.Size(260, 21)
        Me.txtE6.TabIndex = 5
        Me.txtE6.Tag = "0"
        Me.txtE6.Text = "نصب درایورها"
        '
        'chkE6
        '
        Me.chkE6.AutoSize = True
        Me.chkE6.Location = New System.Drawing.Point(185, 136)
        Me.chkE6.Name = "chkE6"
        Me.chkE6.Size = New System.Drawing.Size(98, 17)
        Me.chkE6.TabIndex = 12
        Me.chkE6.Text = "نصب درایورها"
        Me.chkE6.UseVisualStyleBackColor = True
        '
        'txtE5
        '
        Me.txtE5.BackColor = System.Drawing.Color.White
        Me.txtE5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE5.Location = New System.Drawing.Point(2, 110)
        Me.txtE5.MaxLength = 100
        Me.txtE5.Name = "txtE5"
        Me.txtE5.Size = New System.Drawing.Size(260, 21)
        Me.txtE5.TabIndex = 4
        Me.txtE5.Tag = "0"
        Me.txtE5.Text = "اسمبل کامپیوتر"
        '
        'txtE4
        '
        Me.txtE4.BackColor = System.Drawing.Color.White
        Me.txtE4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE4.Location = New System.Drawing.Point(2, 86)
        Me.txtE4.MaxLength = 100
        Me.txtE4.Name = "txtE4"
        Me.txtE4.Size = New System.Drawing.Size(260, 21)
        Me.txtE4.TabIndex = 3
        Me.txtE4.Tag = "0"
        Me.txtE4.Text = "نصب ویندوز"
        '
        'txtE3
        '
        Me.txtE3.BackColor = System.Drawing.Color.White
        Me.txtE3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE3.Location = New System.Drawing.Point(2, 63)
        Me.txtE3.MaxLength = 100
        Me.txtE3.Name = "txtE3"
        Me.txtE3.Size = New System.Drawing.Size(260, 21)
        Me.txtE3.TabIndex = 2
        Me.txtE3.Tag = "0"
        Me.txtE3.Text = "PowerPiont"
        '
        'txtE2
        '
        Me.txtE2.BackColor = System.Drawing.Color.White
        Me.txtE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE2.Location = New System.Drawing.Point(2, 40)
        Me.txtE2.MaxLength = 100
        Me.txtE2.Name = "txtE2"
        Me.txtE2.Size = New System.Drawing.Size(260, 21)
        Me.txtE2.TabIndex = 1
        Me.txtE2.Tag = "0"
        Me.txtE2.Text = "Excel"
        '
        'txtE1
        '
        Me.txtE1.BackColor = System.Drawing.Color.White
        Me.txtE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtE1.Location = New System.Drawing.Point(2, 17)
        Me.txtE1.MaxLength = 100
        Me.txtE1.Name = "txtE1"
        Me.txtE1.Size = New System.Drawing.Size(260, 21)
        Me.txtE1.TabIndex = 0
        Me.txtE1.Tag = "0"
        Me.txtE1.Text = "Word"
        '
        'chkE5
        '
        Me.chkE5.AutoSize = True
        Me.chkE5.Location = New System.Drawing.Point(177, 112)
        Me.chkE5.Name = "chkE5"
        Me.chkE5.Size = New System.Drawing.Size(106, 17)
        Me.chkE5.TabIndex = 11
        Me.chkE5.Text = "اسمبل کامپیوتر"
        Me.chkE5.UseVisualStyleBackColor = True
        '
        'chkE4
        '
        Me.chkE4.AutoSize = True
        Me.chkE4.Location = New System.Drawing.Point(197, 88)
        Me.chkE4.Name = "chkE4"
        Me.chkE4.Size = New System.Drawing.Size(86, 17)
        Me.chkE4.TabIndex = 10
        Me.chkE4.Text = "نصب ویندوز"
        Me.chkE4.UseVisualStyleBackColor = True
        '
        'chkE3
        '
        Me.chkE3.AutoSize = True
        Me.chkE3.Location = New System.Drawing.Point(193, 64)
        Me.chkE3.Name = "chkE3"
        Me.chkE3.Size = New System.Drawing.Size(90, 17)
        Me.chkE3.TabIndex = 9
        Me.chkE3.Text = "PowerPiont"
        Me.chkE3.UseVisualStyleBackColor = True
        '
        'chkE2
        '
        Me.chkE2.AutoSize = True
        Me.chkE2.Location = New System.Drawing.Point(228, 42)
        Me.chkE2.Name = "chkE2"
        Me.chkE2.Size = New System.Drawing.Size(55, 17)
        Me.chkE2.TabIndex = 8
        Me.chkE2.Text = "Excel"
        Me.chkE2.UseVisualStyleBackColor = True
        '
        'chkE1
        '
        Me.chkE1.AutoSize = True
        Me.chkE1.Location = New System.Drawing.Point(227, 19)
        Me.chkE1.Name = "chkE1"
        Me.chkE1.Size = New System.Drawing.Size(56, 17)
        Me.chkE1.TabIndex = 7
        Me.chkE1.Text = "Word"
        Me.chkE1.UseVisualStyleBackColor = True
        '
        'grpF
        '
        Me.grpF.Controls.Add(Me.Label15)
        Me.grpF.Controls.Add(Me.txtF)
        Me.grpF.Controls.Add(Me.txtF4)
        Me.grpF.Controls.Add(Me.txtF3)
        Me.grpF.Controls.Add(Me.txtF2)
        Me.grpF.Controls.Add(Me.txtF1)
        Me.grpF.Controls.Add(Me.chkF4)
        Me.grpF.Controls.Add(Me.chkF3)
        Me.grpF.Controls.Add(Me.chkF2)
        Me.grpF.Controls.Add(Me.chkF1)
        Me.grpF.Location = New System.Drawing.Point(6, 217)
        Me.grpF.Name = "grpF"
        Me.grpF.Size = New System.Drawing.Size(293, 155)
        Me.grpF.TabIndex = 15
        Me.grpF.TabStop = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(227, 125)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(64, 17)
        Me.Label15.TabIndex = 1002
        Me.Label15.Text = "سایر موارد"
        '
        'txtF
        '
        Me.txtF.BackColor = System.Drawing.Color.White
        Me.txtF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtF.Location = New System.Drawing.Point(4, 115)
        Me.txtF.MaxLength = 250
        Me.txtF.Multiline = True
        Me.txtF.Name = "txtF"
        Me.txtF.Size = New System.Drawing.Size(222, 36)
        Me.txtF.TabIndex = 4
        '
        'txtF4
        '
        Me.txtF4.BackColor = System.Drawing.Color.White
        Me.txtF4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtF4.Location = New System.Drawing.Point(4, 87)
        Me.txtF4.MaxLength = 100
        Me.txtF4.Name = "txtF4"
        Me.txtF4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtF4.Size = New System.Drawing.Size(260, 21)
        Me.txtF4.TabIndex = 3
        Me.txtF4.Tag = "0"
        Me.txtF4.Text = "منابع تغذیه"
        '
        'txtF3
        '
        Me.txtF3.BackColor = System.Drawing.Color.White
        Me.txtF3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtF3.Location = New System.Drawing.Point(4, 63)
        Me.txtF3.MaxLength = 100
        Me.txtF3.Name = "txtF3"
        Me.txtF3.Size = New System.Drawing.Size(260, 21)
        Me.txtF3.TabIndex = 2
        Me.txtF3.Tag = "0"
        Me.txtF3.Text = "ترانسفورمر"
        '
        'txtF2
        '
        Me.txtF2.BackColor = System.Drawing.Color.White
        Me.txtF2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtF2.Location = New System.Drawing.Point(4, 39)
        Me.txtF2.MaxLength = 100
        Me.txtF2.Name = "txtF2"
        Me.txtF2.Size = New System.Drawing.Size(260, 21)
        Me.txtF2.TabIndex = 1
        Me.txtF2.Tag = "0"
        Me.txtF2.Text = "تقویت کننده"
        '
        'txtF1
        '
        Me.txtF1.BackColor = System.Drawing.Color.White
        Me.txtF1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtF1.Location = New System.Drawing.Point(4, 16)
        Me.txtF1.MaxLength = 100
        Me.txtF1.Name = "txtF1"
        Me.txtF1.Size = New System.Drawing.Size(260, 21)
        Me.txtF1.TabIndex = 0
        Me.txtF1.Tag = "0"
        Me.txtF1.Text = "الکترونیک آنالوگ"
        '
        'chkF4
        '
        Me.chkF4.AutoSize = True
        Me.chkF4.Location = New System.Drawing.Point(205, 89)
        Me.chkF4.Name = "chkF4"
        Me.chkF4.Size = New System.Drawing.Size(82, 17)
        Me.chkF4.TabIndex = 8
        Me.chkF4.Text = "منابع تغذیه"
        Me.chkF4.UseVisualStyleBackColor = True
        '
        'chkF3
        '
        Me.chkF3.AutoSize = True
        Me.chkF3.Location = New System.Drawing.Point(200, 65)
        Me.chkF3.Name = "chkF3"
        Me.chkF3.Size = New System.Drawing.Size(87, 17)
        Me.chkF3.TabIndex = 7
        Me.chkF3.Text = "ترانسفورمر"
        Me.chkF3.UseVisualStyleBackColor = True
        '
        'chkF2
        '
        Me.chkF2.AutoSize = True
        Me.chkF2.Location = New System.Drawing.Point(200, 41)
        Me.chkF2.Name = "chkF2"
        Me.chkF2.Size = New System.Drawing.Size(86, 17)
        Me.chkF2.TabIndex = 6
        Me.chkF2.Text = "تقویت کننده"
        Me.chkF2.UseVisualStyleBackColor = True
        '
        'chkF1
        '
        Me.chkF1.AutoSize = True
        Me.chkF1.Location = New System.Drawing.Point(174, 18)
        Me.chkF1.Name = "chkF1"
        Me.chkF1.Size = New System.Drawing.Size(113, 17)
        Me.chkF1.TabIndex = 5
        Me.chkF1.Text = "الکترونیک آنالوگ"
        Me.chkF1.UseVisualStyleBackColor = True
        '
        'grpG
        '
        Me.grpG.Controls.Add(Me.txtG)
        Me.grpG.ForeColor = System.Drawing.Color.Black
        Me.grpG.Location = New System.Drawing.Point(6, 378)
        Me.grpG.Name = "grpG"
        Me.grpG.Size = New System.Drawing.Size(292, 84)
        Me.grpG.TabIndex = 16
        Me.grpG.TabStop = False
        Me.grpG.Text = "سایر موارد"
        '
        'txtG
        '
        Me.txtG.BackColor = System.Drawing.Color.White
        Me.txtG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtG.Location = New System.Drawing.Point(4, 21)
        Me.txtG.MaxLength = 500
        Me.txtG.Multiline = True
        Me.txtG.Name = "txtG"
        Me.txtG.Size = New System.Drawing.Size(276, 57)
        Me.txtG.TabIndex = 0
        '
        'grpD
        '
        Me.grpD.Controls.Add(Me.txtD2)
        Me.grpD.Controls.Add(Me.txtD)
        Me.grpD.Controls.Add(Me.txtD1)
        Me.grpD.Controls.Add(Me.chkD2)
        Me.grpD.Controls.Add(Me.chkD1)
        Me.grpD.Controls.Add(Me.Label25)
        Me.grpD.ForeColor = System.Drawing.Color.Black
        Me.grpD.Location = New System.Drawing.Point(303, 380)
        Me.grpD.Name = "grpD"
        Me.grpD.Size = New System.Drawing.Size(597, 80)
        Me.grpD.TabIndex = 13
        Me.grpD.TabStop = False
        Me.grpD.Text = "آشنایی با اینتر نت : "
        '
        'txtD2
        '
        Me.txtD2.BackColor = System.Drawing.Color.White
        Me.txtD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD2.Location = New System.Drawing.Point(7, 19)
        Me.txtD2.MaxLength = 100
        Me.txtD2.Name = "txtD2"
        Me.txtD2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtD2.Size = New System.Drawing.Size(260, 21)
        Me.txtD2.TabIndex = 2
        Me.txtD2.Tag = "0"
        Me.txtD2.Text = "Email"
        '
        'txtD
        '
        Me.txtD.BackColor = System.Drawing.Color.White
        Me.txtD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD.Location = New System.Drawing.Point(7, 46)
        Me.txtD.MaxLength = 250
        Me.txtD.Multiline = True
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(517, 32)
        Me.txtD.TabIndex = 4
        '
        'txtD1
        '
        Me.txtD1.BackColor = System.Drawing.Color.White
        Me.txtD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD1.Location = New System.Drawing.Point(302, 19)
        Me.txtD1.MaxLength = 100
        Me.txtD1.Name = "txtD1"
        Me.txtD1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtD1.Size = New System.Drawing.Size(260, 21)
        Me.txtD1.TabIndex = 0
        Me.txtD1.Tag = "0"
        Me.txtD1.Text = "Search"
        '
        'chkD2
        '
        Me.chkD2.AutoSize = True
        Me.chkD2.Location = New System.Drawing.Point(232, 21)
        Me.chkD2.Name = "chkD2"
        Me.chkD2.Size = New System.Drawing.Size(56, 17)
        Me.chkD2.TabIndex = 3
        Me.chkD2.Text = "Email"
        Me.chkD2.UseVisualStyleBackColor = True
        '
        'chkD1
        '
        Me.chkD1.AutoSize = True
        Me.chkD1.Location = New System.Drawing.Point(518, 21)
        Me.chkD1.Name = "chkD1"
        Me.chkD1.Size = New System.Drawing.Size(65, 17)
        Me.chkD1.TabIndex = 1
        Me.chkD1.Text = "Search"
        Me.chkD1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(526, 54)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(64, 17)
        Me.Label25.TabIndex = 1004
        Me.Label25.Text = "سایر موارد"
        '
        'grpB
        '
        Me.grpB.Controls.Add(Me.Label17)
        Me.grpB.Controls.Add(Me.txtB5)
        Me.grpB.Controls.Add(Me.txtB4)
        Me.grpB.Controls.Add(Me.txtB3)
        Me.grpB.Controls.Add(Me.txtB2)
        Me.grpB.Controls.Add(Me.txtB1)
        Me.grpB.Controls.Add(Me.chkB5)
        Me.grpB.Controls.Add(Me.txtB)
        Me.grpB.Controls.Add(Me.chkB4)
        Me.grpB.Controls.Add(Me.chkB3)
        Me.grpB.Controls.Add(Me.chkB2)
        Me.grpB.Controls.Add(Me.chkB1)
        Me.grpB.ForeColor = System.Drawing.Color.Black
        Me.grpB.Location = New System.Drawing.Point(303, 21)
        Me.grpB.Name = "grpB"
        Me.grpB.Size = New System.Drawing.Size(295, 172)
        Me.grpB.TabIndex = 12
        Me.grpB.TabStop = False
        Me.grpB.Text = "برنامه های گرافیکی و مالتی مدیا : "
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(230, 143)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(64, 17)
        Me.Label17.TabIndex = 1004
        Me.Label17.Text = "سایر موارد"
        '
        'txtB5
        '
        Me.txtB5.BackColor = System.Drawing.Color.White
        Me.txtB5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB5.Location = New System.Drawing.Point(3, 108)
        Me.txtB5.MaxLength = 100
        Me.txtB5.Name = "txtB5"
        Me.txtB5.Size = New System.Drawing.Size(260, 21)
        Me.txtB5.TabIndex = 4
        Me.txtB5.Tag = "0"
        Me.txtB5.Text = "Flash"
        '
        'txtB4
        '
        Me.txtB4.BackColor = System.Drawing.Color.White
        Me.txtB4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB4.Location = New System.Drawing.Point(3, 85)
        Me.txtB4.MaxLength = 100
        Me.txtB4.Name = "txtB4"
        Me.txtB4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtB4.Size = New System.Drawing.Size(260, 21)
        Me.txtB4.TabIndex = 3
        Me.txtB4.Tag = "0"
        Me.txtB4.Text = "3D Max"
        '
        'txtB3
        '
        Me.txtB3.BackColor = System.Drawing.Color.White
        Me.txtB3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB3.Location = New System.Drawing.Point(3, 62)
        Me.txtB3.MaxLength = 100
        Me.txtB3.Name = "txtB3"
        Me.txtB3.Size = New System.Drawing.Size(260, 21)
        Me.txtB3.TabIndex = 2
        Me.txtB3.Tag = "0"
        Me.txtB3.Text = "Freehand"
        '
        'txtB2
        '
        Me.txtB2.BackColor = System.Drawing.Color.White
        Me.txtB2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB2.Location = New System.Drawing.Point(3, 39)
        Me.txtB2.MaxLength = 100
        Me.txtB2.Name = "txtB2"
        Me.txtB2.Size = New System.Drawing.Size(260, 21)
        Me.txtB2.TabIndex = 1
        Me.txtB2.Tag = "0"
        Me.txtB2.Text = "Corel"
        '
        'txtB1
        '
        Me.txtB1.BackColor = System.Drawing.Color.White
        Me.txtB1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB1.Location = New System.Drawing.Point(3, 16)
        Me.txtB1.MaxLength = 100
        Me.txtB1.Name = "txtB1"
        Me.txtB1.Size = New System.Drawing.Size(260, 21)
        Me.txtB1.TabIndex = 0
        Me.txtB1.Tag = "0"
        Me.txtB1.Text = "Photoshop"
        '
        'chkB5
        '
        Me.chkB5.AutoSize = True
        Me.chkB5.Location = New System.Drawing.Point(229, 110)
        Me.chkB5.Name = "chkB5"
        Me.chkB5.Size = New System.Drawing.Size(55, 17)
        Me.chkB5.TabIndex = 10
        Me.chkB5.Text = "Flash"
        Me.chkB5.UseVisualStyleBackColor = True
        '
        'txtB
        '
        Me.txtB.BackColor = System.Drawing.Color.White
        Me.txtB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB.Location = New System.Drawing.Point(3, 131)
        Me.txtB.MaxLength = 250
        Me.txtB.Multiline = True
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(226, 40)
        Me.txtB.TabIndex = 5
        '
        'chkB4
        '
        Me.chkB4.AutoSize = True
        Me.chkB4.Location = New System.Drawing.Point(213, 87)
        Me.chkB4.Name = "chkB4"
        Me.chkB4.Size = New System.Drawing.Size(71, 17)
        Me.chkB4.TabIndex = 9
        Me.chkB4.Text = "3D  Max"
        Me.chkB4.UseVisualStyleBackColor = True
        '
        'chkB3
        '
        Me.chkB3.AutoSize = True
        Me.chkB3.Location = New System.Drawing.Point(205, 64)
        Me.chkB3.Name = "chkB3"
        Me.chkB3.Size = New System.Drawing.Size(79, 17)
        Me.chkB3.TabIndex = 8
        Me.chkB3.Text = "Freehand"
        Me.chkB3.UseVisualStyleBackColor = True
        '
        'chkB2
        '
        Me.chkB2.AutoSize = True
        Me.chkB2.Location = New System.Drawing.Point(229, 41)
        Me.chkB2.Name = "chkB2"
        Me.chkB2.Size = New System.Drawing.Size(55, 17)
        Me.chkB2.TabIndex = 7
        Me.chkB2.Text = "Corel"
        Me.chkB2.UseVisualStyleBackColor = True
        '
        'chkB1
        '
        Me.chkB1.AutoSize = True
        Me.chkB1.Location = New System.Drawing.Point(198, 18)
        Me.chkB1.Name = "chkB1"
        Me.chkB1.Size = New System.Drawing.Size(86, 17)
        Me.chkB1.TabIndex = 6
        Me.chkB1.Text = "Photoshop"
        Me.chkB1.UseVisualStyleBackColor = True
        '
        'grpA
        '
        Me.grpA.Controls.Add(Me.Label19)
        Me.grpA.Controls.Add(Me.txtA5)
        Me.grpA.Controls.Add(Me.txtA4)
        Me.grpA.Controls.Add(Me.txtA3)
        Me.grpA.Controls.Add(Me.txtA2)
        Me.grpA.Controls.Add(Me.txtA1)
        Me.grpA.Controls.Add(Me.txtA)
        Me.grpA.Controls.Add(Me.chkA2)
        Me.grpA.Controls.Add(Me.chkA4)
        Me.grpA.Controls.Add(Me.chkA3)
        Me.grpA.Controls.Add(Me.chkA5)
        Me.grpA.Controls.Add(Me.chkA1)
        Me.grpA.ForeColor = System.Drawing.Color.Black
        Me.grpA.Location = New System.Drawing.Point(602, 21)
        Me.grpA.Name = "grpA"
        Me.grpA.Size = New System.Drawing.Size(295, 172)
        Me.grpA.TabIndex = 11
        Me.grpA.TabStop = False
        Me.grpA.Text = " نرم افزار : "
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(232, 143)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(64, 17)
        Me.Label19.TabIndex = 1004
        Me.Label19.Text = "سایر موارد"
        '
        'txtA5
        '
        Me.txtA5.BackColor = System.Drawing.Color.White
        Me.txtA5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA5.Location = New System.Drawing.Point(3, 108)
        Me.txtA5.MaxLength = 100
        Me.txtA5.Name = "txtA5"
        Me.txtA5.Size = New System.Drawing.Size(260, 21)
        Me.txtA5.TabIndex = 4
        Me.txtA5.Tag = "0"
        Me.txtA5.Text = "COM"
        '
        'txtA4
        '
        Me.txtA4.BackColor = System.Drawing.Color.White
        Me.txtA4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA4.Location = New System.Drawing.Point(3, 85)
        Me.txtA4.MaxLength = 100
        Me.txtA4.Name = "txtA4"
        Me.txtA4.Size = New System.Drawing.Size(260, 21)
        Me.txtA4.TabIndex = 3
        Me.txtA4.Tag = "0"
        Me.txtA4.Text = "SQL"
        '
        'txtA3
        '
        Me.txtA3.BackColor = System.Drawing.Color.White
        Me.txtA3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA3.Location = New System.Drawing.Point(3, 62)
        Me.txtA3.MaxLength = 100
        Me.txtA3.Name = "txtA3"
        Me.txtA3.Size = New System.Drawing.Size(260, 21)
        Me.txtA3.TabIndex = 2
        Me.txtA3.Tag = "0"
        Me.txtA3.Text = "VB"
        '
        'txtA2
        '
        Me.txtA2.BackColor = System.Drawing.Color.White
        Me.txtA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA2.Location = New System.Drawing.Point(3, 39)
        Me.txtA2.MaxLength = 100
        Me.txtA2.Name = "txtA2"
        Me.txtA2.Size = New System.Drawing.Size(260, 21)
        Me.txtA2.TabIndex = 1
        Me.txtA2.Tag = "0"
        Me.txtA2.Text = "Delphi"
        '
        'txtA1
        '
        Me.txtA1.BackColor = System.Drawing.Color.White
        Me.txtA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA1.Location = New System.Drawing.Point(3, 16)
        Me.txtA1.MaxLength = 100
        Me.txtA1.Name = "txtA1"
        Me.txtA1.Size = New System.Drawing.Size(260, 21)
        Me.txtA1.TabIndex = 0
        Me.txtA1.Tag = "0"
        Me.txtA1.Text = "++VC"
        '
        'txtA
        '
        Me.txtA.BackColor = System.Drawing.Color.White
        Me.txtA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA.Location = New System.Drawing.Point(4, 131)
        Me.txtA.MaxLength = 250
        Me.txtA.Multiline = True
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(225, 40)
        Me.txtA.TabIndex = 5
        '
        'chkA2
        '
        Me.chkA2.AutoSize = True
        Me.chkA2.Location = New System.Drawing.Point(223, 41)
        Me.chkA2.Name = "chkA2"
        Me.chkA2.Size = New System.Drawing.Size(61, 17)
        Me.chkA2.TabIndex = 7
        Me.chkA2.Text = "Delphi"
        Me.chkA2.UseVisualStyleBackColor = True
        '
        'chkA4
        '
        Me.chkA4.AutoSize = True
        Me.chkA4.Location = New System.Drawing.Point(237, 87)
        Me.chkA4.Name = "chkA4"
        Me.chkA4.Size = New System.Drawing.Size(47, 17)
        Me.chkA4.TabIndex = 9
        Me.chkA4.Text = "SQL"
        Me.chkA4.UseVisualStyleBackColor = True
        '
        'chkA3
        '
        Me.chkA3.AutoSize = True
        Me.chkA3.Location = New System.Drawing.Point(244, 64)
        Me.chkA3.Name = "chkA3"
        Me.chkA3.Size = New System.Drawing.Size(40, 17)
        Me.chkA3.TabIndex = 8
        Me.chkA3.Text = "VB"
        Me.chkA3.UseVisualStyleBackColor = True
        '
        'chkA5
        '
        Me.chkA5.AutoSize = True
        Me.chkA5.Location = New System.Drawing.Point(233, 110)
        Me.chkA5.Name = "chkA5"
        Me.chkA5.Size = New System.Drawing.Size(51, 17)
        Me.chkA5.TabIndex = 10
        Me.chkA5.Text = "COM"
        Me.chkA5.UseVisualStyleBackColor = True
        '
        'chkA1
        '
        Me.chkA1.AutoSize = True
        Me.chkA1.Location = New System.Drawing.Point(226, 18)
        Me.chkA1.Name = "chkA1"
        Me.chkA1.Size = New System.Drawing.Size(58, 17)
        Me.chkA1.TabIndex = 6
        Me.chkA1.Text = "++VC"
        Me.chkA1.UseVisualStyleBackColor = True
        '
        'grpC
        '
        Me.grpC.Controls.Add(Me.Label22)
        Me.grpC.Controls.Add(Me.txtC8)
        Me.grpC.Controls.Add(Me.chkC8)
        Me.grpC.Controls.Add(Me.txtC)
        Me.grpC.Controls.Add(Me.txtC10)
        Me.grpC.Controls.Add(Me.txtC9)
        Me.grpC.Controls.Add(Me.txtC7)
        Me.grpC.Controls.Add(Me.txtC6)
        Me.grpC.Controls.Add(Me.chkC10)
        Me.grpC.Controls.Add(Me.chkC7)
        Me.grpC.Controls.Add(Me.chkC6)
        Me.grpC.Controls.Add(Me.txtC5)
        Me.grpC.Controls.Add(Me.txtC4)
        Me.grpC.Controls.Add(Me.txtC3)
        Me.grpC.Controls.Add(Me.txtC2)
        Me.grpC.Controls.Add(Me.txtC1)
        Me.grpC.Controls.Add(Me.chkC5)
        Me.grpC.Controls.Add(Me.chkC3)
        Me.grpC.Controls.Add(Me.chkC2)
        Me.grpC.Controls.Add(Me.chkC1)
        Me.grpC.Controls.Add(Me.chkC4)
        Me.grpC.Controls.Add(Me.chkC9)
        Me.grpC.ForeColor = System.Drawing.Color.Black
        Me.grpC.Location = New System.Drawing.Point(301, 197)
        Me.grpC.Name = "grpC"
        Me.grpC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.grpC.Size = New System.Drawing.Size(597, 177)
        Me.grpC.TabIndex = 9
        Me.grpC.TabStop = False
        Me.grpC.Text = " سخت افزار و الکترونیک دیجیتال : "
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(530, 147)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(64, 17)
        Me.Label22.TabIndex = 1004
        Me.Label22.Text = "سایر موارد"
        '
        'txtC8
        '
        Me.txtC8.BackColor = System.Drawing.Color.White
        Me.txtC8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC8.Location = New System.Drawing.Point(8, 66)
        Me.txtC8.MaxLength = 100
        Me.txtC8.Name = "txtC8"
        Me.txtC8.Size = New System.Drawing.Size(260, 21)
        Me.txtC8.TabIndex = 12
        Me.txtC8.Tag = "0"
        Me.txtC8.Text = "Microcontroller"
        '
        'chkC8
        '
        Me.chkC8.AutoSize = True
        Me.chkC8.Location = New System.Drawing.Point(177, 68)
        Me.chkC8.Name = "chkC8"
        Me.chkC8.Size = New System.Drawing.Size(112, 17)
        Me.chkC8.TabIndex = 17
        Me.chkC8.Text = "Microcontroller"
        Me.chkC8.UseVisualStyleBackColor = True
        '
        'txtC
        '
        Me.txtC.BackColor = System.Drawing.Color.White
        Me.txtC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC.Location = New System.Drawing.Point(8, 140)
        Me.txtC.MaxLength = 250
        Me.txtC.Multiline = True
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(520, 31)
        Me.txtC.TabIndex = 20
        '
        'txtC10
        '
        Me.txtC10.BackColor = System.Drawing.Color.White
        Me.txtC10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC10.Location = New System.Drawing.Point(8, 113)
        Me.txtC10.MaxLength = 100
        Me.txtC10.Name = "txtC10"
        Me.txtC10.Size = New System.Drawing.Size(260, 21)
        Me.txtC10.TabIndex = 14
        Me.txtC10.Tag = "0"
        Me.txtC10.Text = "DSP"
        '
        'txtC9
        '
        Me.txtC9.BackColor = System.Drawing.Color.White
        Me.txtC9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC9.Location = New System.Drawing.Point(8, 89)
        Me.txtC9.MaxLength = 100
        Me.txtC9.Name = "txtC9"
        Me.txtC9.Size = New System.Drawing.Size(260, 21)
        Me.txtC9.TabIndex = 13
        Me.txtC9.Tag = "0"
        Me.txtC9.Text = "FPGA"
        '
        'txtC7
        '
        Me.txtC7.BackColor = System.Drawing.Color.White
        Me.txtC7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC7.Location = New System.Drawing.Point(8, 43)
        Me.txtC7.MaxLength = 100
        Me.txtC7.Name = "txtC7"
        Me.txtC7.Size = New System.Drawing.Size(260, 21)
        Me.txtC7.TabIndex = 11
        Me.txtC7.Tag = "0"
        Me.txtC7.Text = "Proteus"
        '
        'txtC6
        '
        Me.txtC6.BackColor = System.Drawing.Color.White
        Me.txtC6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC6.Location = New System.Drawing.Point(8, 20)
        Me.txtC6.MaxLength = 100
        Me.txtC6.Name = "txtC6"
        Me.txtC6.Size = New System.Drawing.Size(260, 21)
        Me.txtC6.TabIndex = 10
        Me.txtC6.Tag = "0"
        Me.txtC6.Text = "Keil"
        '
        'chkC10
        '
        Me.chkC10.AutoSize = True
        Me.chkC10.Location = New System.Drawing.Point(241, 114)
        Me.chkC10.Name = "chkC10"
        Me.chkC10.Size = New System.Drawing.Size(48, 17)
        Me.chkC10.TabIndex = 19
        Me.chkC10.Text = "DSP"
        Me.chkC10.UseVisualStyleBackColor = True
        '
        'chkC7
        '
        Me.chkC7.AutoSize = True
        Me.chkC7.Location = New System.Drawing.Point(219, 45)
        Me.chkC7.Name = "chkC7"
        Me.chkC7.Size = New System.Drawing.Size(70, 17)
        Me.chkC7.TabIndex = 16
        Me.chkC7.Text = "Proteus"
        Me.chkC7.UseVisualStyleBackColor = True
        '
        'chkC6
        '
        Me.chkC6.AutoSize = True
        Me.chkC6.Location = New System.Drawing.Point(243, 22)
        Me.chkC6.Name = "chkC6"
        Me.chkC6.Size = New System.Drawing.Size(46, 17)
        Me.chkC6.TabIndex = 15
        Me.chkC6.Text = "Keil"
        Me.chkC6.UseVisualStyleBackColor = True
        '
        'txtC5
        '
        Me.txtC5.BackColor = System.Drawing.Color.White
        Me.txtC5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC5.Location = New System.Drawing.Point(302, 113)
        Me.txtC5.MaxLength = 100
        Me.txtC5.Name = "txtC5"
        Me.txtC5.Size = New System.Drawing.Size(260, 21)
        Me.txtC5.TabIndex = 4
        Me.txtC5.Tag = "0"
        Me.txtC5.Text = "+MaxPlus"
        '
        'txtC4
        '
        Me.txtC4.BackColor = System.Drawing.Color.White
        Me.txtC4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC4.Location = New System.Drawing.Point(302, 89)
        Me.txtC4.MaxLength = 100
        Me.txtC4.Name = "txtC4"
        Me.txtC4.Size = New System.Drawing.Size(260, 21)
        Me.txtC4.TabIndex = 3
        Me.txtC4.Tag = "0"
        Me.txtC4.Text = "Web Pack"
        '
        'txtC3
        '
        Me.txtC3.BackColor = System.Drawing.Color.White
        Me.txtC3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC3.Location = New System.Drawing.Point(302, 66)
        Me.txtC3.MaxLength = 100
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(260, 21)
        Me.txtC3.TabIndex = 2
        Me.txtC3.Tag = "0"
        Me.txtC3.Text = "Protel"
        '
        'txtC2
        '
        Me.txtC2.BackColor = System.Drawing.Color.White
        Me.txtC2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC2.Location = New System.Drawing.Point(302, 43)
        Me.txtC2.MaxLength = 100
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(260, 21)
        Me.txtC2.TabIndex = 1
        Me.txtC2.Tag = "0"
        Me.txtC2.Text = "Orcad"
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.Color.White
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC1.Location = New System.Drawing.Point(302, 20)
        Me.txtC1.MaxLength = 100
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(260, 21)
        Me.txtC1.TabIndex = 0
        Me.txtC1.Tag = "0"
        Me.txtC1.Text = "Spice"
        '
        'chkC5
        '
        Me.chkC5.AutoSize = True
        Me.chkC5.Location = New System.Drawing.Point(501, 113)
        Me.chkC5.Name = "chkC5"
        Me.chkC5.Size = New System.Drawing.Size(82, 17)
        Me.chkC5.TabIndex = 9
        Me.chkC5.Text = "+MaxPlus"
        Me.chkC5.UseVisualStyleBackColor = True
        '
        'chkC3
        '
        Me.chkC3.AutoSize = True
        Me.chkC3.Location = New System.Drawing.Point(523, 67)
        Me.chkC3.Name = "chkC3"
        Me.chkC3.Size = New System.Drawing.Size(60, 17)
        Me.chkC3.TabIndex = 7
        Me.chkC3.Text = "Protel"
        Me.chkC3.UseVisualStyleBackColor = True
        '
        'chkC2
        '
        Me.chkC2.AutoSize = True
        Me.chkC2.Location = New System.Drawing.Point(524, 45)
        Me.chkC2.Name = "chkC2"
        Me.chkC2.Size = New System.Drawing.Size(59, 17)
        Me.chkC2.TabIndex = 6
        Me.chkC2.Text = "Orcad"
        Me.chkC2.UseVisualStyleBackColor = True
        '
        'chkC1
        '
        Me.chkC1.AutoSize = True
        Me.chkC1.Location = New System.Drawing.Point(527, 22)
        Me.chkC1.Name = "chkC1"
        Me.chkC1.Size = New System.Drawing.Size(56, 17)
        Me.chkC1.TabIndex = 5
        Me.chkC1.Text = "Spice"
        Me.chkC1.UseVisualStyleBackColor = True
        '
        'chkC4
        '
        Me.chkC4.AutoSize = True
        Me.chkC4.Location = New System.Drawing.Point(502, 90)
        Me.chkC4.Name = "chkC4"
        Me.chkC4.Size = New System.Drawing.Size(81, 17)
        Me.chkC4.TabIndex = 8
        Me.chkC4.Text = "Web Pack"
        Me.chkC4.UseVisualStyleBackColor = True
        '
        'chkC9
        '
        Me.chkC9.AutoSize = True
        Me.chkC9.Location = New System.Drawing.Point(234, 91)
        Me.chkC9.Name = "chkC9"
        Me.chkC9.Size = New System.Drawing.Size(55, 17)
        Me.chkC9.TabIndex = 18
        Me.chkC9.Text = "FPGA"
        Me.chkC9.UseVisualStyleBackColor = True
        '
        'WorkHistory
        '
        Me.WorkHistory.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WorkHistory.Controls.Add(Me.grpWorkHistory)
        Me.WorkHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.WorkHistory.Location = New System.Drawing.Point(4, 22)
        Me.WorkHistory.Name = "WorkHistory"
        Me.WorkHistory.Size = New System.Drawing.Size(929, 481)
        Me.WorkHistory.TabIndex = 0
        Me.WorkHistory.Text = "سوابق شغلی "
        '
        'grpWorkHistory
        '
        Me.grpWorkHistory.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpWorkHistory.Controls.Add(Me.cmbWType1)
        Me.grpWorkHistory.Controls.Add(Me.cmbWTitle1)
        Me.grpWorkHistory.Controls.Add(Me.Label4)
        Me.grpWorkHistory.Controls.Add(Me.Label3)
        Me.grpWorkHistory.Controls.Add(Me.dgWorkHistory)
        Me.grpWorkHistory.Controls.Add(Me.cmbPJobTitleCd)
        Me.grpWorkHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpWorkHistory.Location = New System.Drawing.Point(5, 10)
        Me.grpWorkHistory.Name = "grpWorkHistory"
        Me.grpWorkHistory.Size = New System.Drawing.Size(912, 461)
        Me.grpWorkHistory.TabIndex = 0
        Me.grpWorkHistory.TabStop = False
        '
        'cmbWType1
        '
        Me.cmbWType1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbWType1.Items.AddRange(New Object() {"", "پاره وقت", "تمام وقت", "پروژه ای"})
        Me.cmbWType1.Location = New System.Drawing.Point(67, 31)
        Me.cmbWType1.MaxLength = 50
        Me.cmbWType1.Name = "cmbWType1"
        Me.cmbWType1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbWType1.Size = New System.Drawing.Size(31, 21)
        Me.cmbWType1.TabIndex = 1006
        Me.cmbWType1.Visible = False
        '
        'cmbWTitle1
        '
        Me.cmbWTitle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbWTitle1.Location = New System.Drawing.Point(36, 31)
        Me.cmbWTitle1.MaxLength = 50
        Me.cmbWTitle1.Name = "cmbWTitle1"
        Me.cmbWTitle1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbWTitle1.Size = New System.Drawing.Size(31, 21)
        Me.cmbWTitle1.TabIndex = 1005
        Me.cmbWTitle1.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(94, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(810, 17)
        Me.Label4.TabIndex = 1004
        Me.Label4.Text = "شرکت ها یا موسساتی که تا کنون با آنها همکاری نموده اید ، در صورتی که سمتتان جزو " & _
            "سمت های از پیش تعریف شده نمی باشد می توانید در قسمت توضیحات آنرا اضافه نمایید"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(819, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(86, 17)
        Me.Label3.TabIndex = 1003
        Me.Label3.Text = "سوابق شغلی"
        '
        'dgWorkHistory
        '
        Me.dgWorkHistory.AllowUserToDeleteRows = False
        Me.dgWorkHistory.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgWorkHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgWorkHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtWName, Me.txtWTel, Me.cmbWType, Me.cmbWTitle, Me.txtWStart, Me.txtWEnd, Me.txtWSalary, Me.txtWHour, Me.txtWNote})
        Me.dgWorkHistory.Location = New System.Drawing.Point(17, 70)
        Me.dgWorkHistory.MultiSelect = False
        Me.dgWorkHistory.Name = "dgWorkHistory"
        Me.dgWorkHistory.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgWorkHistory.RowHeadersWidth = 21
        Me.dgWorkHistory.Size = New System.Drawing.Size(882, 383)
        Me.dgWorkHistory.TabIndex = 272
        Me.dgWorkHistory.Tag = "0"
        '
        'txtWName
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWName.DefaultCellStyle = DataGridViewCellStyle3
        Me.txtWName.HeaderText = "نام محل کار"
        Me.txtWName.MaxInputLength = 50
        Me.txtWName.Name = "txtWName"
        Me.txtWName.Width = 95
        '
        'txtWTel
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWTel.DefaultCellStyle = DataGridViewCellStyle4
        Me.txtWTel.HeaderText = "تلفن شرکت"
        Me.txtWTel.MaxInputLength = 50
        Me.txtWTel.Name = "txtWTel"
        Me.txtWTel.Width = 95
        '
        'cmbWType
        '
        Me.cmbWType.HeaderText = "نوع همکاری"
        Me.cmbWType.Items.AddRange(New Object() {"", "پاره وقت", "تمام وقت", "پروژه ای"})
        Me.cmbWType.Name = "cmbWType"
        Me.cmbWType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbWType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmbWTitle
        '
        Me.cmbWTitle.HeaderText = "سمت"
        Me.cmbWTitle.Name = "cmbWTitle"
        Me.cmbWTitle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbWTitle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmbWTitle.Width = 90
        '
        'txtWStart
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWStart.DefaultCellStyle = DataGridViewCellStyle5
        Me.txtWStart.HeaderText = "تاریخ شروع"
        Me.txtWStart.MaxInputLength = 10
        Me.txtWStart.Name = "txtWStart"
        Me.txtWStart.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtWStart.Width = 95
        '
        'txtWEnd
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWEnd.DefaultCellStyle = DataGridViewCellStyle6
        Me.txtWEnd.HeaderText = "تاریخ خاتمه"
        Me.txtWEnd.MaxInputLength = 10
        Me.txtWEnd.Name = "txtWEnd"
        Me.txtWEnd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtWEnd.Width = 95
        '
        'txtWSalary
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtWSalary.DefaultCellStyle = DataGridViewCellStyle7
        Me.txtWSalary.HeaderText = "درآمد ماهیانه"
        Me.txtWSalary.MaxInputLength = 30
        Me.txtWSalary.Name = "txtWSalary"
        Me.txtWSalary.Width = 105
        '
        'txtWHour
        '
        Me.txtWHour.HeaderText = "تعداد ساعات کار"
        Me.txtWHour.MaxInputLength = 4
        Me.txtWHour.Name = "txtWHour"
        Me.txtWHour.Width = 120
        '
        'txtWNote
        '
        Me.txtWNote.HeaderText = "توضیحات"
        Me.txtWNote.MaxInputLength = 250
        Me.txtWNote.Name = "txtWNote"
        Me.txtWNote.Width = 200
        '
        'cmbPJobTitleCd
        '
        Me.cmbPJobTitleCd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cmbPJobTitleCd.Location = New System.Drawing.Point(3, 31)
        Me.cmbPJobTitleCd.MaxLength = 50
        Me.cmbPJobTitleCd.Name = "cmbPJobTitleCd"
        Me.cmbPJobTitleCd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmbPJobTitleCd.Size = New System.Drawing.Size(31, 21)
        Me.cmbPJobTitleCd.TabIndex = 2
        Me.cmbPJobTitleCd.Visible = False
        '
        'SchoolDoc
        '
        Me.SchoolDoc.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.SchoolDoc.Controls.Add(Me.grpSchoolDoc)
        Me.SchoolDoc.Location = New System.Drawing.Point(4, 22)
        Me.SchoolDoc.Name = "SchoolDoc"
        Me.SchoolDoc.Size = New System.Drawing.Size(929, 481)
        Me.SchoolDoc.TabIndex = 1
        Me.SchoolDoc.Text = "مدارک تحصیلی "
        Me.SchoolDoc.Visible = False
        '
        'grpSchoolDoc
        '
        Me.grpSchoolDoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpSchoolDoc.Controls.Add(Me.Label6)
        Me.grpSchoolDoc.Controls.Add(Me.dgLanguage)
        Me.grpSchoolDoc.Controls.Add(Me.Label1)
        Me.grpSchoolDoc.Controls.Add(Me.dgSchoolDoc)
        Me.grpSchoolDoc.Controls.Add(Me.PictureBox1)
        Me.grpSchoolDoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.grpSchoolDoc.Location = New System.Drawing.Point(5, 1)
        Me.grpSchoolDoc.Name = "grpSchoolDoc"
        Me.grpSchoolDoc.Size = New System.Drawing.Size(912, 478)
        Me.grpSchoolDoc.TabIndex = 0
        Me.grpSchoolDoc.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(494, 320)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(412, 17)
        Me.Label6.TabIndex = 1077
        Me.Label6.Text = "میزان تسلط به زبان خارجی برحسب درصد و تنها بصورت عددی تا 100 وارد شود"
        '
        'dgLanguage
        '
        Me.dgLanguage.AllowUserToAddRows = False
        Me.dgLanguage.AllowUserToDeleteRows = False
        Me.dgLanguage.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgLanguage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLanguage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.nSpeakingLang, Me.nVocabularyLang, Me.nWritingLang})
        Me.dgLanguage.Location = New System.Drawing.Point(430, 338)
        Me.dgLanguage.MultiSelect = False
        Me.dgLanguage.Name = "dgLanguage"
        Me.dgLanguage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dgLanguage.RowHeadersWidth = 21
        Me.dgLanguage.Size = New System.Drawing.Size(479, 139)
        Me.dgLanguage.TabIndex = 273
        Me.dgLanguage.Tag = "0"
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn1.HeaderText = "نام زبان"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 190
        '
        'nSpeakingLang
        '
        Me.nSpeakingLang.HeaderText = "مکالمه"
        Me.nSpeakingLang.MaxInputLength = 3
        Me.nSpeakingLang.Name = "nSpeakingLang"
        Me.nSpeakingLang.Width = 80
        '
        'nVocabularyLang
        '
        Me.nVocabularyLang.HeaderText = "درک مطلب"
        Me.nVocabularyLang.MaxInputLength = 3
        Me.nVocabularyLang.Name = "nVocabularyLang"
        Me.nVocabularyLang.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.nVocabularyLang.Width = 85
        '
        'nWritingLang
        '
        Me.nWritingLang.HeaderText = "نگارش"
        Me.nWritingLang.MaxInputLength = 3
        Me.nWritingLang.Name = "nWritingLang"
        Me.nWritingLang.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.nWritingLang.Width = 80
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(458, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(448, 17)
        Me.Label1.TabIndex = 1002
        Me.Label1.Text = "مدارک تحصیلی-دوره های آموزشی ، کارآموزی و پروژه پایانی دبیرستان و دانشگاهی "
        '
        'dgSchoolDoc
        '
        Me.dgSchoolDoc.AllowUserToAddRows = False
        Me.dgSchoolDoc.AllowUserToDeleteRows = False
        Me.dgSchoolDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSchoolDoc.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgSchoolDoc.ColumnHeadersHeight = 21
        Me.dgSchoolDoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.c1, Me.txtLoc, Me.txtTermTitle, Me.txtStartDate, Me.mskEndDate, Me.txtNote})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSchoolDoc.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgSchoolDoc.Location = New System.Drawing.Point(7, 29)
        Me.dgSchoolDoc.MultiSelect = False
        Me.dgSchoolDoc.Name = "dgSchoolDoc"
        Me.dgSchoolDoc.RowHeadersVisible = False
        Me.dgSchoolDoc.RowHeadersWidth = 4
        Me.dgSchoolDoc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgSchoolDoc.Size = New System.Drawing.Size(902, 288)
        Me.dgSchoolDoc.TabIndex = 1075
        Me.dgSchoolDoc.Tag = "0"
        '
        'c1
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.c1.DefaultCellStyle = DataGridViewCellStyle10
        Me.c1.Frozen = True
        Me.c1.HeaderText = ""
        Me.c1.MaxInputLength = 50
        Me.c1.Name = "c1"
        Me.c1.ReadOnly = True
        Me.c1.Width = 150
        '
        'txtLoc
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtLoc.DefaultCellStyle = DataGridViewCellStyle11
        Me.txtLoc.HeaderText = "محل تحصیل"
        Me.txtLoc.MaxInputLength = 50
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Width = 130
        '
        'txtTermTitle
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtTermTitle.DefaultCellStyle = DataGridViewCellStyle12
        Me.txtTermTitle.HeaderText = "عنوان دوره"
        Me.txtTermTitle.MaxInputLength = 50
        Me.txtTermTitle.Name = "txtTermTitle"
        Me.txtTermTitle.Width = 110
        '
        'txtStartDate
        '
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtStartDate.DefaultCellStyle = DataGridViewCellStyle13
        Me.txtStartDate.HeaderText = "تاریخ شروع"
        Me.txtStartDate.MaxInputLength = 10
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.txtStartDate.Width = 85
        '
        'mskEndDate
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.mskEndDate.DefaultCellStyle = DataGridViewCellStyle14
        Me.mskEndDate.HeaderText = "تاریخ خاتمه"
        Me.mskEndDate.MaxInputLength = 10
        Me.mskEndDate.Name = "mskEndDate"
        Me.mskEndDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.mskEndDate.Width = 85
        '
        'txtNote
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtNote.DefaultCellStyle = DataGridViewCellStyle15
        Me.txtNote.HeaderText = "توضیحات"
        Me.txtNote.MaxInputLength = 250
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Width = 320
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(7, 321)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(408, 157)
        Me.PictureBox1.TabIndex = 1076
        Me.PictureBox1.TabStop = False
        '
        'PersonInfo
        '
        Me.PersonInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PersonInfo.Controls.Add(Me.grpPersonInfo)
        Me.PersonInfo.Location = New System.Drawing.Point(4, 22)
        Me.PersonInfo.Name = "PersonInfo"
        Me.PersonInfo.Size = New System.Drawing.Size(929, 481)
        Me.PersonInfo.TabIndex = 2
        Me.PersonInfo.Text = "مشخصات فردی    "
        Me.PersonInfo.Visible = False
        '
        'grpPersonInfo
        '
        Me.grpPersonInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grpPersonInfo.Controls.Add(Me.Label7)
        Me.grpPersonInfo.Controls.Add(Me.grpEmployType)
        Me.grpPersonInfo.Controls.Add(Me.cmbCity)
        Me.grpPersonInfo.Controls.Add(Me.cmbSoldierState)
        Me.grpPersonInfo.Controls.Add(Me.txtChildNo)
        Me.grpPersonInfo.Controls.Add(Me.txtId)
        Me.grpPersonInfo.Controls.Add(Me.mskDate)
        Me.grpPersonInfo.Controls.Add(Me.GroupBox7)
        Me.grpPersonInfo.Controls.Add(Me.GroupBox5)
        Me.grpPersonInfo.Controls.Add(Me.txtMeliCd)
        Me.grpPersonInfo.Controls.Add(Me.txtFName)
        Me.grpPersonInfo.Controls.Add(Me.txtNationality)
        Me.grpPersonInfo.Controls.Add(Me.Label20)
        Me.grpPersonInfo.Controls.Add(Me.txtE_Mail)
        Me.grpPersonInfo.Controls.Add(Me.txtEmergencyTel)
        Me.grpPersonInfo.Controls.Add(Me.txtDadName)
        Me.grpPersonInfo.Controls.Add(Me.mskBirthDate)
        Me.grpPersonInfo.Controls.Add(Me.txtHomeTel)
        Me.grpPersonInfo.Controls.Add(Me.txtShNo)
        Me.grpPersonInfo.Controls.Add(Me.txtMobileTel)
        Me.grpPersonInfo.Controls.Add(Me.txtHomeAddress)
        Me.grpPersonInfo.Controls.Add(Me.txtLName)
        Me.grpPersonInfo.Controls.Add(Me.Label2)
        Me.grpPersonInfo.Controls.Add(Me.cmbCityCd)
        Me.grpPersonInfo.Controls.Add(Me.cmbReligion)
        Me.grpPersonInfo.Controls.Add(Me.Label21)
        Me.grpPersonInfo.Controls.Add(Me.lblPersonInfo1)
        Me.grpPersonInfo.Controls.Add(Me.picUser)
        Me.grpPersonInfo.Location = New System.Drawing.Point(5, 7)
        Me.grpPersonInfo.Name = "grpPersonInfo"
        Me.grpPersonInfo.Size = New System.Drawing.Size(913, 465)
        Me.grpPersonInfo.TabIndex = 0
        Me.grpPersonInfo.TabStop = False
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(403, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(510, 17)
        Me.Label7.TabIndex = 1015
        Me.Label7.Text = "با سلام ، لطفاً جهت حفظ نظم شرکت در صورت همراه داشتن موبایل آن را در حالت ویبره " & _
            "قرار دهید . "
        '
        'grpEmployType
        '
        Me.grpEmployType.Controls.Add(Me.rbEmploy)
        Me.grpEmployType.Controls.Add(Me.rbTrainee)
        Me.grpEmployType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpEmployType.Location = New System.Drawing.Point(721, 20)
        Me.grpEmployType.Name = "grpEmployType"
        Me.grpEmployType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.grpEmployType.Size = New System.Drawing.Size(152, 32)
        Me.grpEmployType.TabIndex = 1014
        Me.grpEmployType.TabStop = False
        Me.grpEmployType.Text = "نوع درخواست :"
        '
        'rbEmploy
        '
        Me.rbEmploy.AutoSize = True
        Me.rbEmploy.Checked = True
        Me.rbEmploy.ForeColor = System.Drawing.Color.Black
        Me.rbEmploy.Location = New System.Drawing.Point(79, 13)
        Me.rbEmploy.Name = "rbEmploy"
        Me.rbEmploy.Size = New System.Drawing.Size(70, 17)
        Me.rbEmploy.TabIndex = 46
        Me.rbEmploy.TabStop = True
        Me.rbEmploy.Text = "استخدام"
        Me.rbEmploy.UseVisualStyleBackColor = True
        '
        'rbTrainee
        '
        Me.rbTrainee.AutoSize = True
        Me.rbTrainee.ForeColor = System.Drawing.Color.Black
        Me.rbTrainee.Location = New System.Drawing.Point(6, 13)
        Me.rbTrainee.Name = "rbTrainee"
        Me.rbTrainee.Size = New System.Drawing.Size(76, 17)
        Me.rbTrainee.TabIndex = 45
        Me.rbTrainee.Text = "کار آموزی"
        Me.rbTrainee.UseVisualStyleBackColor = True
        '
        'cmbCity
        '
        Me.cmbCity.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCity.Location = New System.Drawing.Point(402, 135)
        Me.cmbCity.MaxLength = 50
        Me.cmbCity.Name = "cmbCity"
        Me.cmbCity.Size = New System.Drawing.Size(193, 21)
        Me.cmbCity.TabIndex = 3
        '
        'cmbSoldierState
        '
        Me.cmbSoldierState.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSoldierState.Enabled = False
        Me.cmbSoldierState.Items.AddRange(New Object() {"کارت معافیت", "پایان خدمت", "درحین خدمت", "غیبت", "غیر مشمول", "معافیت تحصیلی"})
        Me.cmbSoldierState.Location = New System.Drawing.Point(403, 63)
        Me.cmbSoldierState.MaxLength = 50
        Me.cmbSoldierState.Name = "cmbSoldierState"
        Me.cmbSoldierState.Size = New System.Drawing.Size(192, 21)
        Me.cmbSoldierState.TabIndex = 59
        '
        'txtChildNo
        '
        Me.txtChildNo.Enabled = False
        Me.txtChildNo.Location = New System.Drawing.Point(556, 279)
        Me.txtChildNo.MaxLength = 15
        Me.txtChildNo.Name = "txtChildNo"
        Me.txtChildNo.Size = New System.Drawing.Size(39, 21)
        Me.txtChildNo.TabIndex = 40
        '
        'txtId
        '
        Me.txtId.Enabled = False
        Me.txtId.Location = New System.Drawing.Point(530, 37)
        Me.txtId.MaxLength = 15
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(65, 21)
        Me.txtId.TabIndex = 1000
        '
        'mskDate
        '
        Me.mskDate.Location = New System.Drawing.Point(403, 35)
        Me.mskDate.Mask = "####/##/##"
        Me.mskDate.Name = "mskDate"
        Me.mskDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskDate.Size = New System.Drawing.Size(82, 21)
        Me.mskDate.TabIndex = 1002
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rbMarried)
        Me.GroupBox7.Controls.Add(Me.rbSingle)
        Me.GroupBox7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox7.Location = New System.Drawing.Point(721, 268)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBox7.Size = New System.Drawing.Size(152, 32)
        Me.GroupBox7.TabIndex = 1010
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "وضعیت تاهل : "
        '
        'rbMarried
        '
        Me.rbMarried.AutoSize = True
        Me.rbMarried.ForeColor = System.Drawing.Color.Black
        Me.rbMarried.Location = New System.Drawing.Point(15, 13)
        Me.rbMarried.Name = "rbMarried"
        Me.rbMarried.Size = New System.Drawing.Size(58, 17)
        Me.rbMarried.TabIndex = 48
        Me.rbMarried.Text = "متاهل"
        Me.rbMarried.UseVisualStyleBackColor = True
        '
        'rbSingle
        '
        Me.rbSingle.AutoSize = True
        Me.rbSingle.Checked = True
        Me.rbSingle.ForeColor = System.Drawing.Color.Black
        Me.rbSingle.Location = New System.Drawing.Point(98, 13)
        Me.rbSingle.Name = "rbSingle"
        Me.rbSingle.Size = New System.Drawing.Size(52, 17)
        Me.rbSingle.TabIndex = 49
        Me.rbSingle.TabStop = True
        Me.rbSingle.Text = "مجرد"
        Me.rbSingle.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbFemail)
        Me.GroupBox5.Controls.Add(Me.rbMail)
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(721, 52)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBox5.Size = New System.Drawing.Size(152, 32)
        Me.GroupBox5.TabIndex = 1009
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = " جنسیت : "
        '
        'rbFemail
        '
        Me.rbFemail.AutoSize = True
        Me.rbFemail.Checked = True
        Me.rbFemail.ForeColor = System.Drawing.Color.Black
        Me.rbFemail.Location = New System.Drawing.Point(112, 13)
        Me.rbFemail.Name = "rbFemail"
        Me.rbFemail.Size = New System.Drawing.Size(39, 17)
        Me.rbFemail.TabIndex = 46
        Me.rbFemail.TabStop = True
        Me.rbFemail.Text = "زن"
        Me.rbFemail.UseVisualStyleBackColor = True
        '
        'rbMail
        '
        Me.rbMail.AutoSize = True
        Me.rbMail.ForeColor = System.Drawing.Color.Black
        Me.rbMail.Location = New System.Drawing.Point(32, 13)
        Me.rbMail.Name = "rbMail"
        Me.rbMail.Size = New System.Drawing.Size(44, 17)
        Me.rbMail.TabIndex = 45
        Me.rbMail.Text = "مرد"
        Me.rbMail.UseVisualStyleBackColor = True
        '
        'txtMeliCd
        '
        Me.txtMeliCd.Location = New System.Drawing.Point(653, 207)
        Me.txtMeliCd.MaxLength = 12
        Me.txtMeliCd.Name = "txtMeliCd"
        Me.txtMeliCd.Size = New System.Drawing.Size(103, 21)
        Me.txtMeliCd.TabIndex = 7
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(402, 87)
        Me.txtFName.MaxLength = 50
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(354, 21)
        Me.txtFName.TabIndex = 0
        '
        'txtNationality
        '
        Me.txtNationality.Location = New System.Drawing.Point(403, 207)
        Me.txtNationality.MaxLength = 50
        Me.txtNationality.Name = "txtNationality"
        Me.txtNationality.Size = New System.Drawing.Size(192, 21)
        Me.txtNationality.TabIndex = 8
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(485, 37)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(50, 17)
        Me.Label20.TabIndex = 1001
        Me.Label20.Text = ": تاریخ"
        '
        'txtE_Mail
        '
        Me.txtE_Mail.Location = New System.Drawing.Point(403, 375)
        Me.txtE_Mail.MaxLength = 50
        Me.txtE_Mail.Name = "txtE_Mail"
        Me.txtE_Mail.Size = New System.Drawing.Size(354, 21)
        Me.txtE_Mail.TabIndex = 13
        '
        'txtEmergencyTel
        '
        Me.txtEmergencyTel.Location = New System.Drawing.Point(403, 351)
        Me.txtEmergencyTel.MaxLength = 50
        Me.txtEmergencyTel.Name = "txtEmergencyTel"
        Me.txtEmergencyTel.Size = New System.Drawing.Size(354, 21)
        Me.txtEmergencyTel.TabIndex = 12
        '
        'txtDadName
        '
        Me.txtDadName.Location = New System.Drawing.Point(402, 159)
        Me.txtDadName.MaxLength = 50
        Me.txtDadName.Name = "txtDadName"
        Me.txtDadName.Size = New System.Drawing.Size(354, 21)
        Me.txtDadName.TabIndex = 5
        '
        'mskBirthDate
        '
        Me.mskBirthDate.Location = New System.Drawing.Point(653, 135)
        Me.mskBirthDate.Mask = "13##/##/##"
        Me.mskBirthDate.Name = "mskBirthDate"
        Me.mskBirthDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mskBirthDate.Size = New System.Drawing.Size(102, 21)
        Me.mskBirthDate.TabIndex = 2
        '
        'txtHomeTel
        '
        Me.txtHomeTel.Location = New System.Drawing.Point(402, 303)
        Me.txtHomeTel.MaxLength = 50
        Me.txtHomeTel.Name = "txtHomeTel"
        Me.txtHomeTel.Size = New System.Drawing.Size(355, 21)
        Me.txtHomeTel.TabIndex = 10
        '
        'txtShNo
        '
        Me.txtShNo.Location = New System.Drawing.Point(402, 183)
        Me.txtShNo.MaxLength = 50
        Me.txtShNo.Name = "txtShNo"
        Me.txtShNo.Size = New System.Drawing.Size(354, 21)
        Me.txtShNo.TabIndex = 6
        '
        'txtMobileTel
        '
        Me.txtMobileTel.Location = New System.Drawing.Point(402, 327)
        Me.txtMobileTel.MaxLength = 50
        Me.txtMobileTel.Name = "txtMobileTel"
        Me.txtMobileTel.Size = New System.Drawing.Size(355, 21)
        Me.txtMobileTel.TabIndex = 11
        '
        'txtHomeAddress
        '
        Me.txtHomeAddress.Location = New System.Drawing.Point(5, 399)
        Me.txtHomeAddress.MaxLength = 255
        Me.txtHomeAddress.Multiline = True
        Me.txtHomeAddress.Name = "txtHomeAddress"
        Me.txtHomeAddress.Size = New System.Drawing.Size(751, 49)
        Me.txtHomeAddress.TabIndex = 14
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(402, 111)
        Me.txtLName.MaxLength = 50
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(354, 21)
        Me.txtLName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(761, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(112, 44)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = ": نام" & vbCrLf & vbCrLf & ": نام خانوادگي"
        '
        'cmbCityCd
        '
        Me.cmbCityCd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCityCd.Location = New System.Drawing.Point(510, 135)
        Me.cmbCityCd.MaxLength = 50
        Me.cmbCityCd.Name = "cmbCityCd"
        Me.cmbCityCd.Size = New System.Drawing.Size(44, 21)
        Me.cmbCityCd.TabIndex = 1008
        Me.cmbCityCd.Visible = False
        '
        'cmbReligion
        '
        Me.cmbReligion.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReligion.Items.AddRange(New Object() {"شیعه", "سنی", "مسیحی", "کلیمی", "زرتشتی", "سایر"})
        Me.cmbReligion.Location = New System.Drawing.Point(653, 231)
        Me.cmbReligion.MaxLength = 50
        Me.cmbReligion.Name = "cmbReligion"
        Me.cmbReligion.Size = New System.Drawing.Size(104, 21)
        Me.cmbReligion.TabIndex = 9
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(596, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(123, 267)
        Me.Label21.TabIndex = 58
        Me.Label21.Text = ": شماره فرم " & vbCrLf & vbCrLf & ": وضعیت نظام وظیفه" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ": محل تولد" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ": ملیت" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ": تعداد فرزندان"
        '
        'lblPersonInfo1
        '
        Me.lblPersonInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblPersonInfo1.ForeColor = System.Drawing.Color.Black
        Me.lblPersonInfo1.Location = New System.Drawing.Point(759, 139)
        Me.lblPersonInfo1.Name = "lblPersonInfo1"
        Me.lblPersonInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPersonInfo1.Size = New System.Drawing.Size(122, 301)
        Me.lblPersonInfo1.TabIndex = 1012
        Me.lblPersonInfo1.Text = ": تاريخ تولد" & vbCrLf & vbCrLf & ": نام پدر" & vbCrLf & vbCrLf & ": شماره شناسنامه" & vbCrLf & vbCrLf & ": كد ملي" & vbCrLf & vbCrLf & ": مذهب" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & ": تلفن منزل" & vbCrLf & vbCrLf & ": تلفن همراه" & vbCrLf & vbCrLf & ": تلفن تماس ضروری" & vbCrLf & vbCrLf & ": E_Mail " & vbCrLf & vbCrLf & ": آدرس"
        '
        'picUser
        '
        Me.picUser.BackgroundImage = CType(resources.GetObject("picUser.BackgroundImage"), System.Drawing.Image)
        Me.picUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picUser.Location = New System.Drawing.Point(5, 15)
        Me.picUser.Name = "picUser"
        Me.picUser.Size = New System.Drawing.Size(386, 376)
        Me.picUser.TabIndex = 1013
        Me.picUser.TabStop = False
        '
        'btnBylaw
        '
        Me.btnBylaw.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnBylaw.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBylaw.ForeColor = System.Drawing.Color.Black
        Me.btnBylaw.Location = New System.Drawing.Point(114, 517)
        Me.btnBylaw.Name = "btnBylaw"
        Me.btnBylaw.Size = New System.Drawing.Size(167, 25)
        Me.btnBylaw.TabIndex = 80
        Me.btnBylaw.Text = "مشاهده آیین نامه شرکت"
        Me.btnBylaw.UseVisualStyleBackColor = False
        Me.btnBylaw.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDelete.Enabled = False
        Me.btnDelete.ForeColor = System.Drawing.Color.Black
        Me.btnDelete.Location = New System.Drawing.Point(628, 517)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(99, 25)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "حذف    F8"
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNew.ForeColor = System.Drawing.Color.Black
        Me.btnNew.Location = New System.Drawing.Point(838, 517)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(99, 25)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "جديد    F5"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblCd
        '
        Me.lblCd.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCd.Location = New System.Drawing.Point(82, 521)
        Me.lblCd.Name = "lblCd"
        Me.lblCd.Size = New System.Drawing.Size(19, 18)
        Me.lblCd.TabIndex = 264
        Me.lblCd.Tag = "-1"
        Me.lblCd.Visible = False
        '
        'grpRep
        '
        Me.grpRep.Controls.Add(Me.btnClose)
        Me.grpRep.Controls.Add(Me.dg1)
        Me.grpRep.Location = New System.Drawing.Point(0, -2)
        Me.grpRep.Name = "grpRep"
        Me.grpRep.Size = New System.Drawing.Size(6, 552)
        Me.grpRep.TabIndex = 265
        Me.grpRep.TabStop = False
        Me.grpRep.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(12, 519)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(99, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'dg1
        '
        Me.dg1.AllowUserToAddRows = False
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Location = New System.Drawing.Point(11, 8)
        Me.dg1.Name = "dg1"
        Me.dg1.Size = New System.Drawing.Size(932, 503)
        Me.dg1.TabIndex = 0
        '
        'frmEmploy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(944, 548)
        Me.Controls.Add(Me.grpRep)
        Me.Controls.Add(Me.btnBylaw)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCd)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSearch)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmEmploy"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "0"
        Me.Text = "فرم استخدام"
        Me.SSTab.ResumeLayout(False)
        Me.Opinion.ResumeLayout(False)
        Me.grpOpinion.ResumeLayout(False)
        Me.grpOpinion.PerformLayout()
        CType(Me.picOpinion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nU2Item8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU2Item1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nU1Item1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Personal.ResumeLayout(False)
        Me.grpPersonal.ResumeLayout(False)
        CType(Me.dgPersonal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Cooperation.ResumeLayout(False)
        Me.grpCooperation.ResumeLayout(False)
        Me.grpCooperation.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.picCooperation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Knowledge.ResumeLayout(False)
        Me.grpKnowledge.ResumeLayout(False)
        Me.grpE.ResumeLayout(False)
        Me.grpE.PerformLayout()
        Me.grpF.ResumeLayout(False)
        Me.grpF.PerformLayout()
        Me.grpG.ResumeLayout(False)
        Me.grpG.PerformLayout()
        Me.grpD.ResumeLayout(False)
        Me.grpD.PerformLayout()
        Me.grpB.ResumeLayout(False)
        Me.grpB.PerformLayout()
        Me.grpA.ResumeLayout(False)
        Me.grpA.PerformLayout()
        Me.grpC.ResumeLayout(False)
        Me.grpC.PerformLayout()
        Me.WorkHistory.ResumeLayout(False)
        Me.grpWorkHistory.ResumeLayout(False)
        CType(Me.dgWorkHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SchoolDoc.ResumeLayout(False)
        Me.grpSchoolDoc.ResumeLayout(False)
        CType(Me.dgLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSchoolDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PersonInfo.ResumeLayout(False)
        Me.grpPersonInfo.ResumeLayout(False)
        Me.grpPersonInfo.PerformLayout()
        Me.grpEmployType.ResumeLayout(False)
        Me.grpEmployType.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.picUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRep.ResumeLayout(False)
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

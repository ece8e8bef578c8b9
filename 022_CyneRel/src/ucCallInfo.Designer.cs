namespace CyneRel
{
    partial class ucCallInfo
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucCallInfo));
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.gBoxFunction = new System.Windows.Forms.GroupBox();
            this.panel9 = new System.Windows.Forms.Panel();
            this.btnReprocessCallCenterMapper_CallCenter = new System.Windows.Forms.Button();
            this.label10 = new System.Windows.Forms.Label();
            this.btnQueryCallInfoOfCallCenterMapper = new System.Windows.Forms.Button();
            this.btnReprocessCallCenterMapper_CallInfo = new System.Windows.Forms.Button();
            this.btnQueryCallCenterOfCallCenterMapper = new System.Windows.Forms.Button();
            this.btnCoMatched = new System.Windows.Forms.Button();
            this.btnCoNoMatched = new System.Windows.Forms.Button();
            this.btnCoSettingReprocess = new System.Windows.Forms.Button();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label6 = new System.Windows.Forms.Label();
            this.btnQueryOfFaxDetection = new System.Windows.Forms.Button();
            this.btnReprocessFaxDetection = new System.Windows.Forms.Button();
            this.btnNoSettingFaxDetection = new System.Windows.Forms.Button();
            this.btnIsFaxFaxDetection = new System.Windows.Forms.Button();
            this.btnErrorFaxDetection = new System.Windows.Forms.Button();
            this.btnNoFaxFaxDetection = new System.Windows.Forms.Button();
            this.panel7 = new System.Windows.Forms.Panel();
            this.btnErrorEncryption = new System.Windows.Forms.Button();
            this.btnQueryOfEncryption = new System.Windows.Forms.Button();
            this.btnReprocessEncryption = new System.Windows.Forms.Button();
            this.label5 = new System.Windows.Forms.Label();
            this.btnSuccessEncryption = new System.Windows.Forms.Button();
            this.panel6 = new System.Windows.Forms.Panel();
            this.btnReprocessArchive = new System.Windows.Forms.Button();
            this.btnQueryOfArchive = new System.Windows.Forms.Button();
            this.label9 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnNoMachedOfflinePhoneBook = new System.Windows.Forms.Button();
            this.btnQueryOfOfflinePhoneBook = new System.Windows.Forms.Button();
            this.btnReprocessOfflinePhoneBook = new System.Windows.Forms.Button();
            this.label4 = new System.Windows.Forms.Label();
            this.btnMachedOfflinePhoneBook = new System.Windows.Forms.Button();
            this.panel4 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.btnQueryOfOfflineCartable = new System.Windows.Forms.Button();
            this.btnReprocessOfflineCartable = new System.Windows.Forms.Button();
            this.btnMachedOfflineCartable = new System.Windows.Forms.Button();
            this.btnNoMachedOfflineCartable = new System.Windows.Forms.Button();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label7 = new System.Windows.Forms.Label();
            this.btnQueryOfOfflineProcess = new System.Windows.Forms.Button();
            this.btnReprocessErrOfflineProcess = new System.Windows.Forms.Button();
            this.btnErrorOfflineProcess = new System.Windows.Forms.Button();
            this.btnSuccessOfflineProcess = new System.Windows.Forms.Button();
            this.btnReporessAllOfflineProcess = new System.Windows.Forms.Button();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.lblResult = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvResult = new System.Windows.Forms.DataGridView();
            this.label2 = new System.Windows.Forms.Label();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.btnOK = new System.Windows.Forms.Button();
            this.txtBoxQuery = new System.Windows.Forms.TextBox();
            this.chBoxWhere = new System.Windows.Forms.CheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.cmbBoxTables = new System.Windows.Forms.ComboBox();
            this.label8 = new System.Windows.Forms.Label();
            this.btnUpdatePathArchive = new System.Windows.Forms.Button();
            this.tableLayoutPanel1.SuspendLayout();
            this.gBoxFunction.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel7.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvResult)).BeginInit();
            this.tableLayoutPanel3.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.Color.CornflowerBlue;
            this.tableLayoutPanel1.ColumnCount = 4;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 330F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Controls.Add(this.gBoxFunction, 2, 1);
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel2, 1, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(900, 668);
            this.tableLayoutPanel1.TabIndex = 1;
            // 
            // gBoxFunction
            // 
            this.gBoxFunction.BackColor = System.Drawing.Color.LightSteelBlue;
            this.gBoxFunction.Controls.Add(this.panel9);
            this.gBoxFunction.Controls.Add(this.panel8);
            this.gBoxFunction.Controls.Add(this.panel7);
            this.gBoxFunction.Controls.Add(this.panel6);
            this.gBoxFunction.Controls.Add(this.panel5);
            this.gBoxFunction.Controls.Add(this.panel4);
            this.gBoxFunction.Controls.Add(this.panel3);
            this.gBoxFunction.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gBoxFunction.Location = new System.Drawing.Point(553, 23);
            this.gBoxFunction.Name = "gBoxFunction";
            this.gBoxFunction.Size = new System.Drawing.Size(324, 622);
            this.gBoxFunction.TabIndex = 1;
            this.gBoxFunction.TabStop = false;
            this.gBoxFunction.Text = "Functions";
            // 
            // panel9
            // 
            this.panel9.BackColor = System.Drawing.Color.CornflowerBlue;
            this.panel9.Controls.Add(this.btnReprocessCallCenterMapper_CallCenter);
            this.panel9.Controls.Add(this.label10);
            this.panel9.Controls.Add(this.btnQueryCallInfoOfCallCenterMapper);
            this.panel9.Controls.Add(this.btnReprocessCallCenterMapper_CallInfo);
            this.panel9.Controls.Add(this.btnQueryCallCenterOfCallCenterMapper);
            this.panel9.Controls.Add(this.btnCoMatched);
            this.panel9.Controls.Add(this.btnCoNoMatched);
            this.panel9.Controls.Add(this.btnCoSettingReprocess);
            this.panel9.Location = new System.Drawing.Point(6, 477);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(312, 98);
            this.panel9.TabIndex = 31;
            // 
            // btnReprocessCallCenterMapper_CallCenter
            // 
            this.btnReprocessCallCenterMapper_CallCenter.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessCallCenterMapper_CallCenter.Image")));
            this.btnReprocessCallCenterMapper_CallCenter.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessCallCenterMapper_CallCenter.Location = new System.Drawing.Point(198, 44);
            this.btnReprocessCallCenterMapper_CallCenter.Name = "btnReprocessCallCenterMapper_CallCenter";
            this.btnReprocessCallCenterMapper_CallCenter.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessCallCenterMapper_CallCenter.TabIndex = 53;
            this.btnReprocessCallCenterMapper_CallCenter.Text = "Reporcess";
            this.btnReprocessCallCenterMapper_CallCenter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessCallCenterMapper_CallCenter.UseVisualStyleBackColor = true;
            this.btnReprocessCallCenterMapper_CallCenter.Click += new System.EventHandler(this.btnReprocessCallCenterMapper_CallCenter_Click);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label10.ForeColor = System.Drawing.Color.GhostWhite;
            this.label10.Location = new System.Drawing.Point(8, 3);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(137, 15);
            this.label10.TabIndex = 46;
            this.label10.Text = "NorvivexCallCenterMapper";
            // 
            // btnQueryCallInfoOfCallCenterMapper
            // 
            this.btnQueryCallInfoOfCallCenterMapper.Image = global::CyneRel.Properties.Resources.TableHS;
            this.btnQueryCallInfoOfCallCenterMapper.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryCallInfoOfCallCenterMapper.Location = new System.Drawing.Point(8, 19);
            this.btnQueryCallInfoOfCallCenterMapper.Name = "btnQueryCallInfoOfCallCenterMapper";
            this.btnQueryCallInfoOfCallCenterMapper.Size = new System.Drawing.Size(188, 23);
            this.btnQueryCallInfoOfCallCenterMapper.TabIndex = 47;
            this.btnQueryCallInfoOfCallCenterMapper.Text = "Query CallInfo";
            this.btnQueryCallInfoOfCallCenterMapper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryCallInfoOfCallCenterMapper.UseVisualStyleBackColor = true;
            this.btnQueryCallInfoOfCallCenterMapper.Click += new System.EventHandler(this.btnQueryCallInfoOfCallCenterMapper_Click);
            // 
            // btnReprocessCallCenterMapper_CallInfo
            // 
            this.btnReprocessCallCenterMapper_CallInfo.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessCallCenterMapper_CallInfo.Image")));
            this.btnReprocessCallCenterMapper_CallInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessCallCenterMapper_CallInfo.Location = new System.Drawing.Point(198, 19);
            this.btnReprocessCallCenterMapper_CallInfo.Name = "btnReprocessCallCenterMapper_CallInfo";
            this.btnReprocessCallCenterMapper_CallInfo.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessCallCenterMapper_CallInfo.TabIndex = 48;
            this.btnReprocessCallCenterMapper_CallInfo.Text = "Reporcess";
            this.btnReprocessCallCenterMapper_CallInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessCallCenterMapper_CallInfo.UseVisualStyleBackColor = true;
            this.btnReprocessCallCenterMapper_CallInfo.Click += new System.EventHandler(this.btnReprocessCallCenterMapper_CallInfo_Click);
            // 
            // btnQueryCallCenterOfCallCenterMapper
            // 
            this.btnQueryCallCenterOfCallCenterMapper.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.btnQueryCallCenterOfCallCenterMapper.Image = global::CyneRel.Properties.Resources.TableHS;
            this.btnQueryCallCenterOfCallCenterMapper.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryCallCenterOfCallCenterMapper.Location = new System.Drawing.Point(8, 44);
            this.btnQueryCallCenterOfCallCenterMapper.Name = "btnQueryCallCenterOfCallCenterMapper";
            this.btnQueryCallCenterOfCallCenterMapper.Size = new System.Drawing.Size(188, 23);
            this.btnQueryCallCenterOfCallCenterMapper.TabIndex = 49;
            this.btnQueryCallCenterOfCallCenterMapper.Text = "Query CallCenter";
            this.btnQueryCallCenterOfCallCenterMapper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryCallCenterOfCallCenterMapper.UseVisualStyleBackColor = true;
            this.btnQueryCallCenterOfCallCenterMapper.Click += new System.EventHandler(this.btnQueryCallCenterOfCallCenterMapper_Click);
            // 
            // btnCoMatched
            // 
            this.btnCoMatched.Image = global::CyneRel.Properties.Resources.CheckSpellingHS;
            this.btnCoMatched.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCoMatched.Location = new System.Drawing.Point(8, 68);
            this.btnCoMatched.Name = "btnCoMatched";
            this.btnCoMatched.Size = new System.Drawing.Size(93, 23);
            this.btnCoMatched.TabIndex = 50;
            this.btnCoMatched.Text = "Co Matched";
            this.btnCoMatched.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCoMatched.UseVisualStyleBackColor = true;
            this.btnCoMatched.Click += new System.EventHandler(this.btnCoMatched_Click);
            // 
            // btnCoNoMatched
            // 
            this.btnCoNoMatched.Image = global::CyneRel.Properties.Resources.RighsRestrictedHS;
            this.btnCoNoMatched.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCoNoMatched.Location = new System.Drawing.Point(103, 68);
            this.btnCoNoMatched.Name = "btnCoNoMatched";
            this.btnCoNoMatched.Size = new System.Drawing.Size(93, 23);
            this.btnCoNoMatched.TabIndex = 51;
            this.btnCoNoMatched.Text = "Co not Matched";
            this.btnCoNoMatched.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCoNoMatched.UseVisualStyleBackColor = true;
            this.btnCoNoMatched.Click += new System.EventHandler(this.btnCoNoMatched_Click);
            // 
            // btnCoSettingReprocess
            // 
            this.btnCoSettingReprocess.Image = ((System.Drawing.Image)(resources.GetObject("btnCoSettingReprocess.Image")));
            this.btnCoSettingReprocess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCoSettingReprocess.Location = new System.Drawing.Point(198, 68);
            this.btnCoSettingReprocess.Name = "btnCoSettingReprocess";
            this.btnCoSettingReprocess.Size = new System.Drawing.Size(93, 23);
            this.btnCoSettingReprocess.TabIndex = 52;
            this.btnCoSettingReprocess.Text = "Co Reporcess";
            this.btnCoSettingReprocess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCoSettingReprocess.UseVisualStyleBackColor = true;
            this.btnCoSettingReprocess.Click += new System.EventHandler(this.btnCoSettingReprocess_Click);
            // 
            // panel8
            // 
            this.panel8.BackColor = System.Drawing.Color.SkyBlue;
            this.panel8.Controls.Add(this.label6);
            this.panel8.Controls.Add(this.btnQueryOfFaxDetection);
            this.panel8.Controls.Add(this.btnReprocessFaxDetection);
            this.panel8.Controls.Add(this.btnNoSettingFaxDetection);
            this.panel8.Controls.Add(this.btnIsFaxFaxDetection);
            this.panel8.Controls.Add(this.btnErrorFaxDetection);
            this.panel8.Controls.Add(this.btnNoFaxFaxDetection);
            this.panel8.Location = new System.Drawing.Point(6, 396);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(312, 75);
            this.panel8.TabIndex = 58;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label6.ForeColor = System.Drawing.Color.DarkSlateBlue;
            this.label6.Location = new System.Drawing.Point(8, 3);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(109, 15);
            this.label6.TabIndex = 15;
            this.label6.Text = "BeltaTia";
            // 
            // btnQueryOfFaxDetection
            // 
            this.btnQueryOfFaxDetection.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfFaxDetection.Image")));
            this.btnQueryOfFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfFaxDetection.Location = new System.Drawing.Point(8, 19);
            this.btnQueryOfFaxDetection.Name = "btnQueryOfFaxDetection";
            this.btnQueryOfFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfFaxDetection.TabIndex = 6;
            this.btnQueryOfFaxDetection.Text = "Query";
            this.btnQueryOfFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfFaxDetection.UseVisualStyleBackColor = true;
            this.btnQueryOfFaxDetection.Click += new System.EventHandler(this.btnQueryOfFaxDetection_Click);
            // 
            // btnReprocessFaxDetection
            // 
            this.btnReprocessFaxDetection.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessFaxDetection.Image")));
            this.btnReprocessFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessFaxDetection.Location = new System.Drawing.Point(103, 19);
            this.btnReprocessFaxDetection.Name = "btnReprocessFaxDetection";
            this.btnReprocessFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessFaxDetection.TabIndex = 7;
            this.btnReprocessFaxDetection.Text = "Reporcess";
            this.btnReprocessFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessFaxDetection.UseVisualStyleBackColor = true;
            this.btnReprocessFaxDetection.Click += new System.EventHandler(this.btnReprocessFaxDetection_Click);
            // 
            // btnNoSettingFaxDetection
            // 
            this.btnNoSettingFaxDetection.Image = global::CyneRel.Properties.Resources.BreakpointHS;
            this.btnNoSettingFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNoSettingFaxDetection.Location = new System.Drawing.Point(198, 19);
            this.btnNoSettingFaxDetection.Name = "btnNoSettingFaxDetection";
            this.btnNoSettingFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnNoSettingFaxDetection.TabIndex = 31;
            this.btnNoSettingFaxDetection.Text = "no Setting";
            this.btnNoSettingFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNoSettingFaxDetection.UseVisualStyleBackColor = true;
            this.btnNoSettingFaxDetection.Click += new System.EventHandler(this.btnNoSettingFaxDetection_Click);
            // 
            // btnIsFaxFaxDetection
            // 
            this.btnIsFaxFaxDetection.Image = global::CyneRel.Properties.Resources.FaxHS;
            this.btnIsFaxFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnIsFaxFaxDetection.Location = new System.Drawing.Point(8, 43);
            this.btnIsFaxFaxDetection.Name = "btnIsFaxFaxDetection";
            this.btnIsFaxFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnIsFaxFaxDetection.TabIndex = 32;
            this.btnIsFaxFaxDetection.Text = "is Fax";
            this.btnIsFaxFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnIsFaxFaxDetection.UseVisualStyleBackColor = true;
            this.btnIsFaxFaxDetection.Click += new System.EventHandler(this.btnIsFaxFaxDetection_Click);
            // 
            // btnErrorFaxDetection
            // 
            this.btnErrorFaxDetection.Image = global::CyneRel.Properties.Resources.RecordHS;
            this.btnErrorFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnErrorFaxDetection.Location = new System.Drawing.Point(198, 43);
            this.btnErrorFaxDetection.Name = "btnErrorFaxDetection";
            this.btnErrorFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnErrorFaxDetection.TabIndex = 33;
            this.btnErrorFaxDetection.Text = "Error";
            this.btnErrorFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnErrorFaxDetection.UseVisualStyleBackColor = true;
            this.btnErrorFaxDetection.Click += new System.EventHandler(this.btnErrorFaxDetection_Click);
            // 
            // btnNoFaxFaxDetection
            // 
            this.btnNoFaxFaxDetection.Image = global::CyneRel.Properties.Resources.AudioHS;
            this.btnNoFaxFaxDetection.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNoFaxFaxDetection.Location = new System.Drawing.Point(103, 43);
            this.btnNoFaxFaxDetection.Name = "btnNoFaxFaxDetection";
            this.btnNoFaxFaxDetection.Size = new System.Drawing.Size(93, 23);
            this.btnNoFaxFaxDetection.TabIndex = 34;
            this.btnNoFaxFaxDetection.Text = "no Fax";
            this.btnNoFaxFaxDetection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNoFaxFaxDetection.UseVisualStyleBackColor = true;
            this.btnNoFaxFaxDetection.Click += new System.EventHandler(this.btnNoFaxFaxDetection_Click);
            // 
            // panel7
            // 
            this.panel7.BackColor = System.Drawing.Color.CornflowerBlue;
            this.panel7.Controls.Add(this.btnErrorEncryption);
            this.panel7.Controls.Add(this.btnQueryOfEncryption);
            this.panel7.Controls.Add(this.btnReprocessEncryption);
            this.panel7.Controls.Add(this.label5);
            this.panel7.Controls.Add(this.btnSuccessEncryption);
            this.panel7.Location = new System.Drawing.Point(6, 315);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(312, 75);
            this.panel7.TabIndex = 57;
            // 
            // btnErrorEncryption
            // 
            this.btnErrorEncryption.Image = global::CyneRel.Properties.Resources.RecordHS;
            this.btnErrorEncryption.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnErrorEncryption.Location = new System.Drawing.Point(103, 43);
            this.btnErrorEncryption.Name = "btnErrorEncryption";
            this.btnErrorEncryption.Size = new System.Drawing.Size(93, 23);
            this.btnErrorEncryption.TabIndex = 30;
            this.btnErrorEncryption.Text = "Error";
            this.btnErrorEncryption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnErrorEncryption.UseVisualStyleBackColor = true;
            this.btnErrorEncryption.Click += new System.EventHandler(this.btnErrorEncryption_Click);
            // 
            // btnQueryOfEncryption
            // 
            this.btnQueryOfEncryption.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfEncryption.Image")));
            this.btnQueryOfEncryption.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfEncryption.Location = new System.Drawing.Point(8, 18);
            this.btnQueryOfEncryption.Name = "btnQueryOfEncryption";
            this.btnQueryOfEncryption.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfEncryption.TabIndex = 4;
            this.btnQueryOfEncryption.Text = "Query";
            this.btnQueryOfEncryption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfEncryption.UseVisualStyleBackColor = true;
            this.btnQueryOfEncryption.Click += new System.EventHandler(this.btnQueryOfEncryption_Click);
            // 
            // btnReprocessEncryption
            // 
            this.btnReprocessEncryption.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessEncryption.Image")));
            this.btnReprocessEncryption.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessEncryption.Location = new System.Drawing.Point(103, 18);
            this.btnReprocessEncryption.Name = "btnReprocessEncryption";
            this.btnReprocessEncryption.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessEncryption.TabIndex = 5;
            this.btnReprocessEncryption.Text = "Reporcess";
            this.btnReprocessEncryption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessEncryption.UseVisualStyleBackColor = true;
            this.btnReprocessEncryption.Click += new System.EventHandler(this.btnReprocessEncryption_Click);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label5.ForeColor = System.Drawing.Color.GhostWhite;
            this.label5.Location = new System.Drawing.Point(8, 2);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(94, 15);
            this.label5.TabIndex = 14;
            this.label5.Text = "QuateDor";
            // 
            // btnSuccessEncryption
            // 
            this.btnSuccessEncryption.Image = global::CyneRel.Properties.Resources.Recovered_Png_78;
            this.btnSuccessEncryption.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSuccessEncryption.Location = new System.Drawing.Point(8, 43);
            this.btnSuccessEncryption.Name = "btnSuccessEncryption";
            this.btnSuccessEncryption.Size = new System.Drawing.Size(93, 23);
            this.btnSuccessEncryption.TabIndex = 29;
            this.btnSuccessEncryption.Text = "Success";
            this.btnSuccessEncryption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSuccessEncryption.UseVisualStyleBackColor = true;
            this.btnSuccessEncryption.Click += new System.EventHandler(this.btnSuccessEncryption_Click);
            // 
            // panel6
            // 
            this.panel6.BackColor = System.Drawing.Color.CornflowerBlue;
            this.panel6.Controls.Add(this.btnUpdatePathArchive);
            this.panel6.Controls.Add(this.btnReprocessArchive);
            this.panel6.Controls.Add(this.btnQueryOfArchive);
            this.panel6.Controls.Add(this.label9);
            this.panel6.Location = new System.Drawing.Point(6, 16);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(312, 51);
            this.panel6.TabIndex = 56;
            // 
            // btnReprocessArchive
            // 
            this.btnReprocessArchive.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessArchive.Image")));
            this.btnReprocessArchive.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessArchive.Location = new System.Drawing.Point(103, 19);
            this.btnReprocessArchive.Name = "btnReprocessArchive";
            this.btnReprocessArchive.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessArchive.TabIndex = 38;
            this.btnReprocessArchive.Text = "Reporcess";
            this.btnReprocessArchive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessArchive.UseVisualStyleBackColor = true;
            this.btnReprocessArchive.Click += new System.EventHandler(this.btnReprocessArchive_Click);
            // 
            // btnQueryOfArchive
            // 
            this.btnQueryOfArchive.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfArchive.Image")));
            this.btnQueryOfArchive.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfArchive.Location = new System.Drawing.Point(8, 19);
            this.btnQueryOfArchive.Name = "btnQueryOfArchive";
            this.btnQueryOfArchive.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfArchive.TabIndex = 37;
            this.btnQueryOfArchive.Text = "Query";
            this.btnQueryOfArchive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfArchive.UseVisualStyleBackColor = true;
            this.btnQueryOfArchive.Click += new System.EventHandler(this.btnQueryOfArchive_Click);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label9.ForeColor = System.Drawing.Color.GhostWhite;
            this.label9.Location = new System.Drawing.Point(8, 3);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(76, 15);
            this.label9.TabIndex = 39;
            this.label9.Text = "NorvivexArchive";
            // 
            // panel5
            // 
            this.panel5.BackColor = System.Drawing.Color.SkyBlue;
            this.panel5.Controls.Add(this.btnNoMachedOfflinePhoneBook);
            this.panel5.Controls.Add(this.btnQueryOfOfflinePhoneBook);
            this.panel5.Controls.Add(this.btnReprocessOfflinePhoneBook);
            this.panel5.Controls.Add(this.label4);
            this.panel5.Controls.Add(this.btnMachedOfflinePhoneBook);
            this.panel5.Location = new System.Drawing.Point(6, 234);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(312, 75);
            this.panel5.TabIndex = 55;
            // 
            // btnNoMachedOfflinePhoneBook
            // 
            this.btnNoMachedOfflinePhoneBook.Image = global::CyneRel.Properties.Resources.RighsRestrictedHS;
            this.btnNoMachedOfflinePhoneBook.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNoMachedOfflinePhoneBook.Location = new System.Drawing.Point(103, 44);
            this.btnNoMachedOfflinePhoneBook.Name = "btnNoMachedOfflinePhoneBook";
            this.btnNoMachedOfflinePhoneBook.Size = new System.Drawing.Size(93, 23);
            this.btnNoMachedOfflinePhoneBook.TabIndex = 27;
            this.btnNoMachedOfflinePhoneBook.Text = "not Mached";
            this.btnNoMachedOfflinePhoneBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNoMachedOfflinePhoneBook.UseVisualStyleBackColor = true;
            this.btnNoMachedOfflinePhoneBook.Click += new System.EventHandler(this.btnNoMachedOfflinePhoneBook_Click);
            // 
            // btnQueryOfOfflinePhoneBook
            // 
            this.btnQueryOfOfflinePhoneBook.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfOfflinePhoneBook.Image")));
            this.btnQueryOfOfflinePhoneBook.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfOfflinePhoneBook.Location = new System.Drawing.Point(8, 19);
            this.btnQueryOfOfflinePhoneBook.Name = "btnQueryOfOfflinePhoneBook";
            this.btnQueryOfOfflinePhoneBook.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfOfflinePhoneBook.TabIndex = 2;
            this.btnQueryOfOfflinePhoneBook.Text = "Query";
            this.btnQueryOfOfflinePhoneBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfOfflinePhoneBook.UseVisualStyleBackColor = true;
            this.btnQueryOfOfflinePhoneBook.Click += new System.EventHandler(this.btnQueryOfOfflinePhoneBook_Click);
            // 
            // btnReprocessOfflinePhoneBook
            // 
            this.btnReprocessOfflinePhoneBook.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessOfflinePhoneBook.Image")));
            this.btnReprocessOfflinePhoneBook.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessOfflinePhoneBook.Location = new System.Drawing.Point(103, 19);
            this.btnReprocessOfflinePhoneBook.Name = "btnReprocessOfflinePhoneBook";
            this.btnReprocessOfflinePhoneBook.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessOfflinePhoneBook.TabIndex = 3;
            this.btnReprocessOfflinePhoneBook.Text = "Reporcess";
            this.btnReprocessOfflinePhoneBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessOfflinePhoneBook.UseVisualStyleBackColor = true;
            this.btnReprocessOfflinePhoneBook.Click += new System.EventHandler(this.btnReprocessOfflinePhoneBook_Click);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label4.ForeColor = System.Drawing.Color.DarkSlateBlue;
            this.label4.Location = new System.Drawing.Point(8, 3);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(136, 15);
            this.label4.TabIndex = 13;
            this.label4.Text = "BelteLix";
            // 
            // btnMachedOfflinePhoneBook
            // 
            this.btnMachedOfflinePhoneBook.Image = global::CyneRel.Properties.Resources.CheckSpellingHS;
            this.btnMachedOfflinePhoneBook.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMachedOfflinePhoneBook.Location = new System.Drawing.Point(8, 44);
            this.btnMachedOfflinePhoneBook.Name = "btnMachedOfflinePhoneBook";
            this.btnMachedOfflinePhoneBook.Size = new System.Drawing.Size(93, 23);
            this.btnMachedOfflinePhoneBook.TabIndex = 26;
            this.btnMachedOfflinePhoneBook.Text = "Mached";
            this.btnMachedOfflinePhoneBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMachedOfflinePhoneBook.UseVisualStyleBackColor = true;
            this.btnMachedOfflinePhoneBook.Click += new System.EventHandler(this.btnMachedOfflinePhoneBook_Click);
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.Color.CornflowerBlue;
            this.panel4.Controls.Add(this.label3);
            this.panel4.Controls.Add(this.btnQueryOfOfflineCartable);
            this.panel4.Controls.Add(this.btnReprocessOfflineCartable);
            this.panel4.Controls.Add(this.btnMachedOfflineCartable);
            this.panel4.Controls.Add(this.btnNoMachedOfflineCartable);
            this.panel4.Location = new System.Drawing.Point(6, 153);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(312, 75);
            this.panel4.TabIndex = 54;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label3.ForeColor = System.Drawing.Color.GhostWhite;
            this.label3.Location = new System.Drawing.Point(8, 3);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(118, 15);
            this.label3.TabIndex = 12;
            this.label3.Text = "NorvivexOfflineCartable";
            // 
            // btnQueryOfOfflineCartable
            // 
            this.btnQueryOfOfflineCartable.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfOfflineCartable.Image")));
            this.btnQueryOfOfflineCartable.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfOfflineCartable.Location = new System.Drawing.Point(8, 19);
            this.btnQueryOfOfflineCartable.Name = "btnQueryOfOfflineCartable";
            this.btnQueryOfOfflineCartable.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfOfflineCartable.TabIndex = 0;
            this.btnQueryOfOfflineCartable.Text = "Query";
            this.btnQueryOfOfflineCartable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfOfflineCartable.UseVisualStyleBackColor = true;
            this.btnQueryOfOfflineCartable.Click += new System.EventHandler(this.btnQueryOfOfflineCartable_Click);
            // 
            // btnReprocessOfflineCartable
            // 
            this.btnReprocessOfflineCartable.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessOfflineCartable.Image")));
            this.btnReprocessOfflineCartable.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessOfflineCartable.Location = new System.Drawing.Point(103, 19);
            this.btnReprocessOfflineCartable.Name = "btnReprocessOfflineCartable";
            this.btnReprocessOfflineCartable.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessOfflineCartable.TabIndex = 1;
            this.btnReprocessOfflineCartable.Text = "Reporcess";
            this.btnReprocessOfflineCartable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessOfflineCartable.UseVisualStyleBackColor = true;
            this.btnReprocessOfflineCartable.Click += new System.EventHandler(this.btnReprocessOfflineCartable_Click);
            // 
            // btnMachedOfflineCartable
            // 
            this.btnMachedOfflineCartable.Image = global::CyneRel.Properties.Resources.CheckSpellingHS;
            this.btnMachedOfflineCartable.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMachedOfflineCartable.Location = new System.Drawing.Point(8, 44);
            this.btnMachedOfflineCartable.Name = "btnMachedOfflineCartable";
            this.btnMachedOfflineCartable.Size = new System.Drawing.Size(93, 23);
            this.btnMachedOfflineCartable.TabIndex = 24;
            this.btnMachedOfflineCartable.Text = "Mached";
            this.btnMachedOfflineCartable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMachedOfflineCartable.UseVisualStyleBackColor = true;
            this.btnMachedOfflineCartable.Click += new System.EventHandler(this.btnMachedOfflineCartable_Click);
            // 
            // btnNoMachedOfflineCartable
            // 
            this.btnNoMachedOfflineCartable.Image = global::CyneRel.Properties.Resources.RighsRestrictedHS;
            this.btnNoMachedOfflineCartable.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNoMachedOfflineCartable.Location = new System.Drawing.Point(103, 44);
            this.btnNoMachedOfflineCartable.Name = "btnNoMachedOfflineCartable";
            this.btnNoMachedOfflineCartable.Size = new System.Drawing.Size(93, 23);
            this.btnNoMachedOfflineCartable.TabIndex = 25;
            this.btnNoMachedOfflineCartable.Text = "not Mached";
            this.btnNoMachedOfflineCartable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNoMachedOfflineCartable.UseVisualStyleBackColor = true;
            this.btnNoMachedOfflineCartable.Click += new System.EventHandler(this.btnNoMachedOfflineCartable_Click);
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.Color.SkyBlue;
            this.panel3.Controls.Add(this.label7);
            this.panel3.Controls.Add(this.btnQueryOfOfflineProcess);
            this.panel3.Controls.Add(this.btnReprocessErrOfflineProcess);
            this.panel3.Controls.Add(this.btnErrorOfflineProcess);
            this.panel3.Controls.Add(this.btnSuccessOfflineProcess);
            this.panel3.Controls.Add(this.btnReporessAllOfflineProcess);
            this.panel3.Location = new System.Drawing.Point(6, 73);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(312, 74);
            this.panel3.TabIndex = 53;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label7.ForeColor = System.Drawing.Color.DarkSlateBlue;
            this.label7.Location = new System.Drawing.Point(8, 4);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(116, 15);
            this.label7.TabIndex = 16;
            this.label7.Text = "NorvivexOfflineProcess";
            // 
            // btnQueryOfOfflineProcess
            // 
            this.btnQueryOfOfflineProcess.Image = ((System.Drawing.Image)(resources.GetObject("btnQueryOfOfflineProcess.Image")));
            this.btnQueryOfOfflineProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnQueryOfOfflineProcess.Location = new System.Drawing.Point(8, 20);
            this.btnQueryOfOfflineProcess.Name = "btnQueryOfOfflineProcess";
            this.btnQueryOfOfflineProcess.Size = new System.Drawing.Size(93, 23);
            this.btnQueryOfOfflineProcess.TabIndex = 8;
            this.btnQueryOfOfflineProcess.Text = "Query";
            this.btnQueryOfOfflineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnQueryOfOfflineProcess.UseVisualStyleBackColor = true;
            this.btnQueryOfOfflineProcess.Click += new System.EventHandler(this.btnQueryOfOfflineProcess_Click);
            // 
            // btnReprocessErrOfflineProcess
            // 
            this.btnReprocessErrOfflineProcess.Image = ((System.Drawing.Image)(resources.GetObject("btnReprocessErrOfflineProcess.Image")));
            this.btnReprocessErrOfflineProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReprocessErrOfflineProcess.Location = new System.Drawing.Point(103, 20);
            this.btnReprocessErrOfflineProcess.Name = "btnReprocessErrOfflineProcess";
            this.btnReprocessErrOfflineProcess.Size = new System.Drawing.Size(93, 23);
            this.btnReprocessErrOfflineProcess.TabIndex = 9;
            this.btnReprocessErrOfflineProcess.Text = "Reporcess err";
            this.btnReprocessErrOfflineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReprocessErrOfflineProcess.UseVisualStyleBackColor = true;
            this.btnReprocessErrOfflineProcess.Click += new System.EventHandler(this.btnReprocessOfflineProcess_Click);
            // 
            // btnErrorOfflineProcess
            // 
            this.btnErrorOfflineProcess.Image = global::CyneRel.Properties.Resources.RecordHS;
            this.btnErrorOfflineProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnErrorOfflineProcess.Location = new System.Drawing.Point(103, 46);
            this.btnErrorOfflineProcess.Name = "btnErrorOfflineProcess";
            this.btnErrorOfflineProcess.Size = new System.Drawing.Size(93, 23);
            this.btnErrorOfflineProcess.TabIndex = 22;
            this.btnErrorOfflineProcess.Text = "Error";
            this.btnErrorOfflineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnErrorOfflineProcess.UseVisualStyleBackColor = true;
            this.btnErrorOfflineProcess.Click += new System.EventHandler(this.btnErrorOfflineProcess_Click);
            // 
            // btnSuccessOfflineProcess
            // 
            this.btnSuccessOfflineProcess.Image = global::CyneRel.Properties.Resources.Recovered_Png_78;
            this.btnSuccessOfflineProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnSuccessOfflineProcess.Location = new System.Drawing.Point(8, 46);
            this.btnSuccessOfflineProcess.Name = "btnSuccessOfflineProcess";
            this.btnSuccessOfflineProcess.Size = new System.Drawing.Size(93, 23);
            this.btnSuccessOfflineProcess.TabIndex = 35;
            this.btnSuccessOfflineProcess.Text = "Success";
            this.btnSuccessOfflineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSuccessOfflineProcess.UseVisualStyleBackColor = true;
            this.btnSuccessOfflineProcess.Click += new System.EventHandler(this.btnSuccessOfflineProcess_Click);
            // 
            // btnReporessAllOfflineProcess
            // 
            this.btnReporessAllOfflineProcess.Image = ((System.Drawing.Image)(resources.GetObject("btnReporessAllOfflineProcess.Image")));
            this.btnReporessAllOfflineProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnReporessAllOfflineProcess.Location = new System.Drawing.Point(198, 20);
            this.btnReporessAllOfflineProcess.Name = "btnReporessAllOfflineProcess";
            this.btnReporessAllOfflineProcess.Size = new System.Drawing.Size(93, 23);
            this.btnReporessAllOfflineProcess.TabIndex = 36;
            this.btnReporessAllOfflineProcess.Text = "Reporcess all";
            this.btnReporessAllOfflineProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnReporessAllOfflineProcess.UseVisualStyleBackColor = true;
            this.btnReporessAllOfflineProcess.Click += new System.EventHandler(this.btnReporessAllOfflineProcess_Click);
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.BackColor = System.Drawing.Color.LightSteelBlue;
            this.tableLayoutPanel2.ColumnCount = 1;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.lblResult, 0, 5);
            this.tableLayoutPanel2.Controls.Add(this.label1, 0, 2);
            this.tableLayoutPanel2.Controls.Add(this.panel2, 0, 6);
            this.tableLayoutPanel2.Controls.Add(this.label2, 0, 4);
            this.tableLayoutPanel2.Controls.Add(this.tableLayoutPanel3, 0, 3);
            this.tableLayoutPanel2.Controls.Add(this.chBoxWhere, 0, 1);
            this.tableLayoutPanel2.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(23, 23);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 7;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(524, 622);
            this.tableLayoutPanel2.TabIndex = 2;
            // 
            // lblResult
            // 
            this.lblResult.AutoSize = true;
            this.lblResult.Location = new System.Drawing.Point(3, 225);
            this.lblResult.Name = "lblResult";
            this.lblResult.Size = new System.Drawing.Size(0, 13);
            this.lblResult.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(3, 60);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(53, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Sql Query";
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvResult);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 248);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(518, 371);
            this.panel2.TabIndex = 1;
            // 
            // dgvResult
            // 
            this.dgvResult.AllowUserToAddRows = false;
            this.dgvResult.AllowUserToDeleteRows = false;
            this.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvResult.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvResult.Location = new System.Drawing.Point(0, 0);
            this.dgvResult.Name = "dgvResult";
            this.dgvResult.RowHeadersVisible = false;
            this.dgvResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvResult.Size = new System.Drawing.Size(518, 371);
            this.dgvResult.TabIndex = 1;
            this.dgvResult.Visible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(3, 205);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(37, 13);
            this.label2.TabIndex = 0;
            this.label2.Text = "Result";
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 2;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 39F));
            this.tableLayoutPanel3.Controls.Add(this.btnOK, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.txtBoxQuery, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(3, 83);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(518, 119);
            this.tableLayoutPanel3.TabIndex = 3;
            // 
            // btnOK
            // 
            this.btnOK.Image = global::CyneRel.Properties.Resources.FormRunHS;
            this.btnOK.Location = new System.Drawing.Point(482, 3);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(33, 23);
            this.btnOK.TabIndex = 3;
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // txtBoxQuery
            // 
            this.txtBoxQuery.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtBoxQuery.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtBoxQuery.Location = new System.Drawing.Point(3, 3);
            this.txtBoxQuery.Multiline = true;
            this.txtBoxQuery.Name = "txtBoxQuery";
            this.txtBoxQuery.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtBoxQuery.Size = new System.Drawing.Size(473, 113);
            this.txtBoxQuery.TabIndex = 0;
            // 
            // chBoxWhere
            // 
            this.chBoxWhere.AutoSize = true;
            this.chBoxWhere.Location = new System.Drawing.Point(3, 33);
            this.chBoxWhere.Name = "chBoxWhere";
            this.chBoxWhere.Size = new System.Drawing.Size(15, 14);
            this.chBoxWhere.TabIndex = 4;
            this.chBoxWhere.UseVisualStyleBackColor = true;
            this.chBoxWhere.CheckedChanged += new System.EventHandler(this.chBoxWhere_CheckedChanged);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.cmbBoxTables);
            this.panel1.Controls.Add(this.label8);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(518, 24);
            this.panel1.TabIndex = 5;
            // 
            // cmbBoxTables
            // 
            this.cmbBoxTables.FormattingEnabled = true;
            this.cmbBoxTables.Location = new System.Drawing.Point(44, 0);
            this.cmbBoxTables.Name = "cmbBoxTables";
            this.cmbBoxTables.Size = new System.Drawing.Size(205, 21);
            this.cmbBoxTables.TabIndex = 1;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(4, 6);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(34, 13);
            this.label8.TabIndex = 0;
            this.label8.Text = "Table";
            // 
            // btnUpdatePathArchive
            // 
            this.btnUpdatePathArchive.Image = global::CyneRel.Properties.Resources.Recovered_Png_78;
            this.btnUpdatePathArchive.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnUpdatePathArchive.Location = new System.Drawing.Point(198, 19);
            this.btnUpdatePathArchive.Name = "btnUpdatePathArchive";
            this.btnUpdatePathArchive.Size = new System.Drawing.Size(93, 23);
            this.btnUpdatePathArchive.TabIndex = 40;
            this.btnUpdatePathArchive.Text = "Update Path";
            this.btnUpdatePathArchive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnUpdatePathArchive.UseVisualStyleBackColor = true;
            this.btnUpdatePathArchive.Click += new System.EventHandler(this.btnUpdatePathArchive_Click);
            // 
            // ucCallInfo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Moccasin;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "ucCallInfo";
            this.Size = new System.Drawing.Size(900, 668);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.gBoxFunction.ResumeLayout(false);
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvResult)).EndInit();
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tableLayoutPanel3.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.GroupBox gBoxFunction;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.TextBox txtBoxQuery;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblResult;
        private System.Windows.Forms.DataGridView dgvResult;
        private System.Windows.Forms.Button btnReprocessErrOfflineProcess;
        private System.Windows.Forms.Button btnQueryOfOfflineProcess;
        private System.Windows.Forms.Button btnReprocessFaxDetection;
        private System.Windows.Forms.Button btnQueryOfFaxDetection;
        private System.Windows.Forms.Button btnReprocessEncryption;
        private System.Windows.Forms.Button btnQueryOfEncryption;
        private System.Windows.Forms.Button btnReprocessOfflinePhoneBook;
        private System.Windows.Forms.Button btnQueryOfOfflinePhoneBook;
        private System.Windows.Forms.Button btnReprocessOfflineCartable;
        private System.Windows.Forms.Button btnQueryOfOfflineCartable;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.CheckBox chBoxWhere;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button btnErrorOfflineProcess;
        private System.Windows.Forms.Button btnSuccessOfflineProcess;
        private System.Windows.Forms.Button btnNoFaxFaxDetection;
        private System.Windows.Forms.Button btnErrorFaxDetection;
        private System.Windows.Forms.Button btnIsFaxFaxDetection;
        private System.Windows.Forms.Button btnNoSettingFaxDetection;
        private System.Windows.Forms.Button btnErrorEncryption;
        private System.Windows.Forms.Button btnSuccessEncryption;
        private System.Windows.Forms.Button btnNoMachedOfflinePhoneBook;
        private System.Windows.Forms.Button btnMachedOfflinePhoneBook;
        private System.Windows.Forms.Button btnNoMachedOfflineCartable;
        private System.Windows.Forms.Button btnMachedOfflineCartable;
        private System.Windows.Forms.Button btnReporessAllOfflineProcess;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.ComboBox cmbBoxTables;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Button btnReprocessArchive;
        private System.Windows.Forms.Button btnQueryOfArchive;
        private System.Windows.Forms.Button btnReprocessCallCenterMapper_CallInfo;
        private System.Windows.Forms.Button btnQueryCallInfoOfCallCenterMapper;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Button btnQueryCallCenterOfCallCenterMapper;
        private System.Windows.Forms.Button btnCoNoMatched;
        private System.Windows.Forms.Button btnCoMatched;
        private System.Windows.Forms.Button btnCoSettingReprocess;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Button btnReprocessCallCenterMapper_CallCenter;
        private System.Windows.Forms.Button btnUpdatePathArchive;
    }
}

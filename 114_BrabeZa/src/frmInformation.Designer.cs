namespace BrabeZa
{
    partial class frmInformation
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmInformation));
            this.pnlNumber = new System.Windows.Forms.Panel();
            this.lblMoreThan5NumberInAllMonth = new System.Windows.Forms.Label();
            this.lblMoreThan5NumberInCurrentMonth = new System.Windows.Forms.Label();
            this.lblAvgOfNumberInAllMonth = new System.Windows.Forms.Label();
            this.lblAvgOfNumberInCurrentMonth = new System.Windows.Forms.Label();
            this.lblSumOfNumberInAllMonth = new System.Windows.Forms.Label();
            this.lblSumOfNumberInCurrentMonth = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.label15 = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.Label17 = new System.Windows.Forms.Label();
            this.label18 = new System.Windows.Forms.Label();
            this.label19 = new System.Windows.Forms.Label();
            this.btnShowRecordInAllMonths_Number = new System.Windows.Forms.Button();
            this.btnShowRecordsInCurrentMonth_Number = new System.Windows.Forms.Button();
            this.lblNumberOfNumberInAllMonths = new System.Windows.Forms.Label();
            this.lblNumberOFNumberInCurrentMonth = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlPerson = new System.Windows.Forms.Panel();
            this.lblMoreThan5PersonInAllMonth = new System.Windows.Forms.Label();
            this.lblMoreThan5PersonInCurrentMonth = new System.Windows.Forms.Label();
            this.lblAvgOfPersonInAllMonth = new System.Windows.Forms.Label();
            this.lblAvgOfPersonInCurrentMonth = new System.Windows.Forms.Label();
            this.lblSumOfPersonInAllMonth = new System.Windows.Forms.Label();
            this.lblSumOfPersonInCurrentMonth = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.btnShowInteractions = new System.Windows.Forms.Button();
            this.lblNumberOfInteractions = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.btnShowFinancialDocuments = new System.Windows.Forms.Button();
            this.btnShowFacturs = new System.Windows.Forms.Button();
            this.btnShowRecordInAllMonths_Person = new System.Windows.Forms.Button();
            this.btnShowRecordsInCurrentMonth_Person = new System.Windows.Forms.Button();
            this.lblNumberOfFinancialDocuments = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.lblNumberOfFacturs = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.lblNumberOfPersonInAllMonths = new System.Windows.Forms.Label();
            this.lblNumberOfPersonInCurrentMonth = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.bgWorker = new System.ComponentModel.BackgroundWorker();
            this.pBar = new System.Windows.Forms.ProgressBar();
            this.btnShowMore5InCurrentMonth_Person = new System.Windows.Forms.Button();
            this.btnShowMore5InAllMonths_Person = new System.Windows.Forms.Button();
            this.btnShowMore5InCurrentMonth_Number = new System.Windows.Forms.Button();
            this.btnShowMore5InAllMonths_Number = new System.Windows.Forms.Button();
            this.pnlNumber.SuspendLayout();
            this.pnlPerson.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlNumber
            // 
            this.pnlNumber.BackColor = System.Drawing.Color.LightSteelBlue;
            this.pnlNumber.Controls.Add(this.btnShowMore5InAllMonths_Number);
            this.pnlNumber.Controls.Add(this.btnShowMore5InCurrentMonth_Number);
            this.pnlNumber.Controls.Add(this.lblMoreThan5NumberInAllMonth);
            this.pnlNumber.Controls.Add(this.lblMoreThan5NumberInCurrentMonth);
            this.pnlNumber.Controls.Add(this.lblAvgOfNumberInAllMonth);
            this.pnlNumber.Controls.Add(this.lblAvgOfNumberInCurrentMonth);
            this.pnlNumber.Controls.Add(this.lblSumOfNumberInAllMonth);
            this.pnlNumber.Controls.Add(this.lblSumOfNumberInCurrentMonth);
            this.pnlNumber.Controls.Add(this.label14);
            this.pnlNumber.Controls.Add(this.label15);
            this.pnlNumber.Controls.Add(this.label16);
            this.pnlNumber.Controls.Add(this.Label17);
            this.pnlNumber.Controls.Add(this.label18);
            this.pnlNumber.Controls.Add(this.label19);
            this.pnlNumber.Controls.Add(this.btnShowRecordInAllMonths_Number);
            this.pnlNumber.Controls.Add(this.btnShowRecordsInCurrentMonth_Number);
            this.pnlNumber.Controls.Add(this.lblNumberOfNumberInAllMonths);
            this.pnlNumber.Controls.Add(this.lblNumberOFNumberInCurrentMonth);
            this.pnlNumber.Controls.Add(this.label3);
            this.pnlNumber.Controls.Add(this.label1);
            this.pnlNumber.Location = new System.Drawing.Point(46, 52);
            this.pnlNumber.Name = "pnlNumber";
            this.pnlNumber.Size = new System.Drawing.Size(388, 264);
            this.pnlNumber.TabIndex = 0;
            // 
            // lblMoreThan5NumberInAllMonth
            // 
            this.lblMoreThan5NumberInAllMonth.AutoSize = true;
            this.lblMoreThan5NumberInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblMoreThan5NumberInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblMoreThan5NumberInAllMonth.Location = new System.Drawing.Point(55, 94);
            this.lblMoreThan5NumberInAllMonth.Name = "lblMoreThan5NumberInAllMonth";
            this.lblMoreThan5NumberInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblMoreThan5NumberInAllMonth.TabIndex = 34;
            this.lblMoreThan5NumberInAllMonth.Text = "0";
            // 
            // lblMoreThan5NumberInCurrentMonth
            // 
            this.lblMoreThan5NumberInCurrentMonth.AutoSize = true;
            this.lblMoreThan5NumberInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblMoreThan5NumberInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblMoreThan5NumberInCurrentMonth.Location = new System.Drawing.Point(55, 66);
            this.lblMoreThan5NumberInCurrentMonth.Name = "lblMoreThan5NumberInCurrentMonth";
            this.lblMoreThan5NumberInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblMoreThan5NumberInCurrentMonth.TabIndex = 33;
            this.lblMoreThan5NumberInCurrentMonth.Text = "0";
            // 
            // lblAvgOfNumberInAllMonth
            // 
            this.lblAvgOfNumberInAllMonth.AutoSize = true;
            this.lblAvgOfNumberInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblAvgOfNumberInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblAvgOfNumberInAllMonth.Location = new System.Drawing.Point(55, 206);
            this.lblAvgOfNumberInAllMonth.Name = "lblAvgOfNumberInAllMonth";
            this.lblAvgOfNumberInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblAvgOfNumberInAllMonth.TabIndex = 32;
            this.lblAvgOfNumberInAllMonth.Text = "0";
            // 
            // lblAvgOfNumberInCurrentMonth
            // 
            this.lblAvgOfNumberInCurrentMonth.AutoSize = true;
            this.lblAvgOfNumberInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblAvgOfNumberInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblAvgOfNumberInCurrentMonth.Location = new System.Drawing.Point(55, 178);
            this.lblAvgOfNumberInCurrentMonth.Name = "lblAvgOfNumberInCurrentMonth";
            this.lblAvgOfNumberInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblAvgOfNumberInCurrentMonth.TabIndex = 31;
            this.lblAvgOfNumberInCurrentMonth.Text = "0";
            // 
            // lblSumOfNumberInAllMonth
            // 
            this.lblSumOfNumberInAllMonth.AutoSize = true;
            this.lblSumOfNumberInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblSumOfNumberInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblSumOfNumberInAllMonth.Location = new System.Drawing.Point(55, 150);
            this.lblSumOfNumberInAllMonth.Name = "lblSumOfNumberInAllMonth";
            this.lblSumOfNumberInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblSumOfNumberInAllMonth.TabIndex = 30;
            this.lblSumOfNumberInAllMonth.Text = "0";
            // 
            // lblSumOfNumberInCurrentMonth
            // 
            this.lblSumOfNumberInCurrentMonth.AutoSize = true;
            this.lblSumOfNumberInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblSumOfNumberInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblSumOfNumberInCurrentMonth.Location = new System.Drawing.Point(55, 122);
            this.lblSumOfNumberInCurrentMonth.Name = "lblSumOfNumberInCurrentMonth";
            this.lblSumOfNumberInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblSumOfNumberInCurrentMonth.TabIndex = 29;
            this.lblSumOfNumberInCurrentMonth.Text = "0";
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label14.ForeColor = System.Drawing.Color.Indigo;
            this.label14.Location = new System.Drawing.Point(151, 94);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(224, 16);
            this.label14.TabIndex = 28;
            this.label14.Text = "مکالمات بیشتر از 5 دقیقه در کلیه ماهها";
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label15.ForeColor = System.Drawing.Color.Indigo;
            this.label15.Location = new System.Drawing.Point(159, 66);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(216, 16);
            this.label15.TabIndex = 27;
            this.label15.Text = "مکالمات بیشتر از 5 دقیقه در ماه جاری";
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label16.ForeColor = System.Drawing.Color.Indigo;
            this.label16.Location = new System.Drawing.Point(172, 206);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(203, 16);
            this.label16.TabIndex = 26;
            this.label16.Text = "میانگین طول مکالمات در کلیه ماهها";
            // 
            // Label17
            // 
            this.Label17.AutoSize = true;
            this.Label17.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Label17.ForeColor = System.Drawing.Color.Indigo;
            this.Label17.Location = new System.Drawing.Point(180, 178);
            this.Label17.Name = "Label17";
            this.Label17.Size = new System.Drawing.Size(195, 16);
            this.Label17.TabIndex = 25;
            this.Label17.Text = "میانگین طول مکالمات در ماه جاری";
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label18.ForeColor = System.Drawing.Color.Indigo;
            this.label18.Location = new System.Drawing.Point(157, 150);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(218, 16);
            this.label18.TabIndex = 24;
            this.label18.Text = "مجموع طول کل مکالمات در کلیه ماهها";
            // 
            // label19
            // 
            this.label19.AutoSize = true;
            this.label19.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label19.ForeColor = System.Drawing.Color.Indigo;
            this.label19.Location = new System.Drawing.Point(165, 122);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(210, 16);
            this.label19.TabIndex = 23;
            this.label19.Text = "مجموع طول کل مکالمات در ماه جاری";
            // 
            // btnShowRecordInAllMonths_Number
            // 
            this.btnShowRecordInAllMonths_Number.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowRecordInAllMonths_Number.Location = new System.Drawing.Point(10, 35);
            this.btnShowRecordInAllMonths_Number.Name = "btnShowRecordInAllMonths_Number";
            this.btnShowRecordInAllMonths_Number.Size = new System.Drawing.Size(31, 23);
            this.btnShowRecordInAllMonths_Number.TabIndex = 12;
            this.btnShowRecordInAllMonths_Number.UseVisualStyleBackColor = true;
            this.btnShowRecordInAllMonths_Number.Click += new System.EventHandler(this.btnShowRecordInAllMonths_Number_Click);
            // 
            // btnShowRecordsInCurrentMonth_Number
            // 
            this.btnShowRecordsInCurrentMonth_Number.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowRecordsInCurrentMonth_Number.Location = new System.Drawing.Point(10, 7);
            this.btnShowRecordsInCurrentMonth_Number.Name = "btnShowRecordsInCurrentMonth_Number";
            this.btnShowRecordsInCurrentMonth_Number.Size = new System.Drawing.Size(31, 23);
            this.btnShowRecordsInCurrentMonth_Number.TabIndex = 11;
            this.btnShowRecordsInCurrentMonth_Number.UseVisualStyleBackColor = true;
            this.btnShowRecordsInCurrentMonth_Number.Click += new System.EventHandler(this.btnShowRecordsInCurrentMonth_Number_Click);
            // 
            // lblNumberOfNumberInAllMonths
            // 
            this.lblNumberOfNumberInAllMonths.AutoSize = true;
            this.lblNumberOfNumberInAllMonths.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfNumberInAllMonths.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfNumberInAllMonths.Location = new System.Drawing.Point(55, 38);
            this.lblNumberOfNumberInAllMonths.Name = "lblNumberOfNumberInAllMonths";
            this.lblNumberOfNumberInAllMonths.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfNumberInAllMonths.TabIndex = 3;
            this.lblNumberOfNumberInAllMonths.Text = "0";
            // 
            // lblNumberOFNumberInCurrentMonth
            // 
            this.lblNumberOFNumberInCurrentMonth.AutoSize = true;
            this.lblNumberOFNumberInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOFNumberInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOFNumberInCurrentMonth.Location = new System.Drawing.Point(55, 10);
            this.lblNumberOFNumberInCurrentMonth.Name = "lblNumberOFNumberInCurrentMonth";
            this.lblNumberOFNumberInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOFNumberInCurrentMonth.TabIndex = 2;
            this.lblNumberOFNumberInCurrentMonth.Text = "0";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label3.ForeColor = System.Drawing.Color.Indigo;
            this.label3.Location = new System.Drawing.Point(184, 38);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(191, 16);
            this.label3.TabIndex = 1;
            this.label3.Text = "مکالمات این شماره در کلیه ماهها";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label1.ForeColor = System.Drawing.Color.Indigo;
            this.label1.Location = new System.Drawing.Point(192, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(183, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "مکالمات این شماره در ماه جاری";
            // 
            // pnlPerson
            // 
            this.pnlPerson.BackColor = System.Drawing.Color.LightSteelBlue;
            this.pnlPerson.Controls.Add(this.btnShowMore5InAllMonths_Person);
            this.pnlPerson.Controls.Add(this.btnShowMore5InCurrentMonth_Person);
            this.pnlPerson.Controls.Add(this.lblMoreThan5PersonInAllMonth);
            this.pnlPerson.Controls.Add(this.label8);
            this.pnlPerson.Controls.Add(this.lblAvgOfPersonInAllMonth);
            this.pnlPerson.Controls.Add(this.label5);
            this.pnlPerson.Controls.Add(this.lblAvgOfPersonInCurrentMonth);
            this.pnlPerson.Controls.Add(this.lblNumberOfFacturs);
            this.pnlPerson.Controls.Add(this.lblMoreThan5PersonInCurrentMonth);
            this.pnlPerson.Controls.Add(this.label7);
            this.pnlPerson.Controls.Add(this.lblSumOfPersonInAllMonth);
            this.pnlPerson.Controls.Add(this.lblNumberOfFinancialDocuments);
            this.pnlPerson.Controls.Add(this.lblSumOfPersonInCurrentMonth);
            this.pnlPerson.Controls.Add(this.btnShowFacturs);
            this.pnlPerson.Controls.Add(this.btnShowFinancialDocuments);
            this.pnlPerson.Controls.Add(this.label11);
            this.pnlPerson.Controls.Add(this.lblNumberOfInteractions);
            this.pnlPerson.Controls.Add(this.label12);
            this.pnlPerson.Controls.Add(this.btnShowInteractions);
            this.pnlPerson.Controls.Add(this.label13);
            this.pnlPerson.Controls.Add(this.Label10);
            this.pnlPerson.Controls.Add(this.label9);
            this.pnlPerson.Controls.Add(this.label6);
            this.pnlPerson.Controls.Add(this.btnShowRecordInAllMonths_Person);
            this.pnlPerson.Controls.Add(this.btnShowRecordsInCurrentMonth_Person);
            this.pnlPerson.Controls.Add(this.lblNumberOfPersonInAllMonths);
            this.pnlPerson.Controls.Add(this.lblNumberOfPersonInCurrentMonth);
            this.pnlPerson.Controls.Add(this.label4);
            this.pnlPerson.Controls.Add(this.label2);
            this.pnlPerson.Location = new System.Drawing.Point(45, 52);
            this.pnlPerson.Name = "pnlPerson";
            this.pnlPerson.Size = new System.Drawing.Size(388, 349);
            this.pnlPerson.TabIndex = 1;
            // 
            // lblMoreThan5PersonInAllMonth
            // 
            this.lblMoreThan5PersonInAllMonth.AutoSize = true;
            this.lblMoreThan5PersonInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblMoreThan5PersonInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblMoreThan5PersonInAllMonth.Location = new System.Drawing.Point(58, 97);
            this.lblMoreThan5PersonInAllMonth.Name = "lblMoreThan5PersonInAllMonth";
            this.lblMoreThan5PersonInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblMoreThan5PersonInAllMonth.TabIndex = 28;
            this.lblMoreThan5PersonInAllMonth.Text = "0";
            // 
            // lblMoreThan5PersonInCurrentMonth
            // 
            this.lblMoreThan5PersonInCurrentMonth.AutoSize = true;
            this.lblMoreThan5PersonInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblMoreThan5PersonInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblMoreThan5PersonInCurrentMonth.Location = new System.Drawing.Point(58, 68);
            this.lblMoreThan5PersonInCurrentMonth.Name = "lblMoreThan5PersonInCurrentMonth";
            this.lblMoreThan5PersonInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblMoreThan5PersonInCurrentMonth.TabIndex = 27;
            this.lblMoreThan5PersonInCurrentMonth.Text = "0";
            // 
            // lblAvgOfPersonInAllMonth
            // 
            this.lblAvgOfPersonInAllMonth.AutoSize = true;
            this.lblAvgOfPersonInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblAvgOfPersonInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblAvgOfPersonInAllMonth.Location = new System.Drawing.Point(58, 300);
            this.lblAvgOfPersonInAllMonth.Name = "lblAvgOfPersonInAllMonth";
            this.lblAvgOfPersonInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblAvgOfPersonInAllMonth.TabIndex = 26;
            this.lblAvgOfPersonInAllMonth.Text = "0";
            // 
            // lblAvgOfPersonInCurrentMonth
            // 
            this.lblAvgOfPersonInCurrentMonth.AutoSize = true;
            this.lblAvgOfPersonInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblAvgOfPersonInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblAvgOfPersonInCurrentMonth.Location = new System.Drawing.Point(58, 271);
            this.lblAvgOfPersonInCurrentMonth.Name = "lblAvgOfPersonInCurrentMonth";
            this.lblAvgOfPersonInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblAvgOfPersonInCurrentMonth.TabIndex = 25;
            this.lblAvgOfPersonInCurrentMonth.Text = "0";
            // 
            // lblSumOfPersonInAllMonth
            // 
            this.lblSumOfPersonInAllMonth.AutoSize = true;
            this.lblSumOfPersonInAllMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblSumOfPersonInAllMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblSumOfPersonInAllMonth.Location = new System.Drawing.Point(58, 242);
            this.lblSumOfPersonInAllMonth.Name = "lblSumOfPersonInAllMonth";
            this.lblSumOfPersonInAllMonth.Size = new System.Drawing.Size(15, 16);
            this.lblSumOfPersonInAllMonth.TabIndex = 24;
            this.lblSumOfPersonInAllMonth.Text = "0";
            // 
            // lblSumOfPersonInCurrentMonth
            // 
            this.lblSumOfPersonInCurrentMonth.AutoSize = true;
            this.lblSumOfPersonInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblSumOfPersonInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblSumOfPersonInCurrentMonth.Location = new System.Drawing.Point(58, 213);
            this.lblSumOfPersonInCurrentMonth.Name = "lblSumOfPersonInCurrentMonth";
            this.lblSumOfPersonInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblSumOfPersonInCurrentMonth.TabIndex = 23;
            this.lblSumOfPersonInCurrentMonth.Text = "0";
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label13.ForeColor = System.Drawing.Color.Indigo;
            this.label13.Location = new System.Drawing.Point(151, 97);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(224, 16);
            this.label13.TabIndex = 22;
            this.label13.Text = "مکالمات بیشتر از 5 دقیقه در کلیه ماهها";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label12.ForeColor = System.Drawing.Color.Indigo;
            this.label12.Location = new System.Drawing.Point(159, 68);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(216, 16);
            this.label12.TabIndex = 21;
            this.label12.Text = "مکالمات بیشتر از 5 دقیقه در ماه جاری";
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label11.ForeColor = System.Drawing.Color.Indigo;
            this.label11.Location = new System.Drawing.Point(172, 300);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(203, 16);
            this.label11.TabIndex = 20;
            this.label11.Text = "میانگین طول مکالمات در کلیه ماهها";
            // 
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.Label10.ForeColor = System.Drawing.Color.Indigo;
            this.Label10.Location = new System.Drawing.Point(180, 271);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(195, 16);
            this.Label10.TabIndex = 19;
            this.Label10.Text = "میانگین طول مکالمات در ماه جاری";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label9.ForeColor = System.Drawing.Color.Indigo;
            this.label9.Location = new System.Drawing.Point(157, 242);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(218, 16);
            this.label9.TabIndex = 18;
            this.label9.Text = "مجموع طول کل مکالمات در کلیه ماهها";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label6.ForeColor = System.Drawing.Color.Indigo;
            this.label6.Location = new System.Drawing.Point(165, 213);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(210, 16);
            this.label6.TabIndex = 17;
            this.label6.Text = "مجموع طول کل مکالمات در ماه جاری";
            // 
            // btnShowInteractions
            // 
            this.btnShowInteractions.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowInteractions.Location = new System.Drawing.Point(14, 181);
            this.btnShowInteractions.Name = "btnShowInteractions";
            this.btnShowInteractions.Size = new System.Drawing.Size(31, 23);
            this.btnShowInteractions.TabIndex = 16;
            this.btnShowInteractions.UseVisualStyleBackColor = true;
            this.btnShowInteractions.Click += new System.EventHandler(this.btnShowInteractions_Click);
            // 
            // lblNumberOfInteractions
            // 
            this.lblNumberOfInteractions.AutoSize = true;
            this.lblNumberOfInteractions.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfInteractions.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfInteractions.Location = new System.Drawing.Point(58, 184);
            this.lblNumberOfInteractions.Name = "lblNumberOfInteractions";
            this.lblNumberOfInteractions.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfInteractions.TabIndex = 15;
            this.lblNumberOfInteractions.Text = "0";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label8.ForeColor = System.Drawing.Color.Indigo;
            this.label8.Location = new System.Drawing.Point(326, 184);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(49, 16);
            this.label8.TabIndex = 14;
            this.label8.Text = "تعاملات";
            // 
            // btnShowFinancialDocuments
            // 
            this.btnShowFinancialDocuments.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowFinancialDocuments.Location = new System.Drawing.Point(14, 152);
            this.btnShowFinancialDocuments.Name = "btnShowFinancialDocuments";
            this.btnShowFinancialDocuments.Size = new System.Drawing.Size(31, 23);
            this.btnShowFinancialDocuments.TabIndex = 13;
            this.btnShowFinancialDocuments.UseVisualStyleBackColor = true;
            this.btnShowFinancialDocuments.Click += new System.EventHandler(this.btnShowFinancialDocuments_Click);
            // 
            // btnShowFacturs
            // 
            this.btnShowFacturs.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowFacturs.Location = new System.Drawing.Point(14, 123);
            this.btnShowFacturs.Name = "btnShowFacturs";
            this.btnShowFacturs.Size = new System.Drawing.Size(31, 23);
            this.btnShowFacturs.TabIndex = 12;
            this.btnShowFacturs.UseVisualStyleBackColor = true;
            this.btnShowFacturs.Click += new System.EventHandler(this.btnShowFacturs_Click);
            // 
            // btnShowRecordInAllMonths_Person
            // 
            this.btnShowRecordInAllMonths_Person.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowRecordInAllMonths_Person.Location = new System.Drawing.Point(14, 36);
            this.btnShowRecordInAllMonths_Person.Name = "btnShowRecordInAllMonths_Person";
            this.btnShowRecordInAllMonths_Person.Size = new System.Drawing.Size(31, 23);
            this.btnShowRecordInAllMonths_Person.TabIndex = 11;
            this.btnShowRecordInAllMonths_Person.UseVisualStyleBackColor = true;
            this.btnShowRecordInAllMonths_Person.Click += new System.EventHandler(this.btnShowRecordInAllMonths_Person_Click);
            // 
            // btnShowRecordsInCurrentMonth_Person
            // 
            this.btnShowRecordsInCurrentMonth_Person.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowRecordsInCurrentMonth_Person.Location = new System.Drawing.Point(14, 7);
            this.btnShowRecordsInCurrentMonth_Person.Name = "btnShowRecordsInCurrentMonth_Person";
            this.btnShowRecordsInCurrentMonth_Person.Size = new System.Drawing.Size(31, 23);
            this.btnShowRecordsInCurrentMonth_Person.TabIndex = 10;
            this.btnShowRecordsInCurrentMonth_Person.UseVisualStyleBackColor = true;
            this.btnShowRecordsInCurrentMonth_Person.Click += new System.EventHandler(this.btnShowRecordsInCurrentMonth_Person_Click);
            // 
            // lblNumberOfFinancialDocuments
            // 
            this.lblNumberOfFinancialDocuments.AutoSize = true;
            this.lblNumberOfFinancialDocuments.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfFinancialDocuments.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfFinancialDocuments.Location = new System.Drawing.Point(58, 155);
            this.lblNumberOfFinancialDocuments.Name = "lblNumberOfFinancialDocuments";
            this.lblNumberOfFinancialDocuments.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfFinancialDocuments.TabIndex = 9;
            this.lblNumberOfFinancialDocuments.Text = "0";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label7.ForeColor = System.Drawing.Color.Indigo;
            this.label7.Location = new System.Drawing.Point(266, 155);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(109, 16);
            this.label7.TabIndex = 8;
            this.label7.Text = "اسناد مالی موجود";
            // 
            // lblNumberOfFacturs
            // 
            this.lblNumberOfFacturs.AutoSize = true;
            this.lblNumberOfFacturs.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfFacturs.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfFacturs.Location = new System.Drawing.Point(58, 126);
            this.lblNumberOfFacturs.Name = "lblNumberOfFacturs";
            this.lblNumberOfFacturs.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfFacturs.TabIndex = 7;
            this.lblNumberOfFacturs.Text = "0";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label5.ForeColor = System.Drawing.Color.Indigo;
            this.label5.Location = new System.Drawing.Point(274, 126);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(101, 16);
            this.label5.TabIndex = 6;
            this.label5.Text = "فاکتورهای موجود";
            // 
            // lblNumberOfPersonInAllMonths
            // 
            this.lblNumberOfPersonInAllMonths.AutoSize = true;
            this.lblNumberOfPersonInAllMonths.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfPersonInAllMonths.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfPersonInAllMonths.Location = new System.Drawing.Point(58, 39);
            this.lblNumberOfPersonInAllMonths.Name = "lblNumberOfPersonInAllMonths";
            this.lblNumberOfPersonInAllMonths.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfPersonInAllMonths.TabIndex = 5;
            this.lblNumberOfPersonInAllMonths.Text = "0";
            // 
            // lblNumberOfPersonInCurrentMonth
            // 
            this.lblNumberOfPersonInCurrentMonth.AutoSize = true;
            this.lblNumberOfPersonInCurrentMonth.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblNumberOfPersonInCurrentMonth.ForeColor = System.Drawing.Color.Indigo;
            this.lblNumberOfPersonInCurrentMonth.Location = new System.Drawing.Point(58, 10);
            this.lblNumberOfPersonInCurrentMonth.Name = "lblNumberOfPersonInCurrentMonth";
            this.lblNumberOfPersonInCurrentMonth.Size = new System.Drawing.Size(15, 16);
            this.lblNumberOfPersonInCurrentMonth.TabIndex = 4;
            this.lblNumberOfPersonInCurrentMonth.Text = "0";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label4.ForeColor = System.Drawing.Color.Indigo;
            this.label4.Location = new System.Drawing.Point(192, 39);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(183, 16);
            this.label4.TabIndex = 2;
            this.label4.Text = "مکالمات با این نام در کلیه ماهها";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label2.ForeColor = System.Drawing.Color.Indigo;
            this.label2.Location = new System.Drawing.Point(200, 10);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(175, 16);
            this.label2.TabIndex = 1;
            this.label2.Text = "مکالمات با این نام در ماه جاری";
            // 
            // bgWorker
            // 
            this.bgWorker.WorkerReportsProgress = true;
            this.bgWorker.WorkerSupportsCancellation = true;
            this.bgWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(this.bgWorker_DoWork);
            this.bgWorker.ProgressChanged += new System.ComponentModel.ProgressChangedEventHandler(this.bgWorker_ProgressChanged);
            this.bgWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.bgWorker_RunWorkerCompleted);
            // 
            // pBar
            // 
            this.pBar.Location = new System.Drawing.Point(46, 25);
            this.pBar.MarqueeAnimationSpeed = 25;
            this.pBar.Name = "pBar";
            this.pBar.Size = new System.Drawing.Size(387, 10);
            this.pBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee;
            this.pBar.TabIndex = 2;
            this.pBar.Visible = false;
            // 
            // btnShowMore5InCurrentMonth_Person
            // 
            this.btnShowMore5InCurrentMonth_Person.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowMore5InCurrentMonth_Person.Location = new System.Drawing.Point(14, 65);
            this.btnShowMore5InCurrentMonth_Person.Name = "btnShowMore5InCurrentMonth_Person";
            this.btnShowMore5InCurrentMonth_Person.Size = new System.Drawing.Size(31, 23);
            this.btnShowMore5InCurrentMonth_Person.TabIndex = 29;
            this.btnShowMore5InCurrentMonth_Person.UseVisualStyleBackColor = true;
            this.btnShowMore5InCurrentMonth_Person.Click += new System.EventHandler(this.btnShowMore5InCurrentMonth_Person_Click);
            // 
            // btnShowMore5InAllMonths_Person
            // 
            this.btnShowMore5InAllMonths_Person.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowMore5InAllMonths_Person.Location = new System.Drawing.Point(14, 94);
            this.btnShowMore5InAllMonths_Person.Name = "btnShowMore5InAllMonths_Person";
            this.btnShowMore5InAllMonths_Person.Size = new System.Drawing.Size(31, 23);
            this.btnShowMore5InAllMonths_Person.TabIndex = 30;
            this.btnShowMore5InAllMonths_Person.UseVisualStyleBackColor = true;
            this.btnShowMore5InAllMonths_Person.Click += new System.EventHandler(this.btnShowMore5InAllMonths_Person_Click);
            // 
            // btnShowMore5InCurrentMonth_Number
            // 
            this.btnShowMore5InCurrentMonth_Number.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowMore5InCurrentMonth_Number.Location = new System.Drawing.Point(10, 63);
            this.btnShowMore5InCurrentMonth_Number.Name = "btnShowMore5InCurrentMonth_Number";
            this.btnShowMore5InCurrentMonth_Number.Size = new System.Drawing.Size(31, 23);
            this.btnShowMore5InCurrentMonth_Number.TabIndex = 35;
            this.btnShowMore5InCurrentMonth_Number.UseVisualStyleBackColor = true;
            this.btnShowMore5InCurrentMonth_Number.Click += new System.EventHandler(this.btnShowMore5InCurrentMonth_Number_Click);
            // 
            // btnShowMore5InAllMonths_Number
            // 
            this.btnShowMore5InAllMonths_Number.Image = global::BrabeZa.Properties.Resources.ZoomHS;
            this.btnShowMore5InAllMonths_Number.Location = new System.Drawing.Point(10, 91);
            this.btnShowMore5InAllMonths_Number.Name = "btnShowMore5InAllMonths_Number";
            this.btnShowMore5InAllMonths_Number.Size = new System.Drawing.Size(31, 23);
            this.btnShowMore5InAllMonths_Number.TabIndex = 36;
            this.btnShowMore5InAllMonths_Number.UseVisualStyleBackColor = true;
            this.btnShowMore5InAllMonths_Number.Click += new System.EventHandler(this.btnShowMore5InAllMonths_Number_Click);
            // 
            // frmInformation
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.LightSteelBlue;
            this.ClientSize = new System.Drawing.Size(487, 423);
            this.Controls.Add(this.pBar);
            this.Controls.Add(this.pnlPerson);
            this.Controls.Add(this.pnlNumber);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.ForeColor = System.Drawing.Color.White;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmInformation";
            this.Text = "Information";
            this.Load += new System.EventHandler(this.frmInformation_Load);
            this.pnlNumber.ResumeLayout(false);
            this.pnlNumber.PerformLayout();
            this.pnlPerson.ResumeLayout(false);
            this.pnlPerson.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlNumber;
        private System.Windows.Forms.Label lblNumberOfNumberInAllMonths;
        private System.Windows.Forms.Label lblNumberOFNumberInCurrentMonth;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlPerson;
        private System.Windows.Forms.Label lblNumberOfPersonInAllMonths;
        private System.Windows.Forms.Label lblNumberOfPersonInCurrentMonth;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label2;
        private System.ComponentModel.BackgroundWorker bgWorker;
        private System.Windows.Forms.ProgressBar pBar;
        private System.Windows.Forms.Label lblNumberOfFacturs;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label lblNumberOfFinancialDocuments;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button btnShowRecordsInCurrentMonth_Person;
        private System.Windows.Forms.Button btnShowFinancialDocuments;
        private System.Windows.Forms.Button btnShowFacturs;
        private System.Windows.Forms.Button btnShowRecordInAllMonths_Person;
        private System.Windows.Forms.Button btnShowRecordInAllMonths_Number;
        private System.Windows.Forms.Button btnShowRecordsInCurrentMonth_Number;
        private System.Windows.Forms.Button btnShowInteractions;
        private System.Windows.Forms.Label lblNumberOfInteractions;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label lblMoreThan5NumberInAllMonth;
        private System.Windows.Forms.Label lblMoreThan5NumberInCurrentMonth;
        private System.Windows.Forms.Label lblAvgOfNumberInAllMonth;
        private System.Windows.Forms.Label lblAvgOfNumberInCurrentMonth;
        private System.Windows.Forms.Label lblSumOfNumberInAllMonth;
        private System.Windows.Forms.Label lblSumOfNumberInCurrentMonth;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label Label17;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.Label label19;
        private System.Windows.Forms.Label lblMoreThan5PersonInAllMonth;
        private System.Windows.Forms.Label lblMoreThan5PersonInCurrentMonth;
        private System.Windows.Forms.Label lblAvgOfPersonInAllMonth;
        private System.Windows.Forms.Label lblAvgOfPersonInCurrentMonth;
        private System.Windows.Forms.Label lblSumOfPersonInAllMonth;
        private System.Windows.Forms.Label lblSumOfPersonInCurrentMonth;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label Label10;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Button btnShowMore5InAllMonths_Person;
        private System.Windows.Forms.Button btnShowMore5InCurrentMonth_Person;
        private System.Windows.Forms.Button btnShowMore5InAllMonths_Number;
        private System.Windows.Forms.Button btnShowMore5InCurrentMonth_Number;
    }
}

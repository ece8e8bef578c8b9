namespace RenraDex
{
    partial class ucLogReport
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucLogReport));
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lvPacketLog = new System.Windows.Forms.ListView();
            this.colPacketTime = new System.Windows.Forms.ColumnHeader();
            this.colPacketFrom = new System.Windows.Forms.ColumnHeader();
            this.colPacketTo = new System.Windows.Forms.ColumnHeader();
            this.colPacket = new System.Windows.Forms.ColumnHeader();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cardToServiceToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CardToServiceBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CardToServiceTextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.serviceToCardToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ServiceToCardBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ServiceToCardTextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.serviceToClientToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ServiceToClientBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ServiceToClientTextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.clientToServiceToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ClientToServiceBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ClientToServiceTextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.clientToCardToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ClientToCardBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ClientToCardTextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cardToClientToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CardToClientBinaryToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CardToClientextToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.filteredGroupToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.lvLog = new System.Windows.Forms.ListView();
            this.colLogTime = new System.Windows.Forms.ColumnHeader();
            this.colLogType = new System.Windows.Forms.ColumnHeader();
            this.colRef = new System.Windows.Forms.ColumnHeader();
            this.colLog = new System.Windows.Forms.ColumnHeader();
            this.lvMessage = new System.Windows.Forms.ListView();
            this.colTime = new System.Windows.Forms.ColumnHeader();
            this.colType = new System.Windows.Forms.ColumnHeader();
            this.colMessage = new System.Windows.Forms.ColumnHeader();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnSave = new System.Windows.Forms.Button();
            this.btnCopy = new System.Windows.Forms.Button();
            this.btnClear = new System.Windows.Forms.Button();
            this.btnPlayPause = new System.Windows.Forms.Button();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblSearchCount = new System.Windows.Forms.Label();
            this.btnRefresh = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.btnSearch = new System.Windows.Forms.Button();
            this.btnSearchUp = new System.Windows.Forms.Button();
            this.btnSearchDown = new System.Windows.Forms.Button();
            this.panel3 = new System.Windows.Forms.Panel();
            this.txtBoxSearch = new System.Windows.Forms.TextBox();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.tableLayoutPanel1.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel2, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel3, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(591, 173);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36F));
            this.tableLayoutPanel2.Controls.Add(this.panel2, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.panel1, 1, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 40);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(585, 130);
            this.tableLayoutPanel2.TabIndex = 3;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lvPacketLog);
            this.panel2.Controls.Add(this.lvLog);
            this.panel2.Controls.Add(this.lvMessage);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(543, 124);
            this.panel2.TabIndex = 1;
            // 
            // lvPacketLog
            // 
            this.lvPacketLog.Alignment = System.Windows.Forms.ListViewAlignment.Left;
            this.lvPacketLog.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colPacketTime,
            this.colPacketFrom,
            this.colPacketTo,
            this.colPacket});
            this.lvPacketLog.ContextMenuStrip = this.contextMenuStrip1;
            this.lvPacketLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvPacketLog.FullRowSelect = true;
            this.lvPacketLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
            this.lvPacketLog.HideSelection = false;
            this.lvPacketLog.Location = new System.Drawing.Point(0, 0);
            this.lvPacketLog.Name = "lvPacketLog";
            this.lvPacketLog.Size = new System.Drawing.Size(543, 124);
            this.lvPacketLog.TabIndex = 29;
            this.lvPacketLog.UseCompatibleStateImageBehavior = false;
            this.lvPacketLog.View = System.Windows.Forms.View.Details;
            this.lvPacketLog.KeyUp += new System.Windows.Forms.KeyEventHandler(this.lvPacketLog_KeyUp);
            // 
            // colPacketTime
            // 
            this.colPacketTime.Text = "Time";
            this.colPacketTime.Width = 150;
            // 
            // colPacketFrom
            // 
            this.colPacketFrom.Text = "From";
            this.colPacketFrom.Width = 70;
            // 
            // colPacketTo
            // 
            this.colPacketTo.Text = "To";
            this.colPacketTo.Width = 70;
            // 
            // colPacket
            // 
            this.colPacket.Text = "Packet";
            this.colPacket.Width = 1000;
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cardToServiceToolStripMenuItem,
            this.serviceToCardToolStripMenuItem,
            this.serviceToClientToolStripMenuItem,
            this.clientToServiceToolStripMenuItem,
            this.toolStripSeparator2,
            this.clientToCardToolStripMenuItem,
            this.cardToClientToolStripMenuItem,
            this.toolStripSeparator1,
            this.filteredGroupToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(163, 170);
            this.contextMenuStrip1.Closed += new System.Windows.Forms.ToolStripDropDownClosedEventHandler(this.contextMenuStrip1_Closed);
            this.contextMenuStrip1.Opening += new System.ComponentModel.CancelEventHandler(this.contextMenuStrip1_Opening);
            // 
            // cardToServiceToolStripMenuItem
            // 
            this.cardToServiceToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CardToServiceBinaryToolStripMenuItem,
            this.CardToServiceTextToolStripMenuItem});
            this.cardToServiceToolStripMenuItem.Name = "cardToServiceToolStripMenuItem";
            this.cardToServiceToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.cardToServiceToolStripMenuItem.Text = "Card To Service";
            // 
            // CardToServiceBinaryToolStripMenuItem
            // 
            this.CardToServiceBinaryToolStripMenuItem.CheckOnClick = true;
            this.CardToServiceBinaryToolStripMenuItem.Name = "CardToServiceBinaryToolStripMenuItem";
            this.CardToServiceBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.CardToServiceBinaryToolStripMenuItem.Text = "Binary";
            this.CardToServiceBinaryToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // CardToServiceTextToolStripMenuItem
            // 
            this.CardToServiceTextToolStripMenuItem.CheckOnClick = true;
            this.CardToServiceTextToolStripMenuItem.Name = "CardToServiceTextToolStripMenuItem";
            this.CardToServiceTextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.CardToServiceTextToolStripMenuItem.Text = "Text";
            this.CardToServiceTextToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // serviceToCardToolStripMenuItem
            // 
            this.serviceToCardToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ServiceToCardBinaryToolStripMenuItem,
            this.ServiceToCardTextToolStripMenuItem});
            this.serviceToCardToolStripMenuItem.Name = "serviceToCardToolStripMenuItem";
            this.serviceToCardToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.serviceToCardToolStripMenuItem.Text = "Service To Card";
            // 
            // ServiceToCardBinaryToolStripMenuItem
            // 
            this.ServiceToCardBinaryToolStripMenuItem.CheckOnClick = true;
            this.ServiceToCardBinaryToolStripMenuItem.Name = "ServiceToCardBinaryToolStripMenuItem";
            this.ServiceToCardBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ServiceToCardBinaryToolStripMenuItem.Text = "Binary";
            this.ServiceToCardBinaryToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // ServiceToCardTextToolStripMenuItem
            // 
            this.ServiceToCardTextToolStripMenuItem.CheckOnClick = true;
            this.ServiceToCardTextToolStripMenuItem.Name = "ServiceToCardTextToolStripMenuItem";
            this.ServiceToCardTextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ServiceToCardTextToolStripMenuItem.Text = "Text";
            this.ServiceToCardTextToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // serviceToClientToolStripMenuItem
            // 
            this.serviceToClientToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ServiceToClientBinaryToolStripMenuItem,
            this.ServiceToClientTextToolStripMenuItem});
            this.serviceToClientToolStripMenuItem.Name = "serviceToClientToolStripMenuItem";
            this.serviceToClientToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.serviceToClientToolStripMenuItem.Text = "Service To Client";
            // 
            // ServiceToClientBinaryToolStripMenuItem
            // 
            this.ServiceToClientBinaryToolStripMenuItem.CheckOnClick = true;
            this.ServiceToClientBinaryToolStripMenuItem.Name = "ServiceToClientBinaryToolStripMenuItem";
            this.ServiceToClientBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ServiceToClientBinaryToolStripMenuItem.Text = "Binary";
            this.ServiceToClientBinaryToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // ServiceToClientTextToolStripMenuItem
            // 
            this.ServiceToClientTextToolStripMenuItem.CheckOnClick = true;
            this.ServiceToClientTextToolStripMenuItem.Name = "ServiceToClientTextToolStripMenuItem";
            this.ServiceToClientTextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ServiceToClientTextToolStripMenuItem.Text = "Text";
            this.ServiceToClientTextToolStripMenuItem.CheckStateChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // clientToServiceToolStripMenuItem
            // 
            this.clientToServiceToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ClientToServiceBinaryToolStripMenuItem,
            this.ClientToServiceTextToolStripMenuItem});
            this.clientToServiceToolStripMenuItem.Name = "clientToServiceToolStripMenuItem";
            this.clientToServiceToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.clientToServiceToolStripMenuItem.Text = "Client To Service";
            // 
            // ClientToServiceBinaryToolStripMenuItem
            // 
            this.ClientToServiceBinaryToolStripMenuItem.CheckOnClick = true;
            this.ClientToServiceBinaryToolStripMenuItem.Name = "ClientToServiceBinaryToolStripMenuItem";
            this.ClientToServiceBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ClientToServiceBinaryToolStripMenuItem.Text = "Binary";
            this.ClientToServiceBinaryToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // ClientToServiceTextToolStripMenuItem
            // 
            this.ClientToServiceTextToolStripMenuItem.CheckOnClick = true;
            this.ClientToServiceTextToolStripMenuItem.Name = "ClientToServiceTextToolStripMenuItem";
            this.ClientToServiceTextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ClientToServiceTextToolStripMenuItem.Text = "Text";
            this.ClientToServiceTextToolStripMenuItem.CheckedChanged += new System.EventHandler(this.M_CheckedChanged);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(159, 6);
            // 
            // clientToCardToolStripMenuItem
            // 
            this.clientToCardToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ClientToCardBinaryToolStripMenuItem,
            this.ClientToCardTextToolStripMenuItem});
            this.clientToCardToolStripMenuItem.Name = "clientToCardToolStripMenuItem";
            this.clientToCardToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.clientToCardToolStripMenuItem.Text = "Client To Card";
            // 
            // ClientToCardBinaryToolStripMenuItem
            // 
            this.ClientToCardBinaryToolStripMenuItem.CheckOnClick = true;
            this.ClientToCardBinaryToolStripMenuItem.Name = "ClientToCardBinaryToolStripMenuItem";
            this.ClientToCardBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ClientToCardBinaryToolStripMenuItem.Text = "Binary";
            // 
            // ClientToCardTextToolStripMenuItem
            // 
            this.ClientToCardTextToolStripMenuItem.CheckOnClick = true;
            this.ClientToCardTextToolStripMenuItem.Name = "ClientToCardTextToolStripMenuItem";
            this.ClientToCardTextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.ClientToCardTextToolStripMenuItem.Text = "Text";
            // 
            // cardToClientToolStripMenuItem
            // 
            this.cardToClientToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CardToClientBinaryToolStripMenuItem,
            this.CardToClientextToolStripMenuItem});
            this.cardToClientToolStripMenuItem.Name = "cardToClientToolStripMenuItem";
            this.cardToClientToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.cardToClientToolStripMenuItem.Text = "Card To Client";
            // 
            // CardToClientBinaryToolStripMenuItem
            // 
            this.CardToClientBinaryToolStripMenuItem.CheckOnClick = true;
            this.CardToClientBinaryToolStripMenuItem.Name = "CardToClientBinaryToolStripMenuItem";
            this.CardToClientBinaryToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.CardToClientBinaryToolStripMenuItem.Text = "Binary";
            // 
            // CardToClientextToolStripMenuItem
            // 
            this.CardToClientextToolStripMenuItem.CheckOnClick = true;
            this.CardToClientextToolStripMenuItem.Name = "CardToClientextToolStripMenuItem";
            this.CardToClientextToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.CardToClientextToolStripMenuItem.Text = "Text";
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(159, 6);
            // 
            // filteredGroupToolStripMenuItem
            // 
            this.filteredGroupToolStripMenuItem.Name = "filteredGroupToolStripMenuItem";
            this.filteredGroupToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.filteredGroupToolStripMenuItem.Text = "Filtered Group";
            // 
            // lvLog
            // 
            this.lvLog.Alignment = System.Windows.Forms.ListViewAlignment.Left;
            this.lvLog.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colLogTime,
            this.colLogType,
            this.colRef,
            this.colLog});
            this.lvLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvLog.FullRowSelect = true;
            this.lvLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
            this.lvLog.HideSelection = false;
            this.lvLog.Location = new System.Drawing.Point(0, 0);
            this.lvLog.Name = "lvLog";
            this.lvLog.Size = new System.Drawing.Size(543, 124);
            this.lvLog.TabIndex = 28;
            this.lvLog.UseCompatibleStateImageBehavior = false;
            this.lvLog.View = System.Windows.Forms.View.Details;
            this.lvLog.KeyUp += new System.Windows.Forms.KeyEventHandler(this.lvLog_KeyUp);
            // 
            // colLogTime
            // 
            this.colLogTime.Text = "Time";
            this.colLogTime.Width = 150;
            // 
            // colLogType
            // 
            this.colLogType.Text = "Type";
            this.colLogType.Width = 70;
            // 
            // colRef
            // 
            this.colRef.Text = "Refrence";
            this.colRef.Width = 100;
            // 
            // colLog
            // 
            this.colLog.Text = "Message";
            this.colLog.Width = 1000;
            // 
            // lvMessage
            // 
            this.lvMessage.Alignment = System.Windows.Forms.ListViewAlignment.Left;
            this.lvMessage.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colTime,
            this.colType,
            this.colMessage});
            this.lvMessage.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvMessage.FullRowSelect = true;
            this.lvMessage.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
            this.lvMessage.HideSelection = false;
            this.lvMessage.Location = new System.Drawing.Point(0, 0);
            this.lvMessage.Name = "lvMessage";
            this.lvMessage.Size = new System.Drawing.Size(543, 124);
            this.lvMessage.TabIndex = 27;
            this.lvMessage.UseCompatibleStateImageBehavior = false;
            this.lvMessage.View = System.Windows.Forms.View.Details;
            this.lvMessage.KeyUp += new System.Windows.Forms.KeyEventHandler(this.lvMessage_KeyUp);
            // 
            // colTime
            // 
            this.colTime.Text = "Time";
            this.colTime.Width = 150;
            // 
            // colType
            // 
            this.colType.Text = "Type";
            this.colType.Width = 150;
            // 
            // colMessage
            // 
            this.colMessage.Text = "Message";
            this.colMessage.Width = 1000;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnSave);
            this.panel1.Controls.Add(this.btnCopy);
            this.panel1.Controls.Add(this.btnClear);
            this.panel1.Controls.Add(this.btnPlayPause);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(552, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(30, 124);
            this.panel1.TabIndex = 0;
            // 
            // btnSave
            // 
            this.btnSave.Image = global::RenraDex.Properties.Resources.saveHS;
            this.btnSave.Location = new System.Drawing.Point(1, 76);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(29, 23);
            this.btnSave.TabIndex = 3;
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnCopy
            // 
            this.btnCopy.Image = global::RenraDex.Properties.Resources.CopyHS;
            this.btnCopy.Location = new System.Drawing.Point(1, 51);
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.Size = new System.Drawing.Size(29, 23);
            this.btnCopy.TabIndex = 2;
            this.btnCopy.UseVisualStyleBackColor = true;
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // btnClear
            // 
            this.btnClear.Image = global::RenraDex.Properties.Resources.DeleteHS;
            this.btnClear.Location = new System.Drawing.Point(1, 26);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(29, 23);
            this.btnClear.TabIndex = 1;
            this.btnClear.UseVisualStyleBackColor = true;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // btnPlayPause
            // 
            this.btnPlayPause.Location = new System.Drawing.Point(1, 1);
            this.btnPlayPause.Name = "btnPlayPause";
            this.btnPlayPause.Size = new System.Drawing.Size(29, 23);
            this.btnPlayPause.TabIndex = 0;
            this.btnPlayPause.UseVisualStyleBackColor = true;
            this.btnPlayPause.Click += new System.EventHandler(this.btnPlayPause_Click);
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 2;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 247F));
            this.tableLayoutPanel3.Controls.Add(this.panel4, 1, 0);
            this.tableLayoutPanel3.Controls.Add(this.panel3, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(585, 31);
            this.tableLayoutPanel3.TabIndex = 4;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.lblSearchCount);
            this.panel4.Controls.Add(this.btnRefresh);
            this.panel4.Controls.Add(this.label1);
            this.panel4.Controls.Add(this.btnSearch);
            this.panel4.Controls.Add(this.btnSearchUp);
            this.panel4.Controls.Add(this.btnSearchDown);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(341, 3);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(241, 25);
            this.panel4.TabIndex = 6;
            // 
            // lblSearchCount
            // 
            this.lblSearchCount.AutoSize = true;
            this.lblSearchCount.ForeColor = System.Drawing.Color.SteelBlue;
            this.lblSearchCount.Location = new System.Drawing.Point(215, 5);
            this.lblSearchCount.Name = "lblSearchCount";
            this.lblSearchCount.Size = new System.Drawing.Size(13, 13);
            this.lblSearchCount.TabIndex = 9;
            this.lblSearchCount.Text = "0";
            // 
            // btnRefresh
            // 
            this.btnRefresh.Image = global::RenraDex.Properties.Resources.delete;
            this.btnRefresh.Location = new System.Drawing.Point(35, 0);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new System.Drawing.Size(29, 23);
            this.btnRefresh.TabIndex = 4;
            this.btnRefresh.UseVisualStyleBackColor = true;
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(134, 5);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(75, 13);
            this.label1.TabIndex = 8;
            this.label1.Text = "Search Count:";
            // 
            // btnSearch
            // 
            this.btnSearch.Image = global::RenraDex.Properties.Resources.ZoomHS;
            this.btnSearch.Location = new System.Drawing.Point(3, 0);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(29, 23);
            this.btnSearch.TabIndex = 4;
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // btnSearchUp
            // 
            this.btnSearchUp.Enabled = false;
            this.btnSearchUp.Image = global::RenraDex.Properties.Resources.FillUpHS;
            this.btnSearchUp.Location = new System.Drawing.Point(99, 0);
            this.btnSearchUp.Name = "btnSearchUp";
            this.btnSearchUp.Size = new System.Drawing.Size(29, 23);
            this.btnSearchUp.TabIndex = 7;
            this.btnSearchUp.UseVisualStyleBackColor = true;
            this.btnSearchUp.Click += new System.EventHandler(this.btnSearchUp_Click);
            // 
            // btnSearchDown
            // 
            this.btnSearchDown.Image = global::RenraDex.Properties.Resources.FillDownHS;
            this.btnSearchDown.Location = new System.Drawing.Point(67, 0);
            this.btnSearchDown.Name = "btnSearchDown";
            this.btnSearchDown.Size = new System.Drawing.Size(29, 23);
            this.btnSearchDown.TabIndex = 6;
            this.btnSearchDown.UseVisualStyleBackColor = true;
            this.btnSearchDown.Click += new System.EventHandler(this.btnSearchDown_Click);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.txtBoxSearch);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(332, 25);
            this.panel3.TabIndex = 7;
            // 
            // txtBoxSearch
            // 
            this.txtBoxSearch.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtBoxSearch.Location = new System.Drawing.Point(0, 0);
            this.txtBoxSearch.Name = "txtBoxSearch";
            this.txtBoxSearch.Size = new System.Drawing.Size(332, 20);
            this.txtBoxSearch.TabIndex = 5;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "PauseHS.png");
            this.imageList1.Images.SetKeyName(1, "PlayHS.png");
            // 
            // ucLogReport
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "ucLogReport";
            this.Size = new System.Drawing.Size(591, 173);
            this.Load += new System.EventHandler(this.ucReport_Load);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.ListView lvMessage;
        private System.Windows.Forms.ColumnHeader colTime;
        private System.Windows.Forms.ColumnHeader colMessage;
        private System.Windows.Forms.ListView lvLog;
        private System.Windows.Forms.ColumnHeader colLogTime;
        private System.Windows.Forms.ColumnHeader colLogType;
        private System.Windows.Forms.ColumnHeader colRef;
        private System.Windows.Forms.ColumnHeader colLog;
        private System.Windows.Forms.ColumnHeader colType;
        private System.Windows.Forms.TextBox txtBoxSearch;
        private System.Windows.Forms.Button btnSearch;
        private System.Windows.Forms.SaveFileDialog saveFileDialog1;
        private System.Windows.Forms.Button btnRefresh;
        private System.Windows.Forms.ListView lvPacketLog;
        private System.Windows.Forms.ColumnHeader colPacketTime;
        private System.Windows.Forms.ColumnHeader colPacketFrom;
        private System.Windows.Forms.ColumnHeader colPacketTo;
        private System.Windows.Forms.ColumnHeader colPacket;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem cardToServiceToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CardToServiceBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CardToServiceTextToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem serviceToCardToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ServiceToCardBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ServiceToCardTextToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem serviceToClientToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ServiceToClientTextToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem clientToServiceToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ClientToServiceTextToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.Button btnSearchUp;
        private System.Windows.Forms.Button btnSearchDown;
        private System.Windows.Forms.Label lblSearchCount;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.Button btnCopy;
        private System.Windows.Forms.Button btnClear;
        private System.Windows.Forms.Button btnPlayPause;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.ToolStripMenuItem ServiceToClientBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ClientToServiceBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem filteredGroupToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem clientToCardToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ClientToCardBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ClientToCardTextToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem cardToClientToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CardToClientBinaryToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CardToClientextToolStripMenuItem;
    }
}

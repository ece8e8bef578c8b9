using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace CybeLia
{
    partial class ucAutoOutgoingCall
    {
        private System.Windows.Forms.DataGridView dgvOutgoingSetting;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem editToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem deleteToolStripMenuItem;
        private DataGridViewTextBoxColumn colChannel;
        private DataGridViewCheckBoxColumn colActive;
        private DataGridViewCheckBoxColumn colLoop;
        private DataGridViewTextBoxColumn colSchedulingToCall;
        private DataGridViewTextBoxColumn colTimeBetween2Calls;
        private DataGridViewTextBoxColumn colTimeBeforeOnhook;
        private DataGridViewTextBoxColumn colPreCallNumber;
        private DataGridViewTextBoxColumn colCallNumbers;
        private DataGridViewTextBoxColumn colOrderForCallNumber;
        private DataGridViewTextBoxColumn colLasNumber;

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.dgvOutgoingSetting = new System.Windows.Forms.DataGridView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.editToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.colChannel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colActive = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.colLoop = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.colSchedulingToCall = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTimeBetween2Calls = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTimeBeforeOnhook = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPreCallNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCallNumbers = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOrderForCallNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLasNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgvOutgoingSetting)).BeginInit();
            this.contextMenuStrip1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgvOutgoingSetting
            // 
            this.dgvOutgoingSetting.AllowUserToAddRows = false;
            this.dgvOutgoingSetting.AllowUserToDeleteRows = false;
            this.dgvOutgoingSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvOutgoingSetting.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colChannel,
            this.colActive,
            this.colLoop,
            this.colSchedulingToCall,
            this.colTimeBetween2Calls,
            this.colTimeBeforeOnhook,
            this.colPreCallNumber,
            this.colCallNumbers,
            this.colOrderForCallNumber,
            this.colLasNumber});
            this.dgvOutgoingSetting.ContextMenuStrip = this.contextMenuStrip1;
            this.dgvOutgoingSetting.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvOutgoingSetting.Location = new System.Drawing.Point(23, 23);
            this.dgvOutgoingSetting.Name = "dgvOutgoingSetting";
            this.dgvOutgoingSetting.ReadOnly = true;
            this.dgvOutgoingSetting.RowHeadersVisible = false;
            this.dgvOutgoingSetting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvOutgoingSetting.Size = new System.Drawing.Size(524, 384);
            this.dgvOutgoingSetting.TabIndex = 2;
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.editToolStripMenuItem,
            this.deleteToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(106, 48);
            // 
            // editToolStripMenuItem
            // 
            this.editToolStripMenuItem.Name = "editToolStripMenuItem";
            this.editToolStripMenuItem.Size = new System.Drawing.Size(105, 22);
            this.editToolStripMenuItem.Text = "ویرایش";
            this.editToolStripMenuItem.Click += new System.EventHandler(this.editToolStripMenuItem_Click);
            // 
            // deleteToolStripMenuItem
            // 
            this.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem";
            this.deleteToolStripMenuItem.Size = new System.Drawing.Size(105, 22);
            this.deleteToolStripMenuItem.Text = "حذف";
            this.deleteToolStripMenuItem.Click += new System.EventHandler(this.deleteToolStripMenuItem_Click);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 3;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Controls.Add(this.dgvOutgoingSetting, 1, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(570, 430);
            this.tableLayoutPanel1.TabIndex = 3;
            // 
            // colChannel
            // 
            this.colChannel.HeaderText = "کانالها";
            this.colChannel.Name = "colChannel";
            this.colChannel.ReadOnly = true;
            // 
            // colActive
            // 
            this.colActive.HeaderText = "فعال";
            this.colActive.Name = "colActive";
            this.colActive.ReadOnly = true;
            this.colActive.Width = 40;
            // 
            // colLoop
            // 
            this.colLoop.HeaderText = "شروع مجدد";
            this.colLoop.Name = "colLoop";
            this.colLoop.ReadOnly = true;
            this.colLoop.Width = 40;
            // 
            // colSchedulingToCall
            // 
            this.colSchedulingToCall.HeaderText = "زمان بندی شماره گیری";
            this.colSchedulingToCall.Name = "colSchedulingToCall";
            this.colSchedulingToCall.ReadOnly = true;
            // 
            // colTimeBetween2Calls
            // 
            this.colTimeBetween2Calls.HeaderText = "مدت زمان بین دو تماس";
            this.colTimeBetween2Calls.Name = "colTimeBetween2Calls";
            this.colTimeBetween2Calls.ReadOnly = true;
            // 
            // colTimeBeforeOnhook
            // 
            this.colTimeBeforeOnhook.HeaderText = "مدت زمان قبل از قطع تماس";
            this.colTimeBeforeOnhook.Name = "colTimeBeforeOnhook";
            this.colTimeBeforeOnhook.ReadOnly = true;
            // 
            // colPreCallNumber
            // 
            this.colPreCallNumber.HeaderText = "پیش شماره های تماس";
            this.colPreCallNumber.Name = "colPreCallNumber";
            this.colPreCallNumber.ReadOnly = true;
            // 
            // colCallNumbers
            // 
            this.colCallNumbers.HeaderText = "شماره های تماس";
            this.colCallNumbers.Name = "colCallNumbers";
            this.colCallNumbers.ReadOnly = true;
            // 
            // colOrderForCallNumber
            // 
            this.colOrderForCallNumber.HeaderText = "ترتیب تماس";
            this.colOrderForCallNumber.Name = "colOrderForCallNumber";
            this.colOrderForCallNumber.ReadOnly = true;
            // 
            // colLasNumber
            // 
            this.colLasNumber.HeaderText = "آخرین شماره تماس گرفته شده";
            this.colLasNumber.Name = "colLasNumber";
            this.colLasNumber.ReadOnly = true;
            this.colLasNumber.Width = 200;
            // 
            // ucAutoOutgoingCall
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "ucOutgoingCall";
            this.Size = new System.Drawing.Size(570, 430);
            ((System.ComponentModel.ISupportInitialize)(this.dgvOutgoingSetting)).EndInit();
            this.contextMenuStrip1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

    }
}

namespace RenraDex
{
    partial class ucChannel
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucChannel));
            this.lblIndex = new System.Windows.Forms.Label();
            this.cmsDynamicItems = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.SuspendLayout();
            // 
            // lblIndex
            // 
            this.lblIndex.BackColor = System.Drawing.Color.Salmon;
            this.lblIndex.ContextMenuStrip = this.cmsDynamicItems;
            this.lblIndex.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.lblIndex.ForeColor = System.Drawing.Color.White;
            this.lblIndex.Location = new System.Drawing.Point(0, 0);
            this.lblIndex.Name = "lblIndex";
            this.lblIndex.Size = new System.Drawing.Size(23, 23);
            this.lblIndex.TabIndex = 0;
            this.lblIndex.Text = "0";
            this.lblIndex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblIndex.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lblIndex_MouseDown);
            // 
            // cmsDynamicItems
            // 
            this.cmsDynamicItems.Name = "cmsChannel";
            this.cmsDynamicItems.Size = new System.Drawing.Size(61, 4);
            this.cmsDynamicItems.Opening += new System.ComponentModel.CancelEventHandler(this.cmsDynamicItems_Opening);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "Ok-Blue.bmp");
            // 
            // ucChannel
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.lblIndex);
            this.Name = "ucChannel";
            this.Size = new System.Drawing.Size(23, 23);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblIndex;
        private System.Windows.Forms.ContextMenuStrip cmsDynamicItems;
        private System.Windows.Forms.ImageList imageList1;
    }
}

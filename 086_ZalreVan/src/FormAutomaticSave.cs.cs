/*
 * Shows a small fixed-size dialog where the user picks one of two radio-style options and then
 * confirms or cancels. On Load, checkBoxXNew is checked and the instance is stored in globalForm.
 * Ok sets bleButton and only hides the form, so checkBoxXNew and checkBoxXUpdate can still be read
 * afterwards. Cancel sets bleCancelButton and closes the form. Neither flag is reset here, so a
 * reused instance keeps earlier answers.
 */
using System;
using System.Windows.Forms;
using DevComponents.DotNetBar.Controls;

namespace ZalreVan
{
    public class FormMessage : DevComponents.DotNetBar.Office2007Form
    {
        /// <summary>
        /// Assigned in Load, so it stays null until an instance is first loaded; each later load
        /// replaces it.
        /// </summary>
        public static FormMessage globalForm;
        private DevComponents.DotNetBar.PanelEx panelEx2;
        public DevComponents.DotNetBar.ButtonX buttonXCancell;
        public DevComponents.DotNetBar.ButtonX buttonXOk;
        private DevComponents.DotNetBar.PanelEx panelExComments;
        private DevComponents.DotNetBar.LabelX labelXCompanyPersonComments;
        private System.Windows.Forms.CheckedListBox checkedListBoxDynamicComments;
        private DevComponents.DotNetBar.LabelX labelXTotalDiscount;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTotalDiscount;
        private DevComponents.DotNetBar.LabelX labelXDiscountComment3;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscountComment3;
        private DevComponents.DotNetBar.LabelX labelXDiscount3;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscount3;
        private DevComponents.DotNetBar.LabelX labelXDiscountComment2;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscountComment2;
        private DevComponents.DotNetBar.LabelX labelXDiscount2;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXDiscount2;
        private DevComponents.DotNetBar.LabelX labelXTotal;
        private DevComponents.DotNetBar.Controls.TextBoxX textBoxXTotal;
        /// <summary>
        /// Set only by the ok handler; stays false if the dialog is closed any other way.
        /// </summary>
        public bool bleButton = false;
        public bool bleCancelButton = false;
        public DevComponents.DotNetBar.ButtonX buttonX1Cancell;
        public DevComponents.DotNetBar.ButtonX buttonX2ok;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXUpdate;
        public DevComponents.DotNetBar.Controls.CheckBoxX checkBoxXNew;
        private System.ComponentModel.IContainer components = null;


        public FormMessage()
        {
            InitializeComponent();
        }

        private void FormMessage_Load(object sender, EventArgs e)
        {
            checkBoxXNew.Checked = true;
            globalForm = this;
        }

        private void buttonX2ok_Click(object sender, EventArgs e)
        {
            bleButton = true;
            // Hiding instead of closing keeps the instance and its option states available to the
            // code that opened it.
            this.Hide();
        }

        private void buttonX1Cancell_Click(object sender, EventArgs e)
        {
            bleCancelButton = true;
            // Close ends the dialog, so callers should rely on bleCancelButton rather than on the
            // form's controls.
            this.Close();
        }

        /// <summary>
        /// Releases designer-created components only on explicit disposal, then lets the base form
        /// free its controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Both CheckBoxX controls use the RadioButton style, so they behave as one exclusive
        /// choice. Only buttonX2ok and buttonX1Cancell get Click handlers.
        /// </summary>
        private void InitializeComponent()
        {
            this.panelEx2 = new DevComponents.DotNetBar.PanelEx();
            this.checkBoxXNew = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.checkBoxXUpdate = new DevComponents.DotNetBar.Controls.CheckBoxX();
            this.buttonX2ok = new DevComponents.DotNetBar.ButtonX();
            this.buttonX1Cancell = new DevComponents.DotNetBar.ButtonX();
            this.buttonXCancell = new DevComponents.DotNetBar.ButtonX();
            this.buttonXOk = new DevComponents.DotNetBar.ButtonX();
            this.panelExComments = new DevComponents.DotNetBar.PanelEx();
            this.labelXCompanyPersonComments = new DevComponents.DotNetBar.LabelX();
            this.checkedListBoxDynamicComments = new System.Windows.Forms.CheckedListBox();
            this.labelXTotalDiscount = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTotalDiscount = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscountComment3 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscountComment3 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscount3 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscount3 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscountComment2 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscountComment2 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXDiscount2 = new DevComponents.DotNetBar.LabelX();
            this.textBoxXDiscount2 = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.labelXTotal = new DevComponents.DotNetBar.LabelX();
            this.textBoxXTotal = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.panelEx2.SuspendLayout();
            this.panelExComments.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelEx2
            // 
            this.panelEx2.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelEx2.Controls.Add(this.checkBoxXNew);
            this.panelEx2.Controls.Add(this.checkBoxXUpdate);
            this.panelEx2.Controls.Add(this.buttonX2ok);
            this.panelEx2.Controls.Add(this.buttonX1Cancell);
            this.panelEx2.Controls.Add(this.buttonXCancell);
            this.panelEx2.Controls.Add(this.buttonXOk);
            this.panelEx2.Controls.Add(this.panelExComments);
            this.panelEx2.Location = new System.Drawing.Point(3, -1);
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.Size = new System.Drawing.Size(189, 79);
            this.panelEx2.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panelEx2.Style.GradientAngle = 90;
            this.panelEx2.TabIndex = 81;
            // 
            // checkBoxXNew
            // 
            this.checkBoxXNew.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXNew.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXNew.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.checkBoxXNew.Location = new System.Drawing.Point(68, 23);
            this.checkBoxXNew.Name = "checkBoxXNew";
            this.checkBoxXNew.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.checkBoxXNew.Size = new System.Drawing.Size(101, 14);
            this.checkBoxXNew.TabIndex = 78;
            this.checkBoxXNew.Text = "ثبت سند جدید";
            // 
            // checkBoxXUpdate
            // 
            this.checkBoxXUpdate.BackColor = System.Drawing.Color.Transparent;
            this.checkBoxXUpdate.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton;
            this.checkBoxXUpdate.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.checkBoxXUpdate.Location = new System.Drawing.Point(75, 3);
            this.checkBoxXUpdate.Name = "checkBoxXUpdate";
            this.checkBoxXUpdate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.checkBoxXUpdate.Size = new System.Drawing.Size(94, 14);
            this.checkBoxXUpdate.TabIndex = 77;
            this.checkBoxXUpdate.Text = "ویرایش سند";
            // 
            // buttonX2ok
            // 
            this.buttonX2ok.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonX2ok.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonX2ok.Location = new System.Drawing.Point(112, 47);
            this.buttonX2ok.Name = "buttonX2ok";
            this.buttonX2ok.Size = new System.Drawing.Size(45, 27);
            this.buttonX2ok.TabIndex = 76;
            this.buttonX2ok.Text = "ok";
            this.buttonX2ok.Click += new System.EventHandler(this.buttonX2ok_Click);
            // 
            // buttonX1Cancell
            // 
            this.buttonX1Cancell.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonX1Cancell.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonX1Cancell.Location = new System.Drawing.Point(40, 47);
            this.buttonX1Cancell.Name = "buttonX1Cancell";
            this.buttonX1Cancell.Size = new System.Drawing.Size(44, 27);
            this.buttonX1Cancell.TabIndex = 75;
            this.buttonX1Cancell.Text = "Cancel";
            this.buttonX1Cancell.Click += new System.EventHandler(this.buttonX1Cancell_Click);
            // 
            // buttonXCancell
            // 
            this.buttonXCancell.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXCancell.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonXCancell.Location = new System.Drawing.Point(35, -179);
            this.buttonXCancell.Name = "buttonXCancell";
            this.buttonXCancell.Size = new System.Drawing.Size(44, 27);
            this.buttonXCancell.TabIndex = 74;
            this.buttonXCancell.Text = "Cancell";
            // 
            // buttonXOk
            // 
            this.buttonXOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.buttonXOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonXOk.Location = new System.Drawing.Point(103, -179);
            this.buttonXOk.Name = "buttonXOk";
            this.buttonXOk.Size = new System.Drawing.Size(45, 27);
            this.buttonXOk.TabIndex = 73;
            this.buttonXOk.Text = "ok";
            // 
            // panelExComments
            // 
            this.panelExComments.CanvasColor = System.Drawing.SystemColors.Control;
            this.panelExComments.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.panelExComments.Controls.Add(this.labelXCompanyPersonComments);
            this.panelExComments.Controls.Add(this.checkedListBoxDynamicComments);
            this.panelExComments.Controls.Add(this.labelXTotalDiscount);
            this.panelExComments.Controls.Add(this.textBoxXTotalDiscount);
            this.panelExComments.Controls.Add(this.labelXDiscountComment3);
            this.panelExComments.Controls.Add(this.textBoxXDiscountComment3);
            this.panelExComments.Controls.Add(this.labelXDiscount3);
            this.panelExComments.Controls.Add(this.textBoxXDiscount3);
            this.panelExComments.Controls.Add(this.labelXDiscountComment2);
            this.panelExComments.Controls.Add(this.textBoxXDiscountComment2);
            this.panelExComments.Controls.Add(this.labelXDiscount2);
            this.panelExComments.Controls.Add(this.textBoxXDiscount2);
            this.panelExComments.Controls.Add(this.labelXTotal);
            this.panelExComments.Controls.Add(this.textBoxXTotal);
            this.panelExComments.Location = new System.Drawing.Point(-268, 97);
            this.panelExComments.Name = "panelExComments";
            this.panelExComments.Size = new System.Drawing.Size(724, 160);
            this.panelExComments.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panelExComments.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.Lavender;
            this.panelExComments.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.LavenderText;
            this.panelExComments.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panelExComments.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.Sage;
            this.panelExComments.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.SageText;
            this.panelExComments.Style.GradientAngle = 90;
            this.panelExComments.TabIndex = 72;
            // 
            // labelXCompanyPersonComments
            // 
            this.labelXCompanyPersonComments.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXCompanyPersonComments.BackColor = System.Drawing.Color.Transparent;
            this.labelXCompanyPersonComments.Location = new System.Drawing.Point(657, 66);
            this.labelXCompanyPersonComments.Name = "labelXCompanyPersonComments";
            this.labelXCompanyPersonComments.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXCompanyPersonComments.Size = new System.Drawing.Size(53, 14);
            this.labelXCompanyPersonComments.TabIndex = 79;
            this.labelXCompanyPersonComments.Text = " توضیحات :";
            // 
            // checkedListBoxDynamicComments
            // 
            this.checkedListBoxDynamicComments.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.checkedListBoxDynamicComments.CheckOnClick = true;
            this.checkedListBoxDynamicComments.FormattingEnabled = true;
            this.checkedListBoxDynamicComments.HorizontalScrollbar = true;
            this.checkedListBoxDynamicComments.Location = new System.Drawing.Point(129, 53);
            this.checkedListBoxDynamicComments.Name = "checkedListBoxDynamicComments";
            this.checkedListBoxDynamicComments.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.checkedListBoxDynamicComments.Size = new System.Drawing.Size(516, 94);
            this.checkedListBoxDynamicComments.TabIndex = 78;
            // 
            // labelXTotalDiscount
            // 
            this.labelXTotalDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelXTotalDiscount.BackColor = System.Drawing.Color.Transparent;
            this.labelXTotalDiscount.Location = new System.Drawing.Point(126, 12);
            this.labelXTotalDiscount.Name = "labelXTotalDiscount";
            this.labelXTotalDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTotalDiscount.Size = new System.Drawing.Size(57, 14);
            this.labelXTotalDiscount.TabIndex = 76;
            this.labelXTotalDiscount.Text = " تخفیف کل:";
            // 
            // textBoxXTotalDiscount
            // 
            this.textBoxXTotalDiscount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXTotalDiscount.Border.Class = "TextBoxBorder";
            this.textBoxXTotalDiscount.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTotalDiscount.Location = new System.Drawing.Point(9, 3);
            this.textBoxXTotalDiscount.MaxLength = 25;
            this.textBoxXTotalDiscount.Name = "textBoxXTotalDiscount";
            this.textBoxXTotalDiscount.ReadOnly = true;
            this.textBoxXTotalDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.textBoxXTotalDiscount.Size = new System.Drawing.Size(115, 20);
            this.textBoxXTotalDiscount.TabIndex = 77;
            this.textBoxXTotalDiscount.Text = "0";
            // 
            // labelXDiscountComment3
            // 
            this.labelXDiscountComment3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscountComment3.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscountComment3.Location = new System.Drawing.Point(546, 33);
            this.labelXDiscountComment3.Name = "labelXDiscountComment3";
            this.labelXDiscountComment3.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscountComment3.Size = new System.Drawing.Size(28, 14);
            this.labelXDiscountComment3.TabIndex = 75;
            this.labelXDiscountComment3.Text = "بابت : ";
            // 
            // textBoxXDiscountComment3
            // 
            this.textBoxXDiscountComment3.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXDiscountComment3.Border.Class = "TextBoxBorder";
            this.textBoxXDiscountComment3.Location = new System.Drawing.Point(191, 27);
            this.textBoxXDiscountComment3.Name = "textBoxXDiscountComment3";
            this.textBoxXDiscountComment3.Size = new System.Drawing.Size(349, 20);
            this.textBoxXDiscountComment3.TabIndex = 74;
            // 
            // labelXDiscount3
            // 
            this.labelXDiscount3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscount3.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscount3.Location = new System.Drawing.Point(659, 33);
            this.labelXDiscount3.Name = "labelXDiscount3";
            this.labelXDiscount3.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscount3.Size = new System.Drawing.Size(43, 14);
            this.labelXDiscount3.TabIndex = 73;
            this.labelXDiscount3.Text = " تخفیف : ";
            // 
            // textBoxXDiscount3
            // 
            this.textBoxXDiscount3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscount3.Border.Class = "TextBoxBorder";
            this.textBoxXDiscount3.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXDiscount3.Location = new System.Drawing.Point(593, 27);
            this.textBoxXDiscount3.MaxLength = 0;
            this.textBoxXDiscount3.Name = "textBoxXDiscount3";
            this.textBoxXDiscount3.Size = new System.Drawing.Size(51, 20);
            this.textBoxXDiscount3.TabIndex = 72;
            this.textBoxXDiscount3.WatermarkText = "0";
            // 
            // labelXDiscountComment2
            // 
            this.labelXDiscountComment2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscountComment2.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscountComment2.Location = new System.Drawing.Point(546, 8);
            this.labelXDiscountComment2.Name = "labelXDiscountComment2";
            this.labelXDiscountComment2.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscountComment2.Size = new System.Drawing.Size(28, 14);
            this.labelXDiscountComment2.TabIndex = 71;
            this.labelXDiscountComment2.Text = "بابت : ";
            // 
            // textBoxXDiscountComment2
            // 
            this.textBoxXDiscountComment2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXDiscountComment2.Border.Class = "TextBoxBorder";
            this.textBoxXDiscountComment2.Location = new System.Drawing.Point(191, 3);
            this.textBoxXDiscountComment2.Name = "textBoxXDiscountComment2";
            this.textBoxXDiscountComment2.Size = new System.Drawing.Size(349, 20);
            this.textBoxXDiscountComment2.TabIndex = 70;
            // 
            // labelXDiscount2
            // 
            this.labelXDiscount2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelXDiscount2.BackColor = System.Drawing.Color.Transparent;
            this.labelXDiscount2.Location = new System.Drawing.Point(648, 9);
            this.labelXDiscount2.Name = "labelXDiscount2";
            this.labelXDiscount2.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXDiscount2.Size = new System.Drawing.Size(55, 14);
            this.labelXDiscount2.TabIndex = 69;
            this.labelXDiscount2.Text = " تخفیف : ";
            // 
            // textBoxXDiscount2
            // 
            this.textBoxXDiscount2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxXDiscount2.Border.Class = "TextBoxBorder";
            this.textBoxXDiscount2.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXDiscount2.Location = new System.Drawing.Point(593, 3);
            this.textBoxXDiscount2.MaxLength = 0;
            this.textBoxXDiscount2.Name = "textBoxXDiscount2";
            this.textBoxXDiscount2.Size = new System.Drawing.Size(51, 20);
            this.textBoxXDiscount2.TabIndex = 68;
            this.textBoxXDiscount2.WatermarkText = "0";
            // 
            // labelXTotal
            // 
            this.labelXTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelXTotal.BackColor = System.Drawing.Color.Transparent;
            this.labelXTotal.Location = new System.Drawing.Point(126, 34);
            this.labelXTotal.Name = "labelXTotal";
            this.labelXTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.labelXTotal.Size = new System.Drawing.Size(47, 14);
            this.labelXTotal.TabIndex = 66;
            this.labelXTotal.Text = " جمع کل:";
            // 
            // textBoxXTotal
            // 
            this.textBoxXTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxXTotal.Border.Class = "TextBoxBorder";
            this.textBoxXTotal.FocusHighlightColor = System.Drawing.Color.Gold;
            this.textBoxXTotal.Location = new System.Drawing.Point(9, 27);
            this.textBoxXTotal.MaxLength = 25;
            this.textBoxXTotal.Name = "textBoxXTotal";
            this.textBoxXTotal.ReadOnly = true;
            this.textBoxXTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.textBoxXTotal.Size = new System.Drawing.Size(115, 20);
            this.textBoxXTotal.TabIndex = 67;
            this.textBoxXTotal.Text = "0";
            // 
            // FormMessage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Desktop;
            this.BackgroundImage = global::ZalreVan.Properties.Resources.white_background_2_1_;
            this.ClientSize = new System.Drawing.Size(195, 80);
            this.Controls.Add(this.panelEx2);
            this.EnableGlass = false;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormMessage";
            this.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Load += new System.EventHandler(this.FormMessage_Load);
            this.panelEx2.ResumeLayout(false);
            this.panelExComments.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}

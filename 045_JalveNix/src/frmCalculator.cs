using System;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Windows.Forms;

namespace JalveNix
{
    /// <summary>
    /// Leave calculator: for one employee and a Persian date range, counts the working days
    /// (not Thursday, Friday or a calendar holiday), the hours those days ask for, the hours the
    /// attendance (tblIMS_PersonnelTime by card no.) shows, and the leave that the shortfall
    /// makes, in days; saves the result in the employee's leave history (tblIMS_Vacation).
    /// Only a full-access user may pick another employee or delete a saved row.
    /// </summary>
    public class frmCalculator : Form
    {
        internal ComboBox cmbPersonel = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 220 };
        internal TextBox txtStart = new TextBox { Width = 90 };
        internal TextBox txtStop = new TextBox { Width = 90 };
        internal NumericUpDown numHours = new NumericUpDown { Minimum = 1, Maximum = 24, DecimalPlaces = 2, Value = 8, Width = 60 };
        internal Button btnCalculate = new Button { Text = "محاسبه", AutoSize = true };
        internal Button btnSave = new Button { Text = "ثبت", AutoSize = true, Enabled = false };
        internal Button btnDelete = new Button { Text = "حذف", AutoSize = true };
        internal Label lblResult = new Label { AutoSize = true };
        internal DataGridView dgHistory = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };

        private readonly bool m_bIsAdmin;
        private Collection<clsMain.clsPersonel> m_colPersonel = new Collection<clsMain.clsPersonel>();
        private string m_strResult = "";

        public frmCalculator(bool bIsAdmin)
        {
            m_bIsAdmin = bIsAdmin;
            Text = "محاسبه مرخصی";
            RightToLeft = RightToLeft.Yes;
            Width = 640; Height = 420;
            StartPosition = FormStartPosition.CenterScreen;

            FlowLayoutPanel top = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true };
            top.Controls.AddRange(new Control[] { new Label { Text = "پرسنل", AutoSize = true }, cmbPersonel,
                new Label { Text = "از", AutoSize = true }, txtStart, new Label { Text = "تا", AutoSize = true }, txtStop,
                new Label { Text = "ساعت کار روزانه", AutoSize = true }, numHours, btnCalculate, btnSave, btnDelete, lblResult });
            Controls.Add(dgHistory);
            Controls.Add(top);
            dgHistory.Columns.Add("colId", "کد");
            dgHistory.Columns.Add("colStart", "از");
            dgHistory.Columns.Add("colStop", "تا");
            dgHistory.Columns.Add("colResult", "نتیجه");
            dgHistory.Columns["colId"].Visible = false;
            dgHistory.Columns["colResult"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            cmbPersonel.Enabled = m_bIsAdmin;
            btnDelete.Enabled = m_bIsAdmin;
            cmbPersonel.SelectedIndexChanged += cmbPersonel_SelectedIndexChanged;
            btnCalculate.Click += btnCalculate_Click;
            btnSave.Click += btnSave_Click;
            btnDelete.Click += btnDelete_Click;
            Load += frmCalculator_Load;
        }

        private void frmCalculator_Load(object sender, EventArgs e)
        {
            if (m_bIsAdmin)
                m_colPersonel = clsSql.GetAllPersonel();
            else
                m_colPersonel.Add(clsSql.GetPersonel(clsMain.m_iUserId));
            foreach (clsMain.clsPersonel p in m_colPersonel)
                cmbPersonel.Items.Add(p.m_strName);
            for (int i = 0; i < m_colPersonel.Count; i++)
                if (m_colPersonel[i].m_iId == clsMain.m_iUserId)
                    cmbPersonel.SelectedIndex = i;
        }

        private clsMain.clsPersonel Selected()
        {
            return cmbPersonel.SelectedIndex < 0 ? null : m_colPersonel[cmbPersonel.SelectedIndex];
        }

        private void cmbPersonel_SelectedIndexChanged(object sender, EventArgs e)
        {
            clsMain.clsPersonel p = Selected();
            string strLast = clsSql.GetLastStopDate(p.m_iId);
            DateTime dtStart = strLast == "" ? new PersianCalendar().ToDateTime(new PersianCalendar().GetYear(DateTime.Now), 1, 1, 0, 0, 0, 0)
                                             : clsMain.ConvertPersianStringToGorgianDateTime(strLast).AddDays(1);
            txtStart.Text = clsMain.ConvertGergoianDateTimeToPersianString(dtStart);
            txtStop.Text = clsMain.ConvertGergoianDateTimeToPersianString(DateTime.Now);
            lblResult.Text = "";
            btnSave.Enabled = false;
            Fill_History(p.m_iId);
        }

        private void Fill_History(int iUserId)
        {
            dgHistory.Rows.Clear();
            foreach (clsMain.clsVacationHistory h in clsSql.GetVactionHistory(iUserId))
                dgHistory.Rows.Add(h.m_strId, h.m_strStartDate, h.m_strStopDate, h.m_strResult);
        }

        private void btnCalculate_Click(object sender, EventArgs e)
        {
            clsMain.clsPersonel p = Selected();
            DateTime dtStart = clsMain.ConvertPersianStringToGorgianDateTime(txtStart.Text).Date;
            DateTime dtStop = clsMain.ConvertPersianStringToGorgianDateTime(txtStop.Text).Date;
            if (p == null || txtStart.Text.Split('/').Length != 3 || txtStop.Text.Split('/').Length != 3 || dtStop < dtStart)
            {
                MessageBox.Show("لطفاً پرسنل و بازه تاریخ را درست مشخص نمایید", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                return;
            }

            Collection<clsMain.clsCalender> colOff = clsSql.GetOffDays(dtStart, dtStop);
            int iWorkDays = 0;
            for (DateTime dt = dtStart; dt <= dtStop; dt = dt.AddDays(1))
            {
                CDay day = new CDay(dt);
                foreach (clsMain.clsCalender c in colOff)
                    if (Convert.ToDateTime(c.m_strGDate).Date == dt)
                        day.SetHolyday(c.m_strDes);
                if (!day.m_bHoliday && !day.m_bFridayThursday)
                    iWorkDays++;
            }

            double dHoursADay = (double)numHours.Value;
            double dNeed = iWorkDays * dHoursADay;
            double dWorked = clsSql.GetAllPersonelTime(p.m_iKartNo, dtStart, dtStop);
            double dLeave = Math.Round(Math.Max(0, dNeed - dWorked) / dHoursADay, 2);
            m_strResult = "روز کاری: " + iWorkDays + " ، ساعت لازم: " + dNeed + " ، ساعت کارکرد: " + Math.Round(dWorked, 2) + " ، مرخصی (روز): " + dLeave;
            lblResult.Text = m_strResult;
            btnSave.Enabled = true;
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            clsMain.clsPersonel p = Selected();
            if (clsSql.InsertIntoDB(p.m_iId, clsMain.ConvertPersianStringToGorgianDateTime(txtStart.Text), clsMain.ConvertPersianStringToGorgianDateTime(txtStop.Text), m_strResult))
            {
                btnSave.Enabled = false;
                Fill_History(p.m_iId);
            }
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            if (dgHistory.CurrentRow == null) return;
            if (clsSql.DeleteFromDB(dgHistory.CurrentRow.Cells["colId"].Value.ToString()))
                Fill_History(Selected().m_iId);
        }
    }
}

using System;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace ZalreVan
{
    public partial class FormSellFacture
    {
        public enum EFactureType { None, FactureSell, PreFactureSell, FactureBuy, Sell = FactureSell, Facture = None }

        /// <summary>The title under which the checked invoice kind is saved.</summary>
        private string CheckedTitle()
        {
            if (checkBoxXBuy.Checked) return "فاکتور خرید";
            if (checkBoxXPre.Checked) return "پیش فاکتور";
            if (checkBoxXVirtual.Checked) return "فاکتور صوری";
            return "فاکتور فروش";
        }

        /// <summary>
        /// Loads the invoice of the checked kind whose number is in the number box, with its lines,
        /// into the form; says so when there is none and bMessage is set.
        /// </summary>
        private bool IsFactureExist(bool bMessage)
        {
            ElriRixDataSet.tblSTORE_SellFactureDataTable dt = new ElriRixDataSet.tblSTORE_SellFactureDataTable();
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE [FactureNO] = @FactureNO AND [Title] = @Title AND [IsDeleted] = 0", clsGlobal.g_strConnectionString);
            da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
            da.SelectCommand.Parameters.AddWithValue("@Title", CheckedTitle());
            da.Fill(dt);
            IsFactureLoaded = dt.Rows.Count > 0;
            buttonXDelete.Enabled = IsFactureLoaded;
            buttonXPrint.Enabled = IsFactureLoaded;
            if (!IsFactureLoaded)
            {
                if (bMessage)
                    MessageBox.Show("فاکتوری با این شماره یافت نشد");
                return false;
            }
            loadedSellFactureRow = dt[0];
            thisFormID = loadedSellFactureRow.FormID;
            DataRow r = loadedSellFactureRow;
            if (r["FormDate"] != DBNull.Value) faDatePickerDate.SelectedDateTime = (DateTime)r["FormDate"];
            textBoxXDiscount.Text = r["Discount"].ToString();
            textBoxXDiscountComment.Text = r["DiscountComment"].ToString();
            textBoxXDiscount2.Text = r["Discount2"].ToString();
            textBoxXDiscountComment2.Text = r["DiscountComment2"].ToString();
            textBoxXDiscount3.Text = r["Discount3"].ToString();
            textBoxXDiscountComment3.Text = r["DiscountComment3"].ToString();
            textBoxXComm.Text = r["Comments"].ToString();
            comboBoxExSellerName.Text = r["SellerName"].ToString();
            comboBoxExSellerTel.Text = r["SellerTel"].ToString();
            ComboBox requester = checkBoxXBuy.Checked ? (ComboBox)comboBoxExRequesterBuy : comboBoxExRequester;
            ComboBox purchaser = checkBoxXBuy.Checked ? (ComboBox)comboBoxExSellerBuy : comboBoxExPurchaserName;
            DataRow[] quarantine = myForeignDataset.Tables["Quarantine"].Select("iId = " + r["RequesterID"]);
            if (quarantine.Length > 0 && requester.Items.Count > 0)
                requester.SelectedIndex = myForeignDataset.Tables["Quarantine"].Rows.IndexOf(quarantine[0]);
            ComboBoxSelRows = myForeignDataset.Tables["CompanyPerson"].Select("iId = " + r["PurchaserCPID"]);
            purchaser.Items.Clear();
            foreach (DataRow p in ComboBoxSelRows)
                purchaser.Items.Add(p.ItemArray[3].ToString() != "" ? p.ItemArray[2] + " ، " + p.ItemArray[3] : p.ItemArray[2].ToString());
            if (purchaser.Items.Count > 0) purchaser.SelectedIndex = 0;

            ElriRixDataSet.tblSTORE_SellFacturesDetailsDataTable lines = new ElriRixDataSet.tblSTORE_SellFacturesDetailsDataTable();
            SqlDataAdapter daLines = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacturesDetails] WHERE [ParentFactureID] = @ParentFactureID ORDER BY [ID]", clsGlobal.g_strConnectionString);
            daLines.SelectCommand.Parameters.AddWithValue("@ParentFactureID", thisFormID);
            daLines.Fill(lines);
            dataGridViewXSell.Rows.Clear();
            dataGridViewXReturn.Rows.Clear();
            foreach (DataRow l in lines.Rows)
            {
                bool bReturn = l["StuffRetCount"] != DBNull.Value && Convert.ToInt32(l["StuffRetCount"]) > 0;
                (bReturn ? dataGridViewXReturn : dataGridViewXSell).Rows.Add(l["StuffName"], Null(l["StuffSerialNO"]),
                    bReturn ? l["StuffRetCount"] : l["StuffCount"], Convert.ToInt64(l["StuffPrice"]).ToString(), l["StuffDiscount"].ToString(),
                    null, Null(l["ShelfName"]), l["StuffDamaged"] != DBNull.Value && (bool)l["StuffDamaged"] ? "True" : null,
                    Null(l["StuffWarranty"]), Null(l["StuffComments"]), l["StuffID"], l["HasSerial"], null, Null(l["ShelfID"]));
            }
            SumRows();
            return true;
        }

        private static object Null(object v)
        {
            return v == DBNull.Value ? null : v;
        }

        /// <summary>Sets the sums of the sold and returned lines (count × price) and recomputes the totals.</summary>
        private void SumRows()
        {
            sellSum = 0;
            retSum = 0;
            foreach (DataGridViewRow r in dataGridViewXSell.Rows)
                sellSum += Convert.ToInt64(r.Cells["ColumnXCount"].Value) * Convert.ToInt64(r.Cells["ColumnXPrice"].Value);
            foreach (DataGridViewRow r in dataGridViewXReturn.Rows)
                retSum += Convert.ToInt64(r.Cells["ColumnXRCount"].Value) * Convert.ToInt64(r.Cells["ColumnXRPrice"].Value);
            textBoxXDiscount_TextChanged(null, EventArgs.Empty);
        }

        /// <summary>Persian Yeh typed by the user is stored as the Arabic Yeh the saved names use.</summary>
        private string CorrectEncoding(string str)
        {
            return str == null ? null : str.Replace('ی', 'ي');
        }

        /// <summary>Lists the companies/persons whose name holds the typed purchaser text.</summary>
        private void buttonXFindCP_Click(object sender, EventArgs e)
        {
            comboBoxExPurchaserName.Text = CorrectEncoding(comboBoxExPurchaserName.Text);
            string filterText = comboBoxExPurchaserName.Text.Replace("'", "''");
            ComboBoxSelRows = myForeignDataset.Tables["CompanyPerson"].Select("[chName] LIKE '%" + filterText + "%' OR [chPFName] LIKE '%" + filterText + "%'");
            FillPurchasers();
        }

        /// <summary>Lists all companies/persons again.</summary>
        private void buttonXRefreshCP_Click(object sender, EventArgs e)
        {
            ComboBoxSelRows = myForeignDataset.Tables["CompanyPerson"].Select("");
            FillPurchasers();
        }

        private void FillPurchasers()
        {
            comboBoxExPurchaserName.Items.Clear();
            progressBarXCompanyPerson.Value = 0;
            progressBarXCompanyPerson.Maximum = ComboBoxSelRows.Length;
            progressBarXCompanyPerson.Show();
            foreach (DataRow row in ComboBoxSelRows)
            {
                if (row.ItemArray[3].ToString() != "")
                    comboBoxExPurchaserName.Items.Add(row.ItemArray[2].ToString() + " ، " + row.ItemArray[3].ToString());
                else
                    comboBoxExPurchaserName.Items.Add(row.ItemArray[2].ToString());
                progressBarXCompanyPerson.Value = progressBarXCompanyPerson.Value + 1;
            }
            progressBarXCompanyPerson.Hide();
        }

        /// <summary>Edits the sold lines in the product input window.</summary>
        private void buttonXSellGridEdit_Click(object sender, EventArgs e)
        {
            if (myFormInput.EditRows(SellRows, myForeignDataset.Tables["GroupComponentProduct"]))
                SumRows();
        }

        /// <summary>Edits the returned lines in the product input window.</summary>
        private void buttonXRetGridEdit_Click(object sender, EventArgs e)
        {
            if (myFormInput.EditRows(RetRows, myForeignDataset.Tables["GroupComponentProduct"]))
                SumRows();
        }

        /// <summary>Voids the loaded invoice after confirmation: it stays in the table marked deleted.</summary>
        private void buttonXDelete_Click(object sender, EventArgs e)
        {
            if (!IsFactureLoaded)
                return;
            if (MessageBox.Show("آیا فاکتور ابطال شود؟", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                return;
            using (SqlConnection cn = new SqlConnection(clsGlobal.g_strConnectionString))
            {
                cn.Open();
                SqlCommand cmd = new SqlCommand("UPDATE [tblSTORE_SellFacture] SET [IsDeleted] = 1 WHERE [FormID] = @FormID", cn);
                cmd.Parameters.AddWithValue("@FormID", thisFormID);
                cmd.ExecuteNonQuery();
            }
            IsFactureLoaded = false;
            buttonXDelete.Enabled = false;
            buttonXPrint.Enabled = false;
            dataGridViewXSell.Rows.Clear();
            dataGridViewXReturn.Rows.Clear();
        }

        /// <summary>Prints the loaded invoice: its header, lines and totals.</summary>
        private void buttonXPrint_Click(object sender, EventArgs e)
        {
            PrintDocument doc = new PrintDocument();
            doc.DocumentName = Text.Trim() + " " + textBoxXFactureNO.Text;
            doc.PrintPage += (s, pe) =>
            {
                Font f = Font;
                float y = 40;
                Action<string> line = t => { pe.Graphics.DrawString(t, f, Brushes.Black, 40, y); y += f.GetHeight(pe.Graphics) + 4; };
                line(CheckedTitle() + " " + textBoxXFactureNO.Text + "   " + lblDate.Text);
                line(comboBoxExSellerName.Text + "   " + comboBoxExPurchaserName.Text);
                foreach (DataGridViewRow r in dataGridViewXSell.Rows)
                    line(r.Cells[0].Value + "   " + r.Cells[2].Value + " × " + r.Cells[3].Value);
                foreach (DataGridViewRow r in dataGridViewXReturn.Rows)
                    line("- " + r.Cells[0].Value + "   " + r.Cells[2].Value + " × " + r.Cells[3].Value);
                line(labelXTotal.Text + " " + textBoxXTotal.Text);
            };
            new PrintPreviewDialog { Document = doc }.ShowDialog(this);
        }

        private void FormSellFacture_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (globalForm == this)
                globalForm = null;
        }
    }
}

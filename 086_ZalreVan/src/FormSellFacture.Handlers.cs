/*
 * Event handlers for an invoice form that switches between four invoice modes (buy, sell, virtual
 * and pre-invoice), recomputes discounts and totals, and fills a seller picker from a cached
 * dataset. Each mode handler resizes the form, sets the row heights of tableLayoutPanel1 as
 * percentages of its height, and proposes the next invoice number from tblSTORE_SellFacture. The
 * handlers share form state: sellSum, retSum, sellDisSum and retDisSum feed the totals,
 * ComboBoxSelRows links combo positions to data rows, strVersion feeds the captions, and
 * NumericEntered passes a verdict from KeyDown to KeyPress.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using DevComponents.DotNetBar.Controls;
using NorvivexShowVerion;
namespace ZalreVan
{
    public partial class FormSellFacture : Office2007Form
    {
        /// <summary>
        /// Runs only when the box becomes checked; rows 1 and 4 get 0% height, which collapses them
        /// in buy mode. Each height is a share of the table's current height, truncated, so a
        /// 300-pixel table gives row 0 (int)(300 * 6.32 / 100) = 18.
        /// </summary>
        private void checkBoxXBuy_CheckedChanged(object sender, EventArgs e)
        {
            if (checkBoxXBuy.Checked == true)
            {
                this.Size = new System.Drawing.Size(738, 395);
                tableLayoutPanel1.RowStyles[0].Height  = (int)((float)tableLayoutPanel1.Height * 6.32 / 100);
                tableLayoutPanel1.RowStyles[3].Height  = (int)((float)tableLayoutPanel1.Height * 30.3 / 100);
                tableLayoutPanel1.RowStyles[1].Height  = (int)((float)tableLayoutPanel1.Height * .0 / 100);
                tableLayoutPanel1.RowStyles[4].Height  = (int)((float)tableLayoutPanel1.Height * .0 / 100);
                tableLayoutPanel1.RowStyles[5].Height  = (int)((float)tableLayoutPanel1.Height * 15.6 / 100);
                tableLayoutPanel1.RowStyles[2].Height  = (int)((float)tableLayoutPanel1.Height * 17.9 / 100);
                DataTable dataTableFactureNO = new DataTable("tblStore_Sell");
                // Takes the row with the highest formid among titles containing the given
                // fragment. If no title matches, MAX yields NULL, IN (NULL) matches nothing and
                // the table stays empty.
                SqlDataAdapter sqlAdapterFacureNO = new SqlDataAdapter("select formid,FactureNO from tblSTORE_SellFacture where formid in (select MAX(formid)  from tblSTORE_SellFacture where Title like '%خر%')", clsGlobal.g_strConnectionString);
                sqlAdapterFacureNO.Fill(dataTableFactureNO);
                textBoxXComm.Visible = true;
                labelXComm.Visible = true;
                // The next number is the last FactureNO plus one, so 1204 becomes "1205"; the cast
                // requires that column to come back as decimal. With no matching row, the number
                // falls back to initialFactureNO.
                if (dataTableFactureNO.Rows.Count == 1)
                    textBoxXFactureNO.Text = Convert.ToString((Decimal)dataTableFactureNO.Rows[0].ItemArray[1] + 1);
                else
                    textBoxXFactureNO.Text = initialFactureNO.ToString();
                textBoxXFactureNO.Select();
                // Uses whatever strVersion holds at this point; of these handlers, only the sell
                // handler assigns it.
                this.Text = "  فاکتور خرید  نسخه :" + strVersion;
            }
        }

        /// <summary>
        /// When CheckBuyFacture is set, checking the buy box first runs the buy handler, and the
        /// sell layout below still applies if the sell box is checked.
        /// </summary>
        private void checkBoxXSell_CheckedChanged(object sender, EventArgs e)
        {
            if (CheckBuyFacture)
                checkBoxXBuy.Checked = true;
            if (checkBoxXSell.Checked == true)
            {
                this.Size = new System.Drawing.Size(738, 540);
                tableLayoutPanel1.RowStyles[2].Height  = (int)((float)tableLayoutPanel1.Height * .9 / 100);
                tableLayoutPanel1.RowStyles[0].Height  = (int)((float)tableLayoutPanel1.Height * 6.32 / 100);
                tableLayoutPanel1.RowStyles[3].Height  = (int)((float)tableLayoutPanel1.Height * 30.3 / 100);
                tableLayoutPanel1.RowStyles[1].Height  = (int)((float)tableLayoutPanel1.Height * 30.5 / 100);
                tableLayoutPanel1.RowStyles[4].Height  = (int)((float)tableLayoutPanel1.Height * 19.32 / 100);
                tableLayoutPanel1.RowStyles[5].Height  = (int)((float)tableLayoutPanel1.Height * 10.96 / 100);
                DataTable dataTableFactureNO = new DataTable("tblStore_Sell");
                // Sell numbering excludes titles matching either fragment, so it continues from
                // the last invoice outside the buy and pre-invoice series.
                SqlDataAdapter sqlAdapterFacureNO = new SqlDataAdapter("select formid,FactureNO from tblSTORE_SellFacture where formid in (select MAX(formid)  from tblSTORE_SellFacture where Title not like '%خر%' and title not like '%پ%' ) " , clsGlobal.g_strConnectionString);
                sqlAdapterFacureNO.Fill(dataTableFactureNO);
                if (dataTableFactureNO.Rows.Count == 1)
                    textBoxXFactureNO.Text = Convert.ToString((Decimal)dataTableFactureNO.Rows[0].ItemArray[1] + 1);
                else
                    textBoxXFactureNO.Text = initialFactureNO.ToString();
                textBoxXFactureNO.Select();
                textBoxXComm.Visible = false;
                labelXComm.Visible = false;
                // Reads the version caption and keeps it in strVersion, where the caption code in
                // the other mode handlers picks it up.
                NorvivexShowVerion.Version Ver = new NorvivexShowVerion.Version();
                strVersion = Ver.VersionCaption( "ZalreVan").ToString();
                this.Text = "  فاکتور فروش  نسخه :" + strVersion ;
            }
        }

        /// <summary>
        /// Uses the same layout and numbering query as the sell mode but sets a different caption,
        /// so virtual and sell invoices share one number sequence.
        /// </summary>
        private void checkBoxXVirtual_CheckedChanged(object sender, EventArgs e)
        {
            if (checkBoxXVirtual.Checked == true)
            {
                this.Size = new System.Drawing.Size(738, 540);
                tableLayoutPanel1.RowStyles[2].Height  = (int)((float)tableLayoutPanel1.Height * .9 / 100);
                tableLayoutPanel1.RowStyles[0].Height  = (int)((float)tableLayoutPanel1.Height * 6.32 / 100);
                tableLayoutPanel1.RowStyles[3].Height  = (int)((float)tableLayoutPanel1.Height * 30.3 / 100);
                tableLayoutPanel1.RowStyles[1].Height  = (int)((float)tableLayoutPanel1.Height * 30.5 / 100);
                tableLayoutPanel1.RowStyles[4].Height  = (int)((float)tableLayoutPanel1.Height * 19.32 / 100);
                tableLayoutPanel1.RowStyles[5].Height  = (int)((float)tableLayoutPanel1.Height * 10.96 / 100);
                DataTable dataTableFactureNO = new DataTable("tblStore_Sell");
                SqlDataAdapter sqlAdapterFacureNO = new SqlDataAdapter("select formid,FactureNO from tblSTORE_SellFacture where formid in (select MAX(formid)  from tblSTORE_SellFacture where  Title not like '%خر%' and title not like '%پ%') ", clsGlobal.g_strConnectionString);
                sqlAdapterFacureNO.Fill(dataTableFactureNO);
                if (dataTableFactureNO.Rows.Count == 1)
                    textBoxXFactureNO.Text = Convert.ToString((Decimal)dataTableFactureNO.Rows[0].ItemArray[1] + 1);
                else
                    textBoxXFactureNO.Text = initialFactureNO.ToString();
                textBoxXFactureNO.Select();
                this.Text = "  فاکتور صوری  نسخه :" +strVersion ;
                textBoxXComm.Visible = false;
                labelXComm.Visible = false;
            }
        }

        /// <summary>
        /// Pre-invoice numbering counts only titles that contain this fragment, which gives it a
        /// sequence separate from sell and virtual invoices.
        /// </summary>
        private void checkBoxXPre_CheckedChanged(object sender, EventArgs e)
        {
            if (checkBoxXPre.Checked == true)
            {
                this.Size = new System.Drawing.Size(738, 540);
                tableLayoutPanel1.RowStyles[2].Height  = (int)((float)tableLayoutPanel1.Height * .9 / 100);
                tableLayoutPanel1.RowStyles[0].Height  = (int)((float)tableLayoutPanel1.Height * 6.32 / 100);
                tableLayoutPanel1.RowStyles[3].Height  = (int)((float)tableLayoutPanel1.Height * 30.3 / 100);
                tableLayoutPanel1.RowStyles[1].Height  = (int)((float)tableLayoutPanel1.Height * 30.5 / 100);
                tableLayoutPanel1.RowStyles[4].Height  = (int)((float)tableLayoutPanel1.Height * 19.32 / 100);
                tableLayoutPanel1.RowStyles[5].Height  = (int)((float)tableLayoutPanel1.Height * 10.96 / 100);
                DataTable dataTableFactureNO = new DataTable("tblStore_Sell");
                SqlDataAdapter sqlAdapterFacureNO = new SqlDataAdapter("select formid,FactureNO from tblSTORE_SellFacture where formid in (select MAX(formid)  from tblSTORE_SellFacture where Title  like '%پ%') ", clsGlobal.g_strConnectionString);
                sqlAdapterFacureNO.Fill(dataTableFactureNO);
                if (dataTableFactureNO.Rows.Count == 1)
                    textBoxXFactureNO.Text = Convert.ToString((Decimal)dataTableFactureNO.Rows[0].ItemArray[1] + 1);
                else
                    textBoxXFactureNO.Text = initialFactureNO.ToString();
                textBoxXFactureNO.Select();
                this.Text = "  پیش فاکتور  نسخه :" + strVersion ;
                textBoxXComm.Visible = false;
                labelXComm.Visible = false;
            }
        }

        /// <summary>
        /// Despite its name, NumericEntered becomes true for any key that is not a top-row digit, a
        /// keypad digit or Backspace. KeyPress then swallows that character.
        /// </summary>
        private void TextBox_keyDown(object sender, KeyEventArgs e)
        {
            NumericEntered = false;
            
            if ((e.KeyCode < Keys.NumPad0 || e.KeyCode > Keys.NumPad9))
            {
                if((e.KeyCode < Keys.D0 || e.KeyCode > Keys.D9))
                {
                    if (e.KeyCode != Keys.Back)
                        NumericEntered = true;
                }
            }
        }
        /// <summary>
        /// Because KeyDown has already flagged Enter as non-digit, its character is suppressed, but
        /// the check below still starts the invoice search from the number box.
        /// </summary>
        private void TextBox_keyPress(object sender, KeyPressEventArgs e)
        {
            if (NumericEntered == true)
            {
                e.Handled = true;
            }
            if (e.KeyChar == 13 && sender == textBoxXFactureNO)
                buttonXFactureNOSearch_Click(null, null);
        }
        /// <summary>
        /// Totals the discounts from column 4 of both grids plus the three discount boxes. Each
        /// entry is either "N%" or an amount with optional thousands commas. With sellSum 200000,
        /// retSum 0 and zero discount sums, "10%" adds 20000 and "1,500" adds 1500.
        /// </summary>
        private void textBoxXDiscount_TextChanged(object sender, EventArgs e)
        {
            long discount = 0;
            long discount2 = 0;
            long discount3 = 0;
            if (dataGridViewXSell.Rows.Count > 0)
            {
                for (int i = 0; i < dataGridViewXSell.Rows.Count; i++)
                {

                    // An empty cell yields null, which passes the "0" test; Contains then throws,
                    // and the catch leaves that row contributing nothing.
                    string str = (string)dataGridViewXSell.Rows[i].Cells[4].Value;
                    if (str != "0")
                    {
                        try
                        {
                            if (str.Contains("%"))
                            {
                                string str1 = str.Trim(new char[] { '%' });
                                // A percent entry also adds the net discount sum (sellDisSum -
                                // retDisSum) once per percent entry, on top of N percent of the
                                // net amount.
                                discount = discount + (sellDisSum - retDisSum) + ((Convert.ToInt32(str1) * (sellSum - retSum)) / 100);
                            }
                            else
                                discount = discount + Convert.ToInt32(str.Replace(",", ""));
                        }
                        catch
                        {
                            // Only the local copy is reset here, so an unparsable cell is just
                            // skipped and the grid is left unchanged.
                            str = "0";
                        }
                    }
                }
            }
            if (dataGridViewXReturn.Rows.Count > 0)
            {
                for (int i = 0; i < dataGridViewXReturn.Rows.Count; i++)
                {
                    string str = (string)dataGridViewXReturn.Rows[i].Cells[4].Value;
                    if (str != "0")
                    {
                        try
                        {
                            if (str.Contains("%"))
                            {
                                string str1 = str.Trim(new char[] { '%' });
                                discount = discount + (sellDisSum - retDisSum) + ((Convert.ToInt32(str1) * (sellSum - retSum)) / 100);
                            }
                            else
                                discount = discount + Convert.ToInt32(str.Replace(",", ""));
                        }
                        catch
                        {
                            str = "0";
                        }
                    }
                }
            }


            // The text boxes are read and the totals written only once the form's window handle
            // exists, so events raised while the form is being built do nothing here.
            if (this.IsHandleCreated)
            {
                try
                {
                    if (textBoxXDiscount.Text.Contains("%"))
                    {
                        string text = textBoxXDiscount.Text.Trim(new char[] { '%' });
                        // The first box adds to the grid discounts, while discount2 and discount3
                        // below are assigned outright.
                        discount = discount + (sellDisSum - retDisSum) + ((Convert.ToInt32(text) * (sellSum - retSum)) / 100);
                    }
                    else
                        discount = discount + Convert.ToInt32(textBoxXDiscount.Text.Replace(",", ""));
                }
                catch
                {
                    // Writing "0" raises this box's TextChanged again, so the totals are
                    // recomputed with the reset value.
                    textBoxXDiscount.Text = "0";
                }
                try
                {
                    if (textBoxXDiscount2.Text.Contains("%"))
                    {
                        string text = textBoxXDiscount2.Text.Trim(new char[] { '%' });
                        discount2 = (sellDisSum - retDisSum) + ((Convert.ToInt32(text) * (sellSum - retSum)) / 100);
                    }
                    else
                        discount2 = Convert.ToInt32(textBoxXDiscount2.Text.Replace(",", ""));
                }
                catch
                {
                    textBoxXDiscount2.Text = "0";
                }
                try
                {
                    if (textBoxXDiscount3.Text.Contains("%"))
                    {
                        string text = textBoxXDiscount3.Text.Trim(new char[] { '%' });
                        discount3 = (sellDisSum - retDisSum) + ((Convert.ToInt32(text) * (sellSum - retSum)) / 100);
                    }
                    else
                        discount3 = Convert.ToInt32(textBoxXDiscount3.Text.Replace(",", ""));
                }
                catch
                {
                    textBoxXDiscount3.Text = "0";
                }
                // In buy mode the amount box shows the net after all discounts; in the other modes
                // it shows sellSum - retSum. textBoxXTotal always shows the net.
                if (checkBoxXBuy.Checked)
                    textBoxXAmount.Text = GetFormatPrice(Convert.ToString((sellSum - retSum) - (discount + discount2 + discount3)));
                else
                    textBoxXAmount.Text = GetFormatPrice(Convert.ToString(sellSum - retSum));
                textBoxXTotalDiscount.Text = GetFormatPrice(Convert.ToString(discount + discount2 + discount3));
                textBoxXTotal.Text = GetFormatPrice(Convert.ToString((sellSum - retSum) - (discount + discount2 + discount3)));
            }
        }
        /// <summary>
        /// Adds a comma before every third character counted from the right, but never before the
        /// first character, so "1234567" becomes "1,234,567" and "123" stays "123".
        /// </summary>
        string GetFormatPrice(string str)
        {
            string newStr = "";
            int counter = 1;
            for (int i = str.Length - 1; i >= 0; i--)
            {
                newStr = str[i].ToString() + newStr;
                if (counter % 3 == 0 && i != 0)
                    newStr = "," + newStr;
                counter = counter + 1;
            }
            return newStr;
        }
        /// <summary>
        /// Filters the cached CompanyPerson table on chName or chPFName containing the typed text.
        /// Single quotes are doubled because the text is placed inside a DataTable.Select string
        /// literal.
        /// </summary>
        private void buttonX1_Click(object sender, EventArgs e)
        {
            comboBoxExSellerBuy.Text = CorrectEncoding(comboBoxExSellerBuy.Text);
            comboBoxExSellerBuy.Items.Clear();
            string filterText = comboBoxExSellerBuy.Text.Replace("'", "''");
            // ComboBoxSelRows is filled in the same order as the combo items, which lets the
            // selection handler look a row up by combo index.
            ComboBoxSelRows = myForeignDataset.Tables["CompanyPerson"].Select("[chName] LIKE '%" + filterText + "%' OR [chPFName] LIKE '%" + filterText + "%'");
            progressBarX1.Value = 0;
            progressBarX1.Maximum = ComboBoxSelRows.Length;
            progressBarX1.Show();
            foreach (DataRow row in ComboBoxSelRows)
            {
                // Column 3 is appended after a separator only when it is non-empty; otherwise only
                // column 2 is shown.
                if (row.ItemArray[3].ToString() != "")
                    comboBoxExSellerBuy.Items.Add(row.ItemArray[2].ToString() + " ، " + row.ItemArray[3].ToString());
                else
                    comboBoxExSellerBuy.Items.Add(row.ItemArray[2].ToString());
                progressBarX1.Value = progressBarX1.Value + 1;
            }
            progressBarX1.Hide();
        }

        /// <summary>
        /// Select("") returns every row, so this lists the whole CompanyPerson table and resets
        /// ComboBoxSelRows to the full set.
        /// </summary>
        private void buttonX2_Click(object sender, EventArgs e)
        {
            ComboBoxSelRows = myForeignDataset.Tables["CompanyPerson"].Select("");
            comboBoxExSellerBuy.Items.Clear();
            progressBarX1.Value = 0;
            progressBarX1.Maximum = myForeignDataset.Tables["CompanyPerson"].Rows.Count;
            progressBarX1.Show();
            foreach (DataRow row in myForeignDataset.Tables["CompanyPerson"].Rows)
            {
                if (row.ItemArray[3].ToString() != "")
                    comboBoxExSellerBuy.Items.Add(row.ItemArray[2].ToString() + " ، " + row.ItemArray[3].ToString());
                else
                    comboBoxExSellerBuy.Items.Add(row.ItemArray[2].ToString());
                progressBarX1.Value = progressBarX1.Value + 1;
            }
            progressBarX1.Hide();
        }
        private void comboBoxExRequesterBuy_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        private void faDatePickerDate_SelectedDateTimeChanged(object sender, EventArgs e)
        {
            lblDate.Text = GetPersianDate(faDatePickerDate.SelectedDateTime);
        }

        /// <summary>
        /// Looks the selected person up in ComboBoxSelRows by the index of comboBoxExSellerBuy, so
        /// the two must stay in step. The address, mobile and phone labels are filled from
        /// positions 22, 18 and 8 of that row.
        /// </summary>
        private void comboBoxExPurchaserNameBuy_SelectedIndexChanged(object sender, EventArgs e)
        {
            DataRow ROW = ComboBoxSelRows[comboBoxExSellerBuy.SelectedIndex];
            labelXAddressSell.Text =  ROW.ItemArray[22].ToString();
            labelXSellerMobile.Text = ROW.ItemArray[18].ToString();
            labelXSellerTel.Text = ROW.ItemArray[8].ToString();
            DataTable quarantineRelations = new DataTable();
            // Finds the CompanyPerson records linked to this person through tblIMS_Quarantine, and
            // passes the id as a parameter rather than concatenating it.
            SqlDataAdapter quarantineRelationsAdapter = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE [iId] IN ( SELECT DISTINCT [iPId] FROM [tblIMS_Quarantine] WHERE [iCPId] = @iCPId);", clsGlobal.g_strConnectionString);
            quarantineRelationsAdapter.SelectCommand.Parameters.AddWithValue("@iCPId", ROW["iId"] ?? DBNull.Value);
            quarantineRelationsAdapter.Fill(quarantineRelations);
            // Only the first related record is used, and it is matched by iId against the cached
            // Quarantine table. Since the loop does not stop at a match, the last matching index
            // is the one selected.
            if (quarantineRelations.Rows.Count > 0)
            {
                for (int i = 0; i < myForeignDataset.Tables["Quarantine"].Rows.Count; i++)
                    if ((int)myForeignDataset.Tables["Quarantine"].Rows[i]["iId"] == (int)quarantineRelations.Rows[0]["iId"])
                        comboBoxExRequesterBuy.SelectedIndex = i;

            }

        }

        private void buttonXDescript_Click(object sender, EventArgs e)
        {
            // Convert.ToInt32 throws unless the invoice number box holds an integer in Int32
            // range.
            FormDescription frm = new FormDescription(clsGlobal.g_strConnectionString, Convert.ToInt32(textBoxXFactureNO.Text));
            frm.Location = new Point(0, 0);
            frm.Show();
        }
        
        /// <summary>
        /// Checking the box asks for a folder and stores it with a trailing backslash, so a file
        /// name can be appended directly. Cancelling the dialog leaves the label as it was, and
        /// unchecking clears it.
        /// </summary>
        private void chbpdf_CheckedChanged(object sender, EventArgs e)
        {
            if (chbpdf.Checked)
            {
                DialogResult result = DialogResult.None;
                result = flbrw.ShowDialog();
                if (result == DialogResult.OK)
                { 
                    lblpath.Text = flbrw.SelectedPath.ToString();
                    lblpath.Text = lblpath.Text + "\\";                   
                }    
            }
            else
                lblpath.Text = "";
        }

   

        private void textBoxXFactureNO_TextChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Disposes the designer's component container only on an explicit dispose, then lets the
        /// base form release the rest.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}

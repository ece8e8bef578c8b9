/*
 * Validates and saves a buy, sale, pre- or virtual facture for this form. IsValuesValid checks the
 * entered fields and the facture number against the database. SaveFactue writes the header row of
 * tblSTORE_SellFacture through the caller's SqlCommand, then passes the new or existing FormID to
 * SaveFactureDetails, which writes one detail row for each row of the sell and return grids. An
 * update replaces all detail rows by deleting them and inserting them again. The four type check
 * boxes and IsFactureLoaded choose the branch: validation tests the Buy box first, while saving
 * tests it after the other three. Two click handlers close the form and look up a facture number.
 */
using System;
using System.Windows.Forms;
using Evrirel;
using DevComponents.DotNetBar;
using FarsiLibrary.Win;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Net.NetworkInformation;
namespace ZalreVan
{
    public partial class FormSellFacture : DevComponents.DotNetBar.Office2007Form
    {
        /// <summary>
        /// Shows a message and returns false at the first failed check, and returns true otherwise.
        /// Buy factures are checked against the Buy combo boxes, and sale, pre- and virtual
        /// factures against the requester, purchaser and seller boxes. When no type box is checked
        /// and the number is non-empty, control reaches the final return and the result is true.
        /// </summary>
        private bool IsValuesValid()
        {
            // Opens its own connection, separate from the SqlCommand later used for saving, and
            // sets NOCHECK on the foreign key from tblSTORE_SellFacturesDetails to
            // tblSTORE_SellFacture. This runs on every call, before any field check, so it happens
            // even when validation then fails.
            SqlConnection cn = new SqlConnection(clsGlobal.g_strConnectionString);
            cn.Open();
            SqlCommand cmd = cn.CreateCommand();
            cmd.CommandText = "ALTER TABLE [tblSTORE_SellFacturesDetails] NOCHECK CONSTRAINT FK_tblSTORE_SellFacturesDetails_tblSTORE_SellFacture;";
            cmd.ExecuteNonQuery();
            
            // Only emptiness is tested here; SaveFactue later parses the same text with
            // Convert.ToDecimal.
            if (textBoxXFactureNO.Text == "")
            {
                MessageBox.Show("شماره فاکتور را تصحیح کنید");
                return false;
            }
            else
                
                #region BuyCheck
                if(checkBoxXBuy.Checked)
                    {
                        // A new buy facture needs the selected seller to be one of the
                        // company-persons linked to the requester in tblIMS_Quarantine.
                        if (!IsFactureLoaded)
                        {
                        // The requester combo's SelectedIndex is used as a row index into the
                        // Quarantine table of myForeignDataset, so the combo items must follow
                        // that table's row order; the iId of that row is the requester ID.
                        int RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequesterBuy.SelectedIndex]["iId"];
                        DataTable dt1 = new DataTable();
                        // Two conditions must both hold: the company-person iId appears in
                        // tblIMS_Quarantine rows whose iPId is the requester, and it equals the
                        // iId of the seller's ComboBoxSelRows entry. For example, requester 12
                        // with seller 40 passes only if a Quarantine row has iPId 12 and iCPId 40.
                        SqlDataAdapter da1 = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([iId] IN ( SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE iPId = " + RequesterID.ToString() + ") AND iId = " + ComboBoxSelRows[comboBoxExSellerBuy.SelectedIndex]["iId"].ToString()+");", clsGlobal.g_strConnectionString);
                        da1.Fill(dt1);
                        // Exactly one matching row is required; zero rows means the seller is not
                        // in the requester's quarantine.
                        if (dt1.Rows.Count != 1)
                        {
                            MessageBox.Show("شرکت - فرد در قرنطینۀ درخواستگر نیست");
                            return false;
                        }

                        // The seller and requester text checks run after the quarantine query,
                        // which has already used both selected indexes.
                        if (comboBoxExSellerBuy.Text == "")
                        {
                            MessageBox.Show("فیلد شرکتها-افراد غیر معتبر است");
                            return false;
                        }
                        if (comboBoxExRequesterBuy.Text == "")
                        {
                            MessageBox.Show("فیلد درخواستگر غیر معتبر است");
                            return false;
                        }
                        if (!checkBoxXBuy.Checked && !checkBoxXPre.Checked && !checkBoxXSell.Checked && !checkBoxXVirtual.Checked)
                        {
                            MessageBox.Show("لطفا یک نوع فاکتور را انتخاب کنید");
                            return false;
                        }
                        // Any existing facture with this number and IsPre = 0 blocks a new buy
                        // facture, because buy factures are stored with IsPre false.
                        if (textBoxXFactureNO.Text != "")
                        {
                            DataTable dt = new DataTable();
                            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE ([FactureNO] = @FactureNO AND [IsPre] = 0)", clsGlobal.g_strConnectionString);
                            da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                            da.Fill(dt);
                            if (dt.Rows.Count > 0)
                            {
                                MessageBox.Show("یک فاکتور با این شماره موجود است", "",
                                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                return false;
                            }
                        }
                    }
                        // For an edited facture, other rows with the same number are accepted only
                        // if their FormID equals thisFormID, meaning they are this form's own row.
                        if (IsFactureLoaded)
                        {
                            DataTable dt = new DataTable();
                            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE ([FactureNO] = @FactureNO AND [IsPre] = 0)", clsGlobal.g_strConnectionString);
                            da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                            da.Fill(dt);
                            if (dt.Rows.Count > 0)
                            {
                                foreach (DataRow r in dt.Rows)
                                {
                                    // FormID is unboxed as decimal, so the column has to come back
                                    // as a numeric SQL type.
                                    if ((decimal)r["FormID"] != thisFormID)
                                    {
                                        MessageBox.Show("فاکتور دیگری با این شماره ثبت شده است", "",
                                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                                MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                        return false;
                                    }
                                }
                            }
                        }

                // Buy factures return here and skip the seller-name check, which applies only to
                // the other three types.
                return true;
                    }
                #endregion
                else
                if (checkBoxXPre.Checked || checkBoxXSell.Checked || checkBoxXVirtual.Checked)
                {


                    #region New
                    // A new sale, pre- or virtual facture.
                    if (!IsFactureLoaded)
                    {
                        // Uses the same index mapping as the buy requester, here on
                        // comboBoxExRequester.
                        int RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequester.SelectedIndex]["iId"];
                        DataTable dt1 = new DataTable();
                        // The company-person query runs only when a purchaser is chosen. With an
                        // empty purchaser the message is shown and the remaining checks still run.
                        if (comboBoxExPurchaserName.Text != "")
                        {
                            SqlDataAdapter da1 = new SqlDataAdapter("SELECT * FROM [tblIMS_CompanyPerson] WHERE ([iId] IN ( SELECT [iCPId] FROM [tblIMS_Quarantine] WHERE iPId = " + RequesterID.ToString() + ") AND iId = " + ComboBoxSelRows[comboBoxExPurchaserName.SelectedIndex]["iId"].ToString() + ");", clsGlobal.g_strConnectionString);
                            da1.Fill(dt1);
                        }
                        else
                            MessageBox.Show("شرکت - فرد در قرنطینۀ درخواستگر نیست");
                        if (comboBoxExRequester.Text == "")
                        {
                            MessageBox.Show("فیلد درخواستگر غیر معتبر است");
                            return false;
                        }
                        // If the description form was not used (bleBtnDescription false), the user
                        // is asked whether to edit the description. Answering Yes returns false,
                        // so the save stops and the description can be edited first.
                        if (!bleBtnDescription)
                        {
                            DialogResult dlg2 = MessageBox.Show("ايا تمايلي به ويرايش توضيحات فاكتور داريد", "",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button1);

                            if (dlg2 == DialogResult.Yes) {return false;}
                        }
                        if (textBoxXFactureNO.Text != "")
                        {
                            ElriRixDataSet.tblSTORE_SellFactureDataTable dt = new ElriRixDataSet.tblSTORE_SellFactureDataTable();
                            // The IsPre filter is the negation of the Sell box: Sell checked gives
                            // IsPre = 0, and Pre or Virtual gives IsPre = 1. So a sale facture and
                            // a pre- or virtual facture may share a number, but two factures in
                            // the same IsPre group may not.
                            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE ([FactureNO] = @FactureNO AND [IsPre] = " + Convert.ToInt32(!checkBoxXSell.Checked).ToString() + ")", clsGlobal.g_strConnectionString);
                            da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                            da.Fill(dt);
                            if (dt.Rows.Count > 0)
                            {
                                MessageBox.Show("یک فاکتور با این شماره موجود است", "",
                                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                return false;
                            }
                            // For sale factures only, every sell grid row whose cell 11 is true
                            // must have a non-empty cell 1. With Sell checked, cell 11 is cast to
                            // bool, so it must hold a boolean in every row.
                            for (int i = 0; i < dataGridViewXSell.Rows.Count; i++)
                            {
                                if (checkBoxXSell.Checked && (bool)dataGridViewXSell.Rows[i].Cells[11].Value)
                                    if (dataGridViewXSell.Rows[i].Cells[1].Value == null || dataGridViewXSell.Rows[i].Cells[1].Value.ToString() == "")
                                {
                                    MessageBox.Show("شماره سریال وارد نشده است", "",
                                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                    return false;
                                }
                            }
                            // Applies the same serial-number rule to the return grid.
                            for (int i = 0; i < dataGridViewXReturn.Rows.Count; i++)
                            {
                                if (checkBoxXSell.Checked && (bool)dataGridViewXReturn.Rows[i].Cells[11].Value)
                                    if (dataGridViewXReturn.Rows[i].Cells[1].Value == null || dataGridViewXReturn.Rows[i].Cells[1].Value.ToString() == "")
                                    {
                                        MessageBox.Show("شماره سریال وارد نشده است", "",
                                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                                MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                        return false;
                                    }
                            }
                        }
                    }
                    #endregion

                    #region Loaded Factor
                    // The same ownership check as for loaded buy factures, but filtered by the
                    // IsPre value derived from the Sell box.
                    if (IsFactureLoaded)
                    {
                        ElriRixDataSet.tblSTORE_SellFactureDataTable dt = new ElriRixDataSet.tblSTORE_SellFactureDataTable();
                        SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE ([FactureNO] = @FactureNO AND [IsPre] = " + Convert.ToInt32(!checkBoxXSell.Checked).ToString() + ")", clsGlobal.g_strConnectionString);
                        da.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                        da.Fill(dt);
                        if (dt.Rows.Count > 0)
                        {
                            foreach (DataRow r in dt.Rows)
                            {
                                if ((decimal)r["FormID"] != thisFormID)
                                {
                                    MessageBox.Show("فاکتور دیگری با این شماره ثبت شده است", "",
                                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                                            MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                                    return false;
                                }
                            }
                        }
                    }
                    #endregion

                    #region Seller Select Test
                    // A seller name is required for all three non-buy types, whether new or
                    // loaded.
                    if (comboBoxExSellerName.Text == "")
                    {
                        MessageBox.Show("فیلد فروشنده غیر معتبر است");
                        return false;
                    }
                    #endregion
                }
            

            return true;
        }

        /// <summary>
        /// Handles only the command strings "rowInsert" and "rowUpdate"; any other string does
        /// nothing. The caller's sqlcommand is handed to every write and is reused for the reads
        /// here. Its CommandText is swapped for each lookup and then restored, so the caller gets
        /// it back unchanged.
        /// </summary>
        private void SaveFactue(string command, SqlCommand sqlcommand)
        {
            SqlCommand newSqlCommand;
            #region rowInsert
            if (command == "rowInsert")
            {
                // The row comes from the typed table's NewRow and is used only to build the
                // INSERT; it is not added to that table here.
                ElriRixDataSet.tblSTORE_SellFactureRow newRow = (ElriRixDataSet.tblSTORE_SellFactureRow)ElriRixDataSet.tblSTORE_SellFacture.NewRow();

                newRow.IsDone = false;
                newRow.IsDeleted = false;
                // Convert.ToDecimal throws a FormatException for non-numeric text.
                newRow.FactureNO = Convert.ToDecimal(textBoxXFactureNO.Text);
                newRow.FormDate = faDatePickerDate.SelectedDateTime;
                // The creator and editor names are fixed strings, and both dates take the current
                // local time.
                newRow.CreatorName = "Guest";
                newRow.LastEditorName = "Guest";
                newRow.CreationDate = System.DateTime.Now;
                newRow.LastEditDate = System.DateTime.Now;
                // Thousands separators are stripped first: "1,250,000" becomes "1250000", and the
                // total then converts to 1250000m. The discount fields are kept as text.
                newRow.Discount = textBoxXDiscount.Text.Replace(",", "");
                newRow.DiscountComment = textBoxXDiscountComment.Text.Replace(",", "");
                newRow.TotalPrice = Convert.ToDecimal(textBoxXTotal.Text.Replace(",", ""));
                #region اضافه کردن فاکتور
                // With none of the four type boxes checked, the row is built but nothing is
                // written.
                if (checkBoxXPre.Checked || checkBoxXSell.Checked || checkBoxXVirtual.Checked)
                {
                // The three type checks run in order and each one overwrites Title and IsPre, so
                // when several boxes are checked the last one wins. For example, Sell plus Virtual
                // gives the virtual title with IsPre true.
                if (checkBoxXSell.Checked)
                {
                    newRow.Title = "فاکتور فروش";
                    newRow.IsPre = false;
                }
                if (checkBoxXPre.Checked)
                {
                    newRow.IsPre = true;
                    newRow.Title = "پیش فاکتور";
                }
                if (checkBoxXVirtual.Checked)
                {
                    newRow.Title = "فاکتور صوری";
                    newRow.IsPre = true;
                }
                newRow.SellerName = comboBoxExSellerName.Text;
                // The requester and purchaser IDs use the same index mapping as IsValuesValid,
                // into Quarantine and ComboBoxSelRows.
                newRow.RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequester.SelectedIndex]["iId"];
                newRow.RequesterName = comboBoxExRequester.Text;
                newRow.PurchaserCPID = (int)ComboBoxSelRows[comboBoxExPurchaserName.SelectedIndex]["iId"];
                newRow.Discount2 = textBoxXDiscount2.Text.Replace(",", "");
                newRow.DiscountComment2 = textBoxXDiscountComment2.Text.Replace(",", "");
                newRow.Discount3 = textBoxXDiscount3.Text.Replace(",", "");
                newRow.DiscountComment3 = textBoxXDiscountComment3.Text.Replace(",", "");
                newRow.DynamicCommentIDs = "";
                newRow.SellerTel = comboBoxExSellerTel.Text;
                string strOldCmd;
                decimal decParent;

                // DynamicCommentIDs is built as a comma-terminated list; IDs 3 and 7 give "3,7,".
                // If the description form was used, the IDs and comment text come from
                // FormDescription.globalFormDescript. Otherwise every dynamic comment flagged for
                // sale, pre- or virtual factures is listed and Comments is left empty.
                if (bleBtnDescription)
                {
                    for (int i = 0; i < FormDescription.globalFormDescript.arSaveDescItem.Count; i++)
                        newRow.DynamicCommentIDs = newRow.DynamicCommentIDs + FormDescription.globalFormDescript.arSaveDescItem[i] + ",";
                    newRow.Comments = CorrectEncoding(FormDescription.globalFormDescript.strCommentsSave);
                }
                else
                {
                    DataTable datatable = new DataTable();
                    SqlDataAdapter sqlda = new SqlDataAdapter("select ID from tblSTORE_DynamicComments where  SellFacture=1 or  PreFacture=1 or SooryFacture=1", clsGlobal.g_strConnectionString);
                    sqlda.Fill(datatable);
                    for (int i = 0; i < datatable.Rows.Count; i++)
                        newRow.DynamicCommentIDs = newRow.DynamicCommentIDs + datatable.Rows[i].ItemArray[0] + ",";
                    newRow.Comments = "";
                }
                // The insert runs before the identity lookup, which reads the current identity
                // value of tblSTORE_SellFacture. IDENT_CURRENT returns a numeric value, hence the
                // decimal cast. CommandText is restored before the details are written under that
                // parent ID.
                newSqlCommand = GenerateSQL.CreateInsertCommand(newRow);
                CommonCommands.ExecuteTCommand(sqlcommand, newSqlCommand);
                strOldCmd = sqlcommand.CommandText;
                sqlcommand.CommandText = "SELECT IDENT_CURRENT('tblSTORE_SellFacture') AS Expr1";
                decParent = (decimal)sqlcommand.ExecuteScalar();
                sqlcommand.CommandText = strOldCmd;
                SaveFactureDetails("Insert", decParent, sqlcommand);
                }
                #endregion
                #region اضافه کردن فاکتور خرید
                else if (checkBoxXBuy.Checked)
                {
                // Buy factures always have IsPre false and take the requester and seller from the
                // Buy combo boxes; the seller's company-person ID goes into PurchaserCPID. The
                // sale-only discount, seller and dynamic comment fields are blanked, and Comments
                // comes from textBoxXComm.
                newRow.IsPre = false;
                newRow.RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequesterBuy.SelectedIndex]["iId"];
                newRow.RequesterName = comboBoxExRequesterBuy.Text;
                newRow.PurchaserCPID = (int)ComboBoxSelRows[comboBoxExSellerBuy.SelectedIndex]["iId"];
                newRow.DynamicCommentIDs = "";
                newRow.Title = "فاکتور خرید";
                newRow.Discount2 = "";
                newRow.DiscountComment2 = "";
                newRow.Discount3 = "";
                newRow.DiscountComment3 = "";
                newRow.SellerName = "";
                newRow.SellerTel = "";
                newRow.Comments = textBoxXComm.Text;
                // Follows the same insert, identity lookup and detail save sequence as sale
                // factures.
                newSqlCommand = GenerateSQL.CreateInsertCommand(newRow);
                CommonCommands.ExecuteTCommand(sqlcommand, newSqlCommand);
                string strOldCmd = sqlcommand.CommandText;
                sqlcommand.CommandText = "SELECT IDENT_CURRENT('tblSTORE_SellFacture') AS Expr1";
                decimal decParent = (decimal)sqlcommand.ExecuteScalar();
                sqlcommand.CommandText = strOldCmd;
                SaveFactureDetails("Insert", decParent, sqlcommand);                    
                }
                #endregion
            }
            #endregion

            // The current row is loaded by thisFormID with sqlcommand set as the adapter's
            // SelectCommand, so the read goes through the same command as the writes. dt.Rows[0]
            // requires that row to exist.
            if (command == "rowUpdate")
            {
                ElriRixDataSet.tblSTORE_SellFactureDataTable dt = new ElriRixDataSet.tblSTORE_SellFactureDataTable();
                SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE [FormID] = " + thisFormID.ToString(), clsGlobal.g_strConnectionString);
                string strOldCmd = sqlcommand.CommandText;
                sqlcommand.CommandText = "SELECT * FROM [tblSTORE_SellFacture] WHERE [FormID] = " + thisFormID.ToString();
                da.SelectCommand = sqlcommand;
                da.Fill(dt);
                sqlcommand.CommandText = strOldCmd;
                ElriRixDataSet.tblSTORE_SellFactureRow newRow = (ElriRixDataSet.tblSTORE_SellFactureRow)dt.Rows[0];

                newRow.IsDone = false;
                newRow.IsDeleted = false;
                newRow.FactureNO = Convert.ToDecimal(textBoxXFactureNO.Text);
                // IsPre is first set from the Sell box; the type branch below may set it again.
                newRow.IsPre = !checkBoxXSell.Checked;
                newRow.FormDate = faDatePickerDate.SelectedDateTime;
                // CreatorName and CreationDate are overwritten on every update, just like the
                // editor fields.
                newRow.CreatorName = "Guest";
                newRow.CreationDate = System.DateTime.Now;
                newRow.LastEditorName = "Guest";
                newRow.LastEditDate = System.DateTime.Now;
                newRow.Discount = textBoxXDiscount.Text.Replace(",", "");
                newRow.DiscountComment = textBoxXDiscountComment.Text.Replace(",", "");
                newRow.TotalPrice = Convert.ToDecimal(textBoxXTotal.Text.Replace(",", ""));
                #region بروز رسانی فاکتور
                // Fills the same fields as an insert, and the last checked type box again decides
                // Title and IsPre.
                if (checkBoxXPre.Checked || checkBoxXSell.Checked || checkBoxXVirtual.Checked)
                {
                    newRow.SellerName = comboBoxExSellerName.Text;
                    newRow.RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequester.SelectedIndex]["iId"];
                    newRow.RequesterName = comboBoxExRequester.Text;
                    newRow.PurchaserCPID = (int)ComboBoxSelRows[comboBoxExPurchaserName.SelectedIndex]["iId"];
                    newRow.Discount2 = textBoxXDiscount2.Text.Replace(",", "");
                    newRow.DiscountComment2 = textBoxXDiscountComment2.Text.Replace(",", "");
                    newRow.Discount3 = textBoxXDiscount3.Text.Replace(",", "");
                    newRow.DiscountComment3 = textBoxXDiscountComment3.Text.Replace(",", "");
                    newRow.DynamicCommentIDs = "";

                    if (checkBoxXSell.Checked)
                    {
                        newRow.Title = "فاکتور فروش";
                        newRow.IsPre = false;
                    }
                    if (checkBoxXPre.Checked)
                    {
                        newRow.IsPre = true;
                        newRow.Title = "پیش فاکتور";
                    }
                    if (checkBoxXVirtual.Checked)
                    {
                        newRow.Title = "فاکتور صوری";
                        newRow.IsPre = true;
                    }
                    newRow.SellerTel = comboBoxExSellerTel.Text;

                    // Follows the same dynamic comment rules as an insert.
                    if (bleBtnDescription)
                    {
                        for (int i = 0; i < FormDescription.globalFormDescript.arSaveDescItem.Count; i++)
                            newRow.DynamicCommentIDs = newRow.DynamicCommentIDs + FormDescription.globalFormDescript.arSaveDescItem[i] + ",";
                        newRow.Comments = CorrectEncoding(FormDescription.globalFormDescript.strCommentsSave);
                    }
                    else
                    {
                        DataTable datatable = new DataTable();
                        SqlDataAdapter sqlda = new SqlDataAdapter("select ID from tblSTORE_DynamicComments where  SellFacture=1 or  PreFacture=1 or SooryFacture=1", clsGlobal.g_strConnectionString);
                        sqlda.Fill(datatable);
                        for (int i = 0; i < datatable.Rows.Count; i++)
                            newRow.DynamicCommentIDs = newRow.DynamicCommentIDs + datatable.Rows[i].ItemArray[0] + ",";
                        newRow.Comments = "";
                    } 
                }
                #endregion
                #region بروزرسانی فاکتور خرید
                else if (checkBoxXBuy.Checked)
                {

                    DataTable dt1 = new DataTable();
                    SqlDataAdapter da1 = new SqlDataAdapter("SELECT * FROM [tblSTORE_SellFacture] WHERE [FormID] = " + thisFormID.ToString(), clsGlobal.g_strConnectionString);
                    string strOldCmd1 = sqlcommand.CommandText;
                    sqlcommand.CommandText = "SELECT * FROM [tblSTORE_SellFacture] WHERE [FormID] = " + thisFormID.ToString();
                    da1.SelectCommand = sqlcommand;
                    da1.Fill(dt1);
                    sqlcommand.CommandText = strOldCmd1;
                    // A buy update sets IsPre false, Comments from textBoxXComm, and the requester
                    // and seller from the Buy boxes. The second and third discounts, seller name
                    // and seller tel keep the values the loaded row already held.
                    newRow.IsPre = false;
                    newRow.Comments = textBoxXComm.Text;
                    newRow.RequesterID = (int)myForeignDataset.Tables["Quarantine"].Rows[comboBoxExRequesterBuy.SelectedIndex]["iId"];
                    newRow.RequesterName = comboBoxExRequesterBuy.Text;
                    newRow.PurchaserCPID = (int)ComboBoxSelRows[comboBoxExSellerBuy.SelectedIndex]["iId"];
                    newRow.DynamicCommentIDs = "";
                    newRow.Title = "فاکتور خرید";
                }
                #endregion
                   
                // The whole row is written back with an UPDATE, then its details are replaced
                // under the row's own FormID.
                newSqlCommand = GenerateSQL.CreateUpdateCommand(newRow);
                CommonCommands.ExecuteTCommand(sqlcommand, newSqlCommand);
                SaveFactureDetails("Update", newRow.FormID, sqlcommand);
            }
        }
        /// <summary>
        /// "Insert" adds one detail row for each row of dataGridViewXSell and then of
        /// dataGridViewXReturn, all under parent PID. Sale rows carry StuffCount with StuffRetCount
        /// 0, and return rows the reverse. "Update" deletes every detail row of PID and inserts
        /// from both grids again, so the grids become the complete new set.
        /// </summary>
        private void SaveFactureDetails(string command, decimal PID, SqlCommand sqlcommand)
        {
            SqlCommand thisSqlCommand;

            #region Insert
            if (command == "Insert")
            {
                foreach (DataGridViewRow r in dataGridViewXSell.Rows)
                {
                    ElriRixDataSet.tblSTORE_SellFacturesDetailsRow newRow = (ElriRixDataSet.tblSTORE_SellFacturesDetailsRow)ElriRixDataSet.tblSTORE_SellFacturesDetails.NewRow();

                    newRow.ParentFactureID = PID;
                    newRow.HasSerial = false;
                    // HasSerial defaults to false and is converted only when the cell holds a
                    // value.
                    if (r.Cells["ColumnXHasSerial"].Value != null)
                        newRow.HasSerial = Convert.ToBoolean(r.Cells["ColumnXHasSerial"].Value);
                    // The product ID is found by exact name match in the GroupComponentProduct
                    // table with DataTable.Select. The name is placed between single quotes in the
                    // filter expression, and the first column of the first match becomes StuffID.
                    DataRow[] FindIDRow =
                            myForeignDataset.Tables["GroupComponentProduct"].Select("chName = '" + r.Cells["ColumnXStuffName"].Value + "'");
                   
                    // When no product matches, a message naming the product is shown.
                    if (FindIDRow.Length < 1)
                        MessageBox.Show(r.Cells["ColumnXStuffName"].Value.ToString() + " در جدول معرفی محصولات سیستم هوشمند یافت نشد.");
                    newRow.StuffID = (int)FindIDRow[0].ItemArray[0];

                    if( r.Cells["ColumnXSerialNO"].Value != null)
                        newRow.StuffSerialNO = r.Cells["ColumnXSerialNO"].Value.ToString();
                    newRow.StuffName = r.Cells["ColumnXStuffName"].Value.ToString();

                    // A sale row's quantity goes to StuffCount, and StuffRetCount is fixed at 0.
                    if (r.Cells["ColumnXCount"].Value != null)
                        newRow.StuffCount = Convert.ToInt32(r.Cells["ColumnXCount"].Value);
                    newRow.StuffRetCount = 0;
                    newRow.StuffPrice = Convert.ToInt64(r.Cells["ColumnXPrice"].Value);
                    newRow.StuffDamaged = false;
                    // The damaged cell is converted only when it is non-null, not DBNull and not
                    // an empty string. Because of the string cast, a non-null value must be a
                    // string.
                    if (r.Cells["ColumnXStuffDamaged"].Value != null && r.Cells["ColumnXStuffDamaged"].Value != DBNull.Value && (string)r.Cells["ColumnXStuffDamaged"].Value != "")
                        newRow.StuffDamaged = Convert.ToBoolean(r.Cells["ColumnXStuffDamaged"].Value);
                    newRow.StuffDiscount = r.Cells["ColumnXDiscount"].Value.ToString();
                    // A warranty value that Convert.ToInt32 rejects is ignored, leaving
                    // StuffWarranty at the new row's default.
                    try
                    {
                        newRow.StuffWarranty = Convert.ToInt32(r.Cells["ColumnXWarranty"].Value);
                    }
                    catch
                    {
                    }

                    if (r.Cells["ColumnXComment"].Value != null)
                        newRow.StuffComments = r.Cells["ColumnXComment"].Value.ToString();
                    // Shelf and store are set only when their ID cell has text, and the matching
                    // name cell is then read as well.
                    if (r.Cells["ColumnXShelfID"].Value != null && r.Cells["ColumnXShelfID"].Value.ToString() != "")
                    {
                        newRow.ShelfID = Convert.ToInt32(r.Cells["ColumnXShelfID"].Value);
                        newRow.ShelfName = r.Cells["ColumnXShelf"].Value.ToString();
                    }
                    if (r.Cells["ColumnXStoreID"].Value != null && r.Cells["ColumnXStoreID"].Value.ToString() != "")
                    {
                        newRow.StoreID = Convert.ToInt32(r.Cells["ColumnXStoreID"].Value);
                        newRow.StoreName = r.Cells["ColumnXStoreName"].Value.ToString();
                    }
                    thisSqlCommand = GenerateSQL.CreateInsertCommand(newRow);
                    CommonCommands.ExecuteTCommand(sqlcommand, thisSqlCommand);
                }

                // The return grid uses the same mapping through the ColumnXR columns; no not-found
                // message is shown here.
                foreach (DataGridViewRow r in dataGridViewXReturn.Rows)
                {
                    ElriRixDataSet.tblSTORE_SellFacturesDetailsRow newRow = (ElriRixDataSet.tblSTORE_SellFacturesDetailsRow)ElriRixDataSet.tblSTORE_SellFacturesDetails.NewRow();

                    newRow.ParentFactureID = PID;
                    newRow.HasSerial = false;
                    if (r.Cells["ColumnXRHasSerial"].Value != null)
                        newRow.HasSerial = Convert.ToBoolean(r.Cells["ColumnXRHasSerial"].Value);
                    DataRow[] FindIDRow =
                            myForeignDataset.Tables["GroupComponentProduct"].Select("chName = '" + r.Cells["ColumnXRStuffName"].Value + "'");
                    newRow.StuffID = (int)FindIDRow[0].ItemArray[0];

                    if (r.Cells["ColumnXRSerialNO"].Value != null)
                        newRow.StuffSerialNO = r.Cells["ColumnXRSerialNO"].Value.ToString();
                    newRow.StuffName = r.Cells["ColumnXRStuffName"].Value.ToString();

                    // A return row's quantity goes to StuffRetCount, and StuffCount is fixed at 0.
                    if (r.Cells["ColumnXRCount"].Value != null)
                        newRow.StuffRetCount = Convert.ToInt32(r.Cells["ColumnXRCount"].Value);
                    newRow.StuffCount = 0;
                    newRow.StuffPrice = Convert.ToInt64(r.Cells["ColumnXRPrice"].Value);
                    newRow.StuffDamaged = false;
                    if (r.Cells["ColumnXRStuffDamaged"].Value != null && r.Cells["ColumnXRStuffDamaged"].Value != DBNull.Value && (string)r.Cells["ColumnXRStuffDamaged"].Value != "")
                        newRow.StuffDamaged = Convert.ToBoolean(r.Cells["ColumnXRStuffDamaged"].Value);
                    newRow.StuffDiscount = r.Cells["ColumnXRDiscount"].Value.ToString();
                    try
                    {
                        newRow.StuffWarranty = Convert.ToInt32(r.Cells["ColumnXRWarranty"].Value);
                    }
                    catch
                    {
                    }

                    if (r.Cells["ColumnXRComment"].Value != null)
                        newRow.StuffComments = r.Cells["ColumnXRComment"].Value.ToString();
                    if (r.Cells["ColumnXRShelfID"].Value != null && r.Cells["ColumnXRShelfID"].Value.ToString() != "")
                    {
                        newRow.ShelfID = Convert.ToInt32(r.Cells["ColumnXRShelfID"].Value);
                        newRow.ShelfName = r.Cells["ColumnXRShelf"].Value.ToString();
                    }
                    if (r.Cells["ColumnXRStoreID"].Value != null && r.Cells["ColumnXRStoreID"].Value.ToString() != "")
                    {
                        newRow.StoreID = Convert.ToInt32(r.Cells["ColumnXRStoreID"].Value);
                        newRow.StoreName = r.Cells["ColumnXRStoreName"].Value.ToString();
                    }
                    thisSqlCommand = GenerateSQL.CreateInsertCommand(newRow);
                    CommonCommands.ExecuteTCommand(sqlcommand, thisSqlCommand);
                }
            } 
            #endregion

            if (command == "Update")
            {
                // Deleting first and then calling the Insert branch recursively replaces the
                // detail rows instead of merging them. PID is written into the SQL text with
                // ToString.
                thisSqlCommand = new SqlCommand("DELETE FROM [tblSTORE_SellFacturesDetails] WHERE [ParentFactureID] = " + PID.ToString());
                CommonCommands.ExecuteTCommand(sqlcommand, thisSqlCommand);
                SaveFactureDetails("Insert", PID, sqlcommand);
            }
        }
        #region Events

        private void buttonXExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Runs IsFactureExist(true), then creates a FormDescription for the same facture number,
        /// calls LoadInfo and closes it. Convert.ToInt32 throws a FormatException when the text is
        /// not an integer, including an empty box.
        /// </summary>
        public void buttonXFactureNOSearch_Click(object sender, EventArgs e)
        {
            IsFactureExist(true);
            FormDescription frmDesc = new FormDescription(clsGlobal.g_strConnectionString, Convert.ToInt32(textBoxXFactureNO.Text));
            frmDesc.LoadInfo();
            frmDesc.Close();
        }
 
        #endregion

    }
}

/*
 * Drives one financial document (a receipt or a payment) for a single company or person, from
 * entry through saving, reloading and deleting. The constructor takes the connection string, the
 * user and password, an insert query and an optional document number, and gets the counterparty id
 * from the query text. Load fills the bank list, the counterparty labels, the next proposed
 * document number and that counterparty's sell factures. Save validates, then inserts or updates
 * inside one SQL transaction. IsFactureExist loads a document by number and sets thisFormID and
 * IsFactureLoaded, which the save, validation and delete paths all depend on.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using System.Data.SqlClient;
using System.Globalization;
using Evrirel;


namespace NorreMex
{
    public partial class FormFinance : Office2007Form
    {
        public bool CheckPre = false;
        /// <summary>
        /// Becomes true only when IsFactureExist(true) finds exactly one matching document. It
        /// makes Save take the update path instead of the insert path, changes how IsValidate
        /// checks for duplicate numbers, and lets UndoFacture delete.
        /// </summary>
        bool IsFactureLoaded = false;
        /// <summary>
        /// Document number proposed in Load when tblSTORE_iniFactures has no 'Finance' row yet.
        /// </summary>
        decimal initialFactureNO = 1;
        public Form parentForm;
        public Form m_mdiParent;
        public string CallFrom;
        /// <summary>
        /// FormID of the document found by IsFactureExist, and 0 until one is found. Update and
        /// delete queries use it, and IsValidate uses it so a loaded document does not count as its
        /// own duplicate.
        /// </summary>
        decimal thisFormID = 0;
        public string tabdilTarikh1;
        public string tabdilTarikh2;
        /// <summary>
        /// Set by TextBox_keyDown and read by TextBox_keyPress. KeyDown always fires before
        /// KeyPress for the same key, so the flag describes the key being pressed.
        /// </summary>
        bool NumericEntered = true;
        public bool IsActiveFormSellFacture = false;
        public string globalStrQuery;
        /// <summary>
        /// Row matched by the last IsFactureExist call. Its CPID and BankName are read while the
        /// controls are filled.
        /// </summary>
        Telsa_StoreDataSet.tblSTORE_FinanceFormRow loadedFinanceFormRow;
        /// <summary>
        /// Static reference that Load sets to the most recently loaded instance.
        /// </summary>
        public static FormFinance globalForm;
        /// <summary>
        /// FormID of the row most recently written by SaveFactueUpdate.
        /// </summary>
        decimal SavedRowPid;
        /// <summary>
        /// Created in Load. It holds the ComboRelatedFactures table, bound to the related-factures
        /// combo, and the FinanceAndSell table built by buttonXSellFactures_Click.
        /// </summary>
        public DataSet myForeignDataset;
        public decimal formid;
        /// <summary>
        /// Display name of the counterparty: chName alone, or chName and chPFName joined with " ، "
        /// when chPFName is not empty.
        /// </summary>
        public string cpname;
        /// <summary>
        /// Counterparty id parsed from the last parenthesised group of the insert query in the
        /// constructor.
        /// </summary>
        public long cpid;
        public string con, pass;
        public int user;
        /// <summary>
        /// When not empty, Load puts this number in the document box and opens that document.
        /// </summary>
        string strFormNumber = "";

        /// <summary>
        /// Stores the connection details and the insert query, sets the shared clsGlobal connection
        /// string, parses cpid, and creates the controls only if the credentials validate.
        /// </summary>
        public FormFinance(string connName, int User, string Pass, string strQuery, string strFormNum)
        {
            clsGlobal.g_strConnectionString = connName;
            globalStrQuery = strQuery;
            con = connName;
            pass = Pass;
            user = User;
            strFormNumber = strFormNum;
         
            SqlConnection sql = new SqlConnection(con);

            #region <!--- UserName or Password is Incorrect --->
            bool succeeded;

            // The id is the text between the last "(" and the last ")" with every "0," removed.
            // For "... VALUES (0,42)" the substring is "0,42", which becomes "42", so cpid = 42.
            // If the query has no parentheses, Substring gets a negative length and throws. If the
            // remaining text is not numeric, Convert.ToInt64 throws.
            string newString = strQuery;

            int pFrom = newString.LastIndexOf("(");
            int pTo = newString.LastIndexOf(")");

            String result = newString.Substring(pFrom + 1, pTo - pFrom - 1);
            result = result.Replace("0,", "");
            cpid = Convert.ToInt64(result);

            succeeded = clsValidateUserPass.ValidateUserPassword(connName, User, Pass);
            #region <!--- UserName or Password is Incorrect --->

            // InitializeComponent runs only on success. On failure the user sees an error box and
            // Close is called on a form whose controls were never created.
            if (succeeded)
            {
                InitializeComponent();
            }
            else
            {
                System.Windows.Forms.MessageBox.Show("UserName or Password Is Incorrect", "Invalid user Or Pass", MessageBoxButtons.OK, MessageBoxIcon.Error);
                this.Close();
            }

            #endregion <!--- UserName or Password is Incorrect --->

            #endregion <!--- UserName or Password is Incorrect --->
        }

        /// <summary>
        /// Sets the versioned title, switches input to the fa-IR layout, loads banks and
        /// counterparty details, proposes the next document number, binds the related sell
        /// factures, clears the default selections, and opens strFormNumber when one was given.
        /// </summary>
        private void FormFinance_Load(object sender, EventArgs e)
        {
            var v = new NorvivexShowVerion.Version();
            var verionCaption = v.VersionCaption("NorreMex");
            this.Text = "  سند مالی  "+   "نسخه :" + verionCaption;
          
            myForeignDataset = new DataSet();

            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(CultureInfo.CreateSpecificCulture("fa-IR"));
            FarsiLibrary.Win.Controls.FAMonthView pc = new FarsiLibrary.Win.Controls.FAMonthView();
            pc.DefaultCalendar = pc.PersianCalendar;
            pc.DefaultCulture = pc.PersianCulture;

            // The adapter is pointed at the same database before Fill. comboBoxExBank is bound to
            // this table through the binding source, so a combo index equals a row index in
            // tblSTORE_DynamicBank, and SaveFactue relies on that.
            this.tblSTORE_DynamicBankTableAdapter.Connection.ConnectionString = con;
            this.tblSTORE_DynamicBankTableAdapter.Fill(this.telsa_StoreDataSet.tblSTORE_DynamicBank);


            // The cheque picker gets a valid date and is then marked null, so it starts empty.
            // IsValidate treats a non-null cheque date as a sign that cheque data was entered.
            faDatePickerDate.SelectedDateTime = DateTime.Now;
            faDatePickerChequeDate.SelectedDateTime = DateTime.Now;
            faDatePickerChequeDate.IsNull = true;


            // Selects the first related-to item, the "other" entry in the designer's item order.
            comboBoxExRelatedTo.SelectedIndex = 0;

            DataTable tblcompanyperson = new DataTable();
            // Columns come back in the order chName, chPFName, chAddress, chTel1, chMobile, and
            // the labels below read them by those positions. If no row matches cpid, Rows[0]
            // throws. Example: chName "A" and chPFName "B" give cpname "A ، B".
            SqlDataAdapter my0 = new SqlDataAdapter("select chName,chPFName,chAddress,chTel1,chMobile from tblIMS_CompanyPerson where iId=" + cpid.ToString(), con);
            my0.Fill(tblcompanyperson);

            if (tblcompanyperson.Rows[0].ItemArray[1].ToString() != "")
                cpname = tblcompanyperson.Rows[0].ItemArray[0].ToString()+ " ، " + tblcompanyperson.Rows[0].ItemArray[1].ToString();
            else
                cpname = tblcompanyperson.Rows[0].ItemArray[0].ToString();
            labelXCompnyPerson.Text = cpname;

            labelXNumberCp.Text = cpid.ToString();
            labelXCompanyPersonAddress.Text = tblcompanyperson.Rows[0].ItemArray[2].ToString();
            labelXCompanyPersonTel.Text = tblcompanyperson.Rows[0].ItemArray[3].ToString();
            labelXCompanyPersonMobile.Text = tblcompanyperson.Rows[0].ItemArray[4].ToString();


            
            // The next number is the stored LastNO, the third column read as a decimal, plus one.
            // For example, LastNO 57 proposes "58". With no 'Finance' row the proposal is
            // initialFactureNO.
            DataTable tblIni = new DataTable("tblSTORE_iniFactures");
            SqlDataAdapter my = new SqlDataAdapter("SELECT * FROM [tblSTORE_iniFactures] WHERE [FactureName] = 'Finance'", con);
            my.Fill(tblIni);
            if (tblIni.Rows.Count == 0)
                textBoxXFactureNO.Text = initialFactureNO.ToString();
            else
                textBoxXFactureNO.Text = Convert.ToString((decimal)tblIni.Rows[0].ItemArray[2] + 1);



            // Only this counterparty's sell factures with IsPre=0 are offered. The combo shows
            // FactureNo, and its SelectedIndex is the row index that
            // comboBoxExRelatedFactures_SelectedIndexChanged reads from this same table.
            DataTable combo = new DataTable("ComboRelatedFactures");
            SqlDataAdapter elctr7 = new SqlDataAdapter("select * from tblSTORE_SellFacture where PurchaserCPID=" + cpid.ToString() + " and IsPre=0", con);
            elctr7.Fill(combo);
            myForeignDataset.Tables.Add(combo);

            comboBoxExRelatedFactures.DataSource = myForeignDataset.Tables["ComboRelatedFactures"];
            comboBoxExRelatedFactures.DisplayMember = "FactureNo";


            // Binding to a non-empty source selects its first item. These resets leave the related
            // facture and the bank unselected, and the SelectedIndexChanged they raise clears the
            // grid.
            comboBoxExRelatedFactures.Text = "";
            comboBoxExRelatedFactures.SelectedIndex = -1;
            checkBoxXInput.Checked = true;
            comboBoxExBank.Text = "";
            comboBoxExBank.SelectedIndex = -1;
           
            globalForm = this;

            CommonCommands.strConnection = con;

            // A document number passed to the constructor replaces the proposed number, and the
            // document is loaded into the controls.
            if (strFormNumber.Length != 0)
            {
                textBoxXFactureNO.Text = strFormNumber;
                IsFactureExist(true);
            }
        }
        /// <summary>
        /// "ChequeInput" or "Input" selects receipt mode. Any other value, null included, selects
        /// payment mode. The title set here replaces the versioned title from Load.
        /// </summary>
        private void SetCallFrom()
        {
            if (CallFrom == "ChequeInput" || CallFrom == "Input")
            {
                checkBoxXInput.Checked = true;
                this.Text = "سند مالی - دریافت";
            }
            else
            {
                checkBoxXOutput.Checked = true;
                this.Text = "سند مالی - پرداخت";
            }
        }

        /// <summary>
        /// DoEvents lets pending messages run before the checks. The form closes when no bank is
        /// defined. SetCallFrom runs last, so its choice overrides the Input default set just
        /// above.
        /// </summary>
        private void FormFinance_Shown(object sender, EventArgs e)
        {
            Application.DoEvents();

            checkBoxXInput.Checked = true;
            if (comboBoxExBank.Items.Count == 0)
            {
                System.Windows.Forms.MessageBox.Show("هیچ بانکی تعریف نشده است");
                this.Close();
            }
            comboBoxExBank.Text = "";
            comboBoxExBank.SelectedIndex = -1;
            comboBoxExRelatedFactures.Text = "";
            comboBoxExRelatedFactures.SelectedIndex = -1;
            SetCallFrom();


        }
        /// <summary>
        /// Suppresses the character whenever KeyDown flagged a non-digit key, so only digits and
        /// Backspace reach the box. Enter is also suppressed, but the search check comes after
        /// that, so Enter in the document-number box still triggers a search.
        /// </summary>
        private void TextBox_keyPress(object sender, KeyPressEventArgs e)
        {
            if (NumericEntered)
            {
                e.Handled = true;
            }

            if ((e.KeyChar == '\r') && (sender == textBoxXFactureNO))
                buttonXFactureNOSearch_Click(null, null);
        }
        private void comboBoxExCompanyPerson_SelectedIndexChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Stores the current document number as LastNO on the caller's connection and transaction,
        /// so a rollback also undoes the counter. The existence check reads through a separate
        /// connection, outside the transaction. Example: saving document 58 stores LastNO 58, and
        /// the next Load proposes 59.
        /// </summary>
        private void SaveINITable(SqlCommand sqlcommand)
        {
            DataTable tblIni = new DataTable("tblSTORE_iniFactures");
            SqlDataAdapter my = new SqlDataAdapter("SELECT * FROM [tblSTORE_iniFactures] WHERE [FactureName] = 'Finance'", con);
            my.Fill(tblIni);
            if (tblIni.Rows.Count == 0)
            {


                SqlCommand myCommand = new SqlCommand();

                myCommand.CommandType = System.Data.CommandType.Text;
                myCommand.CommandText = "INSERT INTO [dbo].[tblSTORE_iniFactures] ([FactureName], [SellerName], [LastNO]) VALUES ('Finance', '' , @LastNO)";
                myCommand.Parameters.AddWithValue("@LastNO", textBoxXFactureNO.Text);

                myCommand.Connection = sqlcommand.Connection;
                myCommand.Transaction = sqlcommand.Transaction;
                myCommand.ExecuteNonQuery();
            }
            else
            {

                SqlCommand myCommand = new SqlCommand();

                myCommand.CommandType = System.Data.CommandType.Text;
                myCommand.CommandText = "UPDATE [dbo].[tblSTORE_iniFactures] SET [LastNO]= @LastNO WHERE [FactureName]='Finance'";
                myCommand.Parameters.AddWithValue("@LastNO", textBoxXFactureNO.Text);

                myCommand.Connection = sqlcommand.Connection;
                myCommand.Transaction = sqlcommand.Transaction;
                myCommand.ExecuteNonQuery();

            }
        }
        /// <summary>
        /// Leaves the flag false for top-row digits, keypad digits and Backspace. Any other key
        /// sets it true; for example, 'A' makes the following KeyPress discard the character.
        /// </summary>
        private void TextBox_keyDown(object sender, KeyEventArgs e)
        {
            NumericEntered = false;
            if ((e.KeyCode < Keys.D0 || e.KeyCode > Keys.D9))
                if ((e.KeyCode < Keys.NumPad0 || e.KeyCode > Keys.NumPad9))
                    if (e.KeyCode != Keys.Back)
                        NumericEntered = true;
        }
        /// <summary>
        /// Public and also wired to the button's Enter event, so moving focus onto the button runs
        /// the search too. It loads the typed number and fills the controls.
        /// </summary>
        public void buttonXFactureNOSearch_Click(object sender, EventArgs e)
        {
            IsFactureExist(true);
        }
        /// <summary>
        /// After IsValidate passes, opens a new connection and transaction and gives the helpers a
        /// command bound to that transaction. A loaded document is updated only after the user
        /// confirms; otherwise a new row is inserted and the number counter advanced. Any exception
        /// rolls back everything in the transaction.
        /// </summary>
        private void buttonXSave_Click(object sender, EventArgs e)
        {
            if (!IsValidate()) return;
            SqlConnection sqlconnection1 = new SqlConnection(con);

            sqlconnection1.Open();
            SqlTransaction tran;
            tran = sqlconnection1.BeginTransaction();
            //lets create the command and set the transaction
            SqlCommand command = sqlconnection1.CreateCommand();
            command.Transaction = tran;

            if (IsFactureLoaded)
            {
                DialogResult ds;
                ds = MessageBox.Show("آیا مایل به اصلاح فاکتور هستید؟", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning,
                                     MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                if (ds == DialogResult.Yes)
                {
                    try
                    {
                        // The string must be exactly "rowUpdate", or SaveFactueUpdate writes
                        // nothing.
                        SaveFactueUpdate("rowUpdate", command);

                        tran.Commit();

                        MessageBox.Show("ثبت با موفقیت انجام شد", "Success", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1,
                                        MessageBoxOptions.RightAlign);

                        

                    }
                    catch (Exception err)
                    {

                        // Rollback comes before the two message boxes: one shows the two picker
                        // dates, the other the exception text.
                        tran.Rollback();

                        MessageBox.Show(
                            "ثبت انجام نشد\n" + faDatePickerDate.SelectedDateTime.ToString() +
                            faDatePickerChequeDate.SelectedDateTime.ToString(), "RollBack", MessageBoxButtons.OK,
                            MessageBoxIcon.Error);
                        MessageBox.Show("ثبت انجام نشد\n" + err.Message, "Rollback", MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1,
                                        MessageBoxOptions.RightAlign);

                    }
                }
                else
                {
                    // Declining the edit rolls back the empty transaction and asks for a different
                    // document number.
                    tran.Rollback();
                    MessageBox.Show("لطفا شمارۀ فاکتور را تغییر دهید");
                }
            }
            else
            {

         
                try
                {
                   
                    // The insert and the counter update share the transaction, so either both are
                    // committed or neither is.
                    SaveFactue("rowInsert",command);
                    SaveINITable(command);

                    tran.Commit();

                    buttonXFactureNOSearch.Enabled = false;
                    MessageBox.Show("ثبت با موفقیت انجام شد", "Success", MessageBoxButtons.OK,
                                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button1,
                                    MessageBoxOptions.RightAlign);
                    this.buttonXSave.Enabled = false;
                    // Runs after the commit without filling the controls. It only refreshes
                    // loadedFinanceFormRow and thisFormID from the saved number; IsFactureLoaded
                    // stays unchanged.
                    IsFactureExist(false);
                }

                catch (Exception err)
                {
                   tran.Rollback();
                    
                    MessageBox.Show(
                        "ثبت انجام نشد\n" + faDatePickerDate.SelectedDateTime.ToString() +
                        faDatePickerChequeDate.SelectedDateTime.ToString(), "RollBack", MessageBoxButtons.OK,
                        MessageBoxIcon.Error);
                    MessageBox.Show("ثبت انجام نشد\n" + err.Message, "Rollback", MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);

                }
              
            }

        }
        /// <summary>
        /// Walks from the last character to the first and puts a comma before every third character
        /// counted from the right, except at the start. Example: "1234567" becomes "1,234,567".
        /// Callers strip commas with Replace before Convert.ToDecimal, so a formatted value can be
        /// parsed again.
        /// </summary>
        string GetFormatPrice(string str)
        {
            string fs = "";
            int j = 1;
            for (int i = str.Length - 1; i >= 0; i--)
            {
                fs = str[i] + fs;
                if (j % 3 == 0 && i != 0)
                    fs = "," + fs;
                j++;
            }
            return fs;
        }
        /// <summary>
        /// Runs the checks in order; the first failure shows its message and returns false. Empty
        /// amount boxes are rewritten to "0" along the way, and SaveFactue depends on that when it
        /// parses them.
        /// </summary>
        bool IsValidate()
        {
            try
            {
                // A number below 1 or non-numeric text, caught by the catch, is rejected. For
                // example, "0" fails and "12" passes.
                if (Convert.ToDecimal(textBoxXFactureNO.Text) < 1)
                {
                    MessageBox.Show("فیلد شمارۀ سند را اصلاح کنید");
                    return false;
                }
            }
            catch { MessageBox.Show("فیلد شمارۀ سند را اصلاح کنید"); return false; }

            try
            {
                if (textBoxXChequeTotal.Text == "") textBoxXChequeTotal.Text = "0";
                if (Convert.ToDecimal(textBoxXChequeTotal.Text.Replace(",", "")) < 0)
                {
                    MessageBox.Show("فیلد مبلغ چک را اصلاح کنید");
                    return false;
                }
            }
            catch { MessageBox.Show("فیلد مبلغ چک را اصلاح کنید"); return false; }

            // If any cheque field is filled in (number, date, account, bank or a non-zero amount),
            // every one of them must be filled. Example: a cheque number with no bank selected
            // stops at the bank message.
            if (textBoxXChequeNO.Text != "" || faDatePickerChequeDate.IsNull == false || textBoxXAccountNO.Text != "" || comboBoxExBank.Text != "" || Convert.ToDecimal(textBoxXChequeTotal.Text.Replace(",", "")) != 0)
                {
                    try
                    {
                        if (Convert.ToDecimal(textBoxXChequeTotal.Text.Replace(",", "")) < 0)
                        {
                            MessageBox.Show("فیلد مبلغ چک را اصلاح کنید");
                            return false;
                        }
                        if (faDatePickerChequeDate.IsNull == true)
                        {
                            MessageBox.Show("فیلد تاریخ چک را اصلاح کنید");
                            return false;
                        }
                        if (textBoxXAccountNO.Text == "")
                        {
                            MessageBox.Show("فیلد شماره حساب چک را اصلاح کنید");
                            return false;
                        }
                        if (comboBoxExBank.Text == "")
                        {
                            MessageBox.Show("فیلد بانک چک را اصلاح کنید");
                            return false;
                        }
                        if (textBoxXChequeNO.Text == "")
                        {
                            MessageBox.Show("فیلد شماره چک را اصلاح کنید");
                            return false;
                        }
                    }
                    catch
                    {
                        MessageBox.Show("فیلدهای چک را اصلاح کنید");
                        return false;
                    }
                }

            try
            {
                // Payment or receipt must be chosen; the two options are radio-style check boxes.
                if (!checkBoxXOutput.Checked && !checkBoxXInput.Checked)
                {
                    MessageBox.Show("لطفا سند پرداخت یا دریافت  را انتخاب کنید");
                    return false;
                }
            }
            catch { MessageBox.Show("لطفا سند پرداخت یا دریافت  را انتخاب کنید"); return false; }
            try
            {
                if (textBoxXCashTotal.Text == "") textBoxXCashTotal.Text = "0";
                if (Convert.ToDecimal(textBoxXCashTotal.Text.Replace(",", "")) < 0)
                {
                    MessageBox.Show("فیلد مبلغ نقدی را اصلاح کنید");
                    return false;
                }
            }
            catch { MessageBox.Show("فیلد مبلغ نقدی را اصلاح کنید"); return false; }
            try
            {
                if (textBoxXTransferTotal.Text == "") textBoxXTransferTotal.Text = "0";
                if (Convert.ToDecimal(textBoxXTransferTotal.Text.Replace(",", "")) < 0)
                {
                    MessageBox.Show("فیلد مبلغ حواله را اصلاح کنید");
                    return false;
                }
            }
            catch { MessageBox.Show("فیلد مبلغ حواله را اصلاح کنید"); return false; }
            // The document date is required.
            if (faDatePickerDate.IsNull == true)
            {
                MessageBox.Show("فیلد تاریخ را اصلاح کنید");
                return false;
            }
            if (comboBoxExRelatedTo.Text != "")
            {
                if (comboBoxExRelatedFactures.Items.ToString() == "")
                {
                    MessageBox.Show("فیلد شماره فاکتور متناظر را تکمیل کنید");
                    return false;
                }
            }
            // For a new document, any existing row with the same FactureNO blocks the save.
            if (!IsFactureLoaded)
            {
                if (textBoxXFactureNO.Text != "")
                {
                    Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable fd = new Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable();
                    SqlDataAdapter ffd = new SqlDataAdapter("SELECT * FROM [tblSTORE_FinanceForm] WHERE [FactureNO] = @FactureNO", con);
                    ffd.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                    ffd.Fill(fd);
                    if (fd.Rows.Count > 0)
                    {
                        MessageBox.Show("یک سند با این شماره موجود است", "", MessageBoxButtons.OK, MessageBoxIcon.Information,
                                        MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                        return false;
                    }
                }
            }
            // For a loaded document, a row with this number but a different FormID blocks the
            // save, so the user cannot renumber onto another document's number. The document's own
            // row passes.
            if (IsFactureLoaded)
            {
                Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable fd = new Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable();
                SqlDataAdapter ffd = new SqlDataAdapter("SELECT * FROM [tblSTORE_FinanceForm] WHERE [FactureNO] = @FactureNO", con);
                ffd.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                ffd.Fill(fd);
                if (fd.Rows.Count > 0)
                {
                    foreach (DataRow dr in fd.Rows)
                    {
                        if ((decimal)dr["FormID"] != thisFormID)
                        {
                            MessageBox.Show("سند دیگری با این شماره ثبت شده است", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                            return false;
                        }
                    }
                }
            }
            return true;
        }
        void AddFinanceFormParameters(SqlCommand cmd, Telsa_StoreDataSet.tblSTORE_FinanceFormRow myRow, string chequeID, string createTime, string LastEditDate, int reltd)
        {
            cmd.Parameters.Clear();
            cmd.Parameters.AddWithValue("@CallType", myRow.CallType);
            cmd.Parameters.AddWithValue("@FactureNO", myRow.FactureNO);
            cmd.Parameters.AddWithValue("@FormDate", tabdilTarikh1);
            cmd.Parameters.AddWithValue("@CreatorName", myRow.CreatorName);
            cmd.Parameters.AddWithValue("@CreationDate", createTime);
            cmd.Parameters.AddWithValue("@LastEditorName", myRow.LastEditorName);
            cmd.Parameters.AddWithValue("@LastEditDate", LastEditDate);
            cmd.Parameters.AddWithValue("@CPName", myRow.CPName);
            cmd.Parameters.AddWithValue("@ChequeID", chequeID);
            cmd.Parameters.AddWithValue("@ChequeDate", tabdilTarikh2);
            cmd.Parameters.AddWithValue("@ChequeComm", myRow.ChequeComm);
            cmd.Parameters.AddWithValue("@AccountNO", myRow.AccountNO);
            cmd.Parameters.AddWithValue("@TotalCash", myRow.TotalCash);
            cmd.Parameters.AddWithValue("@TotalCheque", myRow.TotalCheque);
            cmd.Parameters.AddWithValue("@TotalTransfer", myRow.TotalTransfer);
            cmd.Parameters.AddWithValue("@TransferID", myRow.TransferID);
            cmd.Parameters.AddWithValue("@BankID", myRow.BankID);
            cmd.Parameters.AddWithValue("@BankName", myRow.BankName);
            cmd.Parameters.AddWithValue("@RelatedID", reltd);
            cmd.Parameters.AddWithValue("@RelatedType", myRow.RelatedType);
            cmd.Parameters.AddWithValue("@Comments", myRow.Comments);
            cmd.Parameters.AddWithValue("@FormID", formid);
        }
        /// <summary>
        /// Runs globalStrQuery inside the caller's transaction, reads the new identity into formid,
        /// and for "rowInsert" fills a detached typed row from the controls. That row then drives
        /// an UPDATE of the new record by FormID. Finally it reads IDENT_CURRENT through the
        /// caller's command and restores that command's text.
        /// </summary>
        void SaveFactue(String command, SqlCommand sqlcommand)
        {
            string createTime, LastEditDate;
            int reltd = 0;
            SqlCommand myCommand = new SqlCommand();
            myCommand.CommandType = System.Data.CommandType.Text;
            myCommand.CommandText = globalStrQuery;

            myCommand.Connection = sqlcommand.Connection;
            myCommand.Transaction = sqlcommand.Transaction;
            myCommand.ExecuteNonQuery();

            DataTable tbltransformer = new DataTable("tblSTORE_FinanceForm");
            // @@IDENTITY on the same connection returns the last identity generated in this
            // session. The insert has just run, so this is the new row's id. SQL Server returns it
            // as numeric, hence the cast to decimal. Example: formid 120 makes the later update
            // target FormID = 120.
            myCommand.CommandText = "select @@IDENTITY";
            SqlDataAdapter stocktransformer =
                new SqlDataAdapter(myCommand);
            stocktransformer.Fill(tbltransformer);

            formid = (decimal)tbltransformer.Rows[0].ItemArray[0];




            if (command == "rowInsert")
            {

                // NewRow creates a row that is never added to the table. It only holds values for
                // AddFinanceFormParameters.
                Telsa_StoreDataSet.tblSTORE_FinanceFormRow myRow = (Telsa_StoreDataSet.tblSTORE_FinanceFormRow)telsa_StoreDataSet.tblSTORE_FinanceForm.NewRow();

                // CallType is "Input" or "OutPut", whichever radio-style box is checked.
                if (checkBoxXInput.Checked)
                {

                    myRow.CallType = "Input";
                }
                if (checkBoxXOutput.Checked)
                {

                    myRow.CallType = "OutPut";

                }

                myRow.FactureNO = Convert.ToDecimal(textBoxXFactureNO.Text);
                // The picker's date is turned into text using the current culture. The Persian
                // afternoon and morning markers are replaced with PM and AM, so "3:15:00 ب.ظ"
                // becomes "3:15:00 PM". The same replacement runs for every date string below.
                tabdilTarikh1 = faDatePickerDate.SelectedDateTime.ToString();
                if (tabdilTarikh1.Contains("ب.ظ"))
                {
                    tabdilTarikh1 = tabdilTarikh1.Replace("ب.ظ", "PM");
                }
                if (tabdilTarikh1.Contains("ق.ظ"))
                {
                    tabdilTarikh1 = tabdilTarikh1.Replace("ق.ظ", "AM");
                }

                myRow.CreatorName = "Guest";
                myRow.CreationDate = DateTime.Now;
                createTime = myRow.CreationDate.ToString();
                if (createTime.Contains("ب.ظ"))
                {
                    createTime = createTime.Replace("ب.ظ", "PM");
                }
                if (createTime.Contains("ق.ظ"))
                {
                    createTime = createTime.Replace("ق.ظ", "AM");
                }
                myRow.LastEditorName = "Guest";
                myRow.LastEditDate = DateTime.Now;
                LastEditDate = myRow.LastEditDate.ToString();
                if (LastEditDate.Contains("ب.ظ"))
                {
                    LastEditDate = LastEditDate.Replace("ب.ظ", "PM");
                }
                if (LastEditDate.Contains("ق.ظ"))
                {
                    LastEditDate = LastEditDate.Replace("ق.ظ", "AM");
                }

                myRow.CPName = cpname;

                // The cheque date text is produced only when the picker is not null, otherwise "".
                if (faDatePickerChequeDate.IsNull == false)
                {
                    tabdilTarikh2 = faDatePickerChequeDate.SelectedDateTime.ToString();
                    if (tabdilTarikh2.Contains("ب.ظ"))
                    {
                        tabdilTarikh2 = tabdilTarikh2.Replace("ب.ظ", "PM");
                    }
                    if (tabdilTarikh2.Contains("ق.ظ"))
                    {
                        tabdilTarikh2 = tabdilTarikh2.Replace("ق.ظ", "AM");
                    }
                }
                else
                    tabdilTarikh2 = "";

                myRow.ChequeComm = textBoxXChequeComments.Text;
                myRow.AccountNO = textBoxXAccountNO.Text;
                myRow.TotalCheque = Convert.ToDecimal(textBoxXChequeTotal.Text.Replace(",", ""));
                myRow.TotalTransfer = Convert.ToDecimal(textBoxXTransferTotal.Text.Replace(",", ""));
                myRow.TotalCash = Convert.ToDecimal(textBoxXCashTotal.Text.Replace(",", ""));
                
                myRow.TransferID = textBoxXTransferNO.Text;

                // The bank ID is taken from the tblSTORE_DynamicBank row at the combo's
                // SelectedIndex; index 2 reads the third row's ID. If typed text matches no item,
                // SelectedIndex is -1, the row lookup throws, and Save rolls back.
                if (comboBoxExBank.Text != "")
                {
                    myRow.BankID = (decimal)telsa_StoreDataSet.tblSTORE_DynamicBank.Rows[comboBoxExBank.SelectedIndex]["ID"];
                    myRow.BankName = comboBoxExBank.Text;

                }
                else
                {
                    myRow.BankID = 0;
                    myRow.BankName = "";
                }



                // A cheque number is stored only when a bank is chosen.
                if (myRow.BankName != "")
                {
                    myRow.ChequeID = textBoxXChequeNO.Text;
                }
                else
                    myRow.ChequeID = "";

                // The related facture number is parsed as an integer, and the related-to text is
                // copied with it. A parse failure is swallowed and reltd stays 0.
                try
                {
                    if (comboBoxExRelatedFactures.Text.ToString() != "")
                    {
                        reltd = Convert.ToInt32(comboBoxExRelatedFactures.Text);
                        myRow.RelatedType = ((DevComponents.Editors.ComboItem)comboBoxExRelatedTo.SelectedItem).Text;
                    }
                    else
                    {
                        reltd = 0;
                        myRow.RelatedType = "";
                    }
                }
                catch { }
                myRow.Comments = textBoxXFactureComments.Text;
                if (textBoxXChequeNO.Text != "")
                {

                    // Fills the row that globalStrQuery just inserted, found by FormID, from the
                    // collected values, and resets IsDone and IsDeleted to 0.
                    myCommand.CommandType = System.Data.CommandType.Text;
                    myCommand.CommandText = "Update tblSTORE_FinanceForm Set IsDone=0,IsDeleted=0,CallType=@CallType,FactureNO=@FactureNO" +
                                            ",FormDate=@FormDate,CreatorName=@CreatorName,CreationDate=@CreationDate ,LastEditorName=@LastEditorName" +
                                            ",LastEditDate=@LastEditDate,CPName=@CPName,ChequeID=@ChequeID,ChequeDate=@ChequeDate" +
                                            ",ChequeComm=@ChequeComm,AccountNO=@AccountNO,TotalCash=@TotalCash,TotalCheque=@TotalCheque" +
                                            ",TotalTransfer=@TotalTransfer,TransferID=@TransferID,BankID=@BankID,BankName=@BankName" +
                                            ",RelatedID=@RelatedID,RelatedType=@RelatedType,Comments=@Comments where FormID=@FormID";
                    AddFinanceFormParameters(myCommand, myRow, myRow.ChequeID, createTime, LastEditDate, reltd);
                    myCommand.Connection = sqlcommand.Connection;
                    myCommand.Transaction = sqlcommand.Transaction;
                    myCommand.ExecuteNonQuery();
                }
                else
                {

                    myCommand.CommandType = System.Data.CommandType.Text;
                    myCommand.CommandText = "Update tblSTORE_FinanceForm Set IsDone=0,IsDeleted=0,CallType=@CallType,FactureNO=@FactureNO" +
                        ",FormDate=@FormDate,CreatorName=@CreatorName,CreationDate=@CreationDate ,LastEditorName=@LastEditorName" +
                        ",LastEditDate=@LastEditDate,CPName=@CPName,ChequeID=@ChequeID,ChequeDate=@ChequeDate" +
                        ",ChequeComm=@ChequeComm,AccountNO=@AccountNO,TotalCash=@TotalCash,TotalCheque=@TotalCheque" +
                        ",TotalTransfer=@TotalTransfer,TransferID=@TransferID,BankID=@BankID,BankName=@BankName" +
                        ",RelatedID=@RelatedID,RelatedType=@RelatedType,Comments=@Comments where FormID=@FormID";
                    AddFinanceFormParameters(myCommand, myRow, myRow.ChequeID, createTime, LastEditDate, reltd);
                    myCommand.Connection = sqlcommand.Connection;
                    myCommand.Transaction = sqlcommand.Transaction;
                    myCommand.ExecuteNonQuery();
                }
            }
            // Saves and restores CommandText so the caller's shared command is left as it was.
            string tmpCmdText = sqlcommand.CommandText;
            sqlcommand.CommandText = "SELECT IDENT_CURRENT('tblSTORE_FinanceForm') AS Expr1";
            decimal id = (decimal)sqlcommand.ExecuteScalar();
            sqlcommand.CommandText = tmpCmdText;

        }
        /// <summary>
        /// Rereads the loaded row inside the transaction, overwrites its fields from the controls,
        /// and hands the row to Evrirel.GenerateSQL.CreateUpdateCommand. The resulting command runs
        /// through CommonCommands.ExecuteTCommand together with the transactional command. Stored
        /// CreationDate and LastEditDate are only converted to local strings.
        /// </summary>
        void SaveFactueUpdate(String command, SqlCommand sqlcommand)
        {
            if (command == "rowUpdate")
            {
                string createTime, LastEditDate;

                Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable myTable =
                    new Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable();
                SqlDataAdapter stock =
                    new SqlDataAdapter("SELECT * FROM [tblSTORE_FinanceForm] WHERE [FormID] = " + (thisFormID).ToString(), con);

                // The adapter's select command is swapped for the caller's command. While a
                // transaction is open on a SqlConnection, any command run on it must carry that
                // transaction.
                string tmpCmd = sqlcommand.CommandText;
                sqlcommand.CommandText = "SELECT * FROM [tblSTORE_FinanceForm] WHERE [FormID] = " + (thisFormID).ToString();
                stock.SelectCommand = sqlcommand;


                stock.Fill(myTable);
                sqlcommand.CommandText = tmpCmd;

                // Rows[0] requires the row to still exist. If it was removed meanwhile, this
                // throws and Save rolls back.
                Telsa_StoreDataSet.tblSTORE_FinanceFormRow myRow =
                    (Telsa_StoreDataSet.tblSTORE_FinanceFormRow)myTable.Rows[0];

                myRow.IsDone = false;
                myRow.IsDeleted = false;
                myRow.CallType = checkBoxXInput.Checked ? "Input" : "OutPut";
                myRow.FactureNO = Convert.ToDecimal(textBoxXFactureNO.Text);
                tabdilTarikh1 = faDatePickerDate.SelectedDateTime.ToString();
                if (tabdilTarikh1.Contains("ب.ظ"))
                {
                    tabdilTarikh1 = tabdilTarikh1.Replace("ب.ظ", "PM");
                }
                if (tabdilTarikh1.Contains("ق.ظ"))
                {
                    tabdilTarikh1 = tabdilTarikh1.Replace("ق.ظ", "AM");
                }

                myRow.CreatorName = "Guest" ;
                myRow.LastEditorName = "Guest";


                createTime = myRow.CreationDate.ToString();
                if (createTime.Contains("ب.ظ"))
                {
                    createTime = createTime.Replace("ب.ظ", "PM");
                }
                if (createTime.Contains("ق.ظ"))
                {
                    createTime = createTime.Replace("ق.ظ", "AM");
                }


                LastEditDate = myRow.LastEditDate.ToString();
                if (LastEditDate.Contains("ب.ظ"))
                {
                    LastEditDate = LastEditDate.Replace("ب.ظ", "PM");
                }
                if (LastEditDate.Contains("ق.ظ"))
                {
                    LastEditDate = LastEditDate.Replace("ق.ظ", "AM");
                }
                // The counterparty ID is read back from the label that IsFactureExist filled;
                // int.Parse throws on non-numeric text.
                myRow.CPID = int.Parse(labelXNumberCp.Text);
                myRow.CPName = labelXCompnyPerson.Text;

                myRow.ChequeID = textBoxXChequeNO.Text;
                if (faDatePickerChequeDate.IsNull == false)
                {
                    tabdilTarikh2 = faDatePickerChequeDate.SelectedDateTime.ToString();
                    if (tabdilTarikh2.Contains("ب.ظ"))
                    {
                        tabdilTarikh2 = tabdilTarikh2.Replace("ب.ظ", "PM");
                    }
                    if (tabdilTarikh2.Contains("ق.ظ"))
                    {
                        tabdilTarikh2 = tabdilTarikh2.Replace("ق.ظ", "AM");
                    }
                }
                else
                    tabdilTarikh2 = "";
                myRow.ChequeComm = textBoxXChequeComments.Text;
                myRow.AccountNO = textBoxXAccountNO.Text;
                myRow.TotalCheque = Convert.ToDecimal((textBoxXChequeTotal.Text.Replace(",", "")));
                myRow.TotalTransfer = Convert.ToDecimal(textBoxXTransferTotal.Text.Replace(",", ""));
                myRow.TotalCash = Convert.ToDecimal(textBoxXCashTotal.Text.Replace(",", ""));
                myRow.TransferID = textBoxXTransferNO.Text;
                // The bank ID changes only when a bank name is shown, so an empty bank keeps the
                // stored ID; BankName is always overwritten.
                if (comboBoxExBank.Text != "") myRow.BankID = (decimal)telsa_StoreDataSet.tblSTORE_DynamicBank.Rows[comboBoxExBank.SelectedIndex]["ID"];
                myRow.BankName = comboBoxExBank.Text;
                // If the related facture text is not numeric, the exception is swallowed and the
                // stored RelatedID stays.
                try
                {
                    myRow.RelatedID = Convert.ToDecimal(comboBoxExRelatedFactures.Text);
                }
                catch { }
                // comboBoxExRelatedTo holds only ComboItem entries, so the cast matches what the
                // designer added.
                myRow.RelatedType = ((DevComponents.Editors.ComboItem)comboBoxExRelatedTo.SelectedItem).Text;
                myRow.Comments = textBoxXFactureComments.Text;

                SqlCommand updateCommand = Evrirel.GenerateSQL.CreateUpdateCommand(myRow);
                CommonCommands.ExecuteTCommand(sqlcommand, updateCommand);

                SavedRowPid = myRow.FormID;
            }
        }
        /// <summary>
        /// An empty number returns true without any query. Exactly one match records the row and
        /// thisFormID. With fillform it also refills every control and switches the form into edit
        /// mode. Zero or several matches return false, with messages only when fillform is true.
        /// Any exception shows the error and closes the form.
        /// </summary>
        bool IsFactureExist(bool fillform)
        {
            try
            {
                if (textBoxXFactureNO.Text != "")
                {

                    Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable tblFinance = new Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable();
                    SqlDataAdapter my = new SqlDataAdapter("SELECT * FROM [tblSTORE_FinanceForm] WHERE [FactureNO] = @FactureNO", con);
                    my.SelectCommand.Parameters.AddWithValue("@FactureNO", textBoxXFactureNO.Text);
                    my.Fill(tblFinance);
                    if (tblFinance.Rows.Count == 1)
                    {
                        loadedFinanceFormRow = (Telsa_StoreDataSet.tblSTORE_FinanceFormRow)tblFinance.Rows[0];

                        thisFormID = loadedFinanceFormRow.FormID;

                        if (fillform)
                        {
                            DataTable dt = new DataTable();
                            // The row is reread by FormID, and its values are taken by column
                            // position, so the table's column order is a precondition. Index 3
                            // feeds the Input/Output choice, 5 the date, 10 and 11 the
                            // counterparty labels, 21 the bank lookup and 23 the related-to
                            // choice.
                            SqlDataAdapter myinput = new SqlDataAdapter("select * from tblSTORE_FinanceForm where [FormID] = " + thisFormID.ToString() + "", con);
                            myinput.Fill(dt);

                            faDatePickerDate.SelectedDateTime = Convert.ToDateTime(dt.Rows[0].ItemArray[5]);

                            labelXCompnyPerson.Text = "";
                            labelXCompnyPerson.Text = dt.Rows[0].ItemArray[11].ToString();
                            labelXNumberCp.Text = "";
                            labelXNumberCp.Text = dt.Rows[0].ItemArray[10].ToString();
                            // The stored related-to text maps to the designer's item order: other
                            // 0, buy facture 1, sell facture 2. Text that matches none leaves the
                            // current selection unchanged.
                            if (dt.Rows[0].ItemArray[23].ToString() == "فاکتور فروش")
                            {
                                comboBoxExRelatedTo.SelectedIndex = 2;
                            }


                            if (dt.Rows[0].ItemArray[23].ToString() == "متفرقه")
                            {
                                comboBoxExRelatedTo.SelectedIndex = 0;
                            }
                            if (dt.Rows[0].ItemArray[23].ToString() == "فاکتور خرید")
                            {
                                comboBoxExRelatedTo.SelectedIndex = 1;
                            }
                            if (dt.Rows[0].ItemArray[3].ToString() == "Input")
                                checkBoxXInput.Checked = true;
                            else
                                checkBoxXOutput.Checked = true;

                            DataTable tblcompanyperson = new DataTable();
                            // Address and phone labels are reloaded for the document's own CPID,
                            // not the constructor's cpid, so they match the loaded document.
                            SqlDataAdapter my0 = new SqlDataAdapter("select chName,chPFName,chAddress,chTel1,chMobile from tblIMS_CompanyPerson where iId=" + loadedFinanceFormRow.CPID.ToString(), con);
                            my0.Fill(tblcompanyperson);

                            labelXCompanyPersonAddress.Text = tblcompanyperson.Rows[0].ItemArray[2].ToString();
                            labelXCompanyPersonMobile.Text = tblcompanyperson.Rows[0].ItemArray[4].ToString();
                            labelXCompanyPersonTel.Text = tblcompanyperson.Rows[0].ItemArray[3].ToString();

                            // Cheque fields are filled only when a cheque number was stored. An
                            // unparsable cheque date is ignored.
                            if (dt.Rows[0].ItemArray[12].ToString() != "")
                            {
                                textBoxXChequeNO.Text = dt.Rows[0].ItemArray[12].ToString();

                                try
                                {
                                    faDatePickerChequeDate.SelectedDateTime = Convert.ToDateTime(dt.Rows[0].ItemArray[13]);
                                }
                                catch { }

                                textBoxXAccountNO.Text = dt.Rows[0].ItemArray[15].ToString();
                                // FindString picks the first bank whose name starts with the
                                // stored text, or -1 when none does.
                                comboBoxExBank.SelectedIndex =
                                    comboBoxExBank.FindString(dt.Rows[0].ItemArray[21].ToString());
                                // An empty stored bank name clears the combo text, so the bank
                                // stays blank.
                                if (loadedFinanceFormRow.BankName == "")
                                    comboBoxExBank.Text = "";
                                // Amounts are shown with comma grouping via GetFormatPrice; the
                                // save path removes the commas again.
                                textBoxXChequeTotal.Text =  GetFormatPrice( dt.Rows[0].ItemArray[17].ToString());
                                textBoxXChequeComments.Text = dt.Rows[0].ItemArray[14].ToString();
                            }

                            if (dt.Rows[0].ItemArray[18].ToString() != "")
                            { 
                                textBoxXTransferTotal.Text = GetFormatPrice( dt.Rows[0].ItemArray[18].ToString());
                                textBoxXTransferNO.Text = dt.Rows[0].ItemArray[19].ToString();
                            }
                            textBoxXCashTotal.Text =GetFormatPrice( dt.Rows[0].ItemArray[16].ToString());
                            // CallFrom takes the stored CallType, so a later SetCallFrom call
                            // keeps the same payment or receipt mode.
                            CallFrom = dt.Rows[0].ItemArray[3].ToString();


                            foreach (DevComponents.Editors.ComboItem arg in comboBoxExRelatedTo.Items)
                                if (arg.Text == dt.Rows[0].ItemArray[21].ToString()) comboBoxExRelatedTo.SelectedItem = arg;
                            try
                            {
                                comboBoxExRelatedFactures.Text = dt.Rows[0].ItemArray[22].ToString();
                            }
                            catch { }

                            textBoxXFactureComments.Text = dt.Rows[0].ItemArray[24].ToString();

                            // Locks the search, enables delete and sets IsFactureLoaded, so the
                            // next Save updates this document instead of inserting a new one.
                            buttonXFactureNOSearch.Enabled = false;
                            this.buttonXDelete.Enabled = true;
                            IsFactureLoaded = true;
                        }

                    }
                    else
                    {
                        if (fillform)
                        {
                            if (tblFinance.Rows.Count == 0)
                                MessageBox.Show("هیچ موردی یافت نشد", "", MessageBoxButtons.OK, MessageBoxIcon.Information,
                                                MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                            if (tblFinance.Rows.Count > 1)
                                MessageBox.Show("بیش از یک فاکتور با این شماره موجود است", "",
                                                MessageBoxButtons.OK, MessageBoxIcon.Information,
                                                MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign);
                        }
                        return false;
                    }
                }
                return true;
            }
            catch (Exception err)
            {
                MessageBox.Show("Error loading facture\n" + err.Message);
                this.Close();
                return false;
            }
        }
        /// <summary>
        /// Closes the form without saving.
        /// </summary>
        private void buttonXExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        /// <summary>
        /// Replaces each Persian yeh with the Arabic yeh. For example, text typed with a Persian
        /// keyboard layout comes out with the Arabic letter form.
        /// </summary>
        string CorrectEncoding(string input)
        {
            string tmp = input;
            tmp = tmp.Replace('ی', 'ي');
            return tmp;
        }

        /// <summary>
        /// The confirmation defaults to No (Button2); only Yes deletes.
        /// </summary>
        private void buttonXDelete_Click(object sender, EventArgs e)
        {
            DialogResult ds;
            ds = MessageBox.Show("سند حذف خواهد شد\nآیا مطمئن هستید؟", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign);


            if (ds == DialogResult.Yes)
            {

                UndoFacture("Delete");
            }
        }
        /// <summary>
        /// "Undo" does nothing. "Delete" needs a loaded document. In one transaction it removes the
        /// FormFinance rows of tblSTORE_FinancialTransacts for this FormID, then the form row
        /// itself, then commits and closes. A failure rolls back both deletes.
        /// </summary>
        private void UndoFacture(string opType)
        {
            if (opType == "Undo")
            {
              
            }
            else if (opType == "Delete")
            {

                if (!IsFactureLoaded)
                    return;
                SqlConnection sqlconnection1 = new SqlConnection(con);
                sqlconnection1.Open();
                SqlTransaction tran;
                tran = sqlconnection1.BeginTransaction();
                //lets create the command and set the transaction
                SqlCommand command = sqlconnection1.CreateCommand();
                command.Transaction = tran;
                try
                {
                    Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable myTable = new Telsa_StoreDataSet.tblSTORE_FinanceFormDataTable();
                    SqlDataAdapter stock = new SqlDataAdapter("SELECT * FROM [tblSTORE_FinanceForm] WHERE [FormID] = " + thisFormID.ToString(), con);
                    stock.Fill(myTable);
                    command.CommandText = "DELETE FROM [tblSTORE_FinancialTransacts] WHERE ([FormID] = " + thisFormID.ToString() + " AND [Type] LIKE '%FormFinance%')";
                    command.ExecuteNonQuery();
                    command.CommandText = "DELETE FROM [tblSTORE_FinanceForm] WHERE [FormID] = " + thisFormID.ToString();
                    command.ExecuteNonQuery();
                    tran.Commit();
                    MessageBox.Show("فاکتور باطل گردید");
                    this.Close();
                }
                catch (Exception ff)
                {
                    tran.Rollback();
                    MessageBox.Show("فاکتور باطل نشد!!!\n" + ff.Message);
                }
            }

        }

        /// <summary>
        /// Loads this counterparty's distinct sell factures that are joined to finance forms. It
        /// swaps out the previous FinanceAndSell table, because DataSet table names must be unique
        /// and Add throws on a duplicate. Each row is then written into grid cells 0 to 4: number,
        /// title, seller, total and IsPre.
        /// </summary>
        private void buttonXSellFactures_Click(object sender, EventArgs e)
        {
            DataTable combo = new DataTable("FinanceAndSell");
            SqlDataAdapter elctr7 =
                new SqlDataAdapter(
                    " select distinct(p.FactureNo),p.Title,p.SellerName,p.TotalPrice,p.IsPre  FROM tblSTORE_SellFacture as p inner join tblSTORE_FinanceForm as a on p.PurchaserCPID=a.CPID where PurchaserCPID=  '" +
                    cpid.ToString() + "'", con);
            elctr7.Fill(combo);
            if (myForeignDataset.Tables.Contains("FinanceAndSell"))
                myForeignDataset.Tables.Remove("FinanceAndSell");
            myForeignDataset.Tables.Add(combo);

            for (int i = 0; i < myForeignDataset.Tables["FinanceAndSell"].Rows.Count; i++)
            {
                this.dataGridViewXSell.Rows.Add();
                this.dataGridViewXSell.Rows[i].Cells[0].Value = myForeignDataset.Tables["FinanceAndSell"].Rows[i]["FactureNo"].ToString();
                this.dataGridViewXSell.Rows[i].Cells[1].Value = myForeignDataset.Tables["FinanceAndSell"].Rows[i]["Title"].ToString();
                this.dataGridViewXSell.Rows[i].Cells[2].Value = myForeignDataset.Tables["FinanceAndSell"].Rows[i]["SellerName"].ToString();
                this.dataGridViewXSell.Rows[i].Cells[3].Value = myForeignDataset.Tables["FinanceAndSell"].Rows[i]["TotalPrice"].ToString();
                this.dataGridViewXSell.Rows[i].Cells[4].Value = myForeignDataset.Tables["FinanceAndSell"].Rows[i]["IsPre"].ToString();
            }
        }

        /// <summary>
        /// Shows only the selected related facture: the grid is cleared, and for any index except
        /// -1 the row at that index in ComboRelatedFactures is added. Cell 3 gets RequesterName and
        /// cell 4 TotalPrice, matching the requester and price column headers.
        /// </summary>
        private void comboBoxExRelatedFactures_SelectedIndexChanged(object sender, EventArgs e)
        {
            dataGridViewXSell.Rows.Clear();
            if (comboBoxExRelatedFactures.SelectedIndex == -1) return;

            dataGridViewXSell.Rows.Add();
            this.dataGridViewXSell.Rows[0].Cells[0].Value = myForeignDataset.Tables["ComboRelatedFactures"].Rows[comboBoxExRelatedFactures.SelectedIndex]["FactureNo"].ToString();
            this.dataGridViewXSell.Rows[0].Cells[1].Value = myForeignDataset.Tables["ComboRelatedFactures"].Rows[comboBoxExRelatedFactures.SelectedIndex]["Title"].ToString();
            this.dataGridViewXSell.Rows[0].Cells[2].Value = myForeignDataset.Tables["ComboRelatedFactures"].Rows[comboBoxExRelatedFactures.SelectedIndex]["SellerName"].ToString();
            this.dataGridViewXSell.Rows[0].Cells[4].Value = myForeignDataset.Tables["ComboRelatedFactures"].Rows[comboBoxExRelatedFactures.SelectedIndex]["TotalPrice"].ToString();
            this.dataGridViewXSell.Rows[0].Cells[3].Value = myForeignDataset.Tables["ComboRelatedFactures"].Rows[comboBoxExRelatedFactures.SelectedIndex]["RequesterName"].ToString();

        }
        private void checkBoxXInput_CheckedChanged(object sender, EventArgs e)
        {
        }

        private void checkBoxXOutput_CheckedChanged(object sender, EventArgs e)
        {
        }
    }
}

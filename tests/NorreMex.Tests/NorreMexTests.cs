using System.Linq;
using System.Windows.Forms;
using NorreMex;
using Xunit;

// Needs the SQL Server stand-in and a display (xvfb-run). FormFinance saves on other connections while
// its transaction is open and reads MAX(FormID) of a numeric identity as decimal, as SQL Server allows.
public class NorreMexTests
{
    static readonly string Cs = Seed();
    const string Query = "insert into tblSTORE_FinanceForm (IsDone,CPID)values (0,3)";

    static string Seed()
    {
        string cs = StoreDb.Create("NorreMexTest", "NorreMex.sql");
        string sell = System.IO.File.ReadAllText(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(typeof(NorreMexTests).Assembly.Location), "ZalreVan.sql"));
        StoreDb.Run(cs, sell.Substring(sell.IndexOf("CREATE TABLE [dbo].[tblSTORE_SellFacture]")).Split(new[] { "\nGO" }, 0)[0]);
        new DalteZa.clsCreateTables().Create_Tables(0, cs);
        StoreDb.Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,chAddress,chTel1,chMobile,bDelete) values (1,3,N'Acme',N'',N'Street 1',N'021',N'0912',0)");
        StoreDb.Run(cs, "insert into tblSTORE_DynamicBank (BankName) values (N'Melli')");
        return cs;
    }

    static T Get<T>(Form f, string name) { return StoreDb.Get<T>(f, name); }

    // The form as the host start leaves it: constructed, loaded and shown.
    static FormFinance Open(string formNo)
    {
        var f = new FormFinance(Cs, StoreDb.User, StoreDb.Pass, Query, formNo);
        f.Show();
        return f;
    }

    [Fact]
    public void FinanceDocument_IsSaved_FoundAgainByNumber_AndDeleted()
    {
        var f = Open("");
        string no = Get<TextBox>(f, "textBoxXFactureNO").Text;
        Assert.Equal("Acme", Get<Label>(f, "labelXCompnyPerson").Text);
        Get<TextBox>(f, "textBoxXCashTotal").Text = "25000";
        Get<TextBox>(f, "textBoxXFactureComments").Text = "first";
        Get<TextBox>(f, "textBoxXChequeNO").Text = "C-1";
        Get<TextBox>(f, "textBoxXAccountNO").Text = "123";
        Get<TextBox>(f, "textBoxXChequeTotal").Text = "1000";
        Get<ComboBox>(f, "comboBoxExBank").SelectedIndex = 0;
        var chequeDate = Get<FarsiLibrary.Win.Controls.FADatePicker>(f, "faDatePickerChequeDate");
        chequeDate.SelectedDateTime = new System.DateTime(2026, 1, 2);
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        f.Close();
        Assert.Equal(no + "|Input|3|Acme|25000|first|False|C-1|123|1000|Melli", StoreDb.Row(Cs, "select FactureNO,CallType,CPID,CPName,TotalCash,Comments,IsDeleted,ChequeID,AccountNO,TotalCheque,BankName from tblSTORE_FinanceForm"));
        Assert.Equal(no, StoreDb.Row(Cs, "select LastNO from tblSTORE_iniFactures where FactureName='Finance'"));

        var g = Open(no);
        Assert.Equal("25,000", Get<TextBox>(g, "textBoxXCashTotal").Text);
        Assert.True(Get<CheckBox>(g, "checkBoxXInput").Checked && !Get<CheckBox>(g, "checkBoxXOutput").Checked);
        Assert.Equal("C-1|123|1,000|Melli", string.Join("|", new[] { "textBoxXChequeNO", "textBoxXAccountNO", "textBoxXChequeTotal", "comboBoxExBank" }.Select(n => Get<Control>(g, n).Text)));
        StoreDb.Run(Cs, "insert into tblSTORE_FinancialTransacts (Type,FormID) select 'FormFinance',FormID from tblSTORE_FinanceForm");
        StoreDb.Answering(DialogResult.Yes, () => StoreDb.Call(g, "buttonXDelete_Click"));
        Assert.True(g.IsDisposed);
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_FinanceForm"));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_FinancialTransacts"));
    }

    [Fact]
    public void Save_RefusesABadNumber_AndAChequeWithoutItsAccount()
    {
        var f = Open("");
        var no = Get<TextBox>(f, "textBoxXFactureNO");
        no.Text = "";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        no.Text = "700";
        Get<TextBox>(f, "textBoxXChequeNO").Text = "C-1";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        f.Close();
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_FinanceForm where FactureNO=700"));
    }

    [Fact]
    public void WrongPassword_ClosesTheFormInItsConstructor()
    {
        FormFinance f = null;
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => f = new FormFinance(Cs, StoreDb.User, "bad", Query, "")));
        Assert.True(f.IsDisposed);
    }
}

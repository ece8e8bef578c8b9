using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using ZalreVan;
using Xunit;

// Needs the SQL Server stand-in and a display (xvfb-run). FormSellFacture's Load passes only behind the
// licence check (123), so the tests fill what Load fills, the way Load does, and go on from there.
public class ZalreVanTests
{
    static readonly string Cs = Seed();

    static string Seed()
    {
        string cs = StoreDb.Create("ZalreVanTest", "TelteZo.sql", "ZalreVan.sql");
        new DalteZa.clsCreateTables().Create_Tables(0, cs);
        StoreDb.Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,1,N'Ali',N'Ahmadi',0)");
        StoreDb.Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,2,N'Reza',N'',0)");
        StoreDb.Run(cs, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bDelete) values (1,3,N'Acme',N'',0)");
        foreach (int p in new[] { 1, 2 })
            StoreDb.Run(cs, "insert into tblIMS_Quarantine (iUserId,iCPId,iPId,iDateNoBase,iDateNo,iStartDateP,iEndDateP,iQ) values (1,3," + p + ",0,0,0,0,0)");
        StoreDb.Run(cs, "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive) values (7,N'Router',0,0,1)");
        using (var c = new SqlConnection(cs))
        {
            c.Open();
            var k = new SqlCommand("insert into tblSTORE_DynamicNameLogo (CompanyName,Address,Logo) values (N'Shop',N'Street 1',@Logo)", c);
            k.Parameters.AddWithValue("@Logo", System.Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAAC0lEQVR4nGNgAAIAAAUAAXpeqz8AAAAASUVORK5CYII="));
            k.ExecuteNonQuery();
        }
        return cs;
    }

    // A sell invoice form as its Load and Shown leave it: lists, seller, requester and purchaser chosen.
    static FormSellFacture Open()
    {
        var f = new FormSellFacture(Cs, StoreDb.User, StoreDb.Pass, "", "", FormSellFacture.EFactureType.Sell);
        var h = f.Handle;
        f.myForeignDataset = new DataSet();
        foreach (var t in new[] { new[] { "Quarantine", "SELECT * FROM [tblIMS_CompanyPerson] WHERE [iId] IN ( SELECT DISTINCT [iPId] FROM [tblIMS_Quarantine] )  ORDER BY [chName];" },
            new[] { "CompanyPerson", "SELECT * FROM [tblIMS_CompanyPerson] where bDelete=0 ORDER BY [chName] " }, new[] { "GroupComponentProduct", "SELECT * FROM [tblIMS_GroupComponentProduct]" } })
            new SqlDataAdapter(t[1], Cs).Fill(f.myForeignDataset.Tables.Add(t[0]));
        var logos = StoreDb.Get<object>(f, "tblSTORE_DynamicNameLogoTableAdapter");
        ((SqlConnection)logos.GetType().GetProperty("Connection").GetValue(logos)).ConnectionString = Cs;
        logos.GetType().GetMethod("Fill").Invoke(logos, new object[] { StoreDb.Get<ElriRixDataSet>(f, "ElriRixDataSet").tblSTORE_DynamicNameLogo });
        var date = StoreDb.Get<object>(f, "faDatePickerDate");
        date.GetType().GetProperty("SelectedDateTime").SetValue(date, System.DateTime.Now);
        var seller = StoreDb.Get<ComboBox>(f, "comboBoxExSellerName");
        seller.BindingContext = f.BindingContext;
        seller.SelectedIndex = 0;
        var requester = StoreDb.Get<ComboBox>(f, "comboBoxExRequester");
        foreach (DataRow r in f.myForeignDataset.Tables["Quarantine"].Rows) requester.Items.Add(r["chName"]);
        requester.SelectedIndex = 1;
        FormSellFacture.globalForm = f;
        var purchaser = StoreDb.Get<ComboBox>(f, "comboBoxExPurchaserName");
        purchaser.Text = "Acme";
        StoreDb.Call(f, "buttonXFindCP_Click");
        purchaser.SelectedIndex = 0;
        return f;
    }

    [Fact]
    public void SellInvoice_IsSavedWithItsLines_FoundAgainByNumber_AndVoided()
    {
        var f = Open();
        string no = f.textBoxXFactureNO.Text;
        f.dataGridViewXSell.Rows.Add("Router", null, "2", "15000", "0", null, null, null, "12", null, 7, false, null, null);
        StoreDb.Call(f, "SumRows");
        Assert.Equal(2, StoreDb.Answering(DialogResult.No, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal(no + "|فاکتور فروش|3|Ali|Shop|30000|False", StoreDb.Row(Cs, "select FactureNO,Title,PurchaserCPID,RequesterName,SellerName,TotalPrice,IsDeleted from tblSTORE_SellFacture where FactureNO=" + no));
        Assert.Equal("Router|2|0|15000|12", StoreDb.Row(Cs, "select StuffName,StuffCount,StuffRetCount,StuffPrice,StuffWarranty from tblSTORE_SellFacturesDetails d join tblSTORE_SellFacture s on s.FormID=d.ParentFactureID where s.FactureNO=" + no));

        var g = Open();
        Assert.NotEqual(no, g.textBoxXFactureNO.Text);
        g.textBoxXFactureNO.Text = no;
        StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(g, "buttonXFactureNOSearch_Click"));
        Assert.Equal(1, g.dataGridViewXSell.Rows.Count);
        Assert.Equal("2", g.dataGridViewXSell.Rows[0].Cells[2].Value.ToString());
        Assert.Equal("30,000", StoreDb.Get<TextBox>(g, "textBoxXTotal").Text);

        StoreDb.Answering(DialogResult.Yes, () => StoreDb.Call(g, "buttonXDelete_Click"));
        Assert.Equal("True", StoreDb.Row(Cs, "select IsDeleted from tblSTORE_SellFacture where FactureNO=" + no));
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(g, "IsFactureExist", true)));
    }

    [Fact]
    public void Save_RefusesAnEmptyNumberAndAnEmptySeller()
    {
        var f = Open();
        f.textBoxXFactureNO.Text = "";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        f.textBoxXFactureNO.Text = "900";
        StoreDb.Get<ComboBox>(f, "comboBoxExSellerName").SelectedIndex = -1;
        Assert.Equal(2, StoreDb.Answering(DialogResult.No, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_SellFacture where FactureNO=900"));
    }

    // A remark that can't be saved (the database is away) is reported, and its window stays open for another try.
    [Fact]
    public void Description_RemarkNotSavedIsReportedAndKeptOpen()
    {
        var f = Open();
        var d = new FormDescription(Cs.Replace("ZalreVanTest", "NoSuchDb"), 1);
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(d, "buttonXSellGridEdit_Click")));
        Assert.False(f.bleBtnDescription);
    }

    [Fact]
    public void HostStart_ClosesTheInvoiceFormOnAnUnlicensedDatabase()
    {
        int before = Application.OpenForms.Count;
        StoreDb.Answering(DialogResult.OK, () =>
        {
            // Shown reads the lists that Load did not fill (Mono raises Shown inside Show).
            Record.Exception(() => new HighLevelDll().Main(Cs, StoreDb.User, StoreDb.Pass));
            for (int i = 0; i < 30 && Application.OpenForms.Count > before; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(100); }
        });
        Assert.Equal(before, Application.OpenForms.Count);
    }
}

using System.Linq;
using System.Windows.Forms;
using NordaVex;
using Xunit;

// Needs the SQL Server stand-in and a display (xvfb-run).
public class NordaVexTests
{
    static readonly string Cs = Seed();

    static string Seed()
    {
        string cs = StoreDb.Create("NordaVexTest", "GarveRen.sql", "ZalreVan.sql", "NordaVex.sql");
        new DalteZa.clsCreateTables().Create_Tables(0, cs);
        StoreDb.Run(cs, "insert into tblIMS_GroupComponentProduct (iId,chName,iParentId,iType,bActive) values (7,N'Router',0,0,1)");
        StoreDb.Run(cs, "insert into tblSTORE_DynamicStoreIO (FType,IO,IsRelated) values (N'ورود',1,0)");
        StoreDb.Run(cs, "insert into tblSTORE_DynamicStores (StoreName) values (N'Main')");
        return cs;
    }

    static TextBox No(Form f) { return StoreDb.Get<TextBox>(f, "textBoxXFactureNO"); }
    static ComboBox Type(Form f) { return StoreDb.Get<ComboBox>(f, "comboBoxExIOType"); }
    static DataGridView Grid(Form f) { return StoreDb.Get<DataGridView>(f, "dataGridViewXStuff"); }

    static FormStoreFacture Open()
    {
        var f = new FormStoreFacture(Cs, StoreDb.User, StoreDb.Pass);
        f.CreateControl();
        StoreDb.Call(f, "FormStoreFacture_Load");
        return f;
    }

    [Fact]
    public void StoreDocument_IsSavedWithItsRows_FoundAgainByNumber_AndDeleted()
    {
        var f = Open();
        string no = No(f).Text;
        Type(f).SelectedIndex = 0;
        Grid(f).Rows.Add("Router", "S1", "3", "Main", true, "new");
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal(no + "|ورود|True", StoreDb.Row(Cs, "select FactureNO,IOType,IO from tblSTORE_StoreIOFacture where FactureNO=" + no));
        Assert.Equal("7|Router|S1|3|Main|True", StoreDb.Row(Cs, "select StuffID,StuffName,StuffSerialNO,StuffCount,StoreName,StuffDamaged from tblSTORE_StoreIOFactureDetails"));

        var g = Open();
        Assert.Equal((decimal.Parse(no) + 1).ToString(), No(g).Text);
        No(g).Text = no;
        StoreDb.Call(g, "buttonXFactureNOSearch_Click");
        Assert.Equal(0, Type(g).SelectedIndex);
        Assert.Equal("Router|S1|3|Main", string.Join("|", Grid(g).Rows[0].Cells.Cast<DataGridViewCell>().Take(4).Select(c => c.Value)));

        StoreDb.Answering(DialogResult.No, () => StoreDb.Call(g, "buttonXDelete_Click"));
        Assert.Equal(1, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreIOFacture where FactureNO=" + no));
        StoreDb.Answering(DialogResult.Yes, () => StoreDb.Call(g, "buttonXDelete_Click"));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreIOFacture where FactureNO=" + no));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreIOFactureDetails"));
    }

    [Fact]
    public void Save_RefusesAnEmptyNumber_NoType_AnUnknownStuff_AndATakenNumber()
    {
        var f = Open();
        No(f).Text = "";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        No(f).Text = "500";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Type(f).SelectedIndex = 0;
        Grid(f).Rows.Add("Nothing", "", "1", "Main", false, "");
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreIOFacture where FactureNO=500"));

        StoreDb.Run(Cs, "insert into tblSTORE_StoreIOFacture (FactureNO) values (501)");
        No(f).Text = "501";
        Grid(f).Rows[0].Cells[0].Value = "Router";
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal(0, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreIOFactureDetails d join tblSTORE_StoreIOFacture s on s.FormID=d.ParentFormID where s.FactureNO=501"));
    }

    [Fact]
    public void HostStart_ShowsTheDocument_AndAWrongPasswordClosesIt()
    {
        int before = Application.OpenForms.Count;
        Assert.Equal(0, new HighLevelDll().Main(Cs, StoreDb.User, StoreDb.Pass));
        var shown = (FormStoreFacture)Application.OpenForms[before];
        int types = Type(shown).Items.Count;
        shown.Close();
        Assert.Equal(1, types);

        FormStoreFacture f = null;
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => f = new FormStoreFacture(Cs, StoreDb.User, "bad")));
        Assert.True(f.IsDisposed);
    }
}

using System.Linq;
using System.Windows.Forms;
using GarveRen;
using Xunit;

// Needs the SQL Server stand-in and a display (xvfb-run).
public class GarveRenTests
{
    static readonly string Cs = StoreDb.Create("GarveRenTest", "GarveRen.sql");

    [Fact]
    public void Save_InsertsTheNewTypeAndUpdatesTheOthers_ThenTheHostStartListsThem()
    {
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicStoreIO (FType,IO,IsRelated) values ('old',0,0)");
        int id = System.Convert.ToInt32(StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicStoreIO"));
        var f = new FormStoreIOTypes(Cs, StoreDb.User, StoreDb.Pass);
        var g = StoreDb.Get<DataGridView>(f, "dataGridViewXIOType");
        g.Rows.Add(id, "renamed", true, true);
        g.Rows.Add(null, "مرجوعی", false, true);
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal("renamed|True|True", StoreDb.Row(Cs, "select FType,IO,IsRelated from tblSTORE_DynamicStoreIO where ID=" + id));
        Assert.Equal("مرجوعي|False|True", StoreDb.Row(Cs, "select FType,IO,IsRelated from tblSTORE_DynamicStoreIO where ID=" + (id + 1)));

        int before = Application.OpenForms.Count;
        Assert.Equal(0, new HighLevelDll().Main(Cs, StoreDb.User, StoreDb.Pass));
        var shown = (FormStoreIOTypes)Application.OpenForms[before];
        var listed = StoreDb.Get<DataGridView>(shown, "dataGridViewXIOType").Rows.Cast<DataGridViewRow>().Select(r => r.Cells[1].Value).ToList();
        shown.Close();
        Assert.Contains("renamed", listed);
        Assert.Contains("مرجوعي", listed);
    }

    [Fact]
    public void Save_StoresEveryNewTypeAddedBeforeIt()
    {
        var f = new FormStoreIOTypes(Cs, StoreDb.User, StoreDb.Pass);
        var g = StoreDb.Get<DataGridView>(f, "dataGridViewXIOType");
        g.Rows.Add(null, "first new", true, false);
        g.Rows.Add(null, "second new", false, false);
        StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click"));
        Assert.Equal(1, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_DynamicStoreIO where FType='first new'"));
        Assert.Equal(1, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_DynamicStoreIO where FType='second new'"));
    }

    [Fact]
    public void Delete_RemovesTheSelectedTypeOnlyWhenConfirmed()
    {
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicStoreIO (FType,IO,IsRelated) values ('gone',1,0)");
        int id = System.Convert.ToInt32(StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicStoreIO"));
        foreach (var answer in new[] { DialogResult.No, DialogResult.Yes })
        {
            var f = new FormStoreIOTypes(Cs, StoreDb.User, StoreDb.Pass);
            var g = StoreDb.Get<DataGridView>(f, "dataGridViewXIOType");
            g.Rows.Add(id, "gone", true, false);
            var h = g.Handle; g.Rows[0].Selected = true;
            StoreDb.Answering(answer, () => StoreDb.Call(f, "buttonXDelete_Click"));
            Assert.True(f.IsDisposed);
            Assert.Equal(answer == DialogResult.Yes ? 0 : 1, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_DynamicStoreIO where ID=" + id));
        }
    }

    [Fact]
    public void WrongPassword_ClosesTheFormInItsConstructor()
    {
        FormStoreIOTypes f = null;
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => f = new FormStoreIOTypes(Cs, StoreDb.User, "bad")));
        Assert.True(f.IsDisposed);
    }
}

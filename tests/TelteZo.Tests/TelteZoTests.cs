using System.Data;
using System.Windows.Forms;
using TelteZo;
using Xunit;

// Needs the SQL Server stand-in and a display (xvfb-run).
public class TelteZoTests
{
    static readonly string Cs = StoreDb.Create("TelteZoTest", "TelteZo.sql");

    [Fact]
    public void Save_InsertsTheNewCommentAndUpdatesTheOthers()
    {
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicComments (Comment,SellFacture,PreFacture,SooryFacture) values ('old',0,0,0)");
        int id = (int)StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicComments");
        var f = new FormDynamicComments(Cs, StoreDb.User, StoreDb.Pass);
        var g = StoreDb.Get<DataGridView>(f, "dataGridViewXComments");
        g.Rows.Add(id, "edited", true, false, false);
        g.Rows.Add(null, "تحویل فوری", false, true, false);
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal("edited|True|False", StoreDb.Row(Cs, "select Comment,SellFacture,PreFacture from tblSTORE_DynamicComments where ID=" + id));
        Assert.Equal("تحويل فوري|False|True", StoreDb.Row(Cs, "select Comment,SellFacture,PreFacture from tblSTORE_DynamicComments where ID=" + (id + 1)));
    }

    [Fact]
    public void Save_UpdatesALastRowWhoseIdDoesNotFollowThePreviousOne()
    {
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicComments (Comment,SellFacture,PreFacture,SooryFacture) values ('first',0,0,0)");
        int id = (int)StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicComments");
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicComments (Comment,SellFacture,PreFacture,SooryFacture) values ('deleted',0,0,0)");
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicComments (Comment,SellFacture,PreFacture,SooryFacture) values ('last',0,0,0)");
        StoreDb.Run(Cs, "delete from tblSTORE_DynamicComments where ID=" + (id + 1));
        var f = new FormDynamicComments(Cs, StoreDb.User, StoreDb.Pass);
        var g = StoreDb.Get<DataGridView>(f, "dataGridViewXComments");
        g.Rows.Add(id, "first", false, false, false);
        g.Rows.Add(id + 2, "last edited", true, false, false);
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => StoreDb.Call(f, "buttonXSave_Click")));
        Assert.Equal("last edited|True", StoreDb.Row(Cs, "select Comment,SellFacture from tblSTORE_DynamicComments where ID=" + (id + 2)));
        Assert.Equal(id + 2, (int)StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicComments"));
    }

    [Fact]
    public void Delete_RemovesTheSelectedCommentOnlyWhenConfirmed()
    {
        StoreDb.Run(Cs, "insert into tblSTORE_DynamicComments (Comment,SellFacture,PreFacture,SooryFacture) values ('gone',1,0,0)");
        int id = (int)StoreDb.Scalar(Cs, "select max(ID) from tblSTORE_DynamicComments");
        foreach (var answer in new[] { DialogResult.No, DialogResult.Yes })
        {
            var f = new FormDynamicComments(Cs, StoreDb.User, StoreDb.Pass);
            var g = StoreDb.Get<DataGridView>(f, "dataGridViewXComments");
            g.Rows.Add(id, "gone", true, false, false);
            var h = g.Handle; g.Rows[0].Selected = true;
            StoreDb.Answering(answer, () => StoreDb.Call(f, "buttonXDelete_Click"));
            Assert.True(f.IsDisposed);
            Assert.Equal(answer == DialogResult.Yes ? 0 : 1, StoreDb.Scalar(Cs, "select count(*) from tblSTORE_DynamicComments where ID=" + id));
        }
    }

    [Fact]
    public void WrongPassword_ClosesTheFormInItsConstructor()
    {
        FormDynamicComments f = null;
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => f = new FormDynamicComments(Cs, StoreDb.User, "bad")));
        Assert.True(f.IsDisposed);
    }

    [Fact]
    public void HostStart_OpensTheForm_WhichTheLicenceCheckClosesOnAnUnlicensedDatabase()
    {
        int before = Application.OpenForms.Count;
        int result = -1;
        StoreDb.Answering(DialogResult.OK, () =>
        {
            result = new HighLevelDll().Main(Cs, StoreDb.User, StoreDb.Pass);
            for (int i = 0; i < 30 && Application.OpenForms.Count > before; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(100); }
        });
        Assert.Equal(0, result);
        Assert.Equal(before, Application.OpenForms.Count);
    }
}

using System.Data;
using System.Data.SqlClient;
using Evrirel;
using Xunit;

public class GenerateSQLTests
{
    static DataRow NewRow(string table)
    {
        DataTable t = new DataTable(table);
        DataColumn id = t.Columns.Add("Id", typeof(long));
        id.AutoIncrement = true;
        id.Unique = true;
        t.Columns.Add("Name", typeof(string));
        t.Columns.Add("Qty", typeof(int));
        DataRow r = t.NewRow();
        r["Name"] = "pen";
        r["Qty"] = 3;
        t.Rows.Add(r);
        return r;
    }

    [Fact]
    public void InsertSkipsAutoIdAndSelectsNewKey()
    {
        SqlCommand c = GenerateSQL.CreateInsertCommand(NewRow("Goods"));
        Assert.Equal("INSERT INTO Goods (Name, Qty) VALUES (@Name, @Qty); SELECT CAST(scope_identity() AS bigint)", c.CommandText);
        Assert.Equal(2, c.Parameters.Count);
        Assert.Equal("pen", c.Parameters["@Name"].Value);
    }

    [Fact]
    public void UpdateSetsOtherColumnsWhereKey()
    {
        SqlCommand c = GenerateSQL.CreateUpdateCommand(NewRow("Goods"));
        Assert.Equal("UPDATE Goods SET Name = @Name, Qty = @Qty WHERE (Id = @Id)", c.CommandText);
        Assert.Equal(3, c.Parameters.Count);
        Assert.Equal(3, c.Parameters["@Qty"].Value);
    }

    // Needs the SQL Server stand-in on 127.0.0.1:1433 (started by .ci/run).
    [Fact]
    public void InsertThenUpdateRunOnTheServer()
    {
        string cs = "Data Source=127.0.0.1;Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false";
        using (SqlConnection cn = new SqlConnection(cs))
        {
            cn.Open();
            new SqlCommand("IF OBJECT_ID('EvrirelGoods') IS NOT NULL DROP TABLE EvrirelGoods; CREATE TABLE EvrirelGoods (Id bigint IDENTITY(1,1) PRIMARY KEY, Name nvarchar(50), Qty int)", cn).ExecuteNonQuery();
        }
        DataRow r = NewRow("EvrirelGoods");
        r["Id"] = GenerateSQL.InsertDataRow(r, cs);
        r["Qty"] = 7;
        GenerateSQL.UpdateDataRow(r, cs);
        using (SqlConnection cn = new SqlConnection(cs))
        {
            cn.Open();
            SqlCommand q = new SqlCommand("SELECT Qty FROM EvrirelGoods WHERE Id = @Id", cn);
            q.Parameters.AddWithValue("@Id", r["Id"]);
            Assert.Equal(7, q.ExecuteScalar());
        }
    }
}

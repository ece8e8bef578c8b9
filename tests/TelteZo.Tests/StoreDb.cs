using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

// Test helpers shared by the store parts' tests: a fresh database with the [User] table as BravoVio.sql has it and the
// parts' schema files, and a way to answer the message boxes a job shows.
static class StoreDb
{
    public const int User = 1;
    public const string Pass = "pw";

    public static string Create(string db, params string[] sqlFiles)
    {
        string server = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";User ID=sa;Password=sa;Encrypt=false;Initial Catalog=";
        try { Run(server + "master", "DROP DATABASE " + db); } catch (SqlException) { }
        Run(server + "master", "CREATE DATABASE " + db);
        string cs = server + db;
        string bin = Path.GetDirectoryName(typeof(StoreDb).Assembly.Location);
        Run(cs, "CREATE TABLE [User] ([Id] int NOT NULL PRIMARY KEY, [NickName] nvarchar(50) NOT NULL, [Password] nvarchar(50) NOT NULL)");
        foreach (string f in sqlFiles)
            foreach (string b in File.ReadAllText(Path.Combine(bin, f)).Split(new[] { "\nGO" }, 0))
                if (b.Contains("CREATE")) Run(cs, b.Substring(b.IndexOf("CREATE")));
        Run(cs, "insert into [User] (Id,NickName,Password) values (" + User + ",'admin','" + Pass + "')");
        return cs;
    }

    public static void Run(string cs, string sql)
    {
        using (var c = new SqlConnection(cs)) { c.Open(); new SqlCommand(sql, c).ExecuteNonQuery(); }
    }

    public static object Scalar(string cs, string sql)
    {
        using (var c = new SqlConnection(cs)) { c.Open(); return new SqlCommand(sql, c).ExecuteScalar(); }
    }

    // The first row of a query, its values joined by '|'.
    public static string Row(string cs, string sql)
    {
        using (var c = new SqlConnection(cs))
        {
            c.Open();
            var r = new SqlCommand(sql, c).ExecuteReader();
            if (!r.Read()) return null;
            return string.Join("|", Enumerable.Range(0, r.FieldCount).Select(i => r[i].ToString()));
        }
    }

    public static T Get<T>(object o, string field)
    {
        return (T)o.GetType().GetField(field, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);
    }

    public static object Call(object o, string method, params object[] args)
    {
        var m = o.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
        return m.Invoke(o, args.Length == 0 && m.GetParameters().Length == 2 ? new object[] { null, EventArgs.Empty } : args);
    }

    // Runs job while a timer answers each window it opens: the button giving `answer`, or else closes it.
    public static int Answering(DialogResult answer, Action job)
    {
        var seen = new List<Form>(Application.OpenForms.Cast<Form>());
        int n = 0;
        var t = new Timer { Interval = 300 };
        t.Tick += (s, e) =>
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
            {
                if (seen.Contains(f)) continue;
                seen.Add(f); n++;
                var b = Buttons(f).FirstOrDefault(x => x.DialogResult == answer || x.Text.Replace("&", "") == answer.ToString());
                if (b != null) b.PerformClick(); else f.Close();
            }
        };
        t.Start();
        try { job(); } finally { t.Dispose(); }
        return n;
    }

    static IEnumerable<Button> Buttons(Control c)
    {
        foreach (Control x in c.Controls)
        {
            if (x is Button b) yield return b;
            foreach (var y in Buttons(x)) yield return y;
        }
    }
}

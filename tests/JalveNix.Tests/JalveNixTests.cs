using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// Needs the SQL Server stand-in (127.0.0.1, port SQLSERVER_PORT or 1433) and a display (xvfb-run).
public class JalveNixTests
{
    static readonly string cs = InitDb();

    static void Run(string c, string sql) { using (var k = new SqlConnection(c)) { k.Open(); new SqlCommand(sql, k).ExecuteNonQuery(); } }

    // The office tables (clsCreateTables, BravoVio.sql, DalteZa.sql, JalveNix.sql); Ali (1, full
    // access) and Reza (2, card 502) with a week of attendance, a Monday holiday and an old leave.
    static string InitDb()
    {
        string c = "Data Source=127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433") + ";Initial Catalog=JalveNixTest;User ID=sa;Password=sa;Encrypt=false";
        string m = c.Replace("JalveNixTest", "master");
        try { Run(m, "DROP DATABASE JalveNixTest"); } catch (SqlException) { }
        Run(m, "CREATE DATABASE JalveNixTest");
        new DalteZa.clsCreateTables().Create_Tables(0, c);
        foreach (string f in new[] { "BravoVio.sql", "DalteZa.sql", "JalveNix.sql" })
            foreach (string b in File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(JalveNixTests).Assembly.Location), f)).Split(new[] { "\nGO" }, 0))
            {
                string s = string.Join("\n", b.Split('\n').Where(l => !l.TrimStart().StartsWith("--") && l.Trim() != ""));
                if (s != "") Run(c, s);
            }
        foreach (var u in new[] { new object[] { 1, "Ali", 1, 501 }, new object[] { 2, "Reza", 0, 502 } })
        {
            new DalteZa.clsPersonnel().Save((int)u[0], c, "", "", "", 13600101, "u" + u[0], "pw", 0, 1, "", (int)u[0], 0, 0);
            Run(c, "update tblIMS_Personnel set bFullAccess=" + u[2] + ",iKartNo=" + u[3] + " where iUserId=" + u[0]);
            Run(c, "insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName) values (0," + u[0] + ",'" + u[1] + "','X')");
        }
        int i = 0;
        foreach (var t in new[] { "1403/02/01|8:00", "1403/02/02|8:00", "1403/02/03|8:00", "1403/02/04|4:30", "1403/02/08|8:00" })
            Run(c, "insert into tblIMS_PersonnelTime (iId,iKartNo,chDate,chDef) values (" + ++i + ",502,'" + t.Split('|')[0] + "','" + t.Split('|')[1] + "')");
        Run(c, "insert into tblIMS_Calendar (iId,chDate,chMDate,iYear,chDes,bHoliday) values (1,'1403/02/03','2024/04/22',1403,'Holiday',1)");
        Run(c, "insert into tblIMS_Vacation (UserId,StartDate,StopDate,Result) values (2,'1403/01/01','1403/01/10','old')");
        return c;
    }

    static T F<T>(object o, string name) { return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o); }

    // Runs funcMain while a timer hands the calculator to job, then closes it.
    static void WithCalculator(int iUser, int iCaller, Action<Form> job)
    {
        var seen = new HashSet<Form>(Application.OpenForms.Cast<Form>());
        var t = new Timer { Interval = 300 };
        t.Tick += (s, e) =>
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                if (seen.Add(f) && f is JalveNix.frmCalculator) { t.Stop(); try { job(f); } finally { f.Close(); } }
        };
        t.Start();
        new JalveNix.clsMain().funcMain(cs, iUser, iCaller);
        t.Dispose();
    }

    [Fact]
    public void FuncMain_CalculatesLeaveFromAttendanceAndSavesIt()
    {
        string sStart = "", sResult = "", sSaved = "", sHistory = "";
        int iPeople = 0, iAfterDelete = -1;
        WithCalculator(2, 1, f =>
        {
            iPeople = F<ComboBox>(f, "cmbPersonel").Items.Count;
            sStart = F<TextBox>(f, "txtStart").Text;
            F<TextBox>(f, "txtStart").Text = "1403/02/01";
            F<TextBox>(f, "txtStop").Text = "1403/02/07";
            F<Button>(f, "btnCalculate").PerformClick();
            sResult = F<Label>(f, "lblResult").Text;
            F<Button>(f, "btnSave").PerformClick();
            sSaved = new DalteZa.clsGenaral().GeneralQuery_asM(0, cs, "select StartDate M1,StopDate M2,Result M3 from tblIMS_Vacation where UserId=2 and StartDate='1403/02/01'", 3).ToString();
            var dg = F<DataGridView>(f, "dgHistory");
            sHistory = dg.Rows.Count + ":" + dg.Rows[1].Cells[2].Value;
            dg.CurrentCell = dg.Rows[1].Cells[1];
            F<Button>(f, "btnDelete").PerformClick();
            iAfterDelete = dg.Rows.Count;
        });
        Assert.Equal(2, iPeople);
        Assert.Equal("1403/01/11", sStart);
        // Sat, Sun, Tue, Wed are working days (Mon a holiday, Thu and Fri off): 32 h asked, 28.5 h worked.
        Assert.Equal("روز کاری: 4 ، ساعت لازم: 32 ، ساعت کارکرد: 28.5 ، مرخصی (روز): 0.44", sResult);
        Assert.Equal("1403/02/01|1403/02/07|" + sResult + "~", sSaved);
        Assert.Equal("2:1403/02/07", sHistory);
        Assert.Equal(1, iAfterDelete);
    }

    [Fact]
    public void FuncMain_LimitsNonAdminToTheEmployeeAndRefusesReversedRange()
    {
        bool bPick = true, bDelete = true;
        string sResult = null;
        int iMsgs = 0;
        WithCalculator(2, 2, f =>
        {
            bPick = F<ComboBox>(f, "cmbPersonel").Enabled;
            bDelete = F<Button>(f, "btnDelete").Enabled;
            F<TextBox>(f, "txtStart").Text = "1403/02/07";
            F<TextBox>(f, "txtStop").Text = "1403/02/01";
            var seen = new HashSet<Form>(Application.OpenForms.Cast<Form>());
            var t = new Timer { Interval = 300 };
            t.Tick += (s, e) => { foreach (Form m in Application.OpenForms.Cast<Form>().ToArray()) if (seen.Add(m)) { iMsgs++; m.Close(); } };
            t.Start();
            F<Button>(f, "btnCalculate").PerformClick();
            t.Dispose();
            sResult = F<Label>(f, "lblResult").Text;
        });
        Assert.False(bPick);
        Assert.False(bDelete);
        Assert.Equal(1, iMsgs);
        Assert.Equal("", sResult);
    }
}

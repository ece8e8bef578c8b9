using System;
using System.Linq;
using System.Windows.Forms;
using ImportWindowsUsers;
using Xunit;

public class ImportWindowsUsersTests
{
    // Runs the import dialog, lets `act` work on it once it shows, and returns what main() gives back.
    static string[] Import(Action<Form> act)
    {
        var t = new Timer { Interval = 200 };
        t.Tick += (s, e) =>
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().Where(x => x.Text == "Import Windows Users").ToList()) { t.Stop(); act(f); }
        };
        t.Start();
        string[] users = clsImportWindowsUsers.main();
        t.Dispose();
        return users;
    }

    static void Click(Form f, string text) => f.Controls.OfType<Button>().First(b => b.Text == text).PerformClick();

    [Fact]
    public void DialogListsServersGroupsAndUsersAndReturnsTheCheckedOnes()
    {
        string[] servers = null, shown = null;
        string[] users = Import(f =>
        {
            var combos = f.Controls.OfType<ComboBox>().ToArray();
            servers = combos[0].Items.Cast<string>().ToArray();
            combos[1].SelectedItem = "root";
            var list = f.Controls.OfType<ListView>().Single();
            shown = list.Items.Cast<ListViewItem>().Select(i => i.SubItems[1].Text).Distinct().ToArray();
            list.Items.Cast<ListViewItem>().First(i => i.Text == "root").Checked = true;
            Click(f, "OK");
        });
        Assert.Equal(new[] { "(local)", Environment.MachineName }, servers);
        Assert.Equal(new[] { "root" }, shown);
        Assert.Equal(new[] { "root" }, users);

        Assert.Null(Import(f => Click(f, "Cancel")));
    }
}

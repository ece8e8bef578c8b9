using System;
using System.Linq;
using System.Windows.Forms;

namespace ImportWindowsUsers
{
    /// <summary>
    /// Lists the Windows users of the chosen server, narrowed to one group if chosen; OK returns
    /// the checked ones.
    /// </summary>
    class frmImports : Form {
        ComboBox cboServer = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Left = 70, Top = 10, Width = 200 };
        ComboBox cboGroup = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Left = 70, Top = 40, Width = 200 };
        ListView lvUsers = new ListView { View = View.Details, CheckBoxes = true, FullRowSelect = true, Left = 10, Top = 70, Width = 460, Height = 230 };
        CUsers users = new CUsers();

        public frmImports() {
            Text = "Import Windows Users";
            ClientSize = new System.Drawing.Size(480, 345);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            Button btnOk = new Button { Text = "OK", DialogResult = DialogResult.OK, Left = 310, Top = 310 };
            Button btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Left = 395, Top = 310 };
            lvUsers.Columns.Add("User", 120);
            lvUsers.Columns.Add("Group", 120);
            lvUsers.Columns.Add("Comment", 200);
            Controls.AddRange(new Control[] { new Label { Text = "Server", Left = 10, Top = 13, Width = 55 }, cboServer,
                new Label { Text = "Group", Left = 10, Top = 43, Width = 55 }, cboGroup, lvUsers, btnOk, btnCancel });
            AcceptButton = btnOk;
            CancelButton = btnCancel;

            CServers servers = new CServers();
            servers.ServerEnum();
            cboServer.Items.Add("(local)");
            cboServer.Items.AddRange(servers.Select(s => s.name).ToArray());
            CGroups groups = new CGroups();
            groups.GroupEnum(null);
            cboGroup.Items.Add("(all)");
            cboGroup.Items.AddRange(groups.Select(g => g.groupname).ToArray());
            cboServer.SelectedIndexChanged += (s, e) => { users.UserEnum(cboServer.SelectedIndex == 0 ? null : (string)cboServer.SelectedItem); FillUsers(); };
            cboGroup.SelectedIndexChanged += (s, e) => FillUsers();
            cboGroup.SelectedIndex = 0;
            cboServer.SelectedIndex = 0;
        }

        void FillUsers() {
            lvUsers.Items.Clear();
            foreach (CUser u in users)
                if (cboGroup.SelectedIndex == 0 || u.group == (string)cboGroup.SelectedItem)
                    lvUsers.Items.Add(new ListViewItem(new[] { u.username, u.group, u.comment }));
        }

        public string[] GetSelectedUsers() {
            return lvUsers.CheckedItems.Cast<ListViewItem>().Select(i => i.Text).ToArray();
        }
    } // frmImports
} // ImportWindowsUsers

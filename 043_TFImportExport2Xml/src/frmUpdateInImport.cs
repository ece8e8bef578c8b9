using System.Data;
using System.Windows.Forms;

namespace TFImportExport2Xml
{
    /// <summary>
    /// Shows the rows an import would change, as they are now and as the file has them; OK
    /// approves the update.
    /// </summary>
    public class frmUpdateInImport : Form
    {
        public frmUpdateInImport(DataTable dtBefore, DataTable dtNew)
        {
            Text = "Update " + dtNew.TableName;
            ClientSize = new System.Drawing.Size(800, 480);
            StartPosition = FormStartPosition.CenterScreen;
            SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
            split.Panel1.Controls.Add(new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, DataSource = dtBefore });
            split.Panel2.Controls.Add(new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, DataSource = dtNew });
            Controls.Add(split);
            FlowLayoutPanel pnl = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 32, FlowDirection = FlowDirection.RightToLeft };
            pnl.Controls.Add(new Button { Text = "Cancel", DialogResult = DialogResult.Cancel });
            pnl.Controls.Add(new Button { Text = "Update", DialogResult = DialogResult.OK });
            Controls.Add(pnl);
        }
    }
}

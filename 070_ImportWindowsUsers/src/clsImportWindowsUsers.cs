/*
 * Shows the import dialog modally and returns the users picked there, or null when it closes with
 * anything but OK.
 */
namespace ImportWindowsUsers {
    public class clsImportWindowsUsers {
        public static string[] main() {
            frmImports frm = new frmImports();
            System.Windows.Forms.DialogResult r = frm.ShowDialog();
            if (r == System.Windows.Forms.DialogResult.OK)
                return (frm.GetSelectedUsers());
            // Callers must test for null before using the returned array.
            return (null);
        }
    } // clsImportWindowsUsers
} // ImportWindowsUsers

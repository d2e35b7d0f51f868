/*
 * Thin wrappers around the Windows Forms message box: one shows a modal error with an OK button,
 * and one asks a Yes/No question with a warning icon.
 */
using System.Windows.Forms;

namespace SysaDex
{
    public class MessageUtil
    {
        public static void ShowErrorMessageBox( string msg )
        {
            DialogResult dr = System.Windows.Forms.MessageBox.Show( msg, "Error",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Error );
        }

        public static bool ShowWarningYesNoMessageBox( string msg )
        {
            DialogResult dr = System.Windows.Forms.MessageBox.Show( msg, "Warning",
                 System.Windows.Forms.MessageBoxButtons.YesNo,
                  System.Windows.Forms.MessageBoxIcon.Exclamation );
            // Any result other than Yes returns false.
            if ( dr == DialogResult.Yes )
            {//「はい」が選択された時
                return true;
            }
            return false;
        }
    }
}

using System.IO;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMLib
{
    /// <summary>The "save as" dialog started from a default file</summary>
    public static class KmSaveFileDialogMixIn
    {
        /// <summary>Asks where to write a file of the extension ext, starting at file; null when the user cancels</summary>
        public static FileInfo SelectWriteFileAndOpen(this FileInfo file, IWin32Window owner, string ext)
        {
            var path = KmSaveFileDialog.ShowAndOpen(owner, ext, file?.FullName);
            return string.IsNullOrEmpty(path) ? null : new FileInfo(path);
        }
    }
}

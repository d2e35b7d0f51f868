using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>The viewer's "save as" dialog</summary>
    public static class KmSaveFileDialog
    {
        /// <summary>
        /// Asks where to write a file of the extension ext ("xlsx"; "*" any), starting at
        /// defaultPath; returns the path chosen, or "" when the user cancels.
        /// </summary>
        public static string ShowAndOpen(IWin32Window owner, string ext, string defaultPath) =>
            ShowAndOpen(owner, new List<string> { ext }, defaultPath);

        /// <summary>As above, offering each of the extensions exts</summary>
        public static string ShowAndOpen(IWin32Window owner, IEnumerable<string> exts, string defaultPath) =>
            Utils.SelectWriteFile(owner, exts.Select(x => x.TrimStart('*', '.')).Select(x => x == "" ? "*" : x).ToList(), defaultPath ?? "");
    }
}

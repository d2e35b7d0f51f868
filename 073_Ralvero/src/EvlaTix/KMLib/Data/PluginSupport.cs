using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>Small helpers the viewer's plug-ins call on lists, results, folders and grids</summary>
    public static class PluginSupportMixIn
    {
        /// <summary>The items without the nulls</summary>
        public static List<T> RemoveNull<T>(this IEnumerable<T> items) where T : class => items.Where(x => x != null).ToList();

        /// <summary>The value of a successful result; a failed one (the user cancelled) ends the job as cancelled</summary>
        public static T IfFailThenCancel<T>(this SuccessAnd<T> result)
        {
            if (!result.IsSuccess) Err.Common.ThrowCancel();
            return result.Value;
        }

        /// <summary>Empties the folder (files and subfolders); a folder that is not there is created</summary>
        public static void Clear(this DirectoryInfo dir)
        {
            if (!dir.Exists)
            {
                dir.Create();
                return;
            }
            foreach (var file in dir.GetFiles()) file.Delete();
            foreach (var sub in dir.GetDirectories()) sub.Delete(true);
        }

        /// <summary>Asks where to write the grid (file is the proposal), then writes it there; false when the user cancels</summary>
        public static bool SelectAndWrite(this DataGridViewToExcel excel, DataGridViewEx dgv, FileInfo file)
        {
            var path = KmSaveFileDialog.ShowAndOpen(dgv.FindForm(), "xlsx", file.FullName);
            if (string.IsNullOrEmpty(path)) return false;
            excel.Write(dgv, new FileInfo(path));
            return true;
        }
    }
}

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.MakerChatPlugin
{
    /// <summary>The helpers the plug-in's files call that Ralvero.Common and EvlaTix.KMLib do not hold</summary>
    internal static class MixIns
    {
        /// <summary>Adds new items (null: the control list makes them) or removes the last ones to reach count</summary>
        public static void Resize<T>(this IList<T> list, int count) where T : class => list.Resize(count, (T)null);

        public static T FirstOrDefault<T>(this IEnumerable<T> items, Func<T, bool> predicate, T defaultValue)
        {
            foreach (var item in items.Where(predicate))
                return item;
            return defaultValue;
        }

        public static T LastOrDefault<T>(this IEnumerable<T> items, T defaultValue) => items.Any() ? items.Last() : defaultValue;

        /// <summary>The items with their indexes, for "foreach (var (item, index) in …)"</summary>
        public static IEnumerable<(T Item, int Index)> AndIndex<T>(this IEnumerable<T> items) => items.Select((x, i) => (x, i));

        /// <summary>The control's child controls</summary>
        public static List<Control> CreateControlList(this Control container, bool ignoreUserControlChildren) =>
            container.CreateControlList<Control>(ignoreUserControlChildren);

        /// <summary>Replaces the list's items with the given ones</summary>
        public static void CopyFrom<T>(this IList<T> list, IEnumerable<T> items)
        {
            list.Clear();
            foreach (var item in items)
                list.Add(item);
        }

        public static DataGridViewCell Cell(this DataGridViewRow row, DataGridViewColumn column) => row.Cells[column.Index];

        /// <summary>Files the user picks, starting in the file's folder</summary>
        public static List<FileInfo> SelectReadFiles(this FileInfo file, IWin32Window owner, string ext, bool checkFileExists) =>
            Ralvero.Common.Utils.SelectReadFiles(owner, ext, file.FullName, checkFileExists)?.Select(x => new FileInfo(x)).ToList() ?? new List<FileInfo>();

        /// <summary>Where the machine stands and its name</summary>
        public static string McStr(this MachineInfoKey key, string separator) => key.ToDisplayString(separator);
    }
}

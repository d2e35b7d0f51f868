// Helpers the spare parts screens call and no file of the tree holds, written from their callers in this plug-in.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.ManageSpareParts
{
    internal static class MixIns
    {
        /// <summary>The part's target machines that are among the given ones, in the part's order</summary>
        public static List<MachineInfoKey> GetTargetMcs(this ExpendablePartsInfo info, Dictionary<string, MachineInfoKey> mcs) =>
            info.TargetMcIds.Where(mcs.ContainsKey).Select(x => mcs[x]).ToList();

        /// <summary>A new T holding the values of the source's properties of the same name and type</summary>
        public static T Clone<T>(this object src) where T : new()
        {
            var res = new T();
            foreach (var p in typeof(T).GetProperties().Where(x => x.CanWrite))
            {
                var sp = src.GetType().GetProperty(p.Name);
                if (sp != null && sp.CanRead && p.PropertyType.IsAssignableFrom(sp.PropertyType)) p.SetValue(res, sp.GetValue(src));
            }
            return res;
        }

        public static void SetEditable(this TextBox ctl, bool editable, Color backColor)
        {
            ctl.ReadOnly = editable.Not();
            ctl.TabStop = editable;
            ctl.BackColor = editable ? SystemColors.Window : backColor;
        }

        public static void SetEditable(this NumericBox ctl, bool editable, Color backColor)
        {
            ctl.ReadOnly = editable.Not();
            ctl.TabStop = editable;
            ctl.BackColor = editable ? SystemColors.Window : backColor;
        }

        /// <summary>Shows the strings one a line</summary>
        public static void SetMultiStrs(this Label label, IEnumerable<string> strs) => label.Text = string.Join("\n", strs);

        /// <summary>The file the user picks in this folder, null when cancelled</summary>
        public static FileInfo SelectReadFile(this DirectoryInfo dir, IWin32Window owner, string ext)
        {
            var path = Utils.SelectReadFile(owner, ext, dir.FullName + Path.DirectorySeparatorChar, true);
            return string.IsNullOrEmpty(path) ? null : new FileInfo(path);
        }

        /// <summary>The items in their natural order</summary>
        public static IOrderedEnumerable<T> OrderBy<T>(this IEnumerable<T> items) => items.OrderBy(x => x);

        public static string Format(this string format, params object[] args) => string.Format(format, args);

        /// <summary>A grid column of the given kind for the info's property</summary>
        public static T ToDgvColumn<T>(this GridDisplayInfo info, Font font, bool readOnly) where T : DataGridViewColumn, new()
        {
            var column = new T { Name = info.DisplayProperty, DataPropertyName = info.DisplayProperty, HeaderText = info.Header, ReadOnly = readOnly };
            column.DefaultCellStyle.Font = font;
            return column;
        }
    }

    internal static class MailAddressHelper
    {
        public static bool IsMailAddressFormat(string address)
        {
            try
            {
                return new MailAddress(address ?? "").Address == address;
            }
            catch (Exception ex) when (ex is FormatException || ex is ArgumentException)
            {
                return false;
            }
        }
    }

    /// <summary>A required entry: its name, the panel that holds it and whether it is missing</summary>
    internal class NoInputDataCheckItem
    {
        public string Name { get; }
        public Control Ctrl { get; }
        public Func<bool> IsNoInput { get; }

        public NoInputDataCheckItem(string name, Control ctrl, Func<bool> isNoInput)
        {
            Name = name;
            Ctrl = ctrl;
            IsNoInput = isNoInput;
        }
    }

    internal static class NoInputDataCheckItemMixIn
    {
        /// <summary>Stops with a message naming the missing entries (their panels marked), if any is missing</summary>
        public static void CheckNoInputData(this IEnumerable<NoInputDataCheckItem> items, IWin32Window owner)
        {
            var list = items.ToList();
            list.ForEach(x => x.Ctrl.BackColor = x.IsNoInput() ? Color.MistyRose : Color.Transparent);
            var missing = list.Where(x => x.IsNoInput()).Select(x => x.Name).ToList();
            if (missing.Any())
            {
                Program.ThrowException(ViewerPlugin.ResStr.Get(nameof(NoInputDataCheckItem), 1) + "\n" + string.Join("\n", missing));
            }
        }
    }
}

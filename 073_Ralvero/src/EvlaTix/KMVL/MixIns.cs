using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.ChipFragmentationPrgs;

namespace EvlaTix.KMVL
{
    /// <summary>The helpers the library's files call that Ralvero.Common and EvlaTix.KMLib do not hold</summary>
    internal static class MixIns
    {
        /// <summary>The items with their indexes, for Where/Select as well as for "foreach (var (item, index) in …)"</summary>
        public static IEnumerable<(T Item, int Index)> AndIndex<T>(this IEnumerable<T> items) => items.Select((x, i) => (x, i));

        /// <summary>The axis letter (as the NC writes it)</summary>
        public static string Name(this McAxisType type) => type.ToString();
        public static string Name(this ChipFragAxisType type) => type.ToString();

        /// <summary>The names GalleVio's enums give in their Name attribute (a number: GalleVio's string table)</summary>
        public static string Name(this GalleVio.ChipFragmentationPrgs.FeedUnitType type) => NameOf(type);
        public static string Name(this GalleVio.ChipFragmentationPrgs.RotationType type) => NameOf(type);
        public static string Name(this GalleVio.ChipFragmentationPrgs.TuneAxisType type) => NameOf(type);
        public static string GetName(this GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState type) => NameOf(type);

        /// <summary>The color a run's state is shown in: finished green, aborted or failed red, running yellow</summary>
        public static System.Drawing.Color GetStatusColor(this GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState type) =>
            type == GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState.TuneEnd ? System.Drawing.Color.LightGreen
            : type == GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState.Abort || type == GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState.Error ? System.Drawing.Color.LightPink
            : System.Drawing.Color.LightYellow;

        static string NameOf(Enum value)
        {
            var name = KeyValueAttribute.GetDictionary(value).ValueOrDefault("Name");
            return name is int no ? GalleVio.PipeApp.ResStr.Get(value.GetType().Name, no) : name?.ToString() ?? value.ToString();
        }

        public static IOrderedEnumerable<T> OrderBy<T>(this IEnumerable<T> items) => items.OrderBy(x => x);

        public static T FirstOrDefault<T>(this IEnumerable<T> items, Func<T, bool> predicate, T defaultValue)
        {
            foreach (var item in items.Where(predicate))
            {
                return item;
            }
            return defaultValue;
        }

        /// <summary>The items without repeats, equals telling two items the same</summary>
        public static IEnumerable<T> Distinct<T>(this IEnumerable<T> items, Func<T, T, bool> equals)
        {
            var ret = new List<T>();
            foreach (var item in items.Where(x => ret.Any(y => equals(x, y)).Not()))
            {
                ret.Add(item);
            }
            return ret;
        }

        public static void AddMany<T>(this List<T> list, params T[] items) => list.AddRange(items);

        /// <summary>The text on one line</summary>
        public static string ReplaceCRLF(this string text) => (text ?? "").Replace("\r", "").Replace("\n", "");

        /// <summary>Sorts the rows again by the column and order the user last chose (nothing without one)</summary>
        public static void Sort(this System.Windows.Forms.DataGridView dgv)
        {
            if (dgv.SortedColumn != null)
            {
                dgv.Sort(dgv.SortedColumn, dgv.SortOrder == System.Windows.Forms.SortOrder.Descending
                    ? System.ComponentModel.ListSortDirection.Descending : System.ComponentModel.ListSortDirection.Ascending);
            }
        }

        public static MtType StrToMtType(this string focusType) => MtTypeMixin.StrToMtType(focusType);

        /// <summary>True when func is true for any entry</summary>
        public static bool ForEach<TKey, TValue>(this Dictionary<TKey, TValue> dic, Func<TKey, TValue, bool> func) => dic.Any(x => func(x.Key, x.Value));

        extension(McPrgInfo info)
        {
            /// <summary>The process the program machines</summary>
            public string ProcessStr => info.ProcessName;
        }
    }
}

/*
 * Extension helpers shared by the plugin's forms. They provide a placeholder machine meaning "all
 * machines", display text for machines, dates and hours that turns sentinel values into empty
 * text, and trimming of times to whole minutes. They also cap dialog size to the screen and turn
 * false or null results into a cancel.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio.McAccidentStatus2;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin
{
    internal static class InternalMixIn
    {
        /// <summary>
        /// A new object on every get, with only the localized name set and no machine id.
        /// </summary>
        public static MachineInfo AllSelectedMc
        {
            get
            {
                var mc = new MachineInfo();
                mc.Name = ResStr(4);
                return mc;
            }
        }

        /// <summary>
        /// Both conditions are needed, so a real machine that happens to share the localized name
        /// is not treated as the "all" choice while it has a valid id.
        /// </summary>
        public static bool IsAllSelect(this MachineInfo mc) =>
            mc.Name == AllSelectedMc.Name && mc.ValidMcId.Not();

        /// <summary>
        /// Blank parts are dropped before joining, e.g. factory "F1", empty building, line "L2" and
        /// name "M3" give "F1 - L2 - M3".
        /// </summary>
        public static string ShortMcStr(this MachineInfo mc) =>
            new List<string> { mc.Factory,
                                mc.Building,
                                mc.LineName,
                                mc.Name }.RemoveNullOrWhiteSpace().JoinStr(" - ");

        /// <summary>
        /// Any date at or before DefaultDate counts as unset.
        /// </summary>
        public static DateTimeOffset OrNow(this DateTimeOffset value) =>
            value <= McAccident2Info.DefaultDate ? DateTimeOffset.Now : value;


        public static string ToDateStr(this DateTimeOffset value) =>
            value <= McAccident2Info.DefaultDate
                ? ""
                : value.ToLocalTime().ToYYYYMMDD_HHMM(false);

        /// <summary>
        /// InvalidHours becomes empty text. Otherwise 1.5 gives "1.50", or "1.5" with zeroSuppress,
        /// and 2.0 gives "2" with zeroSuppress.
        /// </summary>
        public static string ToHoursStr(this double value, bool zeroSuppress = false) =>
            value.NearlyEquals(McAccident2Info.InvalidHours)
                ? ""
                : zeroSuppress
                    ? value.ToString("0.##")
                    : value.ToString("0.00");

        /// <summary>
        /// Subtracts the ticks past the last whole minute, e.g. 10:23:45.678 becomes 10:23:00.000,
        /// and the offset is kept.
        /// </summary>
        public static DateTimeOffset ClearSecond(this DateTimeOffset value) =>
            value.AddTicks(-(value.Ticks % TimeSpan.TicksPerMinute));

        public static DateTime ClearSecond(this DateTime value) =>
            value.AddTicks(-(value.Ticks % TimeSpan.TicksPerMinute));

        public static void AdjustWindowSize(this KmDialogBase dlg)
        {
            // Uses the screen under the mouse cursor and caps each side at 90% of its working
            // area. A dialog that already fits keeps its size.
            var wa = Screen.FromPoint(Cursor.Position).WorkingArea;
            dlg.Height = (dlg.Height, (int)(wa.Height * 0.9)).Min();
            dlg.Width = (dlg.Width, (int)(wa.Width * 0.9)).Min();
        }

        /// <summary>Ends the current job as cancelled when the value is false</summary>
        public static void IfFalseThenCancel(this bool value)
        {
            if (!value) Ralvero.Common.Data.Err.Common.ThrowCancel();
        }

        /// <summary>The value, or the current job ended as cancelled when it is null</summary>
        public static T IfNullThenCancel<T>(this T value) where T : class
        {
            if (value == null) Ralvero.Common.Data.Err.Common.ThrowCancel();
            return value;
        }

        /// <summary>The files the user picks in the open dialog, starting in this folder</summary>
        public static List<FileInfo> SelectReadFiles(this DirectoryInfo dir, IWin32Window owner, List<string> exts, bool checkFileExists) =>
            Utils.SelectReadFiles(owner, exts, Path.Combine(dir.FullName, "*"), checkFileExists).Select(x => new FileInfo(x)).ToList();

        /// <summary>
        /// All strings here come from the McAccident2Seq section of the plugin's shared resource
        /// strings.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("McAccident2Seq", no);
    }
}

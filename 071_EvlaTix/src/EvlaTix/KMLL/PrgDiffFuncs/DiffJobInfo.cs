/*
 * Builds the comparison job for one cut result, pairing each changed program's code list with its
 * current list under the same name. Create copies dates, path and process identity from the
 * result, settles which main-program code counts as the before version, and adds the main pair
 * first when the main program changed. Non-main pairs from CreateChildJobList follow. When the
 * main before-code cannot be found, Create returns false with a null job. SearchMainCode is only
 * reached from that fallback.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Mc;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace EvlaTix.KMLL.PrgDiffFuncs
{
    /// <summary>
    /// Holds one comparison job; Children carries the before/after code lists, at most one of them
    /// marked as the main program.
    /// </summary>
    public class DiffJobInfo
    {
        public DateTime ProcessStartDate { get; set; }
        public DateTime ProcessEndDate { get; set; }
        public int PathNo { get; set; }
        public string DataAttributeStr { get; set; }
        public string MainPrgName { get; set; }

        public ProcessInfoKey ProcessInfo { get; set; } = new ProcessInfoKey();


        /// <summary>
        /// 入力された結果が正常かどうか
        /// </summary>
        /// <returns></returns>
        public bool ValidInfo()
        {
            // A job is usable only with at least one child. For example, when the main program did
            // not change and no other program changed, Children stays empty and this returns
            // false.
            return Children.Count >= 1;
        }

        public List<DiffJobChild> Children { get; set; } = new List<DiffJobChild>();
    }

    /// <summary>
    /// DiffJobInfo の子階層
    /// </summary>
    public class DiffJobChild
    {
        public string Name { get; set; }
        public List<string> BefoPgList { get; set; } = new List<string>();
        public List<string> AftPgList { get; set; } = new List<string>();
        public bool IsMainPrg { get; set; }
    }

    /// <summary>
    /// DiffJobInfoの作成処理クラス
    /// </summary>
    public static class DiffJobInfoCreator
    {
        /// <summary>
        /// DiffJobInfoを作る
        /// </summary>
        /// <param name="result"></param>
        /// <param name="changeCodes"></param>
        /// <param name="currentCodes"></param>
        /// <param name="dataTargetPathNo">lsdタグ取得対象のパス番号0-3</param>
        /// <returns></returns>
        public static (bool, DiffJobInfo) Create(CutResult result, PathPrgCodes changeCodes, PathPrgCodes currentCodes, int dataTargetPathNo)
        {
            var diffJobInfo = new DiffJobInfo();

            diffJobInfo.ProcessStartDate = result.BeginDate;
            diffJobInfo.ProcessEndDate = result.EndDate;
            // The parameter is zero-based (0-3) but the stored path number is one-based, so 0
            // becomes 1 and 3 becomes 4.
            diffJobInfo.PathNo = dataTargetPathNo + 1;
            var info = result.MainPgInfo;

            var befoPartsNo = info.PartCode;
            var befoProcessName = info.ProcessName;

            diffJobInfo.ProcessInfo.ProcessName = befoProcessName;
            diffJobInfo.ProcessInfo.WorkPartsName = info.PartName;
            diffJobInfo.ProcessInfo.WorkPartsNo = info.PartCode;
            diffJobInfo.MainPrgName = result.MainPrgName;
            // The data attribute IDs are kept as a single comma-joined string.
            diffJobInfo.DataAttributeStr = result.DataAttributeIds.JoinStr(",");

            /// gCurrentPrg の比較用
            /// 現在履歴でmicsは持っているかどうかのフラグ
            var key = changeCodes.Items.FirstOrDefault(x => x.Value.IsMainPrg).Value;
            // These flags tell EqualsProcessInfo whether the record actually held a parts number
            // and a process name, so a missing value is treated differently from one that differs.
            var micsHasBefoPn = info.PrgCodeInfoExists[PrgCodeInfoType.PartsNo];
            var micsHasBefoProcessName = info.PrgCodeInfoExists[PrgCodeInfoType.ProcessName];

            if (changeCodes.MainUpdated)
            {
                // The first main code among the changes is kept only if it matches this run's
                // parts number and process name; otherwise a match is searched for among the
                // current codes of all paths.
                if (key == null || key.EqualsProcessInfo(befoPartsNo, befoProcessName, micsHasBefoPn, micsHasBefoProcessName).Not())
                {
                    // 今回の履歴で取得した パーツNO、工程名 に一致するみ MainCode を、4パス分の MainCode の中から取得する
                    key = SearchMainCode(result, currentCodes);
                    // With no matching main code no main pair can be built, so the whole job is
                    // abandoned.
                    if (key == null)
                    {
                        // ごめんなさい。今回の運転の大局情報キーに対応する 大局情報が見つけられなかっただけのこと。
                        return (false, null);
                    }
                }
            }


            /// process-1
            /// 大局がえられた時点で、大局情報は 変更値、現在値の2つがわかっているので、登録。
            /// GetPrgCmtCode の中でやっていることと同じ
            if (changeCodes.MainUpdated)
            {
                DiffJobChild child = new DiffJobChild();
                // The after side is always taken from the current codes under the result's main
                // program name, whichever before-code was chosen.
                var afterPrgKey = currentCodes[result.MainPrgName];
                child.BefoPgList = key.ToList();
                child.AftPgList = afterPrgKey.ToList();
                child.Name = result.MainPrgName;
                child.IsMainPrg = true;
                diffJobInfo.Children.Add(child);
            }

            /// process-2
            /// 大局で マッチさせたものを除く 変更値を登録
            diffJobInfo.Children.AddRange(CreateChildJobList(changeCodes, currentCodes));

            /// あとはサーバー送り
            return (true, diffJobInfo);
        }

        private static McPrgCode SearchMainCode(CutResult result, PathPrgCodes currentCodes)
        {
            McPrgCode key = null;
            var info = result.MainPgInfo;
            var partsNo = info.PartCode;
            var processName = info.ProcessName;
            var pNumExist = partsNo.IsNullOrEmpty().Not();
            // A process name that McPrgInfo treats as the default process counts as absent when
            // matching.
            var processExist = info.ProcessName.IsNullOrEmpty().Not() && McPrgInfo.IsDefaultProcess(info.ProcessName).Not();
            Program.AddLog($"{Current.TypeAndMethodName} partsNo={partsNo} processName={processName} pNumExist={pNumExist} processExist={processExist}");

            var lastKey = "";
            // With neither value to match on, the entry named after the main program info is used,
            // but only if it is itself marked as a main program.
            if (partsNo.IsNullOrEmpty() && processName.IsNullOrEmpty())
            {
                // 検索する値がない場合はMainPrgがあれば、それなりを探しに行く
                var stdKey = info.Name;
                var mainItem = currentCodes[stdKey];
                if (mainItem.IsMainPrg)
                {
                    key = mainItem;
                }
                lastKey = stdKey;
            }
            else
            {
                // 同じ値がなければ、1度遡って同じ値を探す
                var items = currentCodes.Items
                        .Where(x => x.Value.IsMainPrg && x.Value.EqualsProcessInfo(partsNo, processName, pNumExist, processExist))
                        .OrderByDescending(x => x.Value.Date)
                        .ToList();
                // Matches are sorted newest first and the entry at index 1 is taken, so the newest
                // match is skipped and the one before it is used. For example, with matches dated
                // on days 5, 3 and 1, the day 3 entry is returned.
                if (items.ValueOrDefault(1).Value != null)
                {
                    // 同じ値の一番最近の履歴を探して取得する
                    var st = items.ValueOrDefault(1);
                    key = st.Value;
                    lastKey = st.Key;
                }
            }

            Program.AddLog($"{Current.TypeAndMethodName} ret={(key == null ? "null" : $"[{lastKey},Pn={key.MainPrgCodeInfos[PrgCodeInfoType.PartsName]},ProN={key.MainPrgCodeInfos[PrgCodeInfoType.ProcessName]}] ")}");
            return key;
        }

        /// <summary>
        /// 大局登録した処理を除いたものを、<see cref="DiffJobChild"/>として登録する 
        /// </summary>
        /// <param name="changeCodes"></param>
        /// <param name="currentCodes"></param>
        /// <returns></returns>
        private static List<DiffJobChild> CreateChildJobList(PathPrgCodes changeCodes, PathPrgCodes currentCodes)
        {
            var list = new List<DiffJobChild>();

            // The main program is left out here because Create adds it separately.
            foreach (var (name, code) in changeCodes.Items.Where(x => x.Value.IsMainPrg.Not()).ToList())
            {
                // 今回の記録された指令個数
                var befoCodes = code;
                // 現在の記録されている指令個数
                var afterCodes = currentCodes.Items.ValueOrDefault(name);

                // A changed program with no current entry of the same name gets no child, so it is
                // dropped from the job rather than paired with an empty list.
                if (afterCodes != null)
                {
                    DiffJobChild child = new DiffJobChild();
                    child.BefoPgList = befoCodes.ToList();
                    child.AftPgList = afterCodes.ToList();
                    child.Name = name;
                    child.IsMainPrg = false;
                    list.Add(child);
                }
            }

            return list;
        }
    }
}

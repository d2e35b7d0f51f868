/*
 * Holds the working state of a menu that lists abnormal chip-fragmentation program settings for
 * the selected machines, plus static checks used while one of those settings is edited. Init loads
 * the plugin-wide Config into a local Config, drops machine ids the service no longer reports, and
 * then loads and sorts Settings. Term writes the local Config back. Refresh raises Changed after
 * each reload so listeners can redraw. DisableOtherConfig takes the two lists returned by
 * CheckOtherMeasSetting, switches those settings off and saves them through the viewer service.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.AbnormalChipFragPrgPlugin.Edit;
using EvlaTix.AbnormalChipFragPrgPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.AbnormalChipFragPrgPlugin.Menu
{
    internal class MenuSeq
    {
        /// <summary>
        /// The machine list is fetched from the service on the first access to Value and then
        /// reused by ValidateConfig and both GetMachineInfos overloads, so this instance does not
        /// see machines added or removed on the service side later.
        /// </summary>
        private readonly Lazy<List<MachineInfo>> MachineInfos;

        public Config      Config     { get; } = new Config();
        /// <summary>
        /// Starts with an empty handler so Refresh can call Invoke without a null check.
        /// </summary>
        public event EventHandler Changed = (e, v) => {};

        /// <summary>
        /// Refresh replaces this list as a whole. When no machine is selected, the previous list is
        /// kept.
        /// </summary>
        public List<AbnormalChipFragPrgInfo> Settings { get; private set; } = new List<AbnormalChipFragPrgInfo>();

        public MenuSeq()
        {
            MachineInfos = new Lazy<List<MachineInfo>>(Services.Service.GetMachineInfos);
        }

        public void Init()
        {
            // Loads the plugin-wide settings before validating them. Term copies them in the other
            // direction.
            Config.CopyFrom(ViewerPlugin.Config);

            ValidateConfig();

            Refresh();
        }

        private void ValidateConfig()
        {
            // With no machine selected, validation is skipped and the service is not queried.
            if (!Config.McIds.Any()) return;

            var mcs = MachineInfos.Value;

            // Keeps only ids that match a known machine, in their original order. For example, the
            // selection [A, X] with machines A and B becomes [A].
            Config.McIds = Config.McIds.Where(x => mcs.Any(y => y.McId == x)).ToList();
        }

        public void Term()
        {
            ViewerPlugin.Config.CopyFrom(Config);
        }

        /// <summary>
        /// Returns a new list on each call, so callers can add or remove entries without altering
        /// the cached list.
        /// </summary>
        public List<MachineInfo> GetMachineInfos()
            => MachineInfos.Value.ToList();

        /// <summary>
        /// The result follows the cached machine order, not the order of mcIds. Ids with no
        /// matching machine give no entry.
        /// </summary>
        public List<MachineInfo> GetMachineInfos(List<string> mcIds)
            => MachineInfos.Value.Where(x => mcIds.Contains(x.McId)).ToList();

        public void Refresh()
        {
            // With no machine selected, Settings and Changed are left untouched.
            if (!Config.McIds.Any()) return;

            var arg = new SearchAbnormalChipFragArgs(Config.McIds);

            Settings = Viewer.Service.SearchAbnormalChipFragPrgInfoDbs(arg);

            // Sorts by equipment name in descending order, then by update time with the newest
            // first within each name.
            Settings = Settings
                       .OrderByDescending(x => x.EquipmentName)
                       .ThenByDescending(x => x.UpdateTime)
                       .ToList();

            // Raised only after Settings has been reloaded.
            Changed.Invoke();
        }

        /// <summary>
        /// 詳細の文字列表記を作成する
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public string CreateDetailString(AbnormalChipFragPrgInfo item)
        {
            // A null item gives an empty string, so callers can pass "nothing selected".
            if (item == null) return "";

            var s = new List<string>();
            var abConfig = item.GetAbnormalChipFragConfig();

            s.Add("*****");
            s.Add(ResStr(1));

            // 対象のブロックと実行判定対象のプログラム情報を表記する
            var target = abConfig.PrgCondition.TargetSpans.FirstOrDefault();
            // Only the first target span is shown. With no span, the program name and block lines
            // are omitted, but the section header stays.
            if (target != null)
            {
                s.Add(target.PrgName ?? "");
                s.Add(ResStr(2).FormatStr(target.BlockNo));
            }

            s.Add("*****");
            s.Add(ResStr(3));
            s.Add("");
            s.Add(ResStr(4).FormatStr(abConfig.OutMacroPrgName));
            s.Add(ResStr(5).FormatStr(FeedUnitTypeMixIn.Name(abConfig.PrgCondition.FeedUnit)));
            s.Add(ResStr(6).FormatStr(RotationTypeMixIn.Name(abConfig.PrgCondition.RotationType)));
            s.Add(ResStr(7).FormatStr(abConfig.PrgCondition.AmpMultiplier));
            s.Add(ResStr(8).FormatStr(FreqRateTypeMixIn.ToDblValue(abConfig.PrgCondition.FreqRate)));
            s.Add(ResStr(9).FormatStr(abConfig.PrgCondition.PointsPerCycle));

            s.Add("*****");
            s.Add(ResStr(10));
            s.Add("");
            s.Add(ResStr(11).FormatStr(abConfig.DetectCondition.UpperThresh));
            s.Add(ResStr(12).FormatStr(abConfig.DetectCondition.PeakGroupNum));
            s.Add(ResStr(13).FormatStr(abConfig.DetectCondition.AbnormalDeviation));
            s.Add(ResStr(14).FormatStr(abConfig.DetectCondition.PeakCalcLoad));
            s.Add("*****");

            // Joins the lines with "\n" into one multi-line block, split into sections by the
            // "*****" rows.
            return s.JoinStr("\n");
        }

        /// <summary>
        /// 収集時のプログラムに対する周波数解析の設定がないかチェックする。
        /// チェックは既存のチップ詰まり・チップ飛散の設定と高速収集の設定の2つで構成される。
        /// </summary>
        /// <param name="currentItem">現在編集中の情報</param>
        /// <param name="dbData">DBの情報</param>
        internal static (bool setting, List<AbnormalChipFragPrgInfo> targetAbSetting, List<HighSpeedSamplingSetting> targetHighSampConfig) CheckOtherMeasSetting(EditItemInfo currentItem,List<AbnormalChipFragPrgInfo> dbData)
        {
            // 判定が無効になっている場合は他の設定で影響を与えないため、
            // 強制的にOKになるようにする。
            if (!currentItem.DbInfo.IsEnabled) return (true, new List<AbnormalChipFragPrgInfo>(), new List<HighSpeedSamplingSetting>());

            // Declared outside the callback so the values filled in by Skin.Progress can be read
            // after it returns.
            var enableHighSampSettings = new List<HighSpeedSamplingSetting>();
            var dbSettings = new List<HighSpeedSamplingSetting>();

            Skin.Progress(ResStr(15), () =>
            {
                // 高速収集の設定
                var arg = new SearchHighSpeedSamplingSettingArgs
                {
                    McIds = new List<string> { currentItem.DbInfo.McId }
                };

                // Only enabled sampling settings for the edited item's machine are kept for the
                // conflict check.
                enableHighSampSettings = Viewer.Service.SearchHighSpeedSamplingSettings(arg)
                   .Where(x => x.IsEnabled)
                   .ToList();

                // チップ飛散・チップ詰まりのデータ
                // （同時に渡されているデータは上書きするようにしているので、
                // 上書かれる予定のデータは処理結果に反映したくない）
                dbSettings = dbData.Where(x => x.IsEnabled && x.Id != currentItem.DbInfo.Id)
                    .Select(x => x.GetHighSpeedConfig())
                    .ToList();
            });

            // With no other active setting there can be no conflict, so the check passes with
            // empty lists.
            if (enableHighSampSettings.Count <= 0 && dbSettings.Count <= 0) return (true, new List<AbnormalChipFragPrgInfo>(), new List<HighSpeedSamplingSetting>());

            var prgDet = new ProgramDetail();
            // ToDictionary and ToList build new containers, so adding the block number below does
            // not change the edited item's own sampling detail.
            prgDet.VerifiedPrgRowNoSet = currentItem.HighSpeedSampling.Detail.ProgramDetails.FirstOrDefault()?.VerifiedPrgRowNoSet
                                                    ?.ToDictionary(x => x.Key, x => x.Value.ToList())
                                         ?? new Dictionary<string, List<int>>();

            var target = currentItem.DbInfo.GetAbnormalChipFragConfig().PrgCondition.TargetSpans.FirstOrDefault();
            // A target program that is already a key in the copied row set gets the block number
            // appended to its rows.
            if (target != null)
            {
                // For example, rows {"O100": [5]} with target O100 block 12 become [5, 12]. A
                // target O200 block 3 adds the key O200 with [3].
                if (prgDet.VerifiedPrgRowNoSet.TryGetValue(target.PrgName, out var rows)) rows.Add(target.BlockNo);
                else prgDet.VerifiedPrgRowNoSet.Add(target.PrgName, new List<int> { target.BlockNo });
            }

            // 高速収集の検証対象プログラムに同じプログラムもしくは同じブロック番号が設定されているかチェックする
            var enableStampingData = enableHighSampSettings.Where(x
                                        => x.Detail.ProgramDetails.Any(e
                                                                        => e.HasSamePrg(currentItem.OutMacroPrgName) ||
                                                                           e.HasSameBlockNo(prgDet)))
                                        .ToList();

            // チップ飛散・チップ詰まりの検証対象プログラムに同じプログラムが設定されているかチェックする
            var grindingData = dbSettings.Where(x => x.Detail.ProgramDetails.Any(e => e.HasSamePrg(currentItem.OutMacroPrgName))).ToList();

            var resStampingData = new List<AbnormalChipFragPrgInfo>();
            // Maps each conflicting high-speed config back to the chip setting with the same Id,
            // because DisableOtherConfig takes AbnormalChipFragPrgInfo items. Ids with no match
            // are skipped.
            foreach (var item in grindingData)
            {
                var found = dbData.FirstOrDefault(x => x.Id == item.Id);
                if (found != null) resStampingData.Add(found);
            }

            // The flag is true only when neither kind of conflict was found. The two lists hold
            // the settings to disable.
            return (enableStampingData.Count == 0 && grindingData.Count == 0, resStampingData, enableStampingData);
        }

        /// <summary>
        /// 収集時のプログラムに対する周波数解析の設定を無効化する
        /// </summary>
        /// <param name="targetAbSetting">チップ飛散・チップ詰まりの設定</param>
        /// <param name="targetHighSampConfig">高速収集の設定</param>
        internal static void DisableOtherConfig(List<AbnormalChipFragPrgInfo> targetAbSetting, List<HighSpeedSamplingSetting> targetHighSampConfig)
        {
            // Both updates run inside one progress display. Sampling settings are saved before
            // chip settings, and each service call is made only when its list is non-empty.
            Skin.Progress(ResStr(16), () =>
            {
                if (targetHighSampConfig.Any())
                {
                    var arg = new UpdateHighSamplingSettingArgs();

                    foreach (var item in targetHighSampConfig)
                    {
                        // Clears the setting's own flag and the flag in its detail.
                        item.IsEnabled = false;
                        item.Detail.IsEnabled = false;
                        arg.HighSpeedSamplingSettings.Add(item);
                    }
                    Viewer.Service.UpdateHighSpeedSamplingSettings(arg);
                }

                if (targetAbSetting.Any())
                {
                    var arg = new UpdateAbnormalChipFragArgs();

                    foreach (var item in targetAbSetting)
                    {
                        item.IsEnabled = false;

                        // The high-speed part is read, cleared and stored back with
                        // SetHighSpeedConfig, so the item sent to the service carries the disabled
                        // state in both places.
                        var hsConfig = item.GetHighSpeedConfig();
                        hsConfig.Detail.IsEnabled = hsConfig.IsEnabled = false;

                        item.SetHighSpeedConfig(hsConfig);
                        arg.Infos.Add(item);
                    }

                    Viewer.Service.UpdateAbnormalChipFragPrgInfoDbs(arg);
                }
            });
        }

        /// <summary>
        /// Resource strings are looked up by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MenuSeq), no);
    }
}

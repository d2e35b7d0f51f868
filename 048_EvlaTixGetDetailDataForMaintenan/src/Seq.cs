/*
 * Holds the state of one maintenance detail-data request: a cached machine list (AllMcs) and a
 * request object with the target machine ID, requested data kinds and send addresses.
 * ShowConfigFrm builds a fresh instance and hands it to the config form. AllMcs starts empty and
 * is filled only by RefreshMcs, so GetTargetMc, SelectMcs and ValidateRequestData all search that
 * cache and depend on it being refreshed first. The checks report problems in a message box and
 * return false. Request passes RequestData to the viewer service. Exceptions caught in SelectMcs
 * and Request go to SetErr rather than propagating.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.GetDetailDataForMaintenancePlugin
{
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using KMLib;
    using GalleVio.Enums;

    internal class Seq
    {
        /// <summary>
        /// Minimum logger version. Version parses this as major 2022, minor 6010, so a logger at
        /// "2022.7000" qualifies while "2022.600" (minor 600) does not.
        /// </summary>
        private Version ValidVersion { get; } = new("2022.06010");

        internal KMLib.MachineInfo GetTargetMc()
        {
            var mcId = RequestData.TargetMcId;
            // A null ID short-circuits to null. Otherwise the cache is searched, and an ID not in
            // AllMcs also yields null.
            return mcId == null
                ? null
                : AllMcs.FirstOrDefault(x => x.McId.Equals(mcId));
        }

        public List<KMLib.MachineInfo> GetSelectedMcs()
        {
            var targetPluginIds = GalleVio.Enums.DetailDataForMaintenanceTypeMixin.TargetPluginGuIds();
            // Keeps machines whose library GUID is one of the target plugin GUIDs and whose logger
            // version is at least ValidVersion. A malformed LoggerVersion makes the Version
            // constructor throw.
            return AllMcs.Where(x => targetPluginIds.Contains(x.NcLibGuid)
                && new Version(x.LoggerVersion) >= ValidVersion).ToList();
        }

        internal static void ShowConfigFrm()
        {
            var seq = new Seq();
            var frm = new Forms.DetailDataConfigForm { Seq = seq };
            frm.ShowDialogAndDispose(ViewerPluginBase.Program.Viewer.MainForm);
        }

        public void RefreshMcs()
        {
            AllMcs = ViewerPluginBase.Program.Viewer.GetMachineInfosAndRefresh();
        }

        public bool SelectMcs(System.Windows.Forms.Form owner)
        {
            try
            {
                // 管理対象機械を取得する。
                var targetMcs = GetSelectedMcs();
                // With no eligible machine, an error box is shown and the request is left
                // unchanged.
                if (targetMcs.Count <= 0)
                {
                    ViewerPluginBase.Program.ShowErrMsgBox(ResStr(1), Ralvero.Common.UI.MsgBoxButtons.OK);
                    return false;
                }

                // Preselects the current target, looked up in AllMcs rather than in the filtered
                // list. It stays null when no target is set yet.
                KMLib.MachineInfo initIndex = null;
                if (!Ralvero.Common.Data.StringMixIn.IsNullOrEmpty(RequestData.TargetMcId))
                {
                    initIndex = AllMcs.FirstOrDefault(x => x.McId.Equals(RequestData.TargetMcId));
                }

                // 一覧を表示する。
                var selectedMc = KMLib.MachineInfoMixIn.SelectItem(targetMcs, owner, initIndex);
                // A cancelled selection returns false without touching RequestData.TargetMcId.
                if (selectedMc == null)
                {
                    return false;
                }

                RequestData.TargetMcId = selectedMc.McId;
                return true;
            }
            catch (Exception ex)
            {
                ViewerPluginBase.Program.SetErr(ex);
                return false;
            }
        }

        //最終詳細データの存在しない機械がRequestDataに記憶されている場合、最終詳細データ取得対象機械の情報を削除する
        public void ValidateRequestData()
        {
            string mcId = RequestData.TargetMcId;
            if (Ralvero.Common.Data.StringMixIn.IsNullOrEmpty(mcId))
            {
                //機械指定が無い場合は、最終詳細データを削除して、抜ける
                RequestData.TargetDataList.Clear();
                return;
            }
            // Run this after RefreshMcs: with an empty cache the lookup fails and every requested
            // data entry is cleared.
            var mc = AllMcs.FirstOrDefault(x => x.McId.Equals(mcId));
            if (mc == null)
            {
                //指定された機械が無い場合は、最終詳細データを削除して、抜ける
                RequestData.TargetDataList.Clear();
                return;
            }
            //指定された機械が存在している場合は、存在していない種別の最終詳細データを削除する
            RequestData.TargetDataList = RequestData.TargetDataList
                .Where(x => x.TargetPluginGuId().Equals(mc.NcLibGuid)).ToList();
        }

        /// <summary>RequestDataが未完成の場合は表示する</summary>
        public bool CheckRequestData()
        {
            var requestData = RequestData;
            // The checks run in order (target machine, data kinds, send addresses), and only the
            // first failure is shown.
            if (GetTargetMc() == null)
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(2));
                return false;
            }
            if (requestData.TargetDataList.IsNullOrEmpty())
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(3));
                return false;
            }
            if (requestData.SendAddressList.IsNullOrEmpty())
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(4));
                return false;
            }
            return true;
        }

        public bool CheckMcOperation()
        {
            var mc = GetTargetMc();
            // Queries the machine state behind a progress display. This dereferences the target
            // machine, so it belongs after CheckRequestData has confirmed one exists.
            var mcStateDetail = Ralvero.Common.Data.Skin.Progress(
                ResStr(5), () => ViewerPluginBase.Program.Viewer.Service.GetMcStateDetails(mc.McId, true));
            if (!mcStateDetail.OperationType().IsMachinePowerOn())
            {
                Ralvero.Common.UI.MsgBox.Show(ResStr(6));
                return false;
            }

            return true;
        }

        public bool
            Request()
        {
            try
            {
                ViewerPluginBase.Program.Viewer.Service.RequestDetailDataForMainte(RequestData);
                return true;
            }
            catch (Exception ex)
            {
                ViewerPluginBase.Program.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// Looks up the message by this class's name and a number through the shared ResString.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(Seq), no);

        private List<KMLib.MachineInfo> AllMcs { get; set; } = new();
        /// <summary>
        /// The setter is private, so outside code can edit the request's contents but cannot swap
        /// the object itself.
        /// </summary>
        internal GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData RequestData { get; private set; } =
            new();
    }
}

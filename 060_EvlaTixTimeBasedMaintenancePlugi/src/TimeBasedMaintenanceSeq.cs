/*
 * Runs the time-based maintenance viewer screen: ShowForm copies the plugin-wide Config in, loads
 * all machines with their full-access IDs, and opens the form as a child of the viewer.
 * Config.SearchCondition is the copy the user edits and SearchCondition is the one applied, and
 * CopyFrom syncs them in each direction. A search runs on a cloned condition and a new McImgSeq,
 * and its results are committed only when both the search and the image loading finish, so a
 * cancelled run leaves earlier state in place. On close, Config is written back to the plugin and
 * the images are disposed.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.TimeBasedMaintenancePlugin
{
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.McImages;
    using EvlaTix.KMLib.TimeBasedMaintenances;
    using EvlaTix.KMLib.Plugin;
    using EvlaTix.TimeBasedMaintenancePlugin.Forms;
    using EvlaTix.ViewerPluginBase;
    using ViewerPluginBase;

    /// <summary>
    /// 時間基準を起動する。
    /// </summary>
    public class TimeBasedMaintenanceSeq : TimeBasedMaintenanceSeqBase
    {
        /// <summary>画面設定</summary>
        public Config Config { get; } = new Config();

        /// <summary>点検日付と画像データ</summary>
        public McImgSeq McImgSeq { get; } = new McImgSeq();

        /// <summary>全設備情報のコレクション</summary>
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>アメリカプロトコルだとあとから全権アクセスを許可するのでその設定値。</summary>
        public List<string> FullAccessMcIds { get; private set; } = new List<string>() { };

        /// <summary>オーナー</summary>
        private TimeBasedMaintenanceForm Form { get; }

        /// <summary>
        /// Returns the form created in the constructor.
        /// </summary>
        protected override IWin32Window OwnerForm => this.Form;

        /// <summary>選択された設備</summary>
        public List<MachineInfo> SelectedMcs => GetSelectedMcs(this.SearchCondition);

        /// <summary>検索条件に合致する設備を返す。</summary>
        /// <param name="searchCondition"></param>
        /// <returns></returns>
        public List<MachineInfo> GetSelectedMcs(McMaintenanceItemSearchCondition searchCondition) => this.Mcs.Where(x => searchCondition.SelectedMcIdList.Contains(x.McId)).ToList();

        /// <summary>表示中の設備</summary>
        public override MachineInfo? DisplayMc => this.DisplayMcs.Count == 1 ? this.DisplayMcs.First() : null;

        /// <summary>表示中の設備に対する編集権限</summary>
        public bool DisplayMcIsFullAccess => this.DisplayMc != null && this.FullAccessMcIds.Contains(this.DisplayMc.McId);

        /// <summary>表示中の設備画像</summary>
        public Bitmap? DisplayMcImg => this.DisplayMc != null ? this.GetDisplayImg(this.DisplayMc.McId) : null;

        /// <summary>検索条件</summary>
        protected override McMaintenanceItemSearchCondition SearchCondition { get; } = new McMaintenanceItemSearchCondition();

        /// <summary>表示中の設備</summary>
        public override List<MachineInfo> DisplayMcs { get; protected set; } = new List<MachineInfo>();

        /// <summary>点検ボタン列表示の可否</summary>
        public override Dictionary<string, bool> ClmVisibles => this.Config.MaintenanceClmVisibles;

        /// <summary>ビュアーか</summary>
        public override bool IsViewer => true;

        /// <summary>コンストラクタ</summary>
        public TimeBasedMaintenanceSeq()
        {
            // The form gets this sequence and exists before ShowForm; the property is get-only, so
            // each sequence has exactly one form.
            this.Form = new TimeBasedMaintenanceForm(this);
        }

        /// <summary>画面を表示する。</summary>
        public void ShowForm()
        {
            // Each opened screen starts from the settings the plugin last kept.
            this.Config.CopyFrom(ViewerPlugin.Config);

            // The applied condition is copied before the defaults below are set, which is why the
            // branch copies it again.
            this.SearchCondition.CopyFrom(this.Config.SearchCondition);

            (this.Mcs, this.FullAccessMcIds) = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(allowLongDescriptionBind: true, needsAccessControlList: false);

            // Defaults apply only when no machine IDs were saved, whether the list is null or
            // empty.
            if (this.Config.SearchCondition.SelectedMcIdList.IsNullOrEmpty())
            {
                // By default, selects the own-company machines the user has full access to.
                this.Config.SearchCondition.SelectedMcIdList = this.Mcs.Where(x => x.IsMyCompany && this.FullAccessMcIds.Contains(x.McId)).ToList(x => x.McId);

                // Any day in month M gives the first day of M−3; with the end date, the range
                // covers six whole months.
                this.Config.SearchCondition.InspectionScheguledFromDate = DateTime.Today.ToFirstDayOfMonth().AddMonths(-3);

                // Last day of month M+2.
                this.Config.SearchCondition.InspectionScheguledToDate = DateTime.Today.ToFirstDayOfMonth().AddMonths(2).ToLastDayOfMonth();

                this.SearchCondition.CopyFrom(this.Config.SearchCondition); // if 以下で検索条件が変わった時のために。
            }

            // Unsubscribed again in Form_FormClosed.
            this.Form.FormClosed += this.Form_FormClosed;
            Program.Viewer.AddChildForm(this.Form);
        }

        /// <summary>画面が閉じたら。</summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            this.Form.FormClosed -= this.Form_FormClosed;

            // Saves this screen's settings so the next screen opened starts from them.
            ViewerPlugin.Config.CopyFrom(this.Config);

            this.McImgSeq.DisposeMcImgs();
        }

        /// <summary>SelectedMcsに対して画像を取得する。</summary>
        public void GetMcImages()
        {
            // Loads images for the current SelectedMcs into the shared McImgSeq and logs it.
            this.McImgSeq.GetMcImgs(this.SelectedMcs, withLog: true);
        }

        /// <summary>表示中の設備を選択しなおす。</summary>
        public void ReloadDisplayMcImg()
        {
            // Does nothing when zero or several machines are displayed.
            if (this.DisplayMc == null)
            {
                return;
            }

            this.McImgSeq.ReloadMcImg(this.DisplayMc.McId);
        }

        /// <summary>設備ごとの表示条件を含む養生ないのデータを更新する。</summary>
        /// <param name="resetDisplayCondition"></param>
        public override void UpdateMcMaintenanceItems(bool resetDisplayCondition)
        {
            // Applies the edited condition before the base class recomputes.
            this.SearchCondition.CopyFrom(this.Config.SearchCondition);

            base.UpdateMcMaintenanceItems(resetDisplayCondition);
        }

        /// <summary>設備ごとの表示条件を含む養生ないのデータを更新して計算ほか、設備画像も更新する。</summary>
        /// <param name="resetDisplayCondition"></param>
        /// <param name="cancelable"></param>
        /// <returns></returns>
        public bool UpdateMcMaintenanceItemsAndGetMcImgs(bool resetDisplayCondition, bool cancelable)
        {
            // Works on a clone so a cancelled run leaves the applied condition alone; it is
            // committed at the end.
            var searchCondition = this.Config.SearchCondition.CloneAndCast<McMaintenanceItemSearchCondition>();

            var inspectionDisplayCondition = this.DisplayCondition.CloneAndCast<InspectionDisplayCondition>();
            // If asked, resets the display condition to the initial one for the new search
            // condition; the clone is validated either way.
            if (resetDisplayCondition)
            {
                inspectionDisplayCondition.Set(GetInitialDisplayCondition(searchCondition));
            }
            inspectionDisplayCondition.Validate();

            McMaintenanceItemSearchResult? searchResult = null;

            Dictionary<string, McMaintenanceItem>? allMaintenanceItems = null;

            // Images load into a separate instance and replace the displayed ones only after
            // success.
            var mcImgSeq = new McImgSeq();

            // Set only as the last step inside the callback, so a cancel at any check makes the
            // method return false.
            bool doneSearch = false;
            if (cancelable)
            {
                Skin.ForcedCancelableProgress(ResStr(2), ctk2 =>
                {
                    // Turns on machine-ID filtering on the clone only.
                    searchCondition.McIdFilterEnabled = true;

                    searchResult = Program.Viewer.Service.SearchMcMaintenanceItem(searchCondition); // 点検行と記録年月とを割り出す

                    if (IsCanceled(ctk2)) { return; }

                    // Flattens every machine's items by Id; if an Id repeats, the last item seen
                    // is kept.
                    allMaintenanceItems = new Dictionary<string, McMaintenanceItem>();
                    foreach (var (_, mcMaintenanceItems) in searchResult.McMaintenanceItems)
                    {
                        if (IsCanceled(ctk2)) { return; }

                        foreach (var item in mcMaintenanceItems)
                        {
                            if (IsCanceled(ctk2)) { return; }

                            allMaintenanceItems[item.Id] = item;
                        }
                    }

                    if (IsCanceled(ctk2)) { return; }

                    // Computes scheduled and actual inspection dates inside the condition's
                    // from–to range.
                    CalcMcInspectionSchedules(searchResult, searchCondition.InspectionScheguledFromToDateRange); // 点検行と記録年月とから、さらに点検予定日と点検実績日を割り出す

                    if (IsCanceled(ctk2)) { return; }

                    doneSearch = true;
                });
            }
            else
            {
                // Does the same steps as the cancelable path, without cancel checks.
                Skin.Progress(ResStr(2), () =>
                {
                    searchCondition.McIdFilterEnabled = true;

                    searchResult = Program.Viewer.Service.SearchMcMaintenanceItem(searchCondition); // 点検行と記録年月とを割り出す

                    allMaintenanceItems = new Dictionary<string, McMaintenanceItem>();
                    foreach (var (_, mcMaintenanceItems) in searchResult.McMaintenanceItems)
                    {
                        foreach (var item in mcMaintenanceItems)
                        {
                            allMaintenanceItems[item.Id] = item;
                        }
                    }

                    CalcMcInspectionSchedules(searchResult, searchCondition.InspectionScheguledFromToDateRange); // 点検行と記録年月とから、さらに点検予定日と点検実績日を割り出す

                    doneSearch = true;
                });
            }
            if (doneSearch.Not()) { return false; }

            bool doneGetImgs = false;
            if (cancelable)
            {
                Skin.ForcedCancelableProgress(ResStr(3), ctk2 =>
                {
                    // Uses the cloned condition so the images match the new search, not the
                    // applied one.
                    var selectedMcs = this.GetSelectedMcs(searchCondition);

                    mcImgSeq.GetMcImgsWithNoDisposing(selectedMcs, withLog: true);

                    // Images already fetched would never reach this.McImgSeq, so they are disposed
                    // here.
                    if (IsCanceled(ctk2))
                    {
                        mcImgSeq.DisposeMcImgs();

                        return;
                    }

                    doneGetImgs = true;
                });
            }
            else
            {
                Skin.Progress(ResStr(3), () =>
                {
                    var selectedMcs = this.GetSelectedMcs(searchCondition);

                    mcImgSeq.GetMcImgsWithNoDisposing(selectedMcs, withLog: true);

                    doneGetImgs = true;
                });
            }
            if (doneGetImgs.Not()) { return false; }

            // Commits the condition, display condition, results, items and images together, only
            // after both phases succeed.
            this.SearchCondition.CopyFrom(searchCondition);

            this.DisplayCondition.CopyFrom(inspectionDisplayCondition);

            this.SearchResult = searchResult;

            this.AllMaintenanceItems = allMaintenanceItems;

            this.McImgSeq.SetMcImgs(mcImgSeq.McImgs);

            return true;
        }

        /// <summary>検索条件から抽出されたコンボボックスの項目を（全設備を選択している場合は「{0} 個の設備...}」変換して）返す。</summary>
        /// <returns></returns>
        public List<MachineInfo> GetSelectedMcItems()
        {
            var result = this.SelectedMcs.ToList();
            // Adds the "all selected" entry only for more than one selected machine; the sort that
            // follows decides its final position, so it does not have to stay first.
            if (this.SelectedMcs.Count > 1)
            {
                result.Insert(0, McInfoForAllSelected);
            }
            result.Sort((x, y) => MachineInfoKey.GetSortComparison().Invoke(x, y));
            return result;
        }

        /// <summary>返ってきた設備から名称に変換する。</summary>
        /// <param name="mcItem"></param>
        /// <returns></returns>
        public string ConvertMcItemToName(MachineInfo mcItem)
        {
            // Joins the non-blank parts, e.g. Factory "F1", a blank Building, LineName "L2" and
            // Name "M3" give "F1 - L2 - M3".
            return new List<string>() { mcItem.Factory, mcItem.Building, mcItem.LineName, mcItem.Name }.RemoveNullOrWhiteSpace().JoinStr(" - ");
        }

        /// <summary>設備を全く選ばない。</summary>
        public void SelectNoMc()
        {
            this.DisplayMcs = new List<MachineInfo>() { };
        }

        /// <summary>（全設備を選択している場合は他で設定している文字列に変換せずに）返ってきた設備を設備に変換する。</summary>
        /// <param name="mcItem"></param>
        /// <returns></returns>
        public List<MachineInfo> SelectMc(MachineInfo mcItem)
        {
            // Each read of McInfoForAllSelected makes a new instance, so the entry is found by an
            // invalid McId and a matching name, not by reference.
            static bool IsForAllSelected(MachineInfo mcInfo) => mcInfo.ValidMcId.Not() && mcInfo.Name == McInfoForAllSelected.Name;

            // An item with an invalid ID that is not the "all selected" entry gives an empty list,
            // so nothing is displayed.
            var result = new List<MachineInfo>() { };
            if (mcItem.ValidMcId)
            {
                result = new List<MachineInfo>() { mcItem };
            }
            if (IsForAllSelected(mcItem))
            {
                result = this.SelectedMcs.ToList();
            }
            this.DisplayMcs = result;
            return result;
        }

        /// <summary>コンボボックスで「すべて選択」したとき一項目ぶんを作る。</summary>
        private static MachineInfo McInfoForAllSelected => new MachineInfo() { Name = ResStr(1) };

        /// <summary>設備画像を返す。</summary>
        /// <param name="selectedMcId"></param>
        /// <returns></returns>
        protected override Bitmap? GetDisplayImg(string selectedMcId)
        {
            return this.McImgSeq.GetDisplayImg(selectedMcId);
        }

        /// <summary>明細行を作成するフォームを開く</summary>
        public override void AddMaintenanceItem()
        {
            if (this.DisplayMc == null) { return; }

            var form = new McMaintenanceAddForm();
            // Passes a clone of the displayed image, or null when there is none.
            form.Init(this.DisplayMc, this.DisplayMcImg?.Clone() as Bitmap);
            if (form.ShowDialogAndDispose(this.Form).IsOk().Not()) { return; }

            // Leaves out unset dates, then widens the range to cover the new item, e.g. an item
            // starting before the current from date moves the from date back to its start.
            var targetDates = new DateTime[] { this.SearchCondition.InspectionScheguledFromDate, this.SearchCondition.InspectionScheguledToDate, form.Item.StartDate, form.Item.EndDate }.Where(x => x.IsDefault().Not()).ToList();
            this.SearchCondition.InspectionScheguledFromDate = targetDates.Min();
            this.SearchCondition.InspectionScheguledToDate = targetDates.Max();

            this.SearchCondition.Validate();

            // Keeps the editable copy in step so later updates and the saved settings use the
            // widened range.
            this.Config.SearchCondition.CopyFrom(this.SearchCondition);

            this.Form.Update(this.DisplayMc, resetDisplayCondition: true, cancelable: false);
        }

        /// <summary>画面を更新する。</summary>
        protected override void UpdateForm()
        {
            this.Config.SearchCondition.CopyFrom(this.SearchCondition);
            // Syncs in the opposite direction to UpdateMcMaintenanceItems, then refreshes without
            // resetting the display condition.
            this.Form.Update(this.DisplayMc, resetDisplayCondition: false, cancelable: false);
        }

        /// <summary>汎用のリソースをキー指定で呼び出す。</summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(TimeBasedMaintenanceSeq), no);

        /// <summary>キャンセルが要求されているか。</summary>
        /// <param name="args"></param>
        /// <returns></returns>
        internal static bool IsCanceled(SkinCancelableProgressArgs? args) => args != null && args.CancellationPending;
    }
}

/*
 * Implements on one dialog class the search-condition editors for process-start, process-stop,
 * production-volume and tooling-list history queries, each through an explicit
 * IHistoryDataSearchConditionEditor<T> implementation reached by a private property that returns
 * this. For each kind, ConfigToCtl pushes the condition object into controls shared by all kinds
 * (date range, sort column, machine panel, selection lists), and CtlToConfig reads those controls
 * back into the same object. GetData passes that condition, or a copy of it, to a Program.Service
 * search and turns each returned row into grid columns with ToColumns. GetData reads only the
 * condition object, so user edits reach a search only after CtlToConfig has run. Reset changes
 * only the condition object, not the controls.
 */
using Ralvero.Common.Data;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Resources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// 履歴データ検索条件用ダイアログのクラスです。
    /// 検索条件入力ダイアログのデザイン・実装の依存関係をなくすために、
    /// すべての子ダイアログをここに実装しています。
    /// </summary>
    public partial class HistoryDataSearchConditionEditor
    {
        #region 工法別条件名(ProcessStart)

        #region メソッド

        /// <summary>
        /// このコントロールによって制御される検索条件項目を、このコントロール自身の項目(TextBoxなど)に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>.ConfigToCtl()
        {
            // c is the shared condition object itself, not a copy; this method only reads from it.
            var c = ProcessStart.Config;
            dateRangeCtrl.SetValue(c.FromDate, c.ToDate);
            // The generic argument selects the process-start column set for the sort control; the
            // column travels as a property-name string, the same form CtlToConfig reads back from
            // sortColumnCtrl.PropertyName.
            SetSortColumn<ProcessStartColumns>(c.SortColumn, c.Acending);

            pnlMcSearch.TitleChecked = c.McIdFilterEnabled; // 対象設備
            // The machine selection is not copied field by field: the whole condition object goes
            // to RefreshSelectedMcInfos, after the panel's check state has been set from
            // McIdFilterEnabled.
            this.RefreshSelectedMcInfos(c);
            chkWorkId.Checked = c.WorkIdFilterEnabled; // ワーク種類
            // A null or empty stored list becomes a new empty list, so the editor's selection is
            // never null and CtlToConfig can call ToList on it without a check; part names and
            // main programs below follow the same pattern. Example: SelectedWorkIdList null, then
            // the box checked with nothing chosen, gives back an empty list rather than null.
            if (!c.SelectedWorkIdList.IsNullOrEmpty())
                this.SelectedWorkIds = c.SelectedWorkIdList.ToList();
            else
                this.SelectedWorkIds = new List<string>();
            chkWorkPartsName.Checked = c.WorkPartsNameFilterEnabled; // ワーク名
            if (!c.SelectedWorkPartsNameList.IsNullOrEmpty())
                this.SelectedWorkPartsNames = c.SelectedWorkPartsNameList.ToList();
            else
                this.SelectedWorkPartsNames = new List<string>();
            chkMainProgram.Checked = c.MainProgramFilterEnabled; // 主プログラム番号
            if (!c.SelectedMainProgramList.IsNullOrEmpty())
                this.SelectedMainPrograms = c.SelectedMainProgramList.ToList();
            else
                this.SelectedMainPrograms = new List<string>();
        }

        /// <summary>
        /// このコントロールに設定されている項目を、検索条件項目に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>.CtlToConfig()
        {
            // Writes straight into the shared condition object; GetData sees the dialog's current
            // state only after this has run.
            var c = ProcessStart.Config;
            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked; // 対象設備
            // Machine IDs are read whether or not the machine panel is checked, unlike the three
            // lists below.
            c.SelectedMcIdList = GetSelectedMcIds();
            c.WorkIdFilterEnabled = chkWorkId.Checked; // ワーク種類
            // A disabled filter stores null rather than an empty list, and ToList gives the
            // condition its own list, so later changes to SelectedWorkIds do not reach it.
            // Example: box unchecked with two IDs selected stores null, and the next ConfigToCtl
            // turns that into an empty selection.
            c.SelectedWorkIdList = c.WorkIdFilterEnabled ? SelectedWorkIds.ToList() : null;
            c.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked; // ワーク名
            c.SelectedWorkPartsNameList = c.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;
            c.MainProgramFilterEnabled = chkMainProgram.Checked; // 主プログラム番号
            c.SelectedMainProgramList = c.MainProgramFilterEnabled ? SelectedMainPrograms.ToList() : null;
        }

        /// <summary>
        /// 項目を初期化します。
        /// ダイアログの画面構成は変更されません。
        /// </summary>
        public void Reset()
        {
            // Only the condition object is reset; the controls show these values only once
            // ConfigToCtl runs again.
            var c = ProcessStart.Config;

            // Both ends of the range become today's date at midnight, since DateTime.Today carries
            // no time part.
            c.FromDate = DateTime.Today;
            c.ToDate = DateTime.Today;
            // The default sort is the StartDate property, ascending.
            c.SortColumn = "StartDate";
            c.Acending = true;

            c.McIdFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedMcIdList = null;
            c.WorkIdFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedWorkIdList = null;
            // The part-number and process-name filters are cleared too, although neither
            // ConfigToCtl nor CtlToConfig of this kind reads or writes them.
            c.WorkPartsNoFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedWorkPartsNoList = null;
            c.WorkPartsNameFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedWorkPartsNameList = null;
            c.ProcessNameFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedProcessNameList = null;
            c.MainProgramFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedMainProgramList = null;
        }

        /// <summary>
        /// Only switches panels on; any panel not named here keeps whatever visibility it already
        /// has.
        /// </summary>
        public void SetConditionVisibility()
        {
            pnlMainProgram.Visible = true;
            pnlWorkPartsName.Visible = true;
            this.pnlWorkId.Visible = true;
        }

        /// <summary>
        /// 検索条件項目を元にデータを取得します。
        /// </summary>
        /// <param name="offset">INDEX。</param>
        /// <param name="limit">最大取得数。</param>
        /// <param name="forGrid">グリッド表示用のデータを取得する場合true。</param>
        /// <returns>DataGridView用のデータ、取得件数、エラーメッセージ。error時にはnull</returns>
        (IList, int, string) IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // The search gets a separate instance filled by CopyFrom, not the shared
            // ProcessStart.Config; the other kinds in this file pass their Config object itself.
            ProcessStartSearchCondition c = new ProcessStartSearchCondition();
            c.CopyFrom(ProcessStart.Config);

            // The service takes limit before offset, the reverse of this method's parameter order.
            var result = Program.Service.SearchDwhProcessStart(c, limit, offset);
            var columnsResult = result.ResultList.Select(s => s.ToColumns()).ToList();

            // 表示データ以外に、現在表示中のデータがあるかチェックする
            if (forGrid)
            {
                // Only for grid display: each converted row is turned into its ToEndColmuns form,
                // and that list goes to both CheckQualityDataEnabled and Check3DDataEnabled. The
                // data returned is still columnsResult, not this list.
                var pecList = columnsResult.Select(x => x.ToEndColmuns()).ToList();
                CheckQualityDataEnabled(pecList);
                Check3DDataEnabled(pecList);
            }

            // The count comes from the service result, not from columnsResult.Count, and the
            // message is passed through unchanged.
            return (columnsResult, result.Count, result.Message);
        }

        /// <summary>
        /// 検証
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>.Validate()
        {
        }

        #endregion

        #endregion

        #region 工法別条件名(ProcessStop)

        #region プロパティ

        /// <summary>
        /// Returns this typed as the process-stop interface, so code in this class can reach the
        /// explicitly implemented members, such as ProcessStop.Config, without a cast each time.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ProcessStopSearchCondition> ProcessStop => this;

        /// <summary>
        /// このコントロールによって制御される履歴検索項目を取得します。
        /// </summary>
        ProcessStopSearchCondition IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.Config { get; }
            = new ProcessStopSearchCondition();

        /// <summary>
        /// 工法別条件名の種類を取得します。
        /// </summary>
        MessageType IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.Type => MessageType.ProcessStop;
        #endregion

        #region メソッド

        /// <summary>
        /// このコントロールによって制御される検索条件項目を、このコントロール自身の項目(TextBoxなど)に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.ConfigToCtl()
        {
            // Process-stop edits the date range, sort, machines and three neighbouring-process
            // conditions, but none of the work ID, part-name or main-program lists.
            var c = ProcessStop.Config;
            dateRangeCtrl.SetValue(c.FromDate, c.ToDate);
            SetSortColumn<ProcessStopColumns>(c.SortColumn, c.Acending);

            pnlMcSearch.TitleChecked = c.McIdFilterEnabled; // 対象設備
            this.RefreshSelectedMcInfos(c);
            // Each process control gets its own stored condition plus FromDate from the condition
            // object, not a date read from dateRangeCtrl.
            nextProcessCtrl.SetConfig(c.NextProcess, c.FromDate);
            prevProcessCtrl.SetConfig(c.PrevProcess, c.FromDate);
            twoPrevProcessCtrl.SetConfig(c.TwoPrevProcess, c.FromDate);
        }

        /// <summary>
        /// このコントロールに設定されている項目を、検索条件項目に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.CtlToConfig()
        {
            // Reads the controls back into the shared object; machine IDs are stored even when the
            // panel is unchecked.
            var c = ProcessStop.Config;
            (c.FromDate, c.ToDate) = dateRangeCtrl.GetValue();
            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;
            c.McIdFilterEnabled = pnlMcSearch.TitleChecked; // 対象設備
            c.SelectedMcIdList = GetSelectedMcIds();
            // Each neighbouring-process condition is replaced by whatever GetConfig of its control
            // returns.
            c.NextProcess = nextProcessCtrl.GetConfig();
            c.PrevProcess = prevProcessCtrl.GetConfig();
            c.TwoPrevProcess = twoPrevProcessCtrl.GetConfig();
        }

        /// <summary>
        /// 検索条件項目を元にデータを取得します。
        /// </summary>
        /// <param name="offset">INDEX。</param>
        /// <param name="limit">最大取得数。</param>
        /// <param name="forGrid">グリッド表示用のデータを取得する場合true。</param>
        /// <returns>DataGridView用のデータ、取得件数、エラーメッセージ。error時にはnull</returns>
        (IList, int, string) IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // Passes the shared Config object itself, so the search uses whatever the last
            // CtlToConfig or Reset left in it; forGrid is not used for this kind.
            var result = Program.Service.SearchDwhProcessStop(ProcessStop.Config, limit, offset);
            return (result.ResultList.Select(s => s.ToColumns()).ToList(), result.Count, result.Message);
        }

        /// <summary>
        /// Shows the three process controls; all other panels keep their current visibility.
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.SetConditionVisibility()
        {
            nextProcessCtrl.Visible = true;
            prevProcessCtrl.Visible = true;
            twoPrevProcessCtrl.Visible = true;
        }

        /// <summary>
        /// 項目を初期化します。
        /// ダイアログの画面構成は変更されません。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.Reset()
        {
            // Config is get-only and created once with the editor, so the same object is cleared
            // in place rather than replaced.
            ProcessStop.Config.Clear();
        }

        /// <summary>
        /// 検証
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>.Validate()
        {
        }

        #endregion

        #endregion

        #region 生産実績(ProductionVolume)

        #region プロパティ

        /// <summary>
        /// Gives code in this class access to the explicitly implemented production-volume members,
        /// for example ProductionVolume.Config.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition> ProductionVolume => this;

        /// <summary>
        /// このコントロールによって制御される履歴検索項目を取得します。
        /// </summary>
        ProductionVolumeSearchCondition IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.Config { get; } = new ProductionVolumeSearchCondition();

        /// <summary>
        /// 生産実績の種類を取得します。
        /// </summary>
        MessageType IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.Type => MessageType.ProductionVolume;

        #endregion

        #region メソッド

        /// <summary>
        /// このコントロールによって制御される検索条件項目を、このコントロール自身の項目(TextBoxなど)に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.ConfigToCtl()
        {
            // Handles date, sort, machines, work IDs and part names the same way as process-start,
            // and adds the production-plan selection.
            ProductionVolumeSearchCondition c = ProductionVolume.Config;

            this.dateRangeCtrl.SetValue(c.FromDate, c.ToDate);

            this.SetSortColumn<ProductionVolumeColumns>(c.SortColumn, c.Acending);

            this.pnlMcSearch.TitleChecked = c.McIdFilterEnabled; // 対象設備
            this.RefreshSelectedMcInfos(c); // 対象設備

            this.chkWorkId.Checked = c.WorkIdFilterEnabled; // ワーク種類
            if (!c.SelectedWorkIdList.IsNullOrEmpty())
                this.SelectedWorkIds = c.SelectedWorkIdList.ToList();
            else
                this.SelectedWorkIds = new List<string>();

            this.chkWorkPartsName.Checked = c.WorkPartsNameFilterEnabled; // ワーク名
            if (!c.SelectedWorkPartsNameList.IsNullOrEmpty())
                this.SelectedWorkPartsNames = c.SelectedWorkPartsNameList.ToList();
            else
                this.SelectedWorkPartsNames = new List<string>();

            this.productionPlanIdSelectCtrl.TitleChecked = c.ProductionPlanIdFilterEnabled;
            // The stored plan ID list goes to SetItems as it is, without the null-or-empty
            // replacement used for the lists above.
            this.productionPlanIdSelectCtrl.SetItems(c.SelectedProductionPlanIdList);
        }

        /// <summary>
        /// このコントロールに設定されている項目を、検索条件項目に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.CtlToConfig()
        { 
            ProductionVolumeSearchCondition c = ProductionVolume.Config;

            (c.FromDate, c.ToDate) = this.dateRangeCtrl.GetValue();
            c.SortColumn = this.sortColumnCtrl.PropertyName;
            c.Acending = this.sortColumnCtrl.Ascending;

            c.McIdFilterEnabled = this.pnlMcSearch.TitleChecked; // 対象設備
            // Machine IDs are stored regardless of the panel's check state.
            c.SelectedMcIdList = this.GetSelectedMcIds();

            c.WorkIdFilterEnabled = this.chkWorkId.Checked; // ワーク種類
            c.SelectedWorkIdList = c.WorkIdFilterEnabled ? this.SelectedWorkIds.ToList() : null;
            c.WorkPartsNameFilterEnabled = this.chkWorkPartsName.Checked; // ワーク名
            c.SelectedWorkPartsNameList = c.WorkPartsNameFilterEnabled ? this.SelectedWorkPartsNames.ToList() : null;

            c.ProductionPlanIdFilterEnabled = this.productionPlanIdSelectCtrl.TitleChecked;
            // Plan IDs follow the null-when-disabled rule, but the list from GetItems is stored
            // without a ToList copy.
            c.SelectedProductionPlanIdList = c.ProductionPlanIdFilterEnabled ? this.productionPlanIdSelectCtrl.GetItems() : null;
        }

        /// <summary>
        /// 検索条件項目を元にデータを取得します。
        /// </summary>
        /// <param name="offset">INDEX。</param>
        /// <param name="limit">最大取得数。</param>
        /// <param name="forGrid">グリッド表示用のデータを取得する場合true。</param>
        /// <returns>DataGridView用のデータ、取得件数、エラーメッセージ。error時にはnull</returns>
        (IList, int, string) IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // Searches with the shared Config; forGrid is ignored, so no quality or 3D checks run
            // for this kind.
            var result = Program.Service.SearchDwhProductionVolume(ProductionVolume.Config, limit, offset);
            return (result.ResultList.Select(s => s.ToColumns()).ToList(), result.Count, result.Message);
        }

        /// <summary>
        /// Shows the work ID, part-name and production-plan controls; other panels keep their
        /// current visibility.
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.SetConditionVisibility()
        {
            this.pnlWorkId.Visible = true;
            this.pnlWorkPartsName.Visible = true;
            this.productionPlanIdSelectCtrl.Visible = true;
        }

        /// <summary>
        /// 項目を初期化します。
        /// ダイアログの画面構成は変更されません。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.Reset()
        {
            // Clears the single Config object in place.
            ProductionVolume.Config.Clear();
        }

        /// <summary>
        /// 検証
        /// </summary>
        void IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>.Validate()
        {
        }

        #endregion

        #endregion

        #region 工具一覧(ToolingList)

        #region プロパティ

        /// <summary>
        /// Gives code in this class access to the explicitly implemented tooling-list members, for
        /// example ToolingList.Config.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ToolingListSearchCondition> ToolingList => this;

        /// <summary>
        /// このコントロールによって制御される履歴検索項目を取得します。
        /// </summary>
        ToolingListSearchCondition IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.Config { get; } = new ToolingListSearchCondition();

        /// <summary>
        /// 工具一覧の種類を取得します。
        /// </summary>
        MessageType IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.Type => MessageType.ToolingList;

        #endregion

        #region メソッド

        /// <summary>
        /// このコントロールによって制御される検索条件項目を、このコントロール自身の項目(TextBoxなど)に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.ConfigToCtl()
        {
            // The tooling list has no date range: neither this method nor CtlToConfig touches
            // dateRangeCtrl, and SetConditionVisibility hides it.
            ToolingListSearchCondition c = ToolingList.Config;

            // ToolingColumns selects the tool column set for the sort control.
            SetSortColumn<ToolingColumns>(c.SortColumn, c.Acending);

            pnlMcSearch.TitleChecked = c.McIdFilterEnabled; // 対象設備

            // 工具名
            this.toolSelectCtrl.TitleChecked = c.ToolNameFilterEnabled;
            this.toolSelectCtrl.SetItems(c.SelectedToolNameList);

            // 使用工具
            this.usedToolSelectCtrl.TitleChecked = c.UsedToolFilterEnabled;
            // The used-tool filter is applied with SelectItems rather than SetItems, and
            // CtlToConfig reads it back as bool values through GetSelectedItems<bool>.
            this.usedToolSelectCtrl.SelectItems( c.SelectedUsedToolFilter );

            // In this kind, the machine information is refreshed after the tool selections rather
            // than straight after the panel's check state is set.
            this.RefreshSelectedMcInfos(c); // 対象設備

            // 工具大分類
            SetSearchConditionCtrl(c.SelectedMajorCategoryList, this.selectToolMajorTypeCtrl);
            // 工具小分類
            SetSearchConditionCtrl(c.SelectedMinorCategoryList, this.selectToolMinorTypeCtrl);
            // 工具メーカー
            SetSearchConditionCtrl(c.ToolManufactures, this.selectToolMakerCtrl);
            // 材質
            SetSearchConditionCtrl(c.SelectedToolMaterialList, this.selectToolMaterialCtrl);

            // 機種名
            this.ctrlToolModelNoSelect.TitleChecked = c.ModelNoFilterEnabled;
            // The model, arbor and holder lists go to SetItems as stored, with no null
            // replacement.
            this.ctrlToolModelNoSelect.SetItems(c.ModelNoFilterList);
            // アーバ型式
            this.ctrlToolArborNoSelect.TitleChecked = c.ArborModelNoFilterEnabled;
            this.ctrlToolArborNoSelect.SetItems(c.ArborModelNoFilterList);
            // ホルダ型式
            this.ctrlToolHolderNoSelect.TitleChecked = c.HolderModelNoFilterEnabled;
            this.ctrlToolHolderNoSelect.SetItems(c.HolderModelNoFilterList);
        }

        /// <summary>
        /// このコントロールに設定されている項目を、検索条件項目に反映します。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.CtlToConfig()
        {
            // Writes the tool controls back into the shared condition object; dates are left
            // untouched.
            ToolingListSearchCondition c = ToolingList.Config;

            c.SortColumn = sortColumnCtrl.PropertyName;
            c.Acending = sortColumnCtrl.Ascending;

            c.McIdFilterEnabled = pnlMcSearch.TitleChecked; // 対象設備
            c.SelectedMcIdList = GetSelectedMcIds();
            c.UsedToolFilterEnabled = this.usedToolSelectCtrl.TitleChecked;
            // The used-tool selection is stored whether or not its control is checked, as the
            // machine IDs are.
            c.SelectedUsedToolFilter = this.usedToolSelectCtrl.GetSelectedItems<bool>();
            c.ToolNameFilterEnabled = this.toolSelectCtrl.TitleChecked; // 工具名
            // Tool names follow the null-when-disabled rule. The four category lists below are not
            // reassigned: each existing list from the config goes to SetSearchConditionInfo
            // together with its control, so any update has to happen on that list object.
            c.SelectedToolNameList = c.ToolNameFilterEnabled ? this.toolSelectCtrl.GetItems() : null;

            // 工具大分類
            SetSearchConditionInfo(c.SelectedMajorCategoryList, this.selectToolMajorTypeCtrl);
            // 工具小分類
            SetSearchConditionInfo(c.SelectedMinorCategoryList, this.selectToolMinorTypeCtrl);
            // 工具メーカー
            SetSearchConditionInfo(c.ToolManufactures, this.selectToolMakerCtrl);
            // 材質
            SetSearchConditionInfo(c.SelectedToolMaterialList, this.selectToolMaterialCtrl);
            // 機種名
            c.ModelNoFilterEnabled = this.ctrlToolModelNoSelect.TitleChecked;
            // Model, arbor and holder numbers each store null when their box is unchecked.
            c.ModelNoFilterList = c.ModelNoFilterEnabled ? this.ctrlToolModelNoSelect.GetItems() : null;
            //アーバ型式
            c.ArborModelNoFilterEnabled = this.ctrlToolArborNoSelect.TitleChecked;
            c.ArborModelNoFilterList = c.ArborModelNoFilterEnabled ? this.ctrlToolArborNoSelect.GetItems() : null;
            // ホルダ型式
            c.HolderModelNoFilterEnabled = this.ctrlToolHolderNoSelect.TitleChecked;
            c.HolderModelNoFilterList = c.HolderModelNoFilterEnabled ? this.ctrlToolHolderNoSelect.GetItems() : null;
        }

        /// <summary>
        /// 検索条件項目を元にデータを取得します。
        /// </summary>
        /// <param name="offset">INDEX。</param>
        /// <param name="limit">最大取得数。</param>
        /// <param name="forGrid">グリッド表示用のデータを取得する場合true。</param>
        /// <returns>DataGridView用のデータ、取得件数、エラーメッセージ。error時にはnull</returns>
        (IList, int, string) IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.GetData(int offset, int limit, bool forGrid)
        {
            // Searches with the shared Config; forGrid is ignored for this kind.
            var result = Program.Service.SearchDwhToolingList(ToolingList.Config, limit, offset);
            return (result.ResultList.Select(s => s.ToColumns()).ToList(), result.Count, result.Message);
        }

        /// <summary>
        /// Shows the tool, maker, category, material, used-tool and model-number controls. Other
        /// panels keep their current visibility.
        /// </summary>
        void IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.SetConditionVisibility()
        {
            toolSelectCtrl.Visible = true;
            selectToolMakerCtrl.Visible = true;
            selectToolMajorTypeCtrl.Visible = true;
            selectToolMinorTypeCtrl.Visible = true;
            selectToolMaterialCtrl.Visible = true;

            usedToolSelectCtrl.Visible = true;

            // Hides the date range, because tooling searches do not use it; no other
            // SetConditionVisibility in this file switches a panel off.
            this.dateRangeCtrl.Visible = false;
            this.ctrlToolModelNoSelect.Visible = true;
            this.ctrlToolArborNoSelect.Visible = true;
            this.ctrlToolHolderNoSelect.Visible = true;
        }

        /// <summary>
        /// 項目を初期化します。
        /// ダイアログの画面構成は変更されません。
        /// </summary>
        void IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.Reset()
        {
            // No dates are set, since this kind has no date range; the used-tool filter and the
            // four category lists are left as they are.
            var c = ToolingList.Config;

            // The default sort is the ToolName property, ascending.
            c.SortColumn = "ToolName";
            c.Acending = true;

            c.McIdFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedMcIdList = null;
            c.ToolNameFilterEnabled = false; // 　デフォルトはオフ
            c.SelectedToolNameList = null;
            c.ModelNoFilterEnabled = false; // 　デフォルトはオフ
            c.ModelNoFilterList = null;
            c.ArborModelNoFilterEnabled = false; // 　デフォルトはオフ
            c.ArborModelNoFilterList = null;
            c.HolderModelNoFilterEnabled = false; // 　デフォルトはオフ
            c.HolderModelNoFilterList = null;
        }

        /// <summary>
        /// 検証
        /// </summary>
        void IHistoryDataSearchConditionEditor<ToolingListSearchCondition>.Validate()
        {
        }

        #endregion

        #endregion

        #region 溶接条件(WeldingCondition)

        #region プロパティ

        /// <summary>
        /// Returns this typed as the welding-condition interface, in the same way as the other kind
        /// properties.
        /// </summary>
        private IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition> Welding => this;

        #endregion

        #endregion
    }
}

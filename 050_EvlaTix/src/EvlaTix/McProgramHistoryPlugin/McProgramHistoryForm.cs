/*
 * Lets the user set search conditions (machines, date range, work part numbers, process names,
 * work part names, main programs), runs the history search through Seq, lists the results in the
 * grid, and shows one program diff control per entry of the selected change below it. The editor
 * component's ConfigToCtl and CtlToConfig events drive the two handlers that copy values between
 * Seq.Condition and the controls. The name and main-program selections are kept in form fields and
 * reach Condition only through editor_CtlToConfig. Seq is read by Load, DgvInit and FormClosed, so
 * it must be assigned before the form loads. PrgCtrlList is created in Load.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// NC,JOBプログラム変更履歴のメインフォーム
    /// </summary>
    internal partial class McProgramHistoryForm : MdiChildFormBase
    {
        /// <summary>
        /// Diff view controls hosted in pnlPrgCtrl, resized to one per change info of the selected
        /// row.
        /// </summary>
        ControlList<McPrgDiffViewCtrl> PrgCtrlList { get; set; }

        /// <summary>
        /// シーケンサ
        /// </summary>
        internal MainSeq Seq { get; set; }

        /// <summary>
        /// アプリケーション設定
        /// </summary>
        Config Config => Seq.Config;

        /// <summary>
        /// 検索条件
        /// </summary>
        SearchCondition Condition => Seq.Condition;

        /// <summary>
        /// メニュー番号
        /// </summary>
        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>
        /// Public fields rather than properties, because SelectItems passes them by ref so the
        /// selection dialog can replace the list.
        /// </summary>
        public List<string> SelectedMainPrograms = new List<string>();
        public List<string> SelectedWorkPartsNames = new List<string>();
        /// <summary>
        /// Rebuilt on every grid selection change; its Id is the key into Seq.McPrgChangeDataList.
        /// </summary>
        public NcProgramChangeInfo SelectedChangeInfo { get; set; } = new NcProgramChangeInfo();

        /// <summary>
        /// Builds a new list on each access; the constructor uses it to attach ctrl_change to both
        /// selectors.
        /// </summary>
        private List<CheckablePanel> SearchCtrls => new List<CheckablePanel>() { workPartsNoSelectCtrl, processNameSelectCtrl };

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public McProgramHistoryForm()
        {
            InitializeComponent();

            // The designer constructs the form too, so in design mode no runtime setup happens
            // after InitializeComponent.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // Replaces the designer's placeholder texts with strings looked up by number through
            // ResStr.
            ctrlMcSelect.Text = ResStr(2);
            btnUpdate.Text = ResStr(3);
            dateRangeCtrl.Text = ResStr(4);
            btnClmVisibleSw.Text = ResStr(5);
            ConfigTitle = ResStr(6);
            Text = ResStr(7);

            workPartsNoSelectCtrl.Text = ResStr(8);
            btnWorkPartsName.Text = ResStr(9);
            lblSelectedWorkPartsName.Text = ResStr(10);
            chkWorkPartsName.Text = ResStr(11);

            processNameSelectCtrl.Text = ResStr(12);

            btnMainProgram.Text = ResStr(13);
            lblSelectedMainProgram.Text = ResStr(14);
            chkMainProgram.Text = ResStr(15);

            // The lambdas read dateRangeCtrl.Min and the current items when a selection is made,
            // not when the form is built.
            workPartsNoSelectCtrl.SetSelectFunc(() => dateRangeCtrl.Min, () => true);
            processNameSelectCtrl.SelectFunc = () => AnyClass.SelectItems(this, processNameSelectCtrl.Text, processNameSelectCtrl.GetItems());
            SearchCtrls.ForEach(x => x.CtlChange += ctrl_change);
        }

        private void McProgramHistoryForm_Load(object sender, EventArgs e)
        {
            PrgCtrlList = new ControlList<McPrgDiffViewCtrl>(pnlPrgCtrl);
            // Each diff control is docked to the top and auto-sized, so the controls stack
            // vertically in the scrolling pnlPrgCtrl.
            PrgCtrlList.CtlInitMathod = ctl =>
            {
                ctl.ChangeFont();
                Gui.Init(ctl);
                ctl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
                ctl.AutoSize = true;
                ctl.Dock = DockStyle.Top;
            };

            // The designer sets CanMultiSelect to false; it is switched to true here. The machine
            // list is fetched lazily from Seq.Mcs.
            ctrlMcSelect.GetMcInfosFunc = () => Seq.Mcs;
            ctrlMcSelect.CanMultiSelect = true;
            // Restores the saved split ratio. For example, a height of 587 and a rate of 0.5 give
            // (int)293.5 = 293.
            splitter.SplitterDistance = (int)(pnlMain.Height * Config.FormDgvRate);
            DgvInit();

            // Runs after ctrlMcSelect has its machine source and the grid has columns, because
            // editor_ConfigToCtl writes into these controls.
            editor.Update(false);
        }

        private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            editor.Update(e.DoCtlToConfig);
        }

        /// <summary>
        /// Dgvを初期化する
        /// </summary>
        private void DgvInit()
        {
            // Auto-generation is off so only the columns built below appear, even though the bound
            // items expose more properties. Clearing first keeps repeated calls from adding
            // duplicate columns.
            dgv.AutoGenerateColumns = false;
            dgv.Columns.Clear();

            foreach (var clm in GridDisplayInfo.GetDisplayColumns(typeof(McPrgChangeColumn), Program.Viewer.Service?.AccountLengthUnit))
            {
                var dgvColumn = clm.ToColumn(dgv);
                dgvColumn.SortMode = DataGridViewColumnSortMode.Automatic;
                // Obsolete columns are always hidden; the others follow the saved visibility keyed
                // by DisplayProperty.
                dgvColumn.Visible = clm.IsObsolate.Not() && Seq.Config.DataClmVisible[clm.DisplayProperty];
                dgv.Columns.Add(dgvColumn);
            }
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        /// <summary>
        /// 更新ボタンクリック
        /// </summary>
        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // Search and redraw run in the same delegate under the progress display, so the grid
            // always shows the result of this search.
            Skin.Progress(ResStr(1), () =>
            {
                Seq.SearchHistory();
                DrawData();
            });
        }

        /// <summary>
        /// Dgvに検索結果を表示
        /// </summary>
        private void DrawData()
        {
            // Each result is cloned into the display type by property name. ClearSelection leaves
            // no row chosen, so when it raises SelectionChanged the diff panel is emptied.
            var items = Seq.SearchResult.Select(ToColumns).ToList();
            dgv.DataSource = items;
            dgv.Refresh();
            dgv.AutoResizeColumnsAsync(DataGridViewAutoSizeColumnsMode.AllCells);
            dgv.ClearSelection();
        }

        /// <summary>
        /// DGV列を更新
        /// </summary>
        private void RefreshClm()
        {
            for (int i = 0; i < dgv.ColumnCount; i++)
            {
                var dgvClm = dgv.Columns[i];
                // Columns with no saved entry keep their current visibility.
                if (Seq.Config.DataClmVisible.ContainsKey(dgvClm.DataPropertyName).Not()) continue;
                dgvClm.Visible = Seq.Config.DataClmVisible[dgvClm.DataPropertyName];
            }
        }

        /// <summary>
        /// 実体から表示してよいやつに変換
        /// </summary>
        public static McPrgChangeColumn ToColumns(NcProgramChangeInfo source)
        {
            return NameBasedConverter.Clone<McPrgChangeColumn>(source);
        }

        /// <summary>
        /// 表示してよいやつから実態に変換
        /// </summary>
        public static NcProgramChangeInfo ToInfo(McPrgChangeColumn source)
        {
            return NameBasedConverter.Clone<NcProgramChangeInfo>(source);
        }

        /// <summary>
        /// 表示列設定ボタンクリック
        /// </summary>
        private void btnClmVisibleSw_Click(object sender, EventArgs e)
        {
            // Cancelling the dialog returns null and changes nothing. Only keys that match a
            // displayable column are rewritten. With keys A, B, C, columns A and B, and a result
            // {B}: A becomes false, B true, and C is left unchanged. ToList snapshots the keys
            // before values are written.
            var clms = GridDisplayInfo.GetDisplayColumns(typeof(McPrgChangeColumn), Program.Viewer.Service?.AccountLengthUnit);

            var NowSelectedClms = new HashSet<string>(
                Config.DataClmVisible.Keys.Where(x => Config.DataClmVisible[x]));

            var When = CommonColumnVisibleSelectForm.Select(this, clms, NowSelectedClms, true);
            if (When == null) return;

            foreach (var key in Config.DataClmVisible.Keys.Where(x => clms.Any(c => c.DisplayProperty == x)).ToList())
            {
                Config.DataClmVisible[key] = When.Contains(key);
            }
            RefreshClm();
        }

        #region ctlとconfigの中身をやりとりするイベント

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Lists are copied, so edits on the form don't touch Condition until CtlToConfig. A
            // null or empty list becomes a new empty list. DrawCtrl then syncs panel visibility
            // and count labels.
            ctrlMcSelect.McInfos = Seq.GetSelectedMcInfo();
            dateRangeCtrl.SetValue(Condition.StartDate, Condition.EndDate);

            chkWorkPartsName.Checked = Condition.WorkPartsNameFilterEnabled;
            SelectedWorkPartsNames = Condition.SelectedWorkPartsNameList.IsNullOrEmpty() ? new List<string>() : Condition.SelectedWorkPartsNameList.ToList();

            chkMainProgram.Checked = Condition.MainProgramFilterEnabled;
            SelectedMainPrograms = Condition.SelectedMainProgramList.IsNullOrEmpty() ? new List<string>() : Condition.SelectedMainProgramList.ToList();

            workPartsNoSelectCtrl.TitleChecked = Condition.WorkPartsNoFilterEnabled;
            workPartsNoSelectCtrl.SetItems(Condition.SelectedWorkPartsNoList);
            processNameSelectCtrl.TitleChecked = Condition.ProcessNameFilterEnabled;
            processNameSelectCtrl.SetItems(Condition.SelectedProcessNameList);
            DrawCtrl();
        }

        private void DrawCtrl()
        {
            // The search panels start hidden in the designer and are shown only while their
            // checkbox is checked.
            pnlWorkPartsNameSearch.Visible = chkWorkPartsName.Checked;
            pnlMainProgramSearch.Visible = chkMainProgram.Checked;

            DrawCount(lblSelectedMainProgram, chkMainProgram.Text, SelectedMainPrograms);
            DrawCount(lblSelectedWorkPartsName, chkWorkPartsName.Text, SelectedWorkPartsNames);
        }

        private void DrawCount<TValue>(Label lbl, string name, IList<TValue> items)
        {
            // A null list is shown as a count of 0.
            lbl.Text = ResStr(16).FormatStr(name, items?.Count ?? 0);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // When a filter is off, its list is stored as null. The next ConfigToCtl turns that
            // null into an empty list, so a disabled filter's selection is dropped once the editor
            // syncs back.
            Condition.TargetMcIds = ctrlMcSelect.McInfos.Select(x => x.McId).ToList();
            Condition.StartDate = dateRangeCtrl.Min;
            Condition.EndDate = dateRangeCtrl.Max;

            Condition.WorkPartsNameFilterEnabled = chkWorkPartsName.Checked;
            Condition.SelectedWorkPartsNameList = Condition.WorkPartsNameFilterEnabled ? SelectedWorkPartsNames.ToList() : null;

            Condition.MainProgramFilterEnabled = chkMainProgram.Checked;
            Condition.SelectedMainProgramList = Condition.MainProgramFilterEnabled ? SelectedMainPrograms.ToList() : null;

            Condition.WorkPartsNoFilterEnabled = workPartsNoSelectCtrl.TitleChecked;
            Condition.SelectedWorkPartsNoList = Condition.WorkPartsNoFilterEnabled ? workPartsNoSelectCtrl.GetItems() : null;
            Condition.ProcessNameFilterEnabled = processNameSelectCtrl.TitleChecked;
            Condition.SelectedProcessNameList = Condition.ProcessNameFilterEnabled ? processNameSelectCtrl.GetItems() : null;
        }

        #endregion ctlとconfigの中身をやりとりするイベント

        /// <summary>
        /// フォームクローズ
        /// </summary>
        private void McProgramHistoryForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // ToDbl keeps this from being integer division. For example, 300 / 587 is stored as
            // about 0.511, which Load multiplies back by the panel height.
            Config.FormDgvRate = splitter.SplitterDistance.ToDbl() / pnlMain.Height;
            Seq.ConfigSave();
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Reset first, so when no row is selected the lookup below finds no data and the diff
            // controls are cleared.
            SelectedChangeInfo = new NcProgramChangeInfo();
            if (dgv.SelectedRows.Count > 0 && dgv.SelectedRows[0].DataBoundItem != null)
            {
                var dgvRow = dgv.SelectedRows[0];
                if (dgvRow.DataBoundItem == null) return;
                var show = (McPrgChangeColumn)dgvRow.DataBoundItem;
                SelectedChangeInfo = NameBasedConverter.Clone<NcProgramChangeInfo>(show);
            }
            DrawPrgDiffCtrl();
        }

        private void DrawPrgDiffCtrl()
        {
            // An unknown Id yields empty change data, so Resize shrinks the list to zero controls.
            var changeData = Seq.McPrgChangeDataList.ValueOrDefault(SelectedChangeInfo.Id) ?? new KMLib.McPrgChangeFuncs.McPrgChangeData();
            PrgCtrlList.Resize(changeData.Infos.Count);

            // One width for all controls, measured for the longest maximum row number in the grid
            // font, so the row number columns line up. With maxima 98 and 1203, the width fits
            // "1203".
            int width = dgv.Font.MaxPreferredWidth(changeData.Infos.Select(x => x.GetMaxRowNo().ToString()));
            foreach (var (ctrl, i) in PrgCtrlList.AndIndex())
            {
                var info = changeData.Infos[i];
                ctrl.Name = info.Name;
                ctrl.DrawPrg(info, width);
            }
        }

        private void dgv_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // RowIndex is -1 for a header double-click. The "as" cast yields null for an item that
            // is not a display row.
            if (e.RowIndex < 0 || dgv.Rows.Count <= e.RowIndex) return;
            var obj = dgv.Rows[e.RowIndex].DataBoundItem as McPrgChangeColumn;
            if (obj == null) return;
            Seq.ShowSelectMenu(this, ToInfo(obj));
        }

        private static string ResStr(int no)
        {
            // Strings are keyed by this form's name plus the number.
            return ViewerPlugin.ResStr.Get(nameof(McProgramHistoryForm), no);
        }

        private void btnWorkPartsName_Click(object sender, EventArgs e)
        {
            SelectItems(chkWorkPartsName.Text, ref SelectedWorkPartsNames);
        }

        private void SelectItems<TValue>(string name, ref List<TValue> items, System.Func<List<TValue>, bool> validateFunc = null)
        {
            // The dialog may replace the list through ref. editor.Update() is then called so the
            // new selection and counts are synced.
            AnyClass.SelectItems(this, name, ref items, validateFunc);
            editor.Update();
        }

        private void btnMainProgram_Click(object sender, EventArgs e)
        {
            SelectItems(chkMainProgram.Text, ref SelectedMainPrograms);
        }

        /// <summary>
        /// Shared by the two checkboxes and the two string selectors.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }
    }
}

using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;
using static Ralvero.Common.Data.Skin;

namespace EvlaTix.KaizenApp.Controls
{
    internal class Step2ACtrl : StepCtrlBase
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption2 = new DataGridViewSortOption();
            this.lblHeader2 = new System.Windows.Forms.Label();
            this.lblHeader1 = new System.Windows.Forms.Label();
            this.dgv = new KmDataGridView();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProcessWeld = new DataGridViewHBarChartColumn();
            this.colStopProgram = new DataGridViewHBarChartColumn();
            this.colStop = new DataGridViewHBarChartColumn();
            this.colAllWorkTime = new DataGridViewHBarChartColumn();
            this.colPauseLossTime = new DataGridViewHBarChartColumn();
            this.colStopLossTime = new DataGridViewHBarChartColumn();
            this.colAlarm = new DataGridViewHBarChartColumn();
            this.colImpPotential = new DataGridViewHBarChartColumn();
            this.clmPotentialRate = new DataGridViewHBarChartColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // lblHeader2
            // 
            this.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader2.Location = new System.Drawing.Point(0, 35);
            this.lblHeader2.Name = "lblHeader2";
            this.lblHeader2.Size = new System.Drawing.Size(1000, 35);
            this.lblHeader2.TabIndex = 2;
            this.lblHeader2.Text = "||下記から改善したい設備のデータを選択して、左下の「次へ」ボタンをクリックしてください。\r\nグラフをダブルクリックするとダッシュボードを表示します。||";
            this.lblHeader2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblHeader1
            // 
            this.lblHeader1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader1.Location = new System.Drawing.Point(0, 0);
            this.lblHeader1.Name = "lblHeader1";
            this.lblHeader1.Size = new System.Drawing.Size(1000, 35);
            this.lblHeader1.TabIndex = 1;
            this.lblHeader1.Text = "||改善したい設備||";
            this.lblHeader1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeight = 40;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmBuilding,
            this.clmLineName,
            this.colMcName,
            this.colProcessWeld,
            this.colStopProgram,
            this.colStop,
            this.colAllWorkTime,
            this.colPauseLossTime,
            this.colStopLossTime,
            this.colAlarm,
            this.colImpPotential,
            this.clmPotentialRate});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 70);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Both;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.Size = new System.Drawing.Size(1000, 730);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption2;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Office2007;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            this.dgv.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.dgv_SortCompare);
            // 
            // clmCountry
            // 
            this.clmCountry.Frozen = true;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            // 
            // clmCompany
            // 
            this.clmCompany.Frozen = true;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            // 
            // clmFactory
            // 
            this.clmFactory.Frozen = true;
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            // 
            // clmBuilding
            // 
            this.clmBuilding.Frozen = true;
            this.clmBuilding.HeaderText = "||建屋名||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            // 
            // clmLineName
            // 
            this.clmLineName.Frozen = true;
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            // 
            // colMcName
            // 
            this.colMcName.Frozen = true;
            this.colMcName.HeaderText = "||設備名||";
            this.colMcName.Name = "colMcName";
            this.colMcName.ReadOnly = true;
            // 
            // colProcessWeld
            // 
            this.colProcessWeld.HeaderText = "||加工・溶接時間[min/month]||";
            this.colProcessWeld.Name = "colProcessWeld";
            this.colProcessWeld.ReadOnly = true;
            this.colProcessWeld.Width = 250;
            // 
            // colStopProgram
            // 
            this.colStopProgram.HeaderText = "||工程内一時停止[min/month]||";
            this.colStopProgram.Name = "colStopProgram";
            this.colStopProgram.ReadOnly = true;
            this.colStopProgram.Width = 250;
            // 
            // colStop
            // 
            this.colStop.HeaderText = "||工程間一時停止[min/month]||";
            this.colStop.Name = "colStop";
            this.colStop.ReadOnly = true;
            this.colStop.Width = 250;
            // 
            // colAllWorkTime
            // 
            this.colAllWorkTime.HeaderText = "Column1";
            this.colAllWorkTime.Name = "colAllWorkTime";
            this.colAllWorkTime.ReadOnly = true;
            this.colAllWorkTime.Width = 250;
            // 
            // colPauseLossTime
            // 
            this.colPauseLossTime.HeaderText = "Column1";
            this.colPauseLossTime.Name = "colPauseLossTime";
            this.colPauseLossTime.ReadOnly = true;
            this.colPauseLossTime.Width = 250;
            // 
            // colStopLossTime
            // 
            this.colStopLossTime.HeaderText = "Column1";
            this.colStopLossTime.Name = "colStopLossTime";
            this.colStopLossTime.ReadOnly = true;
            this.colStopLossTime.Width = 250;
            // 
            // colAlarm
            // 
            this.colAlarm.HeaderText = "||アラーム[min/month]||";
            this.colAlarm.Name = "colAlarm";
            this.colAlarm.ReadOnly = true;
            this.colAlarm.Width = 250;
            // 
            // colImpPotential
            // 
            this.colImpPotential.HeaderText = "||改善ポテンシャル[min]||";
            this.colImpPotential.Name = "colImpPotential";
            this.colImpPotential.ReadOnly = true;
            this.colImpPotential.Width = 250;
            // 
            // clmPotentialRate
            // 
            this.clmPotentialRate.HeaderText = "||ポテンシャル率[%]||";
            this.clmPotentialRate.Name = "clmPotentialRate";
            this.clmPotentialRate.ReadOnly = true;
            this.clmPotentialRate.Width = 250;
            // 
            // Step2ACtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.lblHeader2);
            this.Controls.Add(this.lblHeader1);
            this.Name = "Step2ACtrl";
            this.Size = new System.Drawing.Size(1000, 800);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        public override bool CanOutputImage { get; } = true;
        public override bool CanOutputExcel { get; } = true;

	    private Dictionary<string, Dictionary<GraphDataType, double>> CurrentDataSet { get; set; } = new Dictionary<string, Dictionary<GraphDataType, double>>();

	    public Step2ACtrl()
        {
            InitializeComponent();
            SetColumnStyle(dgv);
            lblHeader2.Text = ResStr(07);
            lblHeader1.Text = ResStr(08);
            clmCountry.HeaderText = ResStr(09);
            clmCompany.HeaderText = ResStr(10);
            clmFactory.HeaderText = ResStr(11);
            clmBuilding.HeaderText = ResStr(12);
            clmLineName.HeaderText = ResStr(13);
            colMcName.HeaderText = ResStr(14);
            colProcessWeld.HeaderText = ResStr(15);
            colStopProgram.HeaderText = ResStr(16);
            colStop.HeaderText = ResStr(17);
            colAlarm.HeaderText = ResStr(18);
            colImpPotential.HeaderText = ResStr(19);
            clmPotentialRate.HeaderText = ResStr(20);
            colPauseLossTime.HeaderText = ResStr(22);
            colStopLossTime.HeaderText = ResStr(23);
            colAllWorkTime.HeaderText = ResStr(26);
        }

        public override DataGridViewEx OutputExcelDgv => dgv;

        private bool DgvDoubleClicked { get; set; }
        private GraphDataType SelectedGraphType { get; set; }
        private MachineInfo SelectedMc { get; set; }
        private PauseAggregateType SelectedPauseAggregateType { get; set; }
        private StopGraphType SelectedStopGraphType { get; set; }
        private StopGraphValueType SelectedStopGraphValue { get; set; }
        private double SelectedValue { get; set; }

        public override bool ColumnVisibleChangeEnabled => true;

        private List<DataGridViewColumn> DataGraphClms => new List<DataGridViewColumn>() {
            colProcessWeld, colStopProgram, colStop, colAlarm, colImpPotential,
            colPauseLossTime, colStopLossTime, colAllWorkTime
        };
        private List<DataGridViewColumn> WorkerDataClmList =>
            new List<DataGridViewColumn>() { colPauseLossTime, colStopLossTime, colAllWorkTime };
        private List<DataGridViewColumn> McInfoClms => new List<DataGridViewColumn>() {
            clmCountry, clmCompany, clmFactory, clmBuilding, clmLineName, clmLineName, colMcName
        };

        public override void ConfigToCtl() {

        }

        public override void CtlToConfig() {

        }

        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e) {

            if (DgvDoubleClicked) { return; }
            DgvDoubleClicked = true;

            try {
                if (e.RowIndex < 0 || e.ColumnIndex < 0) {
                    return;
                }
                if (dgv.SelectedCells.Count < 1) {
                    return;
                }
                if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0) {
                    return;
                }
                int columnIndex = dgv.SelectedCells[0].ColumnIndex;
                if (!DataGraphClms.Contains(dgv.Columns[columnIndex])) {
                    return;
                }
                OnToNextView();
            }
            finally {
                DgvDoubleClicked = false;
            }
        }

        private void dgv_SelectionChanged(object sender, EventArgs e) {

            if (dgv.SelectedCells.Count < 1) {
                return;
            }
            if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0) {
                return;
            }

            int rowIndex = dgv.SelectedCells[0].RowIndex;
            int columnIndex = dgv.SelectedCells[0].ColumnIndex;
            string selectedMcId = dgv.Rows[rowIndex].TagOrDefault("");
            GraphDataType selGraphType = dgv.Columns[columnIndex].TagOrDefault(GraphDataType.Null);

            SelectedGraphType = selGraphType;
            SelectedMc = Seq.SelectedMcs.FirstOrDefault(x => x.McId == selectedMcId);
            SelectedValue = dgv.SelectedCells[0].GetValue(0D);
        }

        private void dgv_SortCompare(object sender, DataGridViewSortCompareEventArgs e) {
            int lastIndex = McInfoClms.Max(x => x.Index);
            if (e.Column.Index > lastIndex) { return; }
            System.Collections.Comparer comparer = new System.Collections.Comparer(System.Globalization.CultureInfo.CurrentCulture);
            for (int i = e.Column.Index; i < dgv.ColumnCount; i++) {
                int cmp = comparer.Compare(dgv[i, e.RowIndex1].Value, dgv[i, e.RowIndex2].Value);
                if (cmp != 0) {
                    e.SortResult = cmp;
                    break;
                }
            }
            e.Handled = true;
        }

        private void DgvClearSelection() {
            SelectedGraphType = GraphDataType.Null;
            SelectedMc = null;
            SelectedValue = 0D;
            dgv.ClearSelection();
        }

        public override void Draw(bool refreshGraphData = false) {

            DataGridViewColumn sortColumn;
            SortOrder sortOrder;
            if (refreshGraphData) {
                GetGraphData();
                sortColumn = colProcessWeld;
                sortOrder = SortOrder.Descending;
                if (!Seq.WorkerDataEnabled) {
                    WorkerDataClmList.ForEach(x => { x.Visible = false; });
                }
            }
            else {
                sortColumn = dgv.SortedColumn;
                sortOrder = dgv.SortOrder;
            }
            SetDgvValues();
            if (sortColumn != null && !sortOrder.Equals(SortOrder.None)) {
                var sort = ToListSortDirection(sortOrder);
                dgv.Sort(sortColumn, sort);
                DgvClearSelection();
            }

            foreach (var clm in DataGraphClms) {
                dgv.AutoResizeColumn(clm.Index, DataGridViewAutoSizeColumnMode.ColumnHeader);
            }
            dgv.AutoResizeColumn(clmPotentialRate.Index, DataGridViewAutoSizeColumnMode.ColumnHeader);
            dgv.AutoResizeColumnHeadersHeight();
        }

        public override KeyValueList<KeyValuePair<string, string>, bool> GetDgvVisible() {
            KeyValueList<KeyValuePair<string, string>, bool> clmVisible = new KeyValueList<KeyValuePair<string, string>, bool>();
            for (int i = 0; i < dgv.ColumnCount; i++) {
                DataGridViewColumn clm = dgv.Columns[i];
                clmVisible.Add(new KeyValuePair<string, string>(clm.Name, clm.HeaderText), clm.Visible);
            }
            return clmVisible;
        }

        private void GetGraphData() {

            CurrentDataSet = new Dictionary<string, Dictionary<GraphDataType, double>>();
            ExceptionLog(() => {
                CurrentDataSet = ForcedCancelableProgress(ResStr(01), _ =>
                    Seq.GetStep2AData()
                );
            });

            ResetSelection();
        }

        public override void Init() {
            colProcessWeld.Tag = GraphDataType.ProcessWeldTime;
            colStopProgram.Tag = GraphDataType.StopProgram;
            colStop.Tag = GraphDataType.Stop;
            colAlarm.Tag = GraphDataType.Alarm;
            colImpPotential.Tag = GraphDataType.ImpPotential;
            colPauseLossTime.Tag = GraphDataType.PauseLossTime;
            colStopLossTime.Tag = GraphDataType.StopLossTime;
            colAllWorkTime.Tag = GraphDataType.AllWorkTime;
            DataGraphClms.ForEach((i, c) => {
                c.DefaultCellStyle.Format = "0.0##";
            });
        }

        public override (bool, string) MoveNextVerification() {

            if (SelectedMc == null) {
                return (false, ResStr(02));
            }
            if (SelectedGraphType.Equals(GraphDataType.Null)) {
                return (false, ResStr(03));
            }
            if (SelectedValue.Nearly0() && SelectedGraphType.IsZeroValueErrType()) {
                return (false, ResStr(04));
            }

            Seq.Config.CurrentMcIds.Clear();
            Seq.Config.CurrentMcIds.Add(SelectedMc.McId);
            Seq.Config.SelectedGraphType = SelectedGraphType;
            Seq.Config.PauseAggregateType = SelectedPauseAggregateType;
            Seq.Config.StopAggregateType = SelectedStopGraphType;
            Seq.Config.StopGraphValue = SelectedStopGraphValue;
            SetStep3GraphInfo();

            return (true, "");
        }

        protected override void OnToNextView() {

            (bool isRight, string msg) = MoveNextVerification();
            if (!isRight) {
                MsgBox.Show(msg, ResStr(21));
                return;
            }

            if (SelectedMc.MajorType.IsSignalTower().Not() && SelectedMc.MajorType.IsEnOcean().Not()) {

                if (SelectedGraphType.Equals(GraphDataType.StopProgram) && SelectedMc.MajorType.IsMc()) {
                    var form = new EvlaTix.KMLib.Forms.KmSelectForm<PauseAggregateType>();
                    List<PauseAggregateType> list = PauseAggregateTypeMixin.GetAll();
                    form.SetItems(list, x => x.Name());

                    if (form.ShowDialogAndDispose().IsNotOk()) {
                        return;
                    }
                    SelectedPauseAggregateType = form.SelectedValue;
                }

                if (SelectedGraphType.Equals(GraphDataType.StopProgram) && SelectedMc.MajorType.IsWelderGroup()) {
                    SelectedPauseAggregateType = PauseAggregateType.PauseReason;
                }

                if (SelectedGraphType.Equals(GraphDataType.Stop) || SelectedGraphType.IsStopLinkData()) {
                    var form = new StopGraphSelectForm();
                    form.WithoutCount = SelectedGraphType.IsStopLinkData();
                    if (form.ShowDialogAndDispose().IsNotOk()) {
                        return;
                    }
                    SelectedStopGraphType = form.SelectedGraphType;
                    SelectedStopGraphValue = form.SelectedGraphValueType;
                }

                if (SelectedGraphType.EqualsAny(GraphDataType.LoadRate, GraphDataType.PauseLossTime)) {
                    SelectedPauseAggregateType = PauseAggregateType.PauseReason;
                }
            }

            base.OnToNextView();
        }

        public override void OutputImage() {
            Seq.OutputImage(dgv, dgv.Parent.Width);
        }

        private void ResetSelection() {
            SelectedMc = null;
            SelectedGraphType = GraphDataType.Null;
        }

        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get(nameof(Step2ACtrl), no);
        }

        private void SetDgvValues() {
            Progress(ResStr(05), () => {
                dgv.RowCount = CurrentDataSet.Count;
                List<GraphDataType> visibleTypeList = DataGraphClms.Where(x => x.Visible)
                    .Select(x => x.TagOrDefault<GraphDataType>()).ToList();
                double valueMax = CurrentDataSet.MaxOrDefault(
                    x => x.Value.Where(z => visibleTypeList.Contains(z.Key)).MaxOrDefault(y => y.Value));
                CurrentDataSet.ToList().ForEach((i, source) => {
                    (string mcId, Dictionary<GraphDataType, double> dataDict) = source;
                    MachineInfo mc = Seq.CurrentMcs.First(x => x.McId == mcId);
                    dgv[clmCompany, i].Value = mc.Company;
                    dgv[clmCountry, i].Value = mc.Country;
                    dgv[clmFactory, i].Value = mc.Factory;
                    dgv[clmBuilding, i].Value = mc.Building;
                    dgv[clmLineName, i].Value = mc.LineName;
                    dgv[colMcName, i].Value = mc.Name;
                    dgv.Rows[i].Tag = mcId;
                    foreach (var dataClm in DataGraphClms) {
                        var da = dataClm.TagOrDefault<GraphDataType>();
                        var cell = dgv[dataClm, i].AsHBarChart();
                        SetDgvHBarChartValue(cell, da.GraphColor(), dataDict[da], maxValue: valueMax);
                    }

                    var rateCell = dgv[clmPotentialRate, i].AsHBarChart();
                    var rate = dataDict[GraphDataType.ImpPotential] / dataDict[GraphDataType.ProcessWeldTime] * 100D;
                    if (!rate.IsValue() || !mc.MajorType.IsMc()) { rate = 0D; }
                    SetDgvHBarChartValue(rateCell, GraphDataType.ImpPotential.GraphColor().Blend(Color.Black, 0.3),
                        rate, 100D);

                });
                if (SelectedMc == null) {
                    dgv.ClearSelection();
                }
            });
        }

        public override void SetDgvVisible(List<string> clmNameVisibleClm, bool drawSkip = false) {

            if (clmNameVisibleClm.IsNullOrEmpty()) {
                return;
            }

            for (int i = 0; i < dgv.ColumnCount; i++) {
                DataGridViewColumn clm = dgv.Columns[i];
                clm.Visible = clmNameVisibleClm.Contains(clm.Name);
            }
            if (CurrentDataSet.IsNullOrEmpty() == false && !drawSkip) { Draw(); }
        }

        private void SetStep3GraphInfo() {
            int rowIndex = dgv.SelectedCells[0].RowIndex;
            int columnIndex = dgv.SelectedCells[0].ColumnIndex;
            string selectedMcId = dgv.Rows[rowIndex].TagOrDefault("");
            KeyValuePair<string, string> dataTypeInfo = new KeyValuePair<string, string>(ResStr(06), dgv.Columns[columnIndex].HeaderText);
            MachineInfo mc = Seq.SelectedMcs.FirstOrDefault(x => x.McId.Equals(selectedMcId));

            KeyValuePair<string, double> dataKv = new KeyValuePair<string, double>(
                mc.ToDisplayStringWithCountry(","),
                CurrentDataSet[selectedMcId][Config.SelectedGraphType]);
            KeyValueList<string, double> kvList = new KeyValueList<string, double> { dataKv };
            int index = Seq.SelectedMcs.Indexes().First(x => Seq.SelectedMcs[x].McId == selectedMcId);
            Seq.Config.Step3Graph = new Step3GraphInfo(dataTypeInfo, kvList, index,
                Config.SelectedGraphType.GraphColor());
        }

        public override void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig) {
            var config = stepCtrlConfig.Cast<ShareConfig.Step2ACtrlConfig>();
            SelectedPauseAggregateType = config.SelectedPauseAggregateType;
            SelectedStopGraphType = config.SelectedStopGraphType;
            SelectedStopGraphValue = config.SelectedStopGraphValue;
            ConfigToCtl();

            var selectedMcClm =
                dgv.Rows.ToList()
                    .FirstOrDefault(x => x.Tag as string == config.SelectedMcId)?
                    .Index ?? -1;
            var selectedGraphClm =
                dgv.Columns.ToList()
                    .FirstOrDefault(x => x.Tag is GraphDataType selTag && selTag == config.SelectedGraphType)?
                    .Index ?? -1;
            if (selectedMcClm >= 0 && selectedGraphClm >= 0) {
                dgv.CurrentCell = null;
                dgv.CurrentCell = dgv[selectedGraphClm, selectedMcClm];
            }
        }
        public override StepCtrlConfig GetStepCtrlConfig() {
            return new ShareConfig.Step2ACtrlConfig {
                SelectedGraphType = SelectedGraphType,
                SelectedMcId = SelectedMc?.McId ?? "",
                SelectedPauseAggregateType = SelectedPauseAggregateType,
                SelectedStopGraphType = SelectedStopGraphType,
                SelectedStopGraphValue = SelectedStopGraphValue
            };
        }

        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e) {

            if (e.RowIndex < 0 || e.ColumnIndex < 0) { return; }
            if (e.Button != MouseButtons.Right) { return; }
            if (e.ColumnIndex != colImpPotential.Index) { return; }

            string selectedMcId = dgv.Rows[e.RowIndex].TagOrDefault("");
            MachineInfo selMc = Seq.SelectedMcs.FirstOrDefault(mc => mc.McId == selectedMcId);
            if (selMc == null || selMc.MajorType.IsMc().Not()) { return; }

            Seq.ShowKaizenConsiderMenu(selMc);
        }

	    private Label lblHeader2;
	    private Label lblHeader1;
	    private KmDataGridView dgv;
	    private DataGridViewTextBoxColumn clmCountry;
	    private DataGridViewTextBoxColumn clmCompany;
	    private DataGridViewTextBoxColumn clmFactory;
	    private DataGridViewTextBoxColumn clmBuilding;
	    private DataGridViewTextBoxColumn clmLineName;
	    private DataGridViewTextBoxColumn colMcName;
	    private DataGridViewHBarChartColumn colProcessWeld;
	    private DataGridViewHBarChartColumn colStopProgram;
	    private DataGridViewHBarChartColumn colStop;
	    private DataGridViewHBarChartColumn colAllWorkTime;
	    private DataGridViewHBarChartColumn colPauseLossTime;
	    private DataGridViewHBarChartColumn colStopLossTime;
	    private DataGridViewHBarChartColumn colAlarm;
	    private DataGridViewHBarChartColumn colImpPotential;
	    private DataGridViewHBarChartColumn clmPotentialRate;
	}
}

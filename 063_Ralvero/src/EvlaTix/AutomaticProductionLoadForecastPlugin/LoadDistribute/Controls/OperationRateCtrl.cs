/*
 * A user control that shows one row per machine and one column per date for the shift type chosen
 * in the combo box, above two frozen header rows: row 0 holds monthly capabilities and row 1 holds
 * operation days, the only editable row. Draw reads data from Seq and rebuilds rows and date
 * columns only when refreshData is true, then writes values, colours and operation days. The
 * editor copies ShiftType and Rate between the config and the controls, and redraws after copying
 * into the config. Seq must be set before Init or Draw, since CurrentConfig and every data lookup
 * go through it.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;



namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
    public partial class OperationRateCtrl : UserControl, ILoadDistributeCtrlBase
    {
        /// <summary>
        /// Starts as an empty lambda so raising it needs no null check; dgv_CellValidated raises it
        /// after storing an edited operation-day value.
        /// </summary>
        public event EventHandler CtrlChange = (a, b) => { };

        public OperationRateCtrl()
        {
            InitializeComponent();

            // Runs after InitializeComponent so the localized strings replace the designer's
            // placeholder texts rather than being overwritten by them.
            this.label2.Text = ResStr(4);
            this.label1.Text = ResStr(5);
            this.btnColumnVisibleConfig.Text = ResStr(6);
            this.clmCountry.HeaderText = ResStr(7);
            this.clmCompany.HeaderText = ResStr(8);
            this.clmFactory.HeaderText = ResStr(9);
            this.clmBuilding.HeaderText = ResStr(10);
            this.clmLineName.HeaderText = ResStr(11);
            this.clmEqName.HeaderText = ResStr(12);
        }

        #region フィールド、プロパティ
        /// <summary>
        /// Rows 0 and 1 are header rows, so the first machine row is at index 2.
        /// </summary>
        private readonly int HeaderCount = 2;
        private readonly int OperationDaysRowIndex = 1;

        /// <summary>
        /// Filled by Seq.InitializeColumn in CreateDgvCell and then read by every drawing and
        /// validation step to find the column for a date.
        /// </summary>
        private Dictionary<DateTime, DataGridViewColumn> DateColumnList { get; } = new Dictionary<DateTime, DataGridViewColumn>();

        /// <summary>
        /// Builds a new list on each access, naming the six fixed descriptive columns; its Count of
        /// 6 also sets the header span width in CreateDgvHeader.
        /// </summary>
        private List<DataGridViewColumn> AutoResizeColIndex => new List<DataGridViewColumn>
        {
            this.clmBuilding,
            this.clmCompany,
            this.clmCountry,
            this.clmEqName,
            this.clmFactory,
            this.clmLineName
        };

        /// <summary>
        /// The rate config here differs from Seq.CurrentConfig, which is where column visibility is
        /// stored.
        /// </summary>
        private LoadOperationRateConfig CurrentConfig => this.Seq.CurrentRateConfig;
        #endregion

        #region ILoadDistributeCtrlBase
        public LoadDistributeSeq Seq { get; set; }
        public void EditorUpdate(bool doCtrlToConfig) => this.editor.Update(doCtrlToConfig);
        public void ExcelOutPreProc() { }
        public void ExcelOutAfterProc() { }
        public void EXCELSheetAction(string name, string filePath) { }
        public DataGridViewEx DataDgv => this.dgv;
        public void Draw(bool refreshData)
        {
            this.dgv.Visible = this.Seq.DataSearched;
            if (!this.Seq.DataSearched)
            {
                // Until a search has run, the grid stays hidden and no cells are touched.
                return;
            }

            var data = this.Seq.GetOperationRateData(this.CurrentConfig);

            // With false, the existing rows and date columns are reused and only values,
            // visibility and colours are redrawn.
            if (refreshData)
            {
                this.CreateDgvCell(data);
            }

            // コンフィグにない場合はデフォルトを追加
            foreach (DataGridViewColumn targetColumn in this.AutoResizeColIndex)
            {
                // Adds a visible-by-default entry for any missing column so the lookup on the next
                // statement has a key for all six columns.
                if (!this.Seq.CurrentConfig.OperationRateVisibleColList2.ContainsKey(targetColumn.Name))
                {
                    this.Seq.CurrentConfig.OperationRateVisibleColList2[targetColumn.Name] = true;
                }
            }

            this.AutoResizeColIndex.ForEach(x => x.Visible = Seq.CurrentConfig.OperationRateVisibleColList2[x.Name]);

            this.DrawDgvData(data);

            this.DrawOperationDay();

            // 稼働時間
            this.dgv[0, 0].Value = string.Format(ResStr(1), this.CurrentConfig.ShiftType.Name());

            // Row 0, column 0 is overwritten on each draw with a label naming the current shift
            // type, replacing the text CreateDgvHeader put there.
            this.dgv.Refresh();
        }

        public void Init()
        {
            // Lists every shift type in the combo box by its Name before the editor copies the
            // config into the controls.
            this.cboShiftType.Items.Set(ShiftTypeMixin.GetAll(), x => x.Name());
            this.editor.Update(false);
        }
        #endregion

        #region コントロールイベント
        private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
        {
            // After the user picks the visible columns, each column's resulting Visible flag is
            // saved to the config, so the later Draw(false) keeps the choice.
            this.dgv.SelectColumnVisible(this.AutoResizeColIndex);
            foreach (DataGridViewColumn targetColumn in this.AutoResizeColIndex)
            {
                this.Seq.CurrentConfig.OperationRateVisibleColList2[targetColumn.Name] = this.dgv.Columns[targetColumn.Name].Visible;
            }
            this.Draw(false);
        }
        #endregion

        #region 詳細処理
        private void CreateDgvCell(OperationRateDataList data)
        {
            // Data is keyed by shift type, then by machine id; only machines with data under the
            // current shift get rows, ordered by MachineInfo.CompareMachineInfo.
            var d = data[this.CurrentConfig.ShiftType];
            var mcIdList = d.Keys.ToList();
            var mcInfoes = this.Seq.CurrentMcInfo.Where(x => mcIdList.Any(y => x.McId.Equals(y))).ToList();
            mcInfoes.Sort(MachineInfo.CompareMachineInfo);

            // Setting RowCount to 2 drops any earlier machine rows and leaves only the two header
            // rows, which are then frozen.
            this.dgv.RowCount = this.HeaderCount;
            this.dgv.Rows[0].Frozen = true;
            this.dgv.Rows[1].Frozen = true;

            this.Seq.InitializeColumn(this.DateColumnList, this.dgv, false, 90);

            this.CreateDgvHeader();

            foreach (var i in mcInfoes)
            {
                var index = this.dgv.Rows.Add();
                var row = this.dgv.Rows[index];
                row.Tag = i.McId;
                row.Cell(this.clmCountry).Value = i.Country;
                row.Cell(this.clmCompany).Value = i.Company;
                row.Cell(this.clmFactory).Value = i.Factory;
                row.Cell(this.clmBuilding).Value = i.Building;
                row.Cell(this.clmLineName).Value = i.LineName;
                row.Cell(this.clmEqName).Value = i.Name;
            }

            foreach (var (_, v) in this.DateColumnList)
            {
                // Row 1 date cells become numeric cells with an integer format so operation days
                // can be typed in.
                this.dgv[v, this.OperationDaysRowIndex] = new DataGridViewNumericCell { Style = { Format = "0" } };
            }

            // 先に行作ってからロックするようにする
            for (var i = 0; i < this.dgv.Rows.Count; i++)
            {
                // Only row 1 stays editable; row 0 and every machine row become read-only.
                this.dgv.Rows[i].ReadOnly = !(i == this.OperationDaysRowIndex);
            }

            foreach (var (_, column) in this.DateColumnList)
            {
                this.dgv[column, this.OperationDaysRowIndex] = new DataGridViewNumericCell { Style = { Format = "0" } };
            }

            // The fixed columns are sized after their text has been filled in.
            this.AutoResizeColIndex.ForEach(x => this.dgv.AutoResizeColumn(x.Index));
        }

        private void CreateDgvHeader()
        {
            foreach (DataGridViewColumn column in this.dgv.Columns)
            {
                column.SortMode = DataGridViewColumnSortMode.NotSortable;
            }

            // Each header label cell spans all six fixed columns and is right-aligned, so the text
            // sits next to the date columns.
            this.dgv[0, 0].SetSpan( this.AutoResizeColIndex.Count, 1, ContentAlignment.MiddleRight);
            this.dgv[0, 1].SetSpan( this.AutoResizeColIndex.Count, 1, ContentAlignment.MiddleRight);
            this.dgv[0, 0].Value = ResStr(2);
            this.dgv[0, 1].Value = ResStr(3);

        }
        #endregion

        #region イベント用詳細処理
        private void ctrl_Change(object sender, EventArgs e) => this.editor.Update();

        private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex != this.OperationDaysRowIndex)
            {
                return;
            }

            // Only edits in row 1 of a date column whose tag holds a non-default DateTime are
            // stored in the config.
            if (!this.DateColumnList.Any(x => x.Value.Index.Equals(e.ColumnIndex)))
            {
                return;
            }

            var date = this.dgv.Columns[e.ColumnIndex].TagOrDefault<DateTime>();
            if (date.Equals(default(DateTime)))
            {
                return;
            }

            // LoadOperationRateConfig.DateOperationDefault is the fallback passed to GetValue.
            var value = this.dgv[e.ColumnIndex, e.RowIndex].AsNumeric()
                            .GetValue(LoadOperationRateConfig.DateOperationDefault);
            this.CurrentConfig.DateOperation[date] = value;

            this.CtrlChange(this, EventArgs.Empty);
        }

        private void DrawDgvData(OperationRateDataList data)
        {
            var d = data[this.CurrentConfig.ShiftType];

            for (var i = 0; i < this.dgv.RowCount; i++)
            {
                // Header rows carry no tag and are skipped; CreateDgvCell tags each machine row
                // with its McId.
                var mcid = this.dgv.Rows[i].TagOrDefault<string>();
                if (mcid.IsNullOrEmpty())
                {
                    continue;
                }

                // Rows were built from the keys of this same per-shift dictionary.
                var day = d[mcid];
                foreach (var (date, column) in this.DateColumnList)
                {
                    column.DefaultCellStyle.Format = "0.00";
                    var value = day.ValueOrDefault(date);

                    var cell = column.Cell(i);
                    cell.Value = value;

                    // For example, 3.5 gives red, 3 or 0 gives green-yellow, and -0.1 gives
                    // yellow.
                    var color = GetCellColor(value);
                    cell.Style.SetColors(color.fore, color.back);
                }
            }

            foreach (var (date, column) in this.DateColumnList)
            {
                // Row 0 shows the monthly capability for each date column.
                this.dgv[column, 0].Value = d.MonthlyCapabilities[date];
            }
        }

        private void DrawOperationDay()
        {
            foreach (var (date, column) in this.DateColumnList)
            {
                var cell = column.Cell(this.OperationDaysRowIndex);
                cell.Style.Format = "0";
                // The operation-day count for the date is shown together with DayRange(date) as
                // its allowed range.
                cell.AsNumeric().SetValue(this.CurrentConfig.GetOperationDays(date), this.CurrentConfig.DayRange(date));

                // The input colours mark these cells as the editable ones.
                cell.Style.BackColor = LoadDistributeSeq.DgvInputBackColor;
                cell.Style.ForeColor = LoadDistributeSeq.DgvInputForeColor;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.cboShiftType.SelectItem(this.CurrentConfig.ShiftType);
            this.numRate.SetValue(this.CurrentConfig.Rate, LoadOperationRateConfig.RateRange);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Reached through editor.Update, which ctrl_Change calls when the shift type is
            // committed or the rate box is validated; Draw(false) then redraws with the new shift
            // and rate without rebuilding rows.
            this.CurrentConfig.ShiftType = this.cboShiftType.SelectedItem<ShiftType>();
            this.CurrentConfig.Rate = this.numRate.Value.ToDbl();

            this.Draw(false);
        }

        private (Color back, Color fore) GetCellColor(double value)
        {
            // Values above 3 give red, values below 0 give yellow, and everything else, including
            // exactly 0 and 3, gives green-yellow; the text colour comes from BackToFore.
            var back = new Func<Color>( () => value > 3 ? Color.Red : (value < 0 ? Color.Yellow : Color.GreenYellow)).Invoke();
            var fore = back.BackToFore();
            return (back, fore);
        }
        #endregion

        #region 言語の取得、破棄等

        /// <summary>
        /// Strings are looked up by the key "OperationRateCtrl" and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("OperationRateCtrl", no);
        /// <summary>
        /// The components container holds the editor, which was created with it in
        /// InitializeComponent, so disposing the container releases the editor too.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion
    }
}

/*
 * Shows cycle-time analysis history records in a grid, with most numeric values drawn as
 * horizontal bars. The update button, or the form's Load handler unless AutoUpdateDisabled is set,
 * calls UpdateAsync. UpdateAsync disables the child controls and calls SearchAndDraw, which runs
 * Seq.Search, scales each value type with SetValueInfos, then fills the grid in DrawDgv through
 * InvokeIfRequired. Column visibility lives in Seq.ColumnVisiblePair and is copied to
 * ViewerPlugin.Config when the user changes it. The search conditions are edited in configEditor,
 * synchronised through the editor component's events.
 */
using Common = Ralvero.Common;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McImproveMatrixPlugin.Forms
{
    public partial class DataForm : MdiChildFormBase
    {
        /// <summary>
        /// Expression-bodied, so a new dictionary is built on every read. DrawDgv indexes it with
        /// every key of ValueInfos, so each value type created in the constructor needs an entry
        /// here, or that lookup throws KeyNotFoundException.
        /// </summary>
        private Dictionary<DgvValueType, DataGridViewColumn> ValueClmSet =>
            new Dictionary<DgvValueType, DataGridViewColumn>
            {
                { DgvValueType.Volume                 , clmVolume                  },
                { DgvValueType.CycleTimeMed         , clmCycleTimeMed          },
                { DgvValueType.ProductionLoad       , clmProductionLoad        },
                { DgvValueType.ToolPotentialSum     , clmToolPotentialSum      },
                { DgvValueType.LoadEqSum            , clmLoadEqSum             },
                { DgvValueType.TapFastRewindSum     , clmTapFastRewindSum      },
                { DgvValueType.AirCutSum            , clmAirCutSum             },
                { DgvValueType.PauseTimeSum         , clmPauseTimeSum          },
                { DgvValueType.ChipRemovePauseSum   , clmChipRemovePauseSum    },
                { DgvValueType.ToolPotentialMed     , clmToolPotentialMed      },
                { DgvValueType.LoadEqMed            , clmLoadEqMed             },
                { DgvValueType.TapFastRewindMed     , clmTapFastRewindMed      },
                { DgvValueType.AirCutMed            , clmAirCutMed             },
                { DgvValueType.PauseTimeMed         , clmPauseTimeMed          },
                { DgvValueType.ChipRemovePauseMed   , clmChipRemovePauseMed    },
                { DgvValueType.ToolPotentialResultSum , clmToolPoteResultSum     },
                { DgvValueType.LoadEqResultSum        , clmEqPotentialResultSum  },
                { DgvValueType.TapFastRewindResultSum , clmTapPotentialResultSum },
                { DgvValueType.ChipFragPrgCount       , clmChipFragPrgCount       },
                { DgvValueType.ChatterPotentialSum    , clmChatterPotentialMonth  },
                { DgvValueType.ChatterPotentialMed    , clmChatterPotentialMid    },
                { DgvValueType.ChipFragmentPotentialSum , clmChipFragPotentialMonth },
                { DgvValueType.ChipFragmentPotentialMed , clmChipFragPotentialMid   },
            };
        /// <summary>
        /// Holds one DgvValueInfo per value type. SetValueInfos rewrites each GraphMaxValue on
        /// every search, and DrawDgv reads it together with GraphColor.
        /// </summary>
        private Dictionary<DgvValueType, DgvValueInfo> ValueInfos { get; } =
            new Dictionary<DgvValueType, DgvValueInfo>();

        //--------------------------------------------------------------
        internal MainSeq Seq { get; private set; }
        /// <summary>
        /// True only while SearchAndDraw runs, so dgv_SelectionChanged returns early on selection
        /// changes raised while the rows are rebuilt.
        /// </summary>
        public bool DoSearchAndDraw { get; set; } = false;
        /// <summary>
        /// Read once in DataForm_Load; when set beforehand, the form opens without running the
        /// first search.
        /// </summary>
        public bool AutoUpdateDisabled { get; set; } = false;

        public DataGridViewEx Dgv => dgv;

        public override string MenuId => ViewerPlugin.MenuId;


        //--------------------------------------------------------------
        internal DataForm(MainSeq seq)
        {
            InitializeComponent();
            // In design mode construction stops here, so nothing below touches Seq, resources or
            // ViewerPlugin.
            if (Program.IsDesignMode) return;

            // font
            this.ChangeFont();
            Gui.Init(this);

            // Creates one entry per value type except None. These keys drive both the maximum
            // calculation and the per-cell loop in DrawDgv.
            ValueInfos.Initialize(DgvValueTypeMixin.GetAllWithoutNone(), _ => new DgvValueInfo());

            // The Tag marks the only columns whose cells open the kaizen form on double-click.
            // Columns left without a Tag fall back to KaizenDataType.None in dgv_CellDoubleClick
            // and are ignored.
            clmToolPotentialSum.Tag = clmToolPotentialMed.Tag = KaizenDataType.ToolPotential;
            clmPauseTimeMed.Tag = clmPauseTimeSum.Tag = KaizenDataType.PauseTime;
            clmChipRemovePauseMed.Tag = clmChipRemovePauseSum.Tag = KaizenDataType.ChipRemovePauseTime;
            clmLoadEqMed.Tag = clmLoadEqSum.Tag = KaizenDataType.EqualizePotential;
            clmTapFastRewindMed.Tag = clmTapFastRewindSum.Tag = KaizenDataType.TapPotential;

            this.Seq = seq;
            // The config panel is bound to the same MainSeq and to its CurrentArgs object, so
            // edits there change the arguments held by the sequence.
            configEditor.Seq = seq;
            configEditor.Config = seq.CurrentArgs;

            // Replaces the designer's placeholder texts with strings fetched by number from this
            // form's resource table.
            btnUpdate.Text = ResStr(3);
            btnOutToExcel.Text = ResStr(8);
            this.btnClmVisibleSw.Text = ResStr(9);
            this.clmCountry.HeaderText = ResStr(10);
            this.clmCompany.HeaderText = ResStr(11);
            this.clmFactory.HeaderText = ResStr(12);
            this.clmBuilding.HeaderText = ResStr(13);
            this.clmLine.HeaderText = ResStr(14);
            this.clmMc.HeaderText = ResStr(15);
            this.clmProgram.HeaderText = ResStr(16);
            this.clmWorkNum.HeaderText = ResStr(17);
            this.clmProcessName.HeaderText = ResStr(18);
            this.clmMaterial.HeaderText = ResStr(19);
            this.clmAggDate.HeaderText = ResStr(20);
            this.clmVolume.HeaderText = ResStr(21);
            this.clmCycleTimeMed.HeaderText = ResStr(22);
            this.clmProductionLoad.HeaderText = ResStr(23);
            this.clmToolPotentialSum.HeaderText = ResStr(24);
            this.clmLoadEqSum.HeaderText = ResStr(25);
            this.clmTapFastRewindSum.HeaderText = ResStr(26);
            this.clmAirCutSum.HeaderText = ResStr(27);
            this.clmPauseTimeSum.HeaderText = ResStr(28);
            this.clmChipRemovePauseSum.HeaderText = ResStr(29);
            this.clmToolPotentialMed.HeaderText = ResStr(30);
            this.clmLoadEqMed.HeaderText = ResStr(31);
            this.clmTapFastRewindMed.HeaderText = ResStr(32);
            this.clmAirCutMed.HeaderText = ResStr(33);
            this.clmPauseTimeMed.HeaderText = ResStr(34);
            this.clmChipRemovePauseMed.HeaderText = ResStr(35);
            this.ConfigTitle = ResStr(36);
            this.Text = ResStr(37);
            this.clmToolPoteResultSum.HeaderText = ResStr(38);
            this.clmEqPotentialResultSum.HeaderText = ResStr(39);
            this.clmTapPotentialResultSum.HeaderText = ResStr(40);
            this.clmChipFragPrgCount.HeaderText = ResStr(41);
            this.clmChatterPotentialMonth.HeaderText = ResStr(42);
            this.clmChatterPotentialMid.HeaderText = ResStr(43);
            this.clmChipFragPotentialMonth.HeaderText = ResStr(44);
            this.clmChipFragPotentialMid.HeaderText = ResStr(45);
        }

        /// <summary>
        /// Lets the user choose the visible columns, then saves each column's Visible state under
        /// its Name. The state goes both to the plugin-wide config and to the sequence's
        /// dictionary, which DataForm_Load reads.
        /// </summary>
        private void btnClmVisibleSw_Click(object sender, EventArgs e)
        {
            // 表示列を選択する
            dgv.SelectColumnVisible();

            // 今回設定値を記憶する
            foreach (DataGridViewColumn clm in dgv.Columns.ToList())
            {
                // Chained assignment: the same bool is stored in both dictionaries in one step.
                ViewerPlugin.Config.ColumnVisiblePair[clm.Name] = Seq.ColumnVisiblePair[clm.Name] = clm.Visible;
            }
            editor.Update();
        }

        private void btnOutToExcel_Click(object sender, EventArgs e)
        {
            try
            {
                // Any exception from the export is shown in an error box and not rethrown. The
                // success toast only appears when WriteResult returns normally.
                DgvExcelSeq.WriteResult(this, dgv);
                Toast.Show(ResStr(1));
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // The returned task is not awaited, so the click handler returns at once while the
            // update runs.
            UpdateAsync();
        }

        /// <summary>
        /// Wraps SearchAndDraw so the child controls are disabled for its whole run. Enabling is
        /// marshalled with Invoke, and the finally block re-enables them even if SearchAndDraw
        /// throws.
        /// </summary>
        private System.Threading.Tasks.Task UpdateAsync()
        {
            return Common.Data.Skin.Async(() =>
            {
                try
                {
                    Invoke(new System.Action(() => SetChildControlsEnabled(false)));
                    SearchAndDraw();
                }
                finally
                {
                    Invoke(new System.Action(() => SetChildControlsEnabled(true)));
                }
            });
        }

        /// <summary>
        /// Errors from the search or drawing are shown in a message box, and the finally block
        /// always clears DoSearchAndDraw.
        /// </summary>
        public void SearchAndDraw()
        {
            try
            {
                DoSearchAndDraw = true;
                Seq.Search();

                // Maxima are computed before drawing so every bar is scaled against the current
                // result set, not the previous one.
                SetValueInfos(Seq.SearchResult);
                // Grid and editor updates go through InvokeIfRequired so they run on the form's UI
                // thread, even when SearchAndDraw is called from the task.
                this.InvokeIfRequired(() => {
                    DrawDgv(Seq.SearchResult);
                    editor.Update();
                });
            }
            catch (Exception e)
            {
                Program.ShowErrMsgBox(e);
            }
            finally
            {
                DoSearchAndDraw = false;
            }
        }

        /// <summary>
        /// For each value type, takes the largest value over all records, skipping values nearly
        /// equal to -99999. MaxOrDefault(1) gives 1 when nothing remains, for example on an empty
        /// list. Example: values 3.2, -99999 and 7.5 give a maximum of 7.5.
        /// </summary>
        private void SetValueInfos(List<GalleVio.AzureDb.CycleTimeAnalysisHistoryData> dataList)
        {
            foreach (var key in ValueInfos.Keys.ToList())
            {
                ValueInfos[key].GraphMaxValue =
                    dataList
                    .Select(x => key.GetValueFromData(x))
                    .Where(x => !x.NearlyEquals(-99999d))
                    .MaxOrDefault(1);
            }
        }

        private void DrawDgv(List<GalleVio.AzureDb.CycleTimeAnalysisHistoryData> seqSearchResult)
        {
            // Setting RowCount resizes the grid to exactly the result count; existing rows are
            // reused and every cell below is overwritten.
            dgv.RowCount = seqSearchResult.Count;
            for (int i = 0; i < seqSearchResult.Count; i++)
            {
                DataGridViewRow row = dgv.Rows[i];
                var currentData = seqSearchResult[i];
                // The record is kept on the row so dgv_CellDoubleClick can recover it after
                // sorting.
                row.Tag = currentData;
                row.Cell(clmCountry).Value = currentData.Country;
                row.Cell(clmCompany).Value = currentData.Company;
                row.Cell(clmFactory).Value = currentData.Factory;
                row.Cell(clmBuilding).Value = currentData.Building;
                row.Cell(clmLine).Value = currentData.LineName;
                row.Cell(clmMc).Value = currentData.MachineryName;
                row.Cell(clmProgram).Value = currentData.MainProgramName;
                row.Cell(clmWorkNum).Value = currentData.PartsNum;
                row.Cell(clmProcessName).Value = currentData.ProcessName;
                row.Cell(clmMaterial).Value = currentData.WorkMaterial;
                row.Cell(clmAggDate).Value = currentData.AggregateMonth.ToString("yyyy/MM");
                foreach (var valueType in ValueInfos.Keys.ToList())
                {
                    var cell = row.Cell(ValueClmSet[valueType]);
                    // Graph types get a bar plus a display value, scaled by that type's maximum.
                    // Types reported by NonGraphType only get their display value as text.
                    if (!valueType.NonGraphType())
                    {
                        var valueInfo = ValueInfos[valueType];
                        var cellValue = valueType.GetDisplayValueFromData(currentData);
                        var chartValue = valueType.GetValueFromData(currentData);
                        DrawDgvHBar(cell.AsHBarChart(), cellValue, chartValue, valueInfo.GraphMaxValue, valueInfo.GraphColor);
                    }
                    else
                    {
                        cell.Value = valueType.GetDisplayValueFromData(currentData);
                    }
                }
            }
            // Columns are fitted to the new contents. A column that was already sorted is sorted
            // again, because filling the rows does not reorder them.
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

            var sortClm = dgv.SortedColumn;
            if (sortClm != null) dgv.Sort();
        }

        /// <summary>
        /// Numeric bar columns that get the "0.0##" format in DataForm_Load; clmVolume and
        /// clmChipFragPrgCount are not listed. With this format 3.14159 shows as "3.142" and 2 as
        /// "2.0".
        /// </summary>
        private List<DataGridViewColumn> DoubleTypeClms =>
                    new List<DataGridViewColumn>
                    {
                        clmCycleTimeMed          ,
                        clmProductionLoad        ,
                        clmToolPotentialSum     ,
                        clmLoadEqSum             ,
                        clmTapFastRewindSum      ,
                        clmAirCutSum             ,
                        clmPauseTimeSum          ,
                        clmChipRemovePauseSum    ,
                        clmToolPotentialMed     ,
                        clmLoadEqMed             ,
                        clmTapFastRewindMed      ,
                        clmAirCutMed             ,
                        clmPauseTimeMed          ,
                        clmChipRemovePauseMed    ,
                        clmToolPoteResultSum     ,
                        clmEqPotentialResultSum  ,
                        clmTapPotentialResultSum ,
                        clmChatterPotentialMonth ,
                        clmChatterPotentialMid   ,
                        clmChipFragPotentialMonth,
                        clmChipFragPotentialMid  ,
                    };

        /// <summary>
        /// The bar is drawn on an axis from 0 to max. A chart value nearly equal to -99999 becomes
        /// 0, so it shows no bar, while the cell text still shows cellValue.
        /// </summary>
        private void DrawDgvHBar(DataGridViewHBarChartCell cell, object cellValue, double chartValue, double max, System.Drawing.Color graphColor)
        {

            if (chartValue.NearlyEquals(-99999d))
            {
                chartValue = 0;
            }

            cell.Value = cellValue;
            cell.ChartColor = graphColor;
            cell.XAxisMin = 0;
            cell.XAxisMax = max;
            cell.ChartValue = chartValue;
            cell.ChartBorderVisible = false;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // The editor component asks for the stored config to be copied into the panel's
            // controls.
            configEditor.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // The editor component asks for the panel's control values to be copied back into the
            // config.
            configEditor.CtlToConfig();
        }

        private void configEditor_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // Passes on whether the change should be written back to the config.
            editor.Update(e.DoCtlToConfig);
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (DoSearchAndDraw) return;
        }

        private void DataForm_Load(object sender, EventArgs e)
        {
            // 列ヘッダ
            dgv.ColumnHeadersDefaultCellStyle.Font =
                dgv.ColumnHeadersDefaultCellStyle.Font.CreateSizeChangedFont(dgv.Font.Size - 1);

            // Runs first so every column name has an entry in ColumnVisiblePair before the loop
            // below reads it by indexer.
            SetDefaultClmVisible();
            foreach (DataGridViewColumn clm in dgv.Columns)
            {
                // Sets the minimum width of every column to 100.
                clm.MinimumWidth = 100;
                clm.Visible = Seq.ColumnVisiblePair[clm.Name];
            }

            // 一部、doubleのフォーマットを指定
            foreach (var clm in DoubleTypeClms)
            {
                clm.DefaultCellStyle.Format = "0.0##";
            }

            // 初期データ表示
            editor.Update();

            // editor.Update runs first so the panel shows the current config. The initial search
            // is then started unless it was disabled.
            if (AutoUpdateDisabled) return;
            UpdateAsync();
        }

        /// <summary>
        /// Adds a default only for column names not yet stored, so visibility choices already saved
        /// are kept. By default the two air-cut columns, country and company start hidden; all
        /// others are visible.
        /// </summary>
        private void SetDefaultClmVisible()
        {
            foreach (DataGridViewColumn clm in dgv.Columns)
            {
                if (!Seq.ColumnVisiblePair.ContainsKey(clm.Name))
                {
                    Seq.ColumnVisiblePair.Add(clm.Name,
                        !clm.EqualsAny(
                            clmAirCutMed,
                            clmAirCutSum,
                            clmCountry,
                            clmCompany));
                }
            }
        }

        private void DataForm_FormClosed(object sender, FormClosedEventArgs e)
        {
        }

        /// <summary>
        /// Ignores header clicks (index -1), columns whose Tag is not a KaizenDataType, cells whose
        /// value parses to nearly 0, and rows without a stored record. Otherwise it opens the
        /// kaizen form for that record and data type.
        /// </summary>
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex < 0 ||
                e.RowIndex < 0)
            { return; }

            var type = dgv.Columns[e.ColumnIndex].TagOrDefault(KaizenDataType.None);
            if (type == KaizenDataType.None) return;

            if (dgv[e.ColumnIndex, e.RowIndex].Value.ToString().ToDbl().Nearly0())
            { return; }

            var data = dgv.Rows[e.RowIndex].TagOrDefault<GalleVio.AzureDb.CycleTimeAnalysisHistoryData>();
            if (data == null) return;

            ToKaizenSeq.OpenKaizenForm(data, type);

        }

        /// <summary>
        /// Looks up string number no in the plugin's resources, scoped by this form's class name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(DataForm), no);
        }
    }
}

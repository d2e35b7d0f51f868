/*
 * Shows part-number grouping data in a grid beside two graphs, a grouping graph and a production
 * load graph, all driven by the sequence object handed to Init. Each grid row's Tag holds one
 * GroupingPartsNumData, and the editor's ConfigToCtl, CtlToConfig and Validate handlers copy
 * values between those tags and the cells. Edits are followed by editor.Update, a grid refresh and
 * a redraw of one or both graphs. Machine checkbox columns are built at run time from
 * Seq.VisibleMcs. Most handlers run inside BeBusy and Seq.Lock, and CellValidated uses the busy
 * flag to ignore validation raised by programmatic changes.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls
{
    public class MachineToolGroupingCtrl : UserControl
    {
        #region Props
        /// <summary>
        /// Set only by Init and null until then; Draw and every grid handler that touches Seq need
        /// Init to have run first.
        /// </summary>
        private MachineToolsGroupingSeq Seq { get; set; }
        /// <summary>
        /// One checkbox column per visible machine, created by ResetDgvColumns, with the machine's
        /// McId string in the column Tag; replaced whenever Draw runs with onInit true.
        /// </summary>
        private List<DataGridViewCheckBoxExColumn> McChkBxClms { get; set; } = new List<DataGridViewCheckBoxExColumn>();
        /// <summary>
        /// Builds a new list on each access, with the graph-visible column first and the machine
        /// columns after it; CellClick uses it to tell whether a click landed on a checkbox.
        /// </summary>
        private List<DataGridViewCheckBoxExColumn> ChkBxClms => new[] { clmGraphVisible }.Concat(McChkBxClms).ToList();
        /// <summary>
        /// True while any BeBusy action is running; CellValidated checks it to skip validation
        /// raised by code rather than by the user.
        /// </summary>
        private bool IsBusyNow { get; set; } = false;
        #endregion

        #region CTor
        public MachineToolGroupingCtrl()
        {
            InitializeComponent();

            // In the designer, only the designer layout runs; the localization and styling below
            // need the running program.
            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // The placeholder texts written by InitializeComponent are replaced here by numbered
            // resource strings.
            btnAddPartsNum.Text = ResStr(8);

            clmGraphColor.HeaderText = ResStr(9);
            clmGraphVisible.HeaderText = ResStr(10);
            clmPartsNum.HeaderText = ResStr(11);
            clmProductionNum.HeaderText = ResStr(12);
            clmOneProductionCutTime.HeaderText = ResStr(13);
            clmEstimatedWorkSizeX.HeaderText = ResStr(14);
            clmEstimatedWorkSizeY.HeaderText = ResStr(15);

            btnSwichMcVisible.Text = ResStr(16);
            btnResetGraphSizes.Text = ResStr(17);

            clmPartsName.HeaderText = ResStr(18);
            clmProcessName.HeaderText = ResStr(19);

            menuItemAllChkPartsRow.Text = ResStr(20);
            menuItemAllDechkPartsRow.Text = ResStr(21);

            menuItemAllChkMcClm.Text = ResStr(22);
            menuItemAllDechkMcClm.Text = ResStr(23);

            // The menu strip background is the splitter colour blended 0.2 toward black.
            pnlMenu.BackColor = splitterGraph.BackColor.Blend(Color.Black, 0.2);
        }
        #endregion

        #region Initializer
        /// <summary>
        /// Stores the sequence and passes it to both graphs; clicking a point or a bar in either
        /// graph selects and scrolls to the matching grid row.
        /// </summary>
        public void Init(MachineToolsGroupingSeq seq)
        {
            Seq = seq;

            ctrlGroupingGraph.Init(seq);
            ctrlGroupingGraph.OnClickPoint += (_, e) =>
            {
                SelectAndHighlightData(e);
            };

            ctrlProductionLoadGraph.Init(seq);
            ctrlProductionLoadGraph.OnClickBar += (_, e) =>
            {
                SelectAndHighlightData(e);
            };
        }
        #endregion

        #region Busy
        /// <summary>
        /// Saves the previous flag and restores it in finally, so a nested call such as Draw inside
        /// btnSwichMcVisible_Click does not clear the flag while the outer action is still running,
        /// and an exception still resets it.
        /// </summary>
        private void BeBusy(Ralvero.Common.Action action)
        {
            var wasBusy = IsBusyNow;


            IsBusyNow = true;

            try
            {
                action();
            }
            finally
            {

                IsBusyNow = wasBusy;
            }
        }
        #endregion

        #region Graphs
        /// <summary>
        /// Splits the graph area in half both ways, using integer division. Example: area width 993
        /// minus splitter 10 gives 491 for the grouping graph, and the load graph fills the rest.
        /// Control height 837 minus menu 34 minus splitter 10 gives 793, so the graph area becomes
        /// 396 high and the docked grid takes what remains.
        /// </summary>
        public void ResetGraphSizes()
        {
            BeBusy(() =>
            {
                var graphWidth = (pnlGraphArea.Width - splitterGraph.Width) / 2;

                ctrlGroupingGraph.Width = graphWidth;

                var remainHeight = Height - pnlMenu.Height - splitterHeight.Height;

                pnlGraphArea.Height = remainHeight / 2;
            });
        }
        #endregion

        #region DGV Related
        /// <summary>
        /// Full column rebuild. It sets the Y size header from the selected machine type, then
        /// replaces the machine columns. Their Tag values are read back by ReflectTagDataToRow,
        /// ReflectRowToTagData and SwitchAllCheckInMcClm.
        /// </summary>
        private void ResetDgvColumns()
        {
            clmEstimatedWorkSizeY.HeaderText = string.Format(
                 ResStr(1),
                 Seq.SelectedMachineToolType.GetWorkSizeSecondValueLiteral());

            clmGraphVisible.IsHideGlyphIfReadOnly = false;

            // 設備チェックボックス列を一度削除し、再度追加する。（設備名称が変更される可能性がある為にやっているだけ。）
            McChkBxClms.ForEach(x => dgvGroupingPartsNumData.Columns.Remove(x));

            // The selector passed to ToList also adds each new column to the grid, so the list and
            // the grid's columns stay in step.
            McChkBxClms = Seq
                .VisibleMcs
                .ToList(x =>
                {
                    var c = CreateChkBxClm(string.Format(ResStr(2), x.Name));
                    c.Name = "clmMc_" + x.McId;
                    c.Tag = x.McId;

                    dgvGroupingPartsNumData.Columns.Add(c);

                    return c;
                });

            // Runs over every column, fixed and new, so headers are centred and no stale sort
            // arrow remains after the rebuild.
            dgvGroupingPartsNumData.Columns.ToList().ForEach(x =>
            {
                x.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                x.HeaderCell.SortGlyphDirection = SortOrder.None;
            });

            dgvGroupingPartsNumData.ClearSelection();

            // Runs after the column set is final so the mix-in sees the rebuilt columns.
            KMLib.Controls.DataGridViewMixIn.Init(dgvGroupingPartsNumData);
        }

        /// <summary>
        /// Lighter path for redraws that keep the columns: it only clears sort arrows and the
        /// selection.
        /// </summary>
        private void ResetDgvColumnsMinimum()
        {
            dgvGroupingPartsNumData.Columns.ToList().ForEach(x =>
            {
                x.HeaderCell.SortGlyphDirection = SortOrder.None;
            });

            dgvGroupingPartsNumData.ClearSelection();
        }
        #endregion

        #region Drawer
        /// <summary>
        /// resetZoom is passed to both graphs, so they are either both reset or both kept at their
        /// current zoom.
        /// </summary>
        private void DrawAllGraph(bool resetZoom = false)
        {
            ctrlGroupingGraph.Draw(resetZoom);
            ctrlProductionLoadGraph.Draw(resetZoom);
        }

        /// <summary>
        /// With onInit true, the columns are rebuilt, the selection is cleared and graph zoom is
        /// reset. Otherwise columns are kept. In both cases the rows are rebuilt from
        /// Seq.GroupingPartsNumDataList.
        /// </summary>
        public void Draw(bool onInit = false)
        {
            BeBusy(() =>
            {
                if (onInit)
                {
                    ResetDgvColumns();
                }
                else
                {
                    ResetDgvColumnsMinimum();
                }

                // Creates one row per data item, then the next statement tags row i with the i-th
                // value. The handlers wired to the editor read these tags, so the tags must be set
                // before editor.Update.
                dgvGroupingPartsNumData.RowCount = Seq.GroupingPartsNumDataList.Count;

                Seq.GroupingPartsNumDataList.Values
                    .ToList().ForEach((i, data) => dgvGroupingPartsNumData.Rows[i].Tag = data);

                // 設備登録状況を反映する
                editor.Update(false);

                dgvGroupingPartsNumData.Refresh();

                // Cleared a second time after the refresh so a fresh draw starts with no row
                // selected.
                if (onInit)
                {
                    dgvGroupingPartsNumData.ClearSelection();
                }

                DrawAllGraph(resetZoom: onInit);
            });
        }

        /// <summary>
        /// Refreshes only the row whose Tag has the same Key as data, then redraws both graphs;
        /// does nothing if no row matches.
        /// </summary>
        public void Draw(GroupingPartsNumData data)
        {
            BeBusy(() =>
            {
                var row = FindDataRow(data);
                if (row == null)
                {
                    return;
                }

                ReflectTagDataToRow(row);

                DrawAllGraph();
            });
        }

        /// <summary>
        /// MultiSelect is off, so selecting this row drops any earlier selection; an unknown item
        /// is ignored.
        /// </summary>
        private void SelectAndHighlightData(GroupingPartsNumData data)
        {
            BeBusy(() =>
            {
                var row = FindDataRow(data);
                if (row == null)
                {
                    return;
                }

                dgvGroupingPartsNumData.ScrollAt(row);
                row.Selected = true;
            });
        }

        /// <summary>
        /// Linear scan by Key. The first match is returned, or null if none matches. A row without
        /// a data Tag is compared using the Key of a fresh default instance.
        /// </summary>
        private DataGridViewRow FindDataRow(GroupingPartsNumData data)
        {
            foreach (DataGridViewRow row in dgvGroupingPartsNumData.Rows)
            {
                var rowData = DataGridViewBandMixIn.TagOrDefault(row, new GroupingPartsNumData());
                if (data.Key == rowData.Key)
                {
                    return row;
                }
            }

            return null;
        }
        #endregion

        #region Event Handlers
        private void btnAddPartsNum_Click(object sender, System.EventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(Seq.AddPartsNum);
            });
        }

        /// <summary>
        /// A negative column index, such as a click on the row-header area, does not sort.
        /// </summary>
        private void dgvGroupingPartsNumData_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    if (e.ColumnIndex < 0)
                    {
                        return;
                    }

                    var clm = dgvGroupingPartsNumData.Columns[e.ColumnIndex];
                    dgvGroupingPartsNumData.SortForProgrammatic(clm);
                });
            });
        }

        /// <summary>
        /// Writes every row's tag data into its cells; also called directly after the bulk check
        /// and uncheck menu actions.
        /// </summary>
        private void editor_ConfigToCtl(object sender, System.EventArgs e)
        {
            dgvGroupingPartsNumData.Rows.ToList().ForEach(ReflectTagDataToRow);
        }

        /// <summary>
        /// Reads every row's cells back into its tag data; read-only rows are skipped inside
        /// ReflectRowToTagData.
        /// </summary>
        private void editor_CtlToConfig(object sender, System.EventArgs e)
        {
            dgvGroupingPartsNumData.Rows.ToList().ForEach(ReflectRowToTagData);
        }

        /// <summary>
        /// Enforces that a row never has more machines checked than its ProductionNum. Example:
        /// ProductionNum 2 with three checked machines gives an excess of 1, so the checked machine
        /// that comes last in VisibleMcs order is unchecked. The message is shown once for each
        /// offending row.
        /// </summary>
        private void editor_Validate(object sender, System.EventArgs e)
        {
            dgvGroupingPartsNumData.Rows.ToList().ForEach(row =>
            {
                var data = DataGridViewBandMixIn.TagOrDefault(row, new GroupingPartsNumData());

                var checkedMcIds = data.WillProductByMcs
                    .Where(x => x.Value)
                    .ToList(x => x.Key);

                if (data.ProductionNum < checkedMcIds.Count)
                {
                    var excessCount = checkedMcIds.Count - data.ProductionNum;

                    // Only machines in VisibleMcs can be unchecked here; checked ids outside that
                    // list are counted in checkedMcIds but never reset.
                    Seq
                        .VisibleMcs
                        .Where(x => checkedMcIds.Contains(x.McId))
                        .TakeLast(excessCount)
                        .ToList()
                        .ForEach(x =>
                        {
                            data.WillProductByMcs[x.McId] = false;
                        });

                    MsgBox.Show(ResStr(3), ResStr(4));
                }
            });
        }

        /// <summary>
        /// Writes one row's tag data into its cells, including read-only flags, colours and machine
        /// checkboxes.
        /// </summary>
        private void ReflectTagDataToRow(DataGridViewRow row)
        {
            var data = DataGridViewBandMixIn.TagOrDefault(row, new GroupingPartsNumData());

            row.Cell(clmGraphColor).Style.SetBackColors(data.GraphColor);
            SetChk(row.Cell(clmGraphVisible), data.VisibleGraph, data.IsReadOnly);

            SetText(row.Cell(clmPartsNum), data.PartsNum, data.State, true);
            // SetText shows the state name for non-aggregated states; this overwrite makes the
            // part number always show its own value.
            row.Cell(clmPartsNum).Value = data.PartsNum;

            SetText(row.Cell(clmPartsName), data.PartsName, data.State, true);
            // The part name is shown when the state is aggregated or the name is non-empty;
            // otherwise the state name is shown.
            row.Cell(clmPartsName).Value = data.State.IsAggregated() || (data.PartsName != "") ? data.PartsName : data.State.GetName();

            SetText(row.Cell(clmProcessName), data.ProcessName, data.State, true);

            SetInputValue(row.Cell(clmProductionNum), data.ProductionNum, data.State, data.IsReadOnly);

            SetText(row.Cell(clmOneProductionCutTime), data.OneProductionProcessTime, data.State, true);

            // Item1 is the X size and Item2 the Y size for the currently selected machine type.
            var estimatedWorkSize = data.GetEstimatedWorkSize(Seq.SelectedMachineToolType);
            SetText(row.Cell(clmEstimatedWorkSizeX), estimatedWorkSize.Item1, data.State, true);
            SetText(row.Cell(clmEstimatedWorkSizeY), estimatedWorkSize.Item2, data.State, true);

            McChkBxClms.ForEach(x =>
            {
                // The column Tag holds the McId; a column without one yields "".
                var mcId = DataGridViewBandMixIn.TagOrDefault(x, "");

                SetMachineChkBox(row.Cell(x), mcId, data);
            });
        }

        /// <summary>
        /// Copies editable cell values back into the row's data; read-only rows are left unchanged.
        /// </summary>
        private void ReflectRowToTagData(DataGridViewRow row)
        {
            var data = DataGridViewBandMixIn.TagOrDefault(row, new GroupingPartsNumData());

            if (data.IsReadOnly)
            {
                return;
            }

            data.VisibleGraph = row.Cells[clmGraphVisible.Name].AsCheck().Value is bool bVal && bVal;

            // An int is used as it is. A string is parsed with the current culture's number style,
            // so "1,200" becomes 1200 where comma is the group separator. Anything else, or text
            // that does not parse, becomes -1.
            var pVal = row.Cells[clmProductionNum.Name].AsText().Value switch
            {
                int v => v,
                string v => double.TryParse(v, NumberStyles.Number, NumberFormatInfo.CurrentInfo, out var vv) ? vv.ToInt() : -1,
                _ => -1
            };

            // Only warns; the value actually stored is chosen by ValidateValue in the next
            // statement, which is given the previous ProductionNum as well.
            if (!data.ProductionNumRange.Contains(pVal))
            {
                ViewerPluginBase.Program.ShowErrMsgBox(string.Format(ResStr(5), data.ProductionNumRange.Text), MsgBoxButtons.Ok);
            }

            data.ProductionNum = data.ProductionNumRange.ValidateValue(pVal, data.ProductionNum);

            McChkBxClms.ForEach(x =>
            {
                var mcId = DataGridViewBandMixIn.TagOrDefault(x, "");
                // Only machines already present in the data's dictionary are updated; this never
                // adds new keys.
                if (data.WillProductByMcs.ContainsKey(mcId))
                {
                    data.WillProductByMcs[mcId] = row.Cells[x.Name].AsCheck().Value is bool isChecked && isChecked;
                }
            });
        }

        /// <summary>
        /// Clicks on headers, on the row-header area and on the colour column are ignored.
        /// </summary>
        private void dgvGroupingPartsNumData_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex < 0 || e.RowIndex < 0 || e.ColumnIndex == clmGraphColor.Index)
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    var row = dgvGroupingPartsNumData.Rows[e.RowIndex];
                    var data = DataGridViewBandMixIn.TagOrDefault(row, new GroupingPartsNumData());

                    // A checkbox click on a read-only row returns here, before the error retry
                    // below is reached.
                    if (ChkBxClms.ToList(x => x.Index).Contains(e.ColumnIndex))
                    {
                        if (data.IsReadOnly)
                        {
                            return;
                        }

                        editor.Update();
                        dgvGroupingPartsNumData.Refresh();

                        // グラフ表示列のみ変更されたに対応
                        if (e.ColumnIndex == clmGraphVisible.Index)
                        {
                            // Graph visibility affects both graphs, while machine checks only
                            // change the production load graph.
                            DrawAllGraph();
                        }
                        else
                        {
                            ctrlProductionLoadGraph.Draw();
                        }
                    }

                    // Reached for any accepted click on an error row, not only checkbox clicks;
                    // Cancel leaves the row unchanged, and OK retries and refreshes this row when
                    // done.
                    if (data.IsErr)
                    {
                        var result = MsgBox.Show(string.Format(ResStr(6), data.ErrDetail), ResStr(7), MsgBoxButtons.OkCancel);
                        if (result.IsNotOk())
                        {
                            return;
                        }

                        Seq.RetryAddOnePartsNum(
                            data,
                            () => ReflectTagDataToRow(row));
                    }
                });
            });
        }

        /// <summary>
        /// Ignores validation during BeBusy work and on header rows. Only ProductionNum edits are
        /// handled, and the load graph is redrawn only if the value actually changed.
        /// </summary>
        private void dgvGroupingPartsNumData_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            if (IsBusyNow || e.RowIndex < 0)
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    // 生産数の検証
                    if (e.ColumnIndex != clmProductionNum.Index)
                    {
                        return;
                    }

                    // This overload can return null, unlike the other call sites, which pass a
                    // default instance; the null check covers that.
                    var data = dgvGroupingPartsNumData.Rows[e.RowIndex].TagOrDefault<GroupingPartsNumData>();
                    if (data == null || data.IsReadOnly)
                    {
                        return;
                    }

                    var beforeProductionNum = data.ProductionNum;

                    editor.Update();
                    dgvGroupingPartsNumData.Refresh();

                    var afterProductionNum = data.ProductionNum;
                    if (beforeProductionNum == afterProductionNum)
                    {
                        return;
                    }

                    ctrlProductionLoadGraph.Draw();
                });
            });
        }

        /// <summary>
        /// Only the Delete key matters: the grid is updated and refreshed, and both graphs are
        /// redrawn.
        /// </summary>
        private void dgvGroupingPartsNumData_KeyUp(object sender, KeyEventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    if (e.KeyCode != Keys.Delete)
                    {
                        return;
                    }

                    editor.Update();
                    dgvGroupingPartsNumData.Refresh();

                    DrawAllGraph();
                });
            });
        }

        /// <summary>
        /// ResetGraphSizes nests its own BeBusy; BeBusy restores the outer flag correctly.
        /// </summary>
        private void btnResetGraphSizes_Click(object sender, System.EventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    ResetGraphSizes();

                    ctrlGroupingGraph.ResetZoom();
                    ctrlProductionLoadGraph.ResetZoom();
                });
            });
        }

        /// <summary>
        /// Row and column under the cursor when the context menu last opened; (-1, -1) until then.
        /// The menu item handlers read it.
        /// </summary>
        private (int, int) CurrentRightClickedCellIndex { get; set; } = (-1, -1);

        /// <summary>
        /// A hit on the header row outside a machine column cancels the menu. A header hit on a
        /// machine column enables only the column items. A body cell enables the row items, plus
        /// the column items when it is in a machine column.
        /// </summary>
        private void menuDgv_Opening(object sender, System.ComponentModel.CancelEventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    var cursorPoint = Cursor.Position;
                    var hitTestPos = dgvGroupingPartsNumData.PointToClient(cursorPoint);
                    var hitTestInfo = dgvGroupingPartsNumData.HitTest(hitTestPos.X, hitTestPos.Y);

                    // True when the hit-test row index is negative, as over the column header.
                    var isPartsNumRow = hitTestInfo.RowIndex < 0;
                    var isMcChkClm = McChkBxClms.Select(x => x.Index).Contains(hitTestInfo.ColumnIndex);

                    if (isPartsNumRow && !isMcChkClm)
                    {
                        e.Cancel = true;
                        return;
                    }

                    menuItemAllChkPartsRow.Enabled = !isPartsNumRow;
                    menuItemAllDechkPartsRow.Enabled = !isPartsNumRow;

                    menuItemAllChkMcClm.Enabled = isMcChkClm;
                    menuItemAllDechkMcClm.Enabled = isMcChkClm;

                    CurrentRightClickedCellIndex = (
                        hitTestInfo.RowIndex,
                        hitTestInfo.ColumnIndex);
                });
            });
        }

        /// <summary>
        /// For checking, margin is how many machines are still unchecked and remainCount is how
        /// many more ProductionNum allows; the smaller of the two is used. Example: 5 machines, 1
        /// checked, ProductionNum 3 gives margin 4, remainCount 2, so two more visible unchecked
        /// machines are checked, in VisibleMcs order. Unchecking clears every visible machine.
        /// </summary>
        private void SwitchAllCheckInPartsNumRow(int rowIndex, bool check, object sender, System.EventArgs e)
        {
            var data = dgvGroupingPartsNumData
                .Rows[rowIndex]
                .TagOrDefault<GroupingPartsNumData>();

            if (check)
            {
                var maxCount = data.WillProductByMcs.Count;
                var checkedCount = data.WillProductByMcs.Values.Count(true);

                var margin = maxCount - checkedCount;

                var remainCount = data.ProductionNum - checkedCount;

                var count = System.Math.Min(margin, remainCount);
                if (count < 1)
                {
                    return;
                }

                // When ProductionNum covers every machine in the dictionary, all visible machines
                // are checked at once.
                if (data.ProductionNum >= maxCount)
                {
                    Seq.VisibleMcs
                        .ToList(x => x.McId)
                        .ForEach(x => data.WillProductByMcs[x] = true);
                }
                else
                {
                    Seq.VisibleMcs
                        .ToList(x => x.McId)
                        .Where(x => data.WillProductByMcs[x].Not())
                        .Take(count)
                        .ToList()
                        .ForEach(x => data.WillProductByMcs[x] = true);
                }
            }
            else
            {
                Seq.VisibleMcs
                    .ToList(x => x.McId)
                    .ForEach(x => data.WillProductByMcs[x] = false);
            }

            // The data is changed directly, so the cells are repainted from the tags and the load
            // graph is redrawn.
            editor_ConfigToCtl(sender, e);

            ctrlProductionLoadGraph.Draw();
        }

        /// <summary>
        /// Works on every data item in Seq, not on grid rows. Unchecking always applies. Checking
        /// applies only while the item has fewer checked machines than ProductionNum. Example:
        /// ProductionNum 2 with 2 already checked leaves that machine as it was. Items without this
        /// McId are skipped.
        /// </summary>
        private void SwitchAllCheckInMcClm(int clmIndex, bool check, object sender, System.EventArgs e)
        {
            var mcId = dgvGroupingPartsNumData
                .Columns[clmIndex]
                .TagOrDefault("");

            Seq.GroupingPartsNumDataList
                .Values
                .ToList()
                .ForEach(x =>
                {
                    if (x.WillProductByMcs.ContainsKey(mcId).Not())
                    {
                        return;
                    }

                    var isValid = x.ProductionNum - x.WillProductByMcs.Values.Count(true) > 0;

                    if (check.Not() || isValid)
                    {
                        x.WillProductByMcs[mcId] = check;
                    }
                });

            editor_ConfigToCtl(sender, e);

            ctrlProductionLoadGraph.Draw();
        }

        /// <summary>
        /// Row index below 0 means the menu opened over the header, where row items are disabled
        /// anyway.
        /// </summary>
        private void menuItemAllChkPartsRow_Click(object sender, System.EventArgs e)
        {
            if (CurrentRightClickedCellIndex.Item1 < 0)
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    SwitchAllCheckInPartsNumRow(CurrentRightClickedCellIndex.Item1, true, sender, e);
                });
            });
        }

        private void menuItemAllDechkPartsRow_Click(object sender, System.EventArgs e)
        {
            if (CurrentRightClickedCellIndex.Item1 < 0)
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    SwitchAllCheckInPartsNumRow(CurrentRightClickedCellIndex.Item1, false, sender, e);
                });
            });
        }
        /// <summary>
        /// Confirms the stored column is still a machine column before touching the data.
        /// </summary>
        private void menuItemAllChkMcClm_Click(object sender, System.EventArgs e)
        {
            if (IsMcChkClm(CurrentRightClickedCellIndex.Item2).Not())
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    SwitchAllCheckInMcClm(CurrentRightClickedCellIndex.Item2, true, sender, e);
                });
            });
        }

        private void menuItemAllDechkMcClm_Click(object sender, System.EventArgs e)
        {
            if (IsMcChkClm(CurrentRightClickedCellIndex.Item2).Not())
            {
                return;
            }

            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    SwitchAllCheckInMcClm(CurrentRightClickedCellIndex.Item2, false, sender, e);
                });
            });
        }

        /// <summary>
        /// True when clmIndex is the current index of any machine checkbox column.
        /// </summary>
        private bool IsMcChkClm(int clmIndex)
        {
            return McChkBxClms
                .Select(x => x.Index)
                .Contains(clmIndex);
        }

        /// <summary>
        /// A full Draw with column rebuild runs only when SelectVisibleMcs returns true.
        /// </summary>
        private void btnSwichMcVisible_Click(object sender, System.EventArgs e)
        {
            BeBusy(() =>
            {
                Seq.Lock(() =>
                {
                    if (Seq.SelectVisibleMcs())
                    {
                        Draw(onInit: true);
                    }
                });
            });
        }
        #endregion

        #region Utilities
        /// <summary>
        /// Looks up a localized string by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MachineToolGroupingCtrl), no);
        #endregion

        #region Design
        /// <summary>
        /// components holds the editor and the context menu, so disposing it releases both.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. Controls are added grid, splitterHeight, pnlGraphArea, pnlMenu; with
        /// WinForms docking, this places the menu on top, then the graph area, then the splitter,
        /// and the grid fills the rest. The "||" placeholder texts are replaced in the constructor.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(MachineToolGroupingCtrl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlMenu = new Ralvero.Common.UI.LinerPanel();
            this.btnSwichMcVisible = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnResetGraphSizes = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnAddPartsNum = new EvlaTix.KMLib.Controls.KmButton();
            this.ctrlProductionLoadGraph = new EvlaTix.MachineToolsGroupingPlugin.Ctrls.ProductionLoadGraphCtrl();
            this.ctrlGroupingGraph = new EvlaTix.MachineToolsGroupingPlugin.Ctrls.GroupingGraphCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.dgvGroupingPartsNumData = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmGraphColor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmGraphVisible = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmPartsNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProductionNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmOneProductionCutTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEstimatedWorkSizeX = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEstimatedWorkSizeY = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.menuDgv = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuItemAllChkPartsRow = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemAllDechkPartsRow = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.menuItemAllChkMcClm = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemAllDechkMcClm = new System.Windows.Forms.ToolStripMenuItem();
            this.splitterHeight = new EvlaTix.KMLib.Controls.KmSplitter();
            this.splitterGraph = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlGraphArea = new System.Windows.Forms.Panel();
            this.pnlMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGroupingPartsNumData)).BeginInit();
            this.menuDgv.SuspendLayout();
            this.pnlGraphArea.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.BackColor = System.Drawing.SystemColors.Control;
            this.pnlMenu.Controls.Add(this.btnSwichMcVisible);
            this.pnlMenu.Controls.Add(this.panel1);
            this.pnlMenu.Controls.Add(this.btnResetGraphSizes);
            this.pnlMenu.Controls.Add(this.panel3);
            this.pnlMenu.Controls.Add(this.btnAddPartsNum);
            this.pnlMenu.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMenu.Header.FontSize = 0F;
            this.pnlMenu.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMenu.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMenu.Header.Text = "";
            this.pnlMenu.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMenu.Header.Visible = false;
            this.pnlMenu.Header.Width = 150;
            this.pnlMenu.Location = new System.Drawing.Point(0, 0);
            this.pnlMenu.Name = "pnlMenu";
            this.pnlMenu.Padding = new System.Windows.Forms.Padding(2);
            this.pnlMenu.Size = new System.Drawing.Size(993, 34);
            this.pnlMenu.TabIndex = 1;
            this.pnlMenu.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMenu.UnderlineVisible = false;
            // 
            // btnSwichMcVisible
            // 
            this.btnSwichMcVisible.AutoSize = true;
            this.btnSwichMcVisible.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnSwichMcVisible.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSwichMcVisible.BackgroundImage")));
            this.btnSwichMcVisible.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSwichMcVisible.BackgroundSize = 0;
            this.btnSwichMcVisible.DisabledImage = null;
            this.btnSwichMcVisible.EnabledImage = null;
            this.btnSwichMcVisible.FillColor = System.Drawing.Color.Transparent;
            this.btnSwichMcVisible.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSwichMcVisible.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMenu.SetHorizontalDock(this.btnSwichMcVisible, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnSwichMcVisible.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSwichMcVisible.Location = new System.Drawing.Point(791, 2);
            this.btnSwichMcVisible.Name = "btnSwichMcVisible";
            this.btnSwichMcVisible.Size = new System.Drawing.Size(107, 30);
            this.btnSwichMcVisible.Style = Ralvero.Common.UI.ButtonStyle.Type0;
            this.btnSwichMcVisible.TabIndex = 8;
            this.btnSwichMcVisible.Text = "||設備表示切替||";
            this.btnSwichMcVisible.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSwichMcVisible.UseVisualStyleBackColor = true;
            this.pnlMenu.SetVerticalDock(this.btnSwichMcVisible, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSwichMcVisible.Click += new System.EventHandler(this.btnSwichMcVisible_Click);
            // 
            // panel1
            // 
            this.pnlMenu.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(898, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(3, 30);
            this.panel1.TabIndex = 7;
            this.pnlMenu.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnResetGraphSizes
            // 
            this.btnResetGraphSizes.AutoSize = true;
            this.btnResetGraphSizes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnResetGraphSizes.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnResetGraphSizes.BackgroundImage")));
            this.btnResetGraphSizes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnResetGraphSizes.BackgroundSize = 0;
            this.btnResetGraphSizes.DisabledImage = null;
            this.btnResetGraphSizes.EnabledImage = null;
            this.btnResetGraphSizes.FillColor = System.Drawing.Color.Transparent;
            this.btnResetGraphSizes.FillColor2 = System.Drawing.Color.Transparent;
            this.btnResetGraphSizes.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMenu.SetHorizontalDock(this.btnResetGraphSizes, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnResetGraphSizes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnResetGraphSizes.Location = new System.Drawing.Point(901, 2);
            this.btnResetGraphSizes.Name = "btnResetGraphSizes";
            this.btnResetGraphSizes.Size = new System.Drawing.Size(90, 30);
            this.btnResetGraphSizes.Style = Ralvero.Common.UI.ButtonStyle.Type0;
            this.btnResetGraphSizes.TabIndex = 7;
            this.btnResetGraphSizes.Text = "||グラフリセット||";
            this.btnResetGraphSizes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnResetGraphSizes.UseVisualStyleBackColor = true;
            this.pnlMenu.SetVerticalDock(this.btnResetGraphSizes, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnResetGraphSizes.Click += new System.EventHandler(this.btnResetGraphSizes_Click);
            // 
            // panel3
            // 
            this.pnlMenu.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(115, 2);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(3, 30);
            this.panel3.TabIndex = 6;
            this.pnlMenu.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnAddPartsNum
            // 
            this.btnAddPartsNum.AutoSize = true;
            this.btnAddPartsNum.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAddPartsNum.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddPartsNum.BackgroundImage")));
            this.btnAddPartsNum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddPartsNum.BackgroundSize = 0;
            this.btnAddPartsNum.DisabledImage = null;
            this.btnAddPartsNum.EnabledImage = null;
            this.btnAddPartsNum.FillColor = System.Drawing.Color.Transparent;
            this.btnAddPartsNum.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddPartsNum.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMenu.SetHorizontalDock(this.btnAddPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAddPartsNum.Image = global::EvlaTix.MachineToolsGroupingPlugin.Properties.Resources.Add20;
            this.btnAddPartsNum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAddPartsNum.Location = new System.Drawing.Point(2, 2);
            this.btnAddPartsNum.Name = "btnAddPartsNum";
            this.btnAddPartsNum.Size = new System.Drawing.Size(113, 30);
            this.btnAddPartsNum.Style = Ralvero.Common.UI.ButtonStyle.Type0;
            this.btnAddPartsNum.TabIndex = 5;
            this.btnAddPartsNum.Text = "||品番追加||";
            this.btnAddPartsNum.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAddPartsNum.UseVisualStyleBackColor = true;
            this.pnlMenu.SetVerticalDock(this.btnAddPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAddPartsNum.Click += new System.EventHandler(this.btnAddPartsNum_Click);
            // 
            // ctrlProductionLoadGraph
            // 
            this.ctrlProductionLoadGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlProductionLoadGraph.Location = new System.Drawing.Point(501, 0);
            this.ctrlProductionLoadGraph.Name = "ctrlProductionLoadGraph";
            this.ctrlProductionLoadGraph.Size = new System.Drawing.Size(492, 400);
            this.ctrlProductionLoadGraph.TabIndex = 1;
            // 
            // ctrlGroupingGraph
            // 
            this.ctrlGroupingGraph.Dock = System.Windows.Forms.DockStyle.Left;
            this.ctrlGroupingGraph.Location = new System.Drawing.Point(0, 0);
            this.ctrlGroupingGraph.Name = "ctrlGroupingGraph";
            this.ctrlGroupingGraph.Size = new System.Drawing.Size(491, 400);
            this.ctrlGroupingGraph.TabIndex = 0;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // dgvGroupingPartsNumData
            // 
            this.dgvGroupingPartsNumData.AllowUserToAddRows = false;
            this.dgvGroupingPartsNumData.AllowUserToDeleteRows = false;
            this.dgvGroupingPartsNumData.AllowUserToResizeRows = false;
            this.dgvGroupingPartsNumData.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvGroupingPartsNumData.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvGroupingPartsNumData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvGroupingPartsNumData.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmGraphColor,
            this.clmGraphVisible,
            this.clmPartsNum,
            this.clmPartsName,
            this.clmProcessName,
            this.clmProductionNum,
            this.clmOneProductionCutTime,
            this.clmEstimatedWorkSizeX,
            this.clmEstimatedWorkSizeY});
            this.dgvGroupingPartsNumData.ContextMenuStrip = this.menuDgv;
            this.dgvGroupingPartsNumData.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvGroupingPartsNumData.DoubleBuffered = true;
            this.dgvGroupingPartsNumData.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.dgvGroupingPartsNumData.HideSelection = false;
            this.dgvGroupingPartsNumData.Location = new System.Drawing.Point(0, 444);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
            this.dgvGroupingPartsNumData.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvGroupingPartsNumData.MultiSelect = false;
            this.dgvGroupingPartsNumData.Name = "dgvGroupingPartsNumData";
            this.dgvGroupingPartsNumData.ReadOnlyCellSkip = false;
            this.dgvGroupingPartsNumData.RowHeadersVisible = false;
            this.dgvGroupingPartsNumData.RowTemplate.Height = 25;
            this.dgvGroupingPartsNumData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvGroupingPartsNumData.ShowCellErrors = false;
            this.dgvGroupingPartsNumData.ShowRowErrors = false;
            this.dgvGroupingPartsNumData.Size = new System.Drawing.Size(993, 393);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvGroupingPartsNumData.SortOption = dataGridViewSortOption1;
            this.dgvGroupingPartsNumData.TabIndex = 4;
            this.dgvGroupingPartsNumData.UseEditMenu = false;
            this.dgvGroupingPartsNumData.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Multiple;
            this.dgvGroupingPartsNumData.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvGroupingPartsNumData_CellClick);
            this.dgvGroupingPartsNumData.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvGroupingPartsNumData_CellValidated);
            this.dgvGroupingPartsNumData.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgvGroupingPartsNumData_ColumnHeaderMouseClick);
            this.dgvGroupingPartsNumData.KeyUp += new System.Windows.Forms.KeyEventHandler(this.dgvGroupingPartsNumData_KeyUp);
            // 
            // clmGraphColor
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmGraphColor.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmGraphColor.FillWeight = 80F;
            this.clmGraphColor.Frozen = true;
            this.clmGraphColor.HeaderText = "||グラフ\nカラー||";
            this.clmGraphColor.Name = "clmGraphColor";
            this.clmGraphColor.ReadOnly = true;
            this.clmGraphColor.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmGraphColor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmGraphColor.Width = 80;
            // 
            // clmGraphVisible
            // 
            this.clmGraphVisible.FillWeight = 80F;
            this.clmGraphVisible.Frozen = true;
            this.clmGraphVisible.HeaderText = "||グラフ\n表示||";
            this.clmGraphVisible.Name = "clmGraphVisible";
            this.clmGraphVisible.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmGraphVisible.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmGraphVisible.Width = 80;
            // 
            // clmPartsNum
            // 
            this.clmPartsNum.FillWeight = 200F;
            this.clmPartsNum.Frozen = true;
            this.clmPartsNum.HeaderText = "||品番||";
            this.clmPartsNum.Name = "clmPartsNum";
            this.clmPartsNum.ReadOnly = true;
            this.clmPartsNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmPartsNum.Width = 200;
            // 
            // clmPartsName
            // 
            this.clmPartsName.FillWeight = 150F;
            this.clmPartsName.Frozen = true;
            this.clmPartsName.HeaderText = "||品名||";
            this.clmPartsName.Name = "clmPartsName";
            this.clmPartsName.ReadOnly = true;
            this.clmPartsName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmPartsName.Width = 150;
            // 
            // clmProcessName
            // 
            this.clmProcessName.FillWeight = 150F;
            this.clmProcessName.Frozen = true;
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            this.clmProcessName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmProcessName.Width = 150;
            // 
            // clmProductionNum
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle2.Format = "#,0";
            this.clmProductionNum.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmProductionNum.FillWeight = 150F;
            this.clmProductionNum.Frozen = true;
            this.clmProductionNum.HeaderText = "||生産数||";
            this.clmProductionNum.Name = "clmProductionNum";
            this.clmProductionNum.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmProductionNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmProductionNum.Width = 120;
            // 
            // clmOneProductionCutTime
            // 
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle3.Format = "0.###";
            this.clmOneProductionCutTime.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmOneProductionCutTime.Frozen = true;
            this.clmOneProductionCutTime.HeaderText = "||1生産時\n加工時間\n[min]||";
            this.clmOneProductionCutTime.Name = "clmOneProductionCutTime";
            this.clmOneProductionCutTime.ReadOnly = true;
            this.clmOneProductionCutTime.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmOneProductionCutTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmOneProductionCutTime.Width = 150;
            // 
            // clmEstimatedWorkSizeX
            // 
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle4.Format = "0.###";
            this.clmEstimatedWorkSizeX.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmEstimatedWorkSizeX.HeaderText = "||推定ワークサイズ\nX[mm]||";
            this.clmEstimatedWorkSizeX.Name = "clmEstimatedWorkSizeX";
            this.clmEstimatedWorkSizeX.ReadOnly = true;
            this.clmEstimatedWorkSizeX.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmEstimatedWorkSizeX.Width = 150;
            // 
            // clmEstimatedWorkSizeY
            // 
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle5.Format = "0.###";
            this.clmEstimatedWorkSizeY.DefaultCellStyle = dataGridViewCellStyle5;
            this.clmEstimatedWorkSizeY.HeaderText = "||推定ワークサイズ\nY[mm]||";
            this.clmEstimatedWorkSizeY.Name = "clmEstimatedWorkSizeY";
            this.clmEstimatedWorkSizeY.ReadOnly = true;
            this.clmEstimatedWorkSizeY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            this.clmEstimatedWorkSizeY.Width = 150;
            // 
            // menuDgv
            // 
            this.menuDgv.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemAllChkPartsRow,
            this.menuItemAllDechkPartsRow,
            this.toolStripSeparator2,
            this.menuItemAllChkMcClm,
            this.menuItemAllDechkMcClm});
            this.menuDgv.Name = "menuDgv";
            this.menuDgv.Size = new System.Drawing.Size(213, 98);
            this.menuDgv.Opening += new System.ComponentModel.CancelEventHandler(this.menuDgv_Opening);
            // 
            // menuItemAllChkPartsRow
            // 
            this.menuItemAllChkPartsRow.Name = "menuItemAllChkPartsRow";
            this.menuItemAllChkPartsRow.Size = new System.Drawing.Size(212, 22);
            this.menuItemAllChkPartsRow.Text = "||全てチェック（品番行）||";
            this.menuItemAllChkPartsRow.Click += new System.EventHandler(this.menuItemAllChkPartsRow_Click);
            // 
            // menuItemAllDechkPartsRow
            // 
            this.menuItemAllDechkPartsRow.Name = "menuItemAllDechkPartsRow";
            this.menuItemAllDechkPartsRow.Size = new System.Drawing.Size(212, 22);
            this.menuItemAllDechkPartsRow.Text = "||全てチェック解除（品番行）||";
            this.menuItemAllDechkPartsRow.Click += new System.EventHandler(this.menuItemAllDechkPartsRow_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(209, 6);
            // 
            // menuItemAllChkMcClm
            // 
            this.menuItemAllChkMcClm.Name = "menuItemAllChkMcClm";
            this.menuItemAllChkMcClm.Size = new System.Drawing.Size(212, 22);
            this.menuItemAllChkMcClm.Text = "||全てチェック（設備列）||";
            this.menuItemAllChkMcClm.Click += new System.EventHandler(this.menuItemAllChkMcClm_Click);
            // 
            // menuItemAllDechkMcClm
            // 
            this.menuItemAllDechkMcClm.Name = "menuItemAllDechkMcClm";
            this.menuItemAllDechkMcClm.Size = new System.Drawing.Size(212, 22);
            this.menuItemAllDechkMcClm.Text = "||全てチェック解除（設備列）||";
            this.menuItemAllDechkMcClm.Click += new System.EventHandler(this.menuItemAllDechkMcClm_Click);
            // 
            // splitterHeight
            // 
            this.splitterHeight.BackColor = System.Drawing.Color.Transparent;
            this.splitterHeight.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitterHeight.BackgroundImage")));
            this.splitterHeight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitterHeight.CanExpand = true;
            this.splitterHeight.Dock = System.Windows.Forms.DockStyle.Top;
            this.splitterHeight.Location = new System.Drawing.Point(0, 434);
            this.splitterHeight.MinSize = 0;
            this.splitterHeight.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitterHeight.Name = "splitterHeight";
            this.splitterHeight.Size = new System.Drawing.Size(993, 10);
            this.splitterHeight.TabIndex = 3;
            this.splitterHeight.TabStop = false;
            // 
            // splitterGraph
            // 
            this.splitterGraph.BackColor = System.Drawing.Color.Transparent;
            this.splitterGraph.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitterGraph.BackgroundImage")));
            this.splitterGraph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.splitterGraph.CanExpand = true;
            this.splitterGraph.Location = new System.Drawing.Point(491, 0);
            this.splitterGraph.MinSize = 0;
            this.splitterGraph.MouseOverBackColor = System.Drawing.Color.Empty;
            this.splitterGraph.Name = "splitterGraph";
            this.splitterGraph.Size = new System.Drawing.Size(10, 400);
            this.splitterGraph.TabIndex = 2;
            this.splitterGraph.TabStop = false;
            // 
            // pnlGraphArea
            // 
            this.pnlGraphArea.Controls.Add(this.ctrlProductionLoadGraph);
            this.pnlGraphArea.Controls.Add(this.splitterGraph);
            this.pnlGraphArea.Controls.Add(this.ctrlGroupingGraph);
            this.pnlGraphArea.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlGraphArea.Location = new System.Drawing.Point(0, 34);
            this.pnlGraphArea.Name = "pnlGraphArea";
            this.pnlGraphArea.Size = new System.Drawing.Size(993, 400);
            this.pnlGraphArea.TabIndex = 3;
            // 
            // MachineToolGroupingCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvGroupingPartsNumData);
            this.Controls.Add(this.splitterHeight);
            this.Controls.Add(this.pnlGraphArea);
            this.Controls.Add(this.pnlMenu);
            this.Name = "MachineToolGroupingCtrl";
            this.Size = new System.Drawing.Size(993, 837);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMenu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGroupingPartsNumData)).EndInit();
            this.menuDgv.ResumeLayout(false);
            this.pnlGraphArea.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion

        #region Components
        private System.ComponentModel.IContainer components;
        private LinerPanel pnlMenu;
        private KmButton btnAddPartsNum;
        private Panel panel3;
        private KmSplitter splitterHeight;
        private KmDataGridView dgvGroupingPartsNumData;
        /// <summary>
        /// Its ConfigToCtl, CtlToConfig and Validate events are wired to the editor_* handlers in
        /// InitializeComponent.
        /// </summary>
        private Editor editor;
        private ProductionLoadGraphCtrl ctrlProductionLoadGraph;
        private GroupingGraphCtrl ctrlGroupingGraph;
        private KmSplitter splitterGraph;
        private Panel pnlGraphArea;
        private KmButton btnResetGraphSizes;
        private DataGridViewTextBoxColumn clmGraphColor;
        private DataGridViewCheckBoxExColumn clmGraphVisible;
        private DataGridViewTextBoxColumn clmPartsNum;
        private DataGridViewTextBoxColumn clmPartsName;
        private DataGridViewTextBoxColumn clmProcessName;
        private DataGridViewTextBoxColumn clmProductionNum;
        private DataGridViewTextBoxColumn clmOneProductionCutTime;
        private DataGridViewTextBoxColumn clmEstimatedWorkSizeX;
        private DataGridViewTextBoxColumn clmEstimatedWorkSizeY;
        private ContextMenuStrip menuDgv;
        private ToolStripMenuItem menuItemAllChkPartsRow;
        private ToolStripMenuItem menuItemAllDechkPartsRow;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripMenuItem menuItemAllChkMcClm;
        private ToolStripMenuItem menuItemAllDechkMcClm;
        private KmButton btnSwichMcVisible;
        private Panel panel1;
        #endregion

        #region Utilities
        /// <summary>
        /// Builds a machine checkbox column in the grid's font. It is editable, fixed width, sorted
        /// only through the programmatic sort and centred, and its glyph stays visible even when a
        /// cell is read-only.
        /// </summary>
        private DataGridViewCheckBoxExColumn CreateChkBxClm(string header)
        {
            var column = new GridDisplayInfo()
            {
                Header = header,
            }.ToDgvColumn<DataGridViewCheckBoxExColumn>(dgvGroupingPartsNumData.Font, false);

            column.ReadOnly = false;
            column.Resizable = DataGridViewTriState.False;
            column.SortMode = DataGridViewColumnSortMode.Programmatic;
            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            column.IsHideGlyphIfReadOnly = false;

            return column;
        }

        /// <summary>
        /// A read-only cell always shows unchecked, whatever value is, because of readOnly.Not()
        /// &amp; value. It also gets a grey background, while editable cells keep the default
        /// background.
        /// </summary>
        internal static void SetChk(DataGridViewCell cell, bool value, bool readOnly = true)
        {
            cell.ReadOnly = readOnly;
            cell.Value = readOnly.Not() & value;
            cell.Style.BackColor = readOnly
                ? SystemColors.ControlDark.Blend(Color.White, 0.1f)
                : Color.Empty;
        }

        /// <summary>
        /// Shows the value only for aggregated states and the state name otherwise. Text is red for
        /// Err; for other states the text colour is derived from the cell's back colour.
        /// </summary>
        internal static void SetText<T>(
            DataGridViewCell cell,
            T value,
            GroupingPartsNumDataState state,
            bool readOnly = true)
        {
            cell.ReadOnly = readOnly;
            cell.Value = state.IsAggregated() ? value : state.GetName();

            var foreColor = state == GroupingPartsNumDataState.Err
                ? Color.Red
                : cell.Style.BackColor.BackToFore();

            cell.Style.SetForeColors(foreColor);
        }

        /// <summary>
        /// After SetText, the cell gets a white background for the default state and the grid's
        /// default background otherwise. Err keeps red text even when the row is selected.
        /// </summary>
        internal static void SetInputValue<T>(
            DataGridViewCell cell,
            T value,
            GroupingPartsNumDataState state,
            bool readOnly = true)
        {
            SetText(cell, value, state, readOnly);

            var backColor = state == default(GroupingPartsNumDataState)
                ? Color.White
                : Color.Empty;
            var foreColor = state == GroupingPartsNumDataState.Err
                ? Color.Red
                : backColor.BackToFore();

            cell.Style.BackColor = backColor;
            cell.Style.ForeColor = foreColor;
            cell.Style.SelectionForeColor = state == GroupingPartsNumDataState.Err
                ? foreColor
                : Color.Empty;
        }

        /// <summary>
        /// An unchecked box becomes read-only once the number of checked machines has reached
        /// ProductionNum. Example: ProductionNum 2 with 2 checked disables the other boxes, while
        /// the checked ones stay editable so they can be cleared. On read-only data rows every box
        /// is read-only, so through SetChk every box shows unchecked.
        /// </summary>
        internal static void SetMachineChkBox(
            DataGridViewCell cell,
            string mcId,
            GroupingPartsNumData data)
        {
            var isChecked = data.WillProductByMcs.ValueOrDefault(mcId);
            var tCount = data.WillProductByMcs.Count(x => x.Value);

            var isDisabled = isChecked.Not() && (data.ProductionNum <= tCount);
            var isReadOnly = data.IsReadOnly || isDisabled;

            SetChk(cell, isChecked, isReadOnly);
        }
        #endregion
    }
}

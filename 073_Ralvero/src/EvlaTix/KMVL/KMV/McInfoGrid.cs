using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.OperationRates;
using Program = EvlaTix.KMVL.Program;

namespace EvlaTix.KMV
{
    /// <summary>The machine information screen's view: its rows are the machines it shows</summary>
    public class MachineInfoView
    {
        /// <summary>One row of the machine information grid: the machine it shows</summary>
        public class VisibleData
        {
            public MachineInfoKey InfoKey { get; set; }
        }
    }

    /// <summary>
    /// The machine information grid: one row per machine (id, name, place, kind, CNC maker, strokes) and, for the
    /// machines work is transferred to (IsTransferredMcData), each month's running time rate of AggData, coloured by
    /// OperationRateThreshold. Its rows and columns are also written to Excel.
    /// </summary>
    public class McInfoGrid : UserControl
    {
        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgv",
            Dock = DockStyle.Fill,
            ReadOnly = true,
            AllowUserToAddRows = false,
            AllowUserToDeleteRows = false,
            RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells,
        };

        /// <summary>The machines' aggregates whose running time rates the transferred machines' rows show</summary>
        public List<IAggregate> AggData { get; set; } = new List<IAggregate>();
        /// <summary>DgvResizeFromDatas fits the control's height to its rows</summary>
        public bool AutoSizeEnabled { get; set; }
        public Action<DataGridView, DataGridViewCellMouseEventArgs> CellDoubleClickAction { get; set; }
        /// <summary>The rows also show the running time rate of each month of AggData</summary>
        public bool IsTransferredMcData { get; set; }
        /// <summary>The colours of the rates (none set: the viewer's threshold of the aggregate rate)</summary>
        public OperationRateThreshold OperationRateThreshold { get; set; }

        public McInfoGrid()
        {
            Controls.Add(dgv);
            dgv.CellMouseDoubleClick += (s, e) => CellDoubleClickAction?.Invoke(dgv, e);
        }

        /// <summary>The machine information columns, each named by the property it shows</summary>
        static readonly List<(string Name, int Res, Func<MachineInfoKey, object> Value)> InfoColumns = new List<(string, int, Func<MachineInfoKey, object>)>
        {
            ("McId", 1, x => x.McId),
            ("Name", 2, x => x.Name),
            ("Factory", 3, x => x.Factory),
            ("LineName", 4, x => x.LineName),
            ("MajorType", 5, x => x.MajorType.ToString()),
            ("McType", 6, x => x.McType),
            ("FocusType", 7, x => x.FocusType),
            ("MachineMaker", 8, x => (x as MachineInfo)?.MachineMaker ?? ""),
            ("Strokes", 9, x => StrokesText(x)),
        };

        static List<GalleVio.SqlServerModel.McStrokes> Strokes(MachineInfoKey x) => (x as MachineInfo)?.Strokes ?? x.Strokes;

        /// <summary>"X x Y x Z" (mm) of the first path's strokes; "" for none</summary>
        static string StrokesText(MachineInfoKey x)
        {
            var s = Strokes(x).FirstOrDefault();
            if (s == null) return "";
            var (sx, sy, sz) = s.CalcStrokes();
            return $"{sx:0} x {sy:0} x {sz:0}";
        }

        /// <summary>The grid's machine information columns, and the viewer's rate threshold for the transferred machines</summary>
        public void DgvInit()
        {
            dgv.Columns.Clear();
            foreach (var c in InfoColumns)
                dgv.Columns.Add(c.Name, ResStr(c.Res));
            if (IsTransferredMcData && OperationRateThreshold == null)
                OperationRateThreshold = Program.Viewer?.GetOperationRateThreshold(OperationRateValueType.AggRate);
        }

        /// <summary>The months of AggData, in order</summary>
        List<DateTime> AggMonths => IsTransferredMcData
            ? (AggData ?? new List<IAggregate>()).Select(x => new DateTime(x.AggregateFrom.Year, x.AggregateFrom.Month, 1)).Distinct().OrderBy(x => x).ToList()
            : new List<DateTime>();

        const string AggColumnPrefix = "AggRate";

        /// <summary>
        /// The machine's running time rate (0 to 1) in the month: its running time over the time its aggregates span;
        /// null where it has none
        /// </summary>
        double? AggRate(string mcId, DateTime month)
        {
            var aggs = AggData.Where(x => x.McId == mcId && x.AggregateFrom.Year == month.Year && x.AggregateFrom.Month == month.Month).ToList();
            var span = aggs.Sum(x => (x.AggregateTo - x.AggregateFrom).TotalSeconds);
            return span > 0 ? aggs.Sum(x => x.RunningTime) / span : null;
        }

        /// <summary>One row per machine; the rate columns of AggData's months after the machine information</summary>
        public void DrawDataGrid(List<MachineInfoView.VisibleData> datas)
        {
            var months = AggMonths;
            foreach (var c in dgv.Columns.Cast<DataGridViewColumn>().Where(x => x.Name.StartsWith(AggColumnPrefix)).ToList())
                dgv.Columns.Remove(c);
            foreach (var m in months)
            {
                var i = dgv.Columns.Add(AggColumnPrefix + m.ToString("yyyyMM"), string.Format(ResStr(10), m));
                dgv.Columns[i].DefaultCellStyle.Format = "0.0%";
            }
            dgv.Rows.Clear();
            foreach (var data in datas)
            {
                var values = InfoColumns.Select(c => c.Value(data.InfoKey))
                    .Concat(months.Select(m => (object)AggRate(data.InfoKey.McId, m))).ToArray();
                var row = dgv.Rows[dgv.Rows.Add(values)];
                row.Tag = data;
                foreach (var i in GetAggRateIndexes())
                    if (row.Cells[i].Value is double rate && OperationRateThreshold != null)
                        row.Cells[i].Style.BackColor = OperationRateThreshold.GetColor(rate, OperationRateValueType.AggRate, false);
            }
            dgv.AutoResizeColumns();
        }

        /// <summary>With AutoSizeEnabled, the height that shows the header and the machines' rows</summary>
        public void DgvResizeFromDatas(List<MachineInfoKey> keys)
        {
            if (AutoSizeEnabled.Not()) return;
            Height = Math.Max(MinimumSize.Height, dgv.ColumnHeadersHeight + keys.Count * dgv.RowTemplate.Height + 4);
        }

        /// <summary>This grid scrolls sideways and sizes its columns as src does</summary>
        public void SetSyncControls(McInfoGrid src)
        {
            src.dgv.Scroll += (s, e) =>
            {
                if (e.ScrollOrientation == ScrollOrientation.HorizontalScroll)
                    dgv.HorizontalScrollingOffset = src.dgv.HorizontalScrollingOffset;
            };
            src.dgv.ColumnWidthChanged += (s, e) =>
            {
                if (e.Column.Index < dgv.Columns.Count)
                    dgv.Columns[e.Column.Index].Width = e.Column.Width;
            };
        }

        /// <summary>The indexes of the rate columns</summary>
        public List<int> GetAggRateIndexes() =>
            dgv.Columns.Cast<DataGridViewColumn>().Where(x => x.Name.StartsWith(AggColumnPrefix)).Select(x => x.Index).ToList();

        /// <summary>The grid's cells row by row (withHeader: the header texts first; only the selected rows, only the visible columns)</summary>
        public List<List<DataGridValueInfo>> GetDgvDataInfoList(bool withHeader, bool selectedOnly, bool visibleOnly)
        {
            var columns = dgv.Columns.Cast<DataGridViewColumn>().Where(x => visibleOnly.Not() || x.Visible).OrderBy(x => x.DisplayIndex).ToList();
            var ret = new List<List<DataGridValueInfo>>();
            if (withHeader)
                ret.Add(columns.Select(x => new DataGridValueInfo { Value = x.HeaderText }).ToList());
            foreach (var row in dgv.Rows.Cast<DataGridViewRow>().Where(x => selectedOnly.Not() || x.Selected))
                ret.Add(columns.Select(x => new DataGridValueInfo { Value = row.Cells[x.Index].Value, Format = x.DefaultCellStyle.Format ?? "" }).ToList());
            return ret;
        }

        /// <summary>The grid's columns as the history export lists them</summary>
        public List<GridDisplayInfo> GetGridDisplayInfosForHistoryExport() =>
            dgv.Columns.Cast<DataGridViewColumn>().Select(x => new GridDisplayInfo
            {
                DisplayProperty = x.Name,
                Header = x.HeaderText,
                Width = x.Width,
                IsDisplay = x.Visible,
                ColumnOrder = x.DisplayIndex,
                Format = x.DefaultCellStyle.Format ?? "",
            }).ToList();

        /// <summary>Writes the grid to an Excel file: the columns of displayInfos (by property, in their order), else every visible column</summary>
        public bool OutputExcel(string filePath, List<GridDisplayInfo> displayInfos = null)
        {
            var columns = displayInfos == null
                ? dgv.Columns.Cast<DataGridViewColumn>().Where(x => x.Visible).OrderBy(x => x.DisplayIndex).Select(x => (x, x.HeaderText)).ToList()
                : displayInfos.Where(x => dgv.Columns.Contains(x.DisplayProperty)).Select(x => (dgv.Columns[x.DisplayProperty], x.Header)).ToList();
            return ExcelEPPlus.Write(filePath, book =>
            {
                var sheet = book.Worksheets.First();
                foreach (var (c, i) in columns.Select((c, i) => (c, i)))
                {
                    sheet.Cells[1, i + 1].Value = c.Item2;
                    foreach (DataGridViewRow row in dgv.Rows)
                    {
                        var cell = sheet.Cells[row.Index + 2, i + 1];
                        cell.Value = row.Cells[c.Item1.Index].Value;
                        if (c.Item1.DefaultCellStyle.Format.IsNullOrEmpty().Not())
                            cell.Style.Numberformat.Format = c.Item1.DefaultCellStyle.Format;
                    }
                }
            });
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(McInfoGrid), no);
    }
}

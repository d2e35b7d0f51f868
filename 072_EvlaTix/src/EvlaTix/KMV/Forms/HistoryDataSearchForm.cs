using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.HistoryDataSearches;
using EvlaTix.KMLL.Configs;
using GalleVio.Ai;
using GalleVio.AzureDb;
using OfficeOpenXml;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The history data search: the condition editor on the left; the rows the server finds, a page at a
    /// time, in the list tab and drawn in the graph tab; Excel output, the column visibility dialog and the
    /// rows' context menu (HistoryDataMenu). The menu's history items, ViewerForPlugin and
    /// HistoryDataSearchSeq open it.
    /// </summary>
    public partial class HistoryDataSearchForm : MdiChildFormBase
    {
        private static string ResStr(int no) => Program.ResStr.Get(nameof(HistoryDataSearchForm), no);

        /// <summary>Rows a page of the list holds</summary>
        public const int PageSize = 1000;

        public override string MenuId => MenuIdOf(LastDisplayMsgType == MessageType.None ? editor.CurrentMessageType : LastDisplayMsgType);

        /// <summary>The kinds of history the menu offers (those the server searches)</summary>
        public static List<MessageType> MessageTypes => new List<MessageType>
        {
            MessageType.Alarm, MessageType.ProcessEnd, MessageType.ProcessStart, MessageType.ProcessPause, MessageType.ProcessStop,
            MessageType.Photo, MessageType.CraneInspection, MessageType.ToolingList, MessageType.AiAlarm,
        };

        /// <summary>The menu id of the history search of a kind</summary>
        public static string MenuIdOf(MessageType type) => "HistoryDataSearch" + (int)type;

        internal readonly HistoryDataSearchConditionEditor editor = new HistoryDataSearchConditionEditor { Dock = DockStyle.Fill };
        internal readonly TabControl tab = new TabControl { Dock = DockStyle.Fill };
        internal readonly DataGridView dgv = new DataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            AutoGenerateColumns = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false,
        };
        internal readonly PageSelector pageSelector = new PageSelector { Dock = DockStyle.Bottom };
        internal readonly HistoryDataSearchGraph graph = new HistoryDataSearchGraph { Dock = DockStyle.Fill };
        /// <summary>The selected photo's picture and its judgement image (photo and image judgement histories)</summary>
        internal readonly HistoryDataSearchImageView imageView = new HistoryDataSearchImageView { Dock = DockStyle.Right, Width = 420, Visible = false };
        /// <summary>Fills the rows' picture columns in the background (DataRefreshWorkFactory)</summary>
        private AsyncWork imageWork;
        internal readonly Button btnSearch = new Button { Width = 100 };
        internal readonly Button btnExcel = new Button { Width = 100 };
        internal readonly Button btnColumns = new Button { Width = 100 };
        private readonly Label lblCount = new Label { AutoSize = true, Padding = new Padding(0, 8, 0, 0) };

        /// <summary>The message type of the rows shown now</summary>
        public MessageType LastDisplayMsgType { get; private set; } = MessageType.None;

        /// <summary>The rows of the page shown now</summary>
        public List<ColumnsBase> Rows { get; private set; } = new List<ColumnsBase>();

        /// <summary>The count of rows the last search found (all pages)</summary>
        public int TotalCount { get; private set; }

        /// <summary>The searched welder's melting rate coefficient, for the graph's leg length lines (set by the editor's welding search; null: none)</summary>
        public GalleVio.WeldingCoefficient WeldingCoefficient { get; internal set; }

        private ConfigBase LastCondition { get; set; }

        /// <summary>Takes the editor's controls to its condition and shows it again when a control changes</summary>
        private readonly Editor conditionEditor;

        public HistoryDataSearchForm()
        {
            Size = new Size(1200, 760);
            ConfigPanelVisible = true;
            ConfigPanelWidth = 360;
            ToolPanelVisible = true;
            pnlConfig.Controls.Add(editor);
            var tools = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };
            tools.Controls.AddRange(new Control[] { btnSearch, btnExcel, btnColumns, lblCount });
            pnlTool.Controls.Add(tools);
            var tpList = new TabPage(ResStr(4));
            tpList.Controls.Add(dgv);
            tpList.Controls.Add(imageView);
            tpList.Controls.Add(pageSelector);
            var tpGraph = new TabPage(ResStr(5));
            tpGraph.Controls.Add(graph);
            tab.TabPages.Add(tpList);
            tab.TabPages.Add(tpGraph);
            pnlMain.Controls.Add(tab);
            btnSearch.Text = ResStr(1);
            btnExcel.Text = ResStr(2);
            btnColumns.Text = ResStr(3);
            btnSearch.Click += (s, e) => RunGuarded(BeginSearch);
            btnExcel.Click += (s, e) => RunGuarded(SelectAndWriteExcel);
            btnColumns.Click += (s, e) => RunGuarded(SelectColumns);
            pageSelector.ChangePage = no => RunGuarded(() => ShowPage(no));
            dgv.CellMouseClick += dgv_CellMouseClick;
            conditionEditor = new Editor(() => editor.ConfigToCtl(), () => editor.CtlToConfig(), () => editor.ValidateConfig());
            editor.CtlChange += (s, e) => conditionEditor.Update(e.DoCtlToConfig);
            dgv.SelectionChanged += (s, e) => { if (dgv.CurrentRow != null) graph.OnSelectionChanged(dgv.CurrentRow.Index); imageView.OnSelectionChanged(dgv.CurrentRow); };
            FormClosed += (s, e) => imageWork?.Cancel();
        }

        /// <summary>Opens the form for the condition's kind, with the condition (and its search run when doSearch)</summary>
        public static HistoryDataSearchForm Show(ConfigBase condition, bool doSearch = false)
        {
            var form = new HistoryDataSearchForm();
            form.ResetConditions();
            form.InitTypeAndCondition(form.TypeOf(condition), condition);
            form.Init(true);
            form.MdiParent = Program.MainForm;
            form.Show();
            if (doSearch) form.RunGuarded(form.BeginSearch);
            return form;
        }

        /// <summary>The settings' condition of a kind the menu offers</summary>
        public static ConfigBase ConditionOf(MessageType type) => type switch
        {
            MessageType.Alarm => Program.EditedConfig.AlarmSearch,
            MessageType.ProcessEnd => Program.EditedConfig.ProcessEndSearch,
            MessageType.ProcessStart => Program.EditedConfig.ProcessStartSearch,
            MessageType.ProcessPause => Program.EditedConfig.ProcessPauseSearch,
            MessageType.Photo => Program.EditedConfig.PhotoSearch,
            MessageType.CraneInspection => Program.EditedConfig.CraneInspectionSearch,
            MessageType.ToolingList => Program.EditedConfig.ToolingListSearch,
            MessageType.AiAlarm => Program.EditedConfig.AiAlarmSearch,
            _ => Program.EditedConfig.ProcessStopSearch,
        };

        /// <summary>Opens the form for a kind of history with the settings' condition of that kind</summary>
        public static HistoryDataSearchForm Show(MessageType type)
        {
            var form = new HistoryDataSearchForm();
            form.ResetConditions();
            form.InitTypeAndCondition(type, ConditionOf(type));
            form.Init(true);
            form.MdiParent = Program.MainForm;
            form.Show();
            return form;
        }

        private MessageType TypeOf(ConfigBase condition)
            => editor.Conditions.First(x => x.Value.GetType() == condition.GetType()).Key;

        /// <summary>Forgets the kinds of condition the editor offers</summary>
        public void ResetConditions() => editor.MessageTypes.Clear();

        public void InitTypeAndCondition(MessageType type, ConfigBase condition)
        {
            editor.InitTypeAndCondition(type, condition);
            Text = type.Name();
        }

        /// <summary>Lays the editor out (isMain: placed on this form of the main window)</summary>
        public void Init(bool isMain)
        {
            editor.IsPlacedOnNonMainForm = !isMain;
            editor.Init();
            editor.EnsureLoaded();
            graph.Init();
        }

        private void RunGuarded(System.Action action)
        {
            try
            {
                action();
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                MsgBox.Show(ex.Message);
            }
        }

        /// <summary>Takes the editor's condition, checks it and shows the first page of rows</summary>
        public void BeginSearch()
        {
            conditionEditor.Update(true);
            var condition = editor.GetCurrentCondition();
            if (condition is GalleVio.AzureDb.SearchConditions.IDateRangeCondition range && range.FromDate > range.ToDate)
                throw new ApplicationException(ResStr(6));
            if (condition is GalleVio.AzureDb.SearchConditions.IMcIdSelectableCondition mc && mc.McIdFilterEnabled && mc.SelectedMcIdList.IsNullOrEmpty())
                throw new ApplicationException(ResStr(7));
            LastCondition = condition;
            ShowPage(1);
            pageSelector.Initialize(Math.Max(1, (TotalCount + PageSize - 1) / PageSize));
        }

        private void ShowPage(int pageNo)
        {
            var type = editor.CurrentMessageType;
            var (list, total, message) = editor.GetData(type, (pageNo - 1) * PageSize, PageSize, true);
            if (!string.IsNullOrEmpty(message)) throw new ApplicationException(message);
            TotalCount = total;
            Rows = list.Cast<ColumnsBase>().ToList();
            LastDisplayMsgType = type;
            RefreshColumns();
            RefreshGrid();
            imageView.Visible = type.CanImage();
            imageView.Draw();
            imageWork?.Cancel();
            imageWork = DataRefreshWorkFactory.Create(this);
            lblCount.Text = ResStr(8).FormatStr(TotalCount);
            // The graph's settings name no axes for crane inspections, power on/off and tooling lists: their list has no graph
            if (!new[] { MessageType.CraneInspection, MessageType.McPowerOnOff, MessageType.ToolingList }.Contains(type))
                graph.Draw(Rows, type, LastCondition, type == MessageType.Alarm ? editor.AggregateForAlarm : null);
        }

        /// <summary>The columns of the shown kind of rows that the column visibility setting shows</summary>
        public List<GridDisplayInfo> DisplayColumns
        {
            get
            {
                var all = GridDisplayInfo.GetDisplayColumns(LastDisplayMsgType.ColumnsType(), Program.Service?.AccountLengthUnit);
                var visible = Program.EditedConfig.ColumnVisibilityConfig.DisplayInfo.ValueOrDefault(LastDisplayMsgType);
                return all.Where(x => visible != null ? visible.Contains(x.DisplayProperty) : x.IsDisplay && !x.IsDetail)
                    .GroupBy(x => x.DisplayProperty).Select(x => x.First()).ToList();
            }
        }

        private void RefreshColumns()
        {
            dgv.Columns.Clear();
            foreach (var info in DisplayColumns) dgv.Columns.Add(info.ToTextBoxColumn(dgv));
        }

        /// <summary>Shows the rows again (after their images came)</summary>
        public void RefreshGrid() => this.InvokeIfRequired(() =>
        {
            dgv.DataSource = null;
            dgv.DataSource = new BindingSource { DataSource = Rows };
        });

        public bool IsDisplayedCol(string propertyName) => dgv.Columns.Cast<DataGridViewColumn>().Any(x => x.DataPropertyName == propertyName && x.Visible);

        /// <summary>The rows of the list tab in its order (every row; the image columns are shown at the given scale)</summary>
        public IEnumerable<T> GetDisplayedData<T>(double scale) => Rows.OfType<T>();

        public ImageJudgeFileType GetSelectedFileType(ImageJudgeType type) => imageView.GetSelectedFileType(type);

        public void OnSelectedFileTypeChanged() => RefreshGrid();

        /// <summary>The column visibility dialog: the picked columns are kept in the settings</summary>
        private void SelectColumns()
        {
            if (LastDisplayMsgType == MessageType.None) return;
            var all = GridDisplayInfo.GetDisplayColumns(LastDisplayMsgType.ColumnsType(), Program.Service?.AccountLengthUnit);
            var selected = CommonColumnVisibleSelectForm.Select(this, all, new HashSet<string>(DisplayColumns.Select(x => x.DisplayProperty)), false);
            if (selected == null) return;
            SetVisibleColumns(selected);
        }

        /// <summary>Shows only the given columns of the shown kind of rows, and keeps that in the settings</summary>
        public void SetVisibleColumns(HashSet<string> columns)
        {
            Program.EditedConfig.ColumnVisibilityConfig.DisplayInfo[LastDisplayMsgType] = columns;
            Program.EditedConfig.Write();
            RefreshColumns();
            RefreshGrid();
        }

        private void SelectAndWriteExcel()
        {
            using var dlg = new SaveFileDialog { Filter = "Excel (*.xlsx)|*.xlsx", FileName = LastDisplayMsgType.Name() + ".xlsx" };
            if (dlg.ShowDialog(this) != DialogResult.OK) return;
            WriteExcel(dlg.FileName);
        }

        /// <summary>Writes every row the last search found (all pages) with the shown columns to an Excel book</summary>
        public void WriteExcel(string path)
        {
            // The tooling list goes out as the tool workbook (its tools named from the tool masters)
            if (LastDisplayMsgType == MessageType.ToolingList)
            {
                HistoryDataToolingExcel.OutPutExcel(path, AllRows(), new AsyncWork());
                return;
            }
            using var package = new ExcelPackage();
            CreateExcelSheet(package.Workbook.Worksheets.Add(LastDisplayMsgType.Name()));
            package.SaveAs(new FileInfo(path));
        }

        /// <summary>Builds the Excel sheet of the last search and hands it to the caller</summary>
        public void CreateExcelSheet(Action<ExcelWorksheet> use)
        {
            using var package = new ExcelPackage();
            var sheet = package.Workbook.Worksheets.Add(LastDisplayMsgType.Name());
            CreateExcelSheet(sheet);
            use(sheet);
        }

        private void CreateExcelSheet(ExcelWorksheet sheet) => WriteSheet(sheet, DisplayColumns, AllRows());

        /// <summary>Every row the last search found (all pages)</summary>
        private List<ColumnsBase> AllRows()
        {
            var rows = new List<ColumnsBase>();
            for (var offset = 0; offset < TotalCount; offset += PageSize)
                rows.AddRange(editor.GetData(LastDisplayMsgType, offset, PageSize, false).Item1.Cast<ColumnsBase>());
            return rows;
        }

        /// <summary>Writes rows with all their shown columns to an Excel book</summary>
        public static void WriteExcel(string path, List<ColumnsBase> data)
        {
            using var package = new ExcelPackage();
            var type = data.FirstOrDefault()?.GetType() ?? typeof(AlarmColumns);
            var columns = GridDisplayInfo.GetDisplayColumns(type).Where(x => x.IsDisplay && !x.IsDetail)
                .GroupBy(x => x.DisplayProperty).Select(x => x.First()).ToList();
            WriteSheet(package.Workbook.Worksheets.Add(type.Name), columns, data);
            package.SaveAs(new FileInfo(path));
        }

        private static void WriteSheet(ExcelWorksheet sheet, List<GridDisplayInfo> columns, List<ColumnsBase> rows)
        {
            for (var c = 0; c < columns.Count; c++) sheet.Cells[1, c + 1].Value = columns[c].Header;
            for (var r = 0; r < rows.Count; r++)
            {
                for (var c = 0; c < columns.Count; c++)
                {
                    var value = rows[r].GetType().GetProperty(columns[c].DisplayProperty)?.GetValue(rows[r]);
                    var cell = sheet.Cells[r + 2, c + 1];
                    cell.Value = value is DateTime || value is string || value == null || value.GetType().IsPrimitive ? value : value.ToString();
                    if (value is DateTime) cell.Style.Numberformat.Format = "yyyy/MM/dd HH:mm:ss";
                }
            }
        }

        /// <summary>The context menu of a row: the screens of the row's kind (HistoryDataMenu)</summary>
        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right || e.RowIndex < 0 || e.RowIndex >= Rows.Count) return;
            dgv.CurrentCell = dgv[Math.Max(0, e.ColumnIndex), e.RowIndex];
            RunGuarded(() => CreateMenu(Rows[e.RowIndex]).ShowDialogAndDispose(this));
        }

        /// <summary>The context menu of a row</summary>
        public HistoryDataMenu CreateMenu(ColumnsBase row)
        {
            var range = editor.CurrentDateRange;
            return new HistoryDataMenu
            {
                TargetMessage = LastDisplayMsgType,
                TargetValue = row,
                TargetValues = Rows,
                SelectedMcInfos = editor.SelectedMcInfos,
                AllMcs = editor.Mcs,
                AlarmCondition = LastCondition as GalleVio.AzureDb.SearchConditions.AlarmSearchCondition,
                McInfoSearchEnabled = editor.McInfoSearchEnabled,
                SearchCondition = new HistorySearchCondition { BeginDate = range.Item1, EndDate = range.Item2 },
                ExistMachine3DData = editor.ExistMachine3DData,
                ExistParts3DData = editor.ExistParts3DData,
            };
        }
    }
}

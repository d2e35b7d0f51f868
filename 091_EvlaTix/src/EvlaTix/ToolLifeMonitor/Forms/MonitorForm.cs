/*
 * Shows tool life for the selected machines, one grid row per machine and path, with a bar-chart
 * cell per tool, or in a chart view, and offers a double-click menu to reset or edit a tool's
 * life. RefreshToolLifeList runs inside Seq.TryLock and asks Seq for process, tool-life and
 * schedule data. It then marshals ToolLifeDraw(true) onto the UI thread. ToolLifeDraw rebuilds
 * CurrentDgvData and ResetInfos, filters and sorts them, sizes the tool columns and fills the
 * cells, then calls Draw for legends, column visibility and panel switching. The Editor links
 * controls and state: ConfigToCtl pushes fields into controls and calls Draw, and CtlToConfig
 * reads them back. A 250 ms timer starts an automatic refresh once enough minutes have passed
 * since the last one. Sort and display choices are loaded from Seq.AppValues in the constructor
 * and written back on close.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.Mobile;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ToolLifeMonitor.Forms;

internal partial class MonitorForm : MdiChildFormBase, IDashboardApp {
    /// <summary>
    /// Fore colour for cells whose tool has a matching entry in ResetInfos. The constructor also
    /// adds it as the grid legend entry.
    /// </summary>
    internal static readonly Color ResetColor = UiMixIns.Blend(Color.FromArgb(255, 0, 170, 255), Color.White, 0.2);
    /// <summary>
    /// Bar colour that LifeToColor returns when neither threshold is reached.
    /// </summary>
    internal static readonly Color OkColor = UiMixIns.Blend(Color.FromArgb(255, 0, 255, 0), Color.Black, 0.4);//背景色
    internal static readonly Color OkColorBase = Color.FromArgb(255, 0, 255, 0);
    /// <summary>
    /// PreToolChangeColor and ToolChangeColor (next line) are the bar colours for the pre-change
    /// and change thresholds. Draw also uses them as the graph legend colours.
    /// </summary>
    internal static readonly Color PreToolChangeColor = UiMixIns.Blend(Color.FromArgb(255, 255, 255, 100), Color.Black, 0.5);//背景色
    internal static readonly Color ToolChangeColor = UiMixIns.Blend(Color.FromArgb(255, 255, 0, 0), Color.Black, 0.4);//背景色
    internal static readonly Color ToolChangeColorBase = Color.FromArgb(255, 255, 0, 0);
    /// <summary>
    /// Seconds after RefreshFastRequestDt during which AutoUpdateMinSpan drops to its fast value.
    /// </summary>
    private const double FastSpanSec = 60.0;
    /// <summary>
    /// A new list is built on every access, so callers may change it freely. Its order lists
    /// building before factory, unlike InfoColumns.
    /// </summary>
    public static List<string> AllInfoClmNameList => new List<string>() {
        "clmCountry",
        "clmCompany",
        "clmBuilding",
        "clmFactory",
        "clmLine",
        "clmMachinery",
        "clmPathNo",
    };
    /// <summary>
    /// Both sort settings are replaced in the constructor by values stored in Seq.AppValues, using
    /// the current values as defaults. They are written back in MonitorForm_FormClosed.
    /// </summary>
    public ToolSortItem ToolSortItem { get; set; }
    public ToolSortOrderItem ToolSortOrder { get; set; } = ToolSortOrderItem.Desc;


    /// <summary>
    /// The order matters. Seq must be assigned before DashboardSeq is read, because DashboardSeq
    /// reads Seq.DashboardSeq. The resource strings overwrite the designer texts. The AppValues
    /// loads come last so the field initialisers serve as fallbacks. In design mode the constructor
    /// returns before Seq is set.
    /// </summary>
    public MonitorForm(ToolMonitorSeq seq) {
        InitializeComponent();
        if (ViewerPluginBase.Program.IsDesignMode) return;
        Gui.Init(this);
        this.ChangeFont();
        this.RefreshTabIndex();
        Seq = seq;
        // InfoColumns builds a fresh list, so removing clmPathNo here leaves later InfoColumns
        // calls unchanged. Every info column except the path number becomes a sub-sort column of
        // the grid.
        var _otherClm = new List<DataGridViewColumn>(InfoColumns);
        _otherClm.Remove(clmPathNo);
        this.dgv.SortOption.SubSortColumns.AddRange(_otherClm);
        editDashboardCtrl1.DashboardSeq = DashboardSeq;

        // 色凡例関連を設定
        this.lvDgvLegend.AddItem(ResStr(2), MonitorForm.ResetColor);
        this.lvDgvLegend.ForeColor = Gui.TextColor;

        this.clmCountry.HeaderText = ResStr(14);
        this.clmCompany.HeaderText = ResStr(15);
        this.clmFactory.HeaderText = ResStr(16);
        this.clmBuilding.HeaderText = ResStr(17);
        this.clmLine.HeaderText = ResStr(18);
        this.clmMachinery.HeaderText = ResStr(19);
        this.clmPathNo.HeaderText = ResStr(20);

        lblSort.Text = ResStr(21);
        mcSelectCtrl.Text = ResStr(22);
        btnUpdate.Text = ResStr(23);
        btnLifeColorConfig.Text = ResStr(24);
        btnClmVisibleConfig.Text = ResStr(25);
        blnIsAscOrder.FalseText = ResStr(26);
        blnIsAscOrder.TrueText = ResStr(27);
        label1.Text = ResStr(28);
        blnIsSortedByLife.FalseText = ResStr(29);
        blnIsSortedByLife.TrueText = ResStr(30);
        label2.Text = ResStr(31);
        label3.Text = ResStr(32);
        Text = ResStr(33);

        bolDisplayMode.FalseText = ResStr(40);
        bolDisplayMode.TrueText = ResStr(41);

        label5.Text = ResStr(42);

        bolLifeIsPercent.FalseText = ResStr(43);
        bolLifeIsPercent.TrueText = ResStr(44);
        label4.Text = ResStr(45);

        bolDisplayTool.FalseText = ResStr(51);
        bolDisplayTool.TrueText = ResStr(52);
        label6.Text = ResStr(53);

        bolViewMode.FalseText = ResStr(56);
        bolViewMode.TrueText = ResStr(57);
        label7.Text = ResStr(58);

        blnToolLifeResetEnabled.FalseText = ResStr(59);
        blnToolLifeResetEnabled.TrueText = ResStr(60);
        label8.Text = ResStr(61);

        // The message column gets the same width as each tool column.
        clmMsg.Width = ToolClmWidth;
        chartViewCtrl.MonitorSeq = seq;
        this.AppValuesFunc = () => Seq.AppValues;
        // Each Get receives the current value as the default, used when nothing has been stored
        // yet.
        ToolSortItem = Seq.AppValues.Get(this, nameof(ToolSortItem), ToolSortItem);
        ToolSortOrder = Seq.AppValues.Get(this, nameof(ToolSortOrder), ToolSortOrder);
        LifeIsPercent = Seq.AppValues.Get(this, nameof(LifeIsPercent), LifeIsPercent);
        ReduceEnabled = Seq.AppValues.Get(this, nameof(ReduceEnabled), ReduceEnabled);
        DisplayToolIsAll = Seq.AppValues.Get(this, nameof(DisplayToolIsAll), DisplayToolIsAll);
    }
    /// <summary>
    /// True means compact display. Rows are ReduceDgvHeight (50) instead of DgvHeight (100) high,
    /// and the cell text drops the tool name and the used/configured line.
    /// </summary>
    private bool ReduceEnabled { get; set; }
    private ToolMonitorSeq Seq { get; }
    private readonly int DgvHeight = 100;
    private readonly int ReduceDgvHeight = 50;
    /// <summary>
    /// ReduceToolDgvFontSize and ToolDgvFontSize are both 10, so the compact mode changes row
    /// height and text but not the tool font size.
    /// </summary>
    private readonly int ReduceToolDgvFontSize = 10;
    private readonly int ToolClmWidth = 115;
    private readonly int ToolDgvFontSize = 10;
    /// <summary>
    /// Set in the finally block of every refresh, including failed ones. timer_Tick measures the
    /// auto-refresh gap from it, and Draw shows it. Its initial value of Now means the first
    /// automatic refresh waits a full span.
    /// </summary>
    private DateTime BefoUpdateTime { get; set; } = DateTime.Now;
    /// <summary>
    /// Unfiltered rows keyed by machine and path. FilterDgvData always returns new lists, so the
    /// per-row sort in ToolLifeDraw never reorders these lists.
    /// </summary>
    private Dictionary<ToolLifeRowKey, List<ToolLife>> CurrentDgvData { get; set; } = new Dictionary<ToolLifeRowKey, List<ToolLife>>();
    /// <summary>
    /// Stays at DateTime.MinValue until a reset or edit is requested, so auto refresh starts in
    /// slow mode.
    /// </summary>
    private DateTime RefreshFastRequestDt { get; set; }
    private bool LifeIsPercent { get; set; } = true;
    private List<ToolLifeResetInfo> ResetInfos { get; set; } = new List<ToolLifeResetInfo>();
    /// <summary>
    /// Tool columns created at run time. They sit after the seven info columns and before clmMsg,
    /// which is why ToolLifeDraw addresses them at InfoColumnCount + loop.
    /// </summary>
    private List<DataGridViewVBarChartColumn> ToolLifeColumns { get; } = new List<DataGridViewVBarChartColumn>();
    private bool DisplayToolIsAll { get; set; } = true;

    public override string MenuId => ViewerPlugin.MenuId;
    /// <summary>
    /// The unit is minutes, since timer_Tick compares it with TotalMinutes. Within 60 s of a reset
    /// or edit request it is 0.02 min (1.2 s); otherwise it is 1.0 min (60 s).
    /// </summary>
    private double AutoUpdateMinSpan => (DateTime.Now - RefreshFastRequestDt).TotalSeconds <= FastSpanSec ? 0.02 : 1.0;
    private SearchConfig Config => Seq.Config;
    /// <summary>
    /// Always 7, which is the grid index of the first tool column.
    /// </summary>
    private int InfoColumnCount => InfoColumns.Count;
    private List<DataGridViewColumn> InfoColumns => new List<DataGridViewColumn>() {
        clmCountry,
        clmCompany,
        clmFactory,
        clmBuilding,
        clmLine,
        clmMachinery,
        clmPathNo
    };
    public AppDashboardSeq DashboardSeq => Seq.DashboardSeq;
    public bool IsAutoLoadDrawForm => true;

    public void DrawCtrls() {
    }
    public void OnVisibleChanged(bool visible) {

    }
    /// <summary>
    /// Legend controls that Draw hides in chart mode.
    /// </summary>
    private List<Control> ToolLifeLegends => new List<Control> { label2, label3, lvGraph, lvDgvLegend, };

    /// <summary>
    /// Returns while editor.Updating is true. Otherwise it updates the editor, then redraws from
    /// the cached CurrentDgvData (refreshData false), so the server is not queried again.
    /// </summary>
    private void boolBox_ValueChanged(object sender, EventArgs e) {
        if (editor.Updating) return;
        // 元データを並べ替え
        editor.Update();
        Program.Progress(ResStr(4), () => {
            ToolLifeDraw(false);
        });
    }
    private void btnClmVisibleConfig_Click(object sender, EventArgs e) {
        // Sorted by grid index so the dialog lists the columns in the order they appear.
        var _infoCols = InfoColumns.OrderBy(x => x.Index).ToList();
        var _dgvColVisibleConfigForm = new KmListSelectForm<DataGridViewColumn> {
            Values = _infoCols,
            ValueNameSelector = column => column.HeaderText,
            MultiSelect = true,
        };

        // Visible columns start preselected. On anything but OK the dialog's choice is discarded.
        _dgvColVisibleConfigForm.SetSelectedValues(_infoCols.Where(x => x.Visible).ToList());
        if (_dgvColVisibleConfigForm.ShowDialogAndDispose().IsNotOk()) return;

        var selectedValues = _dgvColVisibleConfigForm.GetSelectedValues();
        // Only column Names are stored. Draw later sets each info column visible when its Name is
        // in DisplayClms.
        Config.DisplayClms = selectedValues.Select(x => x.Name).ToList();
        Draw();
    }

    private void btnLifeColorConfig_Click(object sender, EventArgs e) {

        // The dialog edits Config.GraphThresholds. On OK, each existing threshold object is
        // updated in place from EditedConfig, then cells are recoloured from cached data.
        var _frm = new ToolLifeValueConfigForm {
            ConfigSource = Config.GraphThresholds,
        };
        if (_frm.ShowDialogAndDispose().IsNotOk()) return;
        Config.GraphThresholds.ForEach((key, value) => {
            value.CopyFrom(_frm.EditedConfig[key]);
        });
        Program.Progress(ResStr(5), () => {
            ToolLifeDraw(false);
        });
    }
    private void btnUpdate_Click(object sender, EventArgs e) {
        // Reloads synchronously with a progress display, then pushes a GetAllData action for the
        // selected machines to the dashboard.
        RefreshToolLifeList();
        // Monitorを開いているクライアントでは直接一覧更新させる（ダッシュボードで更新しているわけでないので）
        DashboardSeq.UpdateAction(new UpdateActionArgs(UpdateActionType.GetAllData, Config.SelectedMcs.ToList(), DashboardSeq));
    }
    /// <summary>
    /// Names grow with the list: with two tool columns present the new one is clmLife3. The font
    /// follows ReduceEnabled at creation, and ToolLifeClmValidate refreshes it on every draw.
    /// </summary>
    private DataGridViewVBarChartColumn CreateVBarChartColumn() {
        var _column = new DataGridViewVBarChartColumn {
            Name = $"clmLife{ToolLifeColumns.Count + 1}",
            HeaderText = "",
            AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet,
            DefaultCellStyle = { Alignment = DataGridViewContentAlignment.MiddleLeft },
        };
        _column.DefaultCellStyle.Font = this.Font.CreateSizeChangedFont((ReduceEnabled.Not() ? ToolDgvFontSize : ReduceToolDgvFontSize));
        _column.SortMode = DataGridViewColumnSortMode.NotSortable;
        _column.Width = ToolClmWidth;
        _column.FillWeight = 0.1f;
        _column.DefaultCellStyle.WrapMode = DataGridViewTriState.False;
        return _column;
    }

    // 工具のダブルクリック
    private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e) {
        // 国～工程を対象外に
        if (InfoColumns.Any(x => x.Index == e.ColumnIndex)) return;
        // A negative row index means the header row.
        if (e.RowIndex < 0) return;
        if (Seq.ToolLifeResetEnabled.Not()) return;
        // ToolLifeDraw tags only the cells that hold a tool; ToolLifeCellReset clears Tag, so
        // empty cells return here.
        var targetLife = dgv[e.ColumnIndex, e.RowIndex].TagOrDefault<ToolLife>();
        if (targetLife is null) return;
        // Null when the tool's McId is not in Seq.Mcs, hence the nullable parameter of ShowMenu.
        var targetMc = Seq.Mcs.FirstOrDefault(x => x.McId == targetLife.McId);
        var rowKey = dgv.Rows[e.RowIndex].TagOrDefault<ToolLifeRowKey>();
        ShowMenu(rowKey, targetMc, targetLife);
    }

    private void ShowMenu(ToolLifeRowKey rowKey, MachineInfo? targetMc, ToolLife targetLife) {
        // If any tool in the row is under automatic management, the menu is refused for every tool
        // in that row, not just the clicked one.
        var isTagetMonitoringLife = CurrentDgvData[rowKey].Any(x => x.ToolAutoManageEnabled);
        if (isTagetMonitoringLife) {
            MsgBox.Show(ResStr(34), ResStr(35));
            return;
        }
        // A tool that already has a reset entry with the same McId, PathNo and ToolNo gets a
        // message instead of the menu, so a second reset cannot be requested for it.
        if (ResetInfos.FirstOrDefault(x => x.McId == targetLife.McId && x.PathNo == targetLife.PathNo && x.ToolNo == targetLife.ToolNo) is not null) {
            MsgBox.Show(ResStr(6), ResStr(7));
            return;
        }
        // Two entries: one calls ResetToolLife and the other calls SetToolLife.
        this.ShowDropDown(new KmContextMenu(new List<ToolStripMenuItem> {
                new ToolStripMenuItem(ResStr(62), null, (_, _) => {
                    ResetToolLife(targetMc, targetLife);
                }),
                new ToolStripMenuItem(ResStr(63), null, (_, _) => {
                    SetToolLife(targetLife);
                }),
            }));
    }

    private void ResetToolLife(MachineInfo? targetMc, ToolLife targetLife) {
        // Asks for confirmation with the tool number, diameter, name, used percent (for example
        // 87.3), machine and head string. Any answer other than Yes returns without a request.
        if (MsgBox.Show(ResStr(1).FormatStr(targetLife.ToolNo, targetLife.ToolDia, targetLife.ToolName, targetLife.DisplayLifePercent.ToString("0.0"), targetMc.ToDisplayStringWithCountry("_"), EvlaTix.KMLib.ToolRelated.ToolBase.ToolHeadStrOf(targetLife.ToolIsH)), ResStr(8), MsgBoxButtons.YesNo).IsNotOk()) return;
        // ResetTime is stored in UTC. The request is a RestartToolLife reset for this machine,
        // path and tool.
        var resetInfo = new ToolLifeResetInfo() {
            McId = targetLife.McId,
            PathNo = targetLife.PathNo,
            ResetTime = DateTime.UtcNow,
            ToolNo = targetLife.ToolNo,
            ResetType = ToolLifeResetType.RestartToolLife,
            ResetUserName = Program.Viewer.Config.App.PersonalName,
        };
        // RefreshFastRequestDt is set only after the request call returns. Auto refresh then polls
        // every 1.2 s for the next 60 s so the reset shows up quickly.
        Program.Progress(ResStr(9), () => {
            Program.Viewer.Service.ToolLifeResetRequest(new List<ToolLifeResetInfo>(1) { resetInfo });
            RefreshFastRequestDt = DateTime.Now;
            Toast.Show(this, ResStr(10));
        });
    }

    /// <summary>
    /// Fast refresh is armed only when the edit sequence's Show returns true.
    /// </summary>
    private void SetToolLife(ToolLife targetLife) {
        var valueEditSeq = new ToolLifeValueEditSeq();
        valueEditSeq.Init(Seq, Config, targetLife);
        if (valueEditSeq.Show().Not()) return;
        RefreshFastRequestDt = DateTime.Now;
    }

    /// <summary>
    /// Redraws the view without loading data. It rebuilds the graph legend from the current
    /// thresholds and disables the grid when no machine is selected. It also re-applies the user's
    /// header sort because ToolLifeDraw writes rows in dictionary order. Finally it shows either
    /// the chart panel or the grid panel, never both.
    /// </summary>
    private void Draw() {
        lvGraph.ClearItem();

        var _changeStr = GetChangeStr();
        var _preChangeStr = GetPreChangeStr();
        lvGraph.AddItem(_changeStr, ToolChangeColor);
        lvGraph.AddItem(_preChangeStr, PreToolChangeColor);
        // The path column width is the header text width plus 10 px of padding.
        this.clmPathNo.Width = this.dgv.Font.PreferredWidth(this.clmPathNo.HeaderText) + 10;
        ToolLifeLegends.ForEach(x => {
            x.Visible = Seq.Config.ViewModeIsCharts.Not();
        });
        dgv.Enabled = Seq.SelectedMcInfos.Count > 0;
        if (dgv.SortOrder != SortOrder.None) {
            dgv.Sort(dgv.SortedColumn, dgv.SortOrder == SortOrder.Ascending ? ListSortDirection.Ascending : ListSortDirection.Descending);
        }
        foreach (var column in InfoColumns) {
            column.Visible = Config.DisplayClms.Contains(column.Name);
        }
        lblLastUpdateDate.Text = string.Format(ResStr(36), BefoUpdateTime.ToYYYYMMDD_HHMMSS());
        pnlChartView.Visible = Seq.Config.ViewModeIsCharts;
        pnlGridView.Visible = Seq.Config.ViewModeIsCharts.Not();
    }

    /// <summary>
    /// Two controls store the inverse of their field: bolDisplayMode is true for normal (not
    /// reduced) display, and bolViewMode is true for the grid (not charts).
    /// </summary>
    private void editor_ConfigToCtl(object sender, EventArgs e) {
        mcSelectCtrl.McInfos = Seq.SelectedMcInfos;
        blnIsSortedByLife.Value = ToolSortItem.Equals(ToolSortItem.Life);
        blnIsAscOrder.Value = ToolSortOrder.Equals(ToolSortOrderItem.Asc);
        bolLifeIsPercent.Value = LifeIsPercent;
        bolDisplayMode.Value = ReduceEnabled.Not();
        bolDisplayTool.Value = DisplayToolIsAll;
        bolViewMode.Value = Seq.Config.ViewModeIsCharts.Not();
        blnToolLifeResetEnabled.Value = Seq.ToolLifeResetEnabled;
        Draw();
    }

    /// <summary>
    /// The exact inverse of editor_ConfigToCtl, including the two inverted booleans.
    /// </summary>
    private void editor_CtlToConfig(object sender, EventArgs e) {
        Seq.Config.SelectedMcs = mcSelectCtrl.McInfos.Select(x => x.McId).ToList();
        ToolSortItem = blnIsSortedByLife.Value ? ToolSortItem.Life : ToolSortItem.ToolNo;
        ToolSortOrder = blnIsAscOrder.Value ? ToolSortOrderItem.Asc : ToolSortOrderItem.Desc;
        LifeIsPercent = bolLifeIsPercent.Value;
        ReduceEnabled = bolDisplayMode.Value.Not();
        DisplayToolIsAll = bolDisplayTool.Value;
        Seq.Config.ViewModeIsCharts = bolViewMode.Value.Not();
        Seq.SetToolLifeResetEnabled(blnToolLifeResetEnabled.Value);
    }

    private void editor_Validate(object sender, EventArgs e) {
    }

    /// <summary>
    /// In all-tools mode each row's list is copied. Otherwise each row keeps only the tools in its
    /// process's UsedToolsList: tools 1, 2 and 5 with UsedToolsList {2, 5} give [2, 5]. A row with
    /// no machine state or no process info is kept with an empty list.
    /// </summary>
    private Dictionary<ToolLifeRowKey, List<ToolLife>> FilterDgvData() {
        if (DisplayToolIsAll) {
            return CurrentDgvData.ToDictionary(x => x.Key, x => new List<ToolLife>(x.Value));
        } else {
            var work = new Dictionary<ToolLifeRowKey, List<ToolLife>>();
            foreach (var (key, value) in CurrentDgvData) {
                work[key] = [];
                var mcDetail = Seq.CurrentMcState.Find(x => x.McId == key.McInfo.McId);//キー指定なのでFirst/Singleの挙動違いは無視
                var infos = mcDetail is null ? null : GetProcessToolInfo(mcDetail);
                if (infos is not null) {
                    work[key] = value.Where(x => infos.UsedToolsList.Contains(x.ToolNo)).ToList();
                }
            }
            return work;
        }
    }

    /// <summary>
    /// Percent mode uses one change threshold. Value mode joins the count, minute and cut-force
    /// thresholds into one legend text.
    /// </summary>
    private string GetChangeStr() {
        var th = Config.GraphThresholds;
        if (LifeIsPercent) {
            return string.Format(ResStr(11), th[LifeValueType.Percent].ChangeThreshold);
        } else {
            return string.Format(ResStr(46), th[LifeValueType.CountValue].ChangeThreshold, th[LifeValueType.MinuteValue].ChangeThreshold) +
            string.Format(ResStr(54), th[LifeValueType.CutForce].ChangeThreshold);
        }
    }

    /// <summary>
    /// Percent mode gives one line such as "42.5%". Otherwise a negative life value gives a fixed
    /// message, and values are divided by the change type's conversion factor. Unsupported tools
    /// get one line. Other tools get up to two lines: used/configured (dropped when reduceEnabled)
    /// and remaining (dropped when noRemain), joined by newlines.
    /// </summary>
    public static string GetDisplayValue(ToolLife life, bool reduceEnabled, bool lifeIsPercent, bool noRemain = false) {
        if (lifeIsPercent) {
            return $"{life.DisplayLifePercent:0.0}%";
        } else {
            if (life.DisplayLifeValue < 0) return ResStr(37);
            var displayChangeType = life.DisplayChangeType;
            var _conv = ToolChangeValueTypeMixin.LifeConvertValue(displayChangeType);
            var _lifeValue = life.DisplayLifeValue / _conv;
            if (life.ToolLifeValueUnsupported) {
                return string.Format(ResStr(38), _lifeValue, ToolChangeValueTypeMixin.LifeUnit(displayChangeType));
            } else {
                var strings = new List<string>();
                if (reduceEnabled.Not()) {
                    strings.Add(string.Format("{0:0.0}/{1:0.0}{2}", _lifeValue, life.DisplayConfigLifeValue / _conv, ToolChangeValueTypeMixin.LifeUnit(displayChangeType)));
                }
                if (noRemain.Not()) {
                    strings.Add(string.Format(ResStr(39), life.DisplayRemToolLifeValue / _conv, ToolChangeValueTypeMixin.LifeUnit(displayChangeType)));
                }
                return strings.JoinStr("\n");
            }
        }
    }

    /// <summary>
    /// Chooses among three messages. The first is for a row with no tool data at all. The second is
    /// for a machine that is not executing a program; a missing state counts as a default
    /// McStateDetail. The third covers the remaining case.
    /// </summary>
    private object GetEmptyMsg(ToolLifeRowKey key) {
        if (CurrentDgvData[key].IsNullOrEmpty()) {
            return ResStr(48);
        } else {
            var mcState = Seq.CurrentMcState.FirstOrDefault(x => x.McId == key.McInfo.McId) ?? new McStateDetail();
            if (mcState.OperationType().IsPrgExec(true).Not()) {
                return ResStr(49);
            }
            return ResStr(50);
        }
    }
    /// <summary>
    /// Gives the key used to look up a threshold in GraphThresholds. Percent is used when requested
    /// or when the tool has no value support. The three time-like change types share MinuteValue,
    /// and any other type throws.
    /// </summary>
    internal static LifeValueType GetLifeValueType(ToolLife lifeInfo, bool lifeIsPercent = false) {
        if (lifeIsPercent || lifeInfo.ToolLifeValueUnsupported) {
            return LifeValueType.Percent;
        } else {
            var _type = lifeInfo.DisplayChangeType;
            switch (_type) {
                case ToolChangeValueType.CountValue: return LifeValueType.CountValue;
                case ToolChangeValueType.CutCycleValue:
                case ToolChangeValueType.TimeValue:
                case ToolChangeValueType.MachiningTimeValue:
                    return LifeValueType.MinuteValue;
                case ToolChangeValueType.CutForce: return LifeValueType.CutForce;
                case ToolChangeValueType.CutForceDist: return LifeValueType.CutForceDist;
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }
    }
    private string GetPreChangeStr() {
        var th = Config.GraphThresholds;
        if (LifeIsPercent) {
            return string.Format(ResStr(12), th[LifeValueType.Percent].PreChangeThreshold);
        } else {
            return string.Format(ResStr(47), th[LifeValueType.CountValue].PreChangeThreshold, th[LifeValueType.MinuteValue].PreChangeThreshold) +
            string.Format(ResStr(55), th[LifeValueType.CutForce].PreChangeThreshold);
        }
    }

    /// <summary>
    /// Builds the current process identity from the running state (parts number, process name, main
    /// program number). When no program is running it falls back to the last recorded process for
    /// the machine. It returns null when neither exists, and returns a new default ProcessToolInfo
    /// when no known entry matches by EqualsInfo.
    /// </summary>
    private ProcessToolInfo? GetProcessToolInfo(McStateDetail? det) {
        // A machine with no stored entries gets an empty list, so the lookup below finds no match.
        var infos = Seq.ProcessToolInfo.ValueOrDefault(det.McId) ?? [];
        ProcessToolInfo? baseInfo = null;
        if (det.OperationType().IsPrgExec(true)) {
            baseInfo = new ProcessToolInfo {
                WorkPartsNo = det.PartsNum,
                ProcessName = det.ProcessName,
                MainPrgNo = det.MainProgramNo//MainProgramNoを使用
            };
        } else {
            baseInfo = Seq.BefoProcessInfos.ValueOrDefault(det.McId);
        }
        if (baseInfo is null) return null;
        return infos.FirstOrDefault(x => x.EqualsInfo(baseInfo)) ?? new ProcessToolInfo();
    }

    /// <summary>
    /// Compact mode shows head plus tool number, then the value. Normal mode adds the tool name and
    /// a blank line before the value. Both pass noRemain false, so the remaining line is always
    /// included in value mode.
    /// </summary>
    private string GetToolValueStr(ToolLife lifeInfo) {
        var _head = EvlaTix.KMLib.ToolRelated.ToolBase.ToolHeadStrOf(lifeInfo.ToolIsH);
        if (ReduceEnabled) {
            return $"{_head}{lifeInfo.ToolNo}\n{GetDisplayValue(lifeInfo, ReduceEnabled, LifeIsPercent, noRemain: false)}";
        }
        return $"{_head}{lifeInfo.ToolNo}\n{lifeInfo.ToolName}\n\n{GetDisplayValue(lifeInfo, ReduceEnabled, LifeIsPercent, noRemain: false)}";
    }

    /// <summary>
    /// Colours a bar red when the value has reached the change threshold and yellow when it has
    /// reached the pre-change threshold. The change threshold is tested first, so it wins when both
    /// match. Percent is the life used, so thresholds 80 and 70 give 75 → yellow and 93 → red; other
    /// types are the life remaining, reached at or under the threshold.
    /// </summary>
    internal static Color LifeToColor(double life, LifeValueType type, ToolChangeValueType toolLifeType, GraphThreshold graphThreshold) {
        var th = graphThreshold.ChangeThreshold;
        var pTh = graphThreshold.PreChangeThreshold;
        Func<double, double, bool> fu = (judgeValue, value) => {
            if (type.Equals(LifeValueType.Percent)) {
                return judgeValue <= value;
            } else {
                // The life value is divided by the same conversion factor used in GetDisplayValue
                // before the comparison. That puts thresholds in the same units the cell text
                // shows.
                var conv = ToolChangeValueTypeMixin.LifeConvertValue(toolLifeType);
                var convVal = value / conv;
                return (judgeValue >= convVal);
            }
        };
        if (fu(th, life)) {
            return ToolChangeColor;
        } else if (fu(pTh, life)) {
            return PreToolChangeColor;
        }
        return OkColor;
    }

    private void mcSelectCtrl_CtlChange(object sender, ConfigCtlChangeEventArgs e) {
        editor.Update();
    }

    /// <summary>
    /// Given to mcSelectCtrl in MonitorForm_Load. It rejects an empty machine selection.
    /// </summary>
    private bool McsSelectedFunc(List<MachineInfo> arg) {
        if (arg.Count <= 0) {
            return false;
        }
        return true;
    }

    /// <summary>
    /// The selector delegates are wired before editor.Update fills the controls. The first load
    /// runs in the background only when machines are already selected, and the timer starts last.
    /// </summary>
    private void MonitorForm_Load(object sender, EventArgs e) {
        mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;
        mcSelectCtrl.McsSelectedFunc = McsSelectedFunc;
        chartViewCtrl.Init();
        editor.Update(false);//最新データを使用

        if (Config.SelectedMcs.Count > 0) {
            Program.Async(() => {
                RefreshToolLifeList();
            });
        }
        timer.Start();
    }

    /// <summary>
    /// Saves the same five values the constructor loaded. Selected machines and view mode live in
    /// Seq.Config and are not written here.
    /// </summary>
    private void MonitorForm_FormClosed(object sender, FormClosedEventArgs e) {
        Seq.AppValues.Set(this, nameof(ToolSortItem), ToolSortItem);
        Seq.AppValues.Set(this, nameof(ToolSortOrder), ToolSortOrder);
        Seq.AppValues.Set(this, nameof(LifeIsPercent), LifeIsPercent);
        Seq.AppValues.Set(this, nameof(ReduceEnabled), ReduceEnabled);
        Seq.AppValues.Set(this, nameof(DisplayToolIsAll), DisplayToolIsAll);
    }

    /// <summary>
    /// Exports only the selected machines and the sort settings. Display options are not included.
    /// A false result shows the generic error box.
    /// </summary>
    private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e) {
        var res = ShareFileMngLib.OutputShareConfig(new KMLib.ShareConfigs.ToolLifeMonitorShareConfig() {
            McIds = Config.SelectedMcs,
            ToolSortItem = ToolSortItem,
            ToolSortOrderItem = ToolSortOrder,
        });
        if (res.Not()) ViewerPluginBase.Program.ShowErrMsgBox();
    }

    /// <summary>
    /// Manual refreshes show a progress display; automatic ones run silently. Exceptions go to
    /// Program.SetErr instead of propagating. Because BefoUpdateTime is set in finally, a failing
    /// refresh waits a full span before the next automatic try rather than retrying on every tick.
    /// </summary>
    private void RefreshToolLifeList(bool isAutoRefresh = false) {
        Seq.TryLock(() => {
            try {
                //自動更新でないときはプログレスバーを表示する
                if (isAutoRefresh.Not()) {
                    Program.Progress(ResStr(13), () => DoRefreshToolLifeList());
                } else {
                    DoRefreshToolLifeList();
                }
            } catch (Exception ex) {
                Program.SetErr(ex);
            } finally {
                BefoUpdateTime = DateTime.Now;
            }

            void DoRefreshToolLifeList() {
                //工程情報取得(工具寿命監視用とモデル切替検知用)
                Seq.GetProcessToolInfo(isAutoRefresh.Not());
                //工具寿命取得
                Seq.RefreshToolLifeList();
                //勤務情報取得
                Seq.RefreshScheduleProcessData(isAutoRefresh.Not());

                // The data calls run on the caller's thread, which is a background thread when
                // started from Program.Async. Drawing is marshalled to the UI thread.
                Invoke(() => {
                    ToolLifeDraw(true);
                });
            }
        });
    }

    /// <summary>
    /// Strings are looked up by class name and number in the plugin's resource table.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MonitorForm), no);

    /// <summary>
    /// Runs every 250 ms. It refreshes once more minutes than AutoUpdateMinSpan have passed since
    /// BefoUpdateTime: over 60 s normally, or over 1.2 s within a minute of a reset or edit.
    /// </summary>
    private void timer_Tick(object sender, EventArgs e) {
        if ((DateTime.Now - BefoUpdateTime).TotalMinutes > AutoUpdateMinSpan) {
            Program.Async(() => {
                RefreshToolLifeList(true);
            });
        }
    }

    /// <summary>
    /// Returns a reused bar cell to blank so it does not keep the previous tool's text, bar, colour
    /// or Tag. YAxisMax 100 matches ChartValue, which is always a percentage.
    /// </summary>
    internal static void ToolLifeCellReset(DataGridViewVBarChartCell cell) {
        cell.Value = "";
        cell.ChartValue = 0;
        cell.BarWidthPercent = 100;
        cell.ChartBorderVisible = false;
        cell.ChartBottomMargin = 2;
        cell.ChartLeftMargin = 2;
        cell.ChartRightMargin = 2;
        cell.ChartTopMargin = 2;
        cell.BarWidthPercent = 100;
        cell.YAxisMax = 100;
        cell.Tag = null;
        cell.Style.SetForeColors(Color.Empty);
        cell.Style.WrapMode = DataGridViewTriState.NotSet;
    }
    /// <summary>
    /// clmMsg is removed first and added back last, so it always follows the tool columns. Columns
    /// are added or removed only at the end: with 3 columns and lifeCount 5, clmLife4 and clmLife5
    /// are created. Existing columns get their font refreshed for the current ReduceEnabled.
    /// </summary>
    private void ToolLifeClmValidate(int lifeCount) {
        foreach (var col in ToolLifeColumns) {
            col.DefaultCellStyle.Font = this.Font.CreateSizeChangedFont((ReduceEnabled.Not() ? ToolDgvFontSize : ReduceToolDgvFontSize));
        }

        dgv.Columns.Remove(clmMsg);
        if (ToolLifeColumns.Count == lifeCount) {
            dgv.Columns.Add(clmMsg);
            return;
        }
        if (ToolLifeColumns.Count > lifeCount) {
            while (ToolLifeColumns.Count > lifeCount) {
                var lastCol = ToolLifeColumns.Last();
                dgv.Columns.Remove(lastCol);
                ToolLifeColumns.Remove(lastCol);
            }
        } else {
            while (ToolLifeColumns.Count < lifeCount) {
                var _column = CreateVBarChartColumn();
                dgv.Columns.Add(_column);
                ToolLifeColumns.Add(_column);
            }
        }
        dgv.Columns.Add(clmMsg);
    }
    /// <summary>
    /// The tool column count equals the longest row after filtering. clmMsg is visible only when no
    /// row has any tool.
    /// </summary>
    private void ToolLifeDraw(bool refreshData) {
        Program.Log($"{this.Method()}", "", () => {
            // Data is reloaded only on refreshData or when no cache exists. Option changes reuse
            // the cache.
            if (CurrentDgvData is null || refreshData) {
                CurrentDgvData = Seq.CreateDgvDatas(Seq.SelectedMcInfos);
                ResetInfos = Seq.GetToolLifeResetInfos();
            }
            var _viewDgvData = FilterDgvData();
            var _totalRow = _viewDgvData.Count;
            var _maxClm = (_viewDgvData.Count > 0) ? _viewDgvData.Max(x => x.Value.Count) : 0;
            ToolLifeClmValidate(_maxClm);
            clmMsg.Visible = _maxClm <= 0;
            dgv.RowCount = _totalRow;
            var keys = _viewDgvData.Keys.ToList();
            for (var i = 0; i < dgv.RowCount; i++) {
                var key = keys[i];
                dgv[clmCountry, i].Value = key.McInfo.Country;
                dgv[clmCompany, i].Value = key.McInfo.Company;
                dgv[clmBuilding, i].Value = key.McInfo.Building;
                dgv[clmFactory, i].Value = key.McInfo.Factory;
                dgv[clmLine, i].Value = key.McInfo.LineName;
                dgv[clmMachinery, i].Value = key.McInfo.Name;
                // PathNo is zero-based, so the first path shows as 1.
                dgv[clmPathNo, i].Value = key.PathNo + 1;
                dgv.Rows[i].Height = ReduceEnabled.Not() ? DgvHeight : ReduceDgvHeight;
                dgv.Rows[i].Tag = key;
                var toolLifes = _viewDgvData[key];
                if (toolLifes.Count > 0) {
                    toolLifes.Sort((x, y) => {
                        var xItem = x.GetSortItem(ToolSortItem, LifeIsPercent);
                        var yItem = y.GetSortItem(ToolSortItem, LifeIsPercent);
                        // The multiplier of -1 reverses each comparison for descending order.
                        var order = (ToolSortOrder.Equals(ToolSortOrderItem.Asc) ? 1 : -1);
                        return xItem.CompareTo(yItem) * order;
                    });
                }
                var resetTools = ResetInfos.Where(x => x.McId == key.McInfo.McId).ToList();
                // Every tool cell is reset first. Columns beyond a row's tool count stay blank.
                for (var loop = 0; loop < ToolLifeColumns.Count; loop++) {
                    var cell = dgv[InfoColumnCount + loop, i].AsVBarChart();
                    ToolLifeCellReset(cell);
                    if (!toolLifes.ContainsIndex(loop)) continue;
                    var lifeInfo = toolLifes[loop];
                    cell.Value = GetToolValueStr(lifeInfo);
                    // The bar always shows used percent, even when the text and colour use the
                    // value.
                    cell.ChartValue = lifeInfo.DisplayLifePercent;
                    var type = GetLifeValueType(lifeInfo, LifeIsPercent);
                    // The colour test uses used percent in percent mode and the remaining value
                    // otherwise, with the threshold entry for the same type.
                    cell.ChartColor = LifeToColor(type.Equals(LifeValueType.Percent) ? lifeInfo.DisplayLifePercent : lifeInfo.DisplayRemToolLifeValue, type, lifeInfo.DisplayChangeType, Config.GraphThresholds[type]);
                    cell.Tag = lifeInfo;
                    cell.IsMultiLineText = true;
                    if (resetTools.FirstOrDefault(x => x.PathNo == lifeInfo.PathNo && x.ToolNo == lifeInfo.ToolNo) is not null) {
                        cell.Style.SetForeColors(ResetColor);
                    }
                }
                if (toolLifes.Count <= 0 && DisplayToolIsAll.Not()) {
                    // For a row left empty by the process filter, the message goes in the first
                    // column after the info columns. When no row has tools, that column is the
                    // visible clmMsg.
                    dgv[InfoColumnCount, i].Value = GetEmptyMsg(key);
                    dgv[InfoColumnCount, i].Style.SetForeColors(Color.Yellow);
                    dgv[InfoColumnCount, i].Style.WrapMode = DataGridViewTriState.True;
                }
            }
            Draw();
            chartViewCtrl.Draw();
        });
    }

    #region IDashboardApp インターフェース

    /// <summary>
    /// Ignores the call when the new id list has the same count as the selection and every id is
    /// already selected, so order does not matter. Otherwise it replaces the list in place, reloads
    /// synchronously and refreshes the controls.
    /// </summary>
    public void UpdateAction(UpdateActionArgs args) {
        var newMcids = args.McIdList;
        // 設定設備を変更
        if (Seq.Config.SelectedMcs.Count == newMcids.Count && newMcids.All(x => Seq.Config.SelectedMcs.Contains(x))) return;
        Seq.Config.SelectedMcs.Clear();
        Seq.Config.SelectedMcs.AddRange(newMcids);
        RefreshToolLifeList();
        editor.Update(false);
    }
    public void SelectMcAction(UpdateActionArgs args) {
        //Nothing!
    }

    public bool OpenTimeChartAction(OpenTimeChartActionArgs args) {
        return false; // 未実装
    }
    #endregion IDashboardApp インターフェース

    private void editDashboardCtrl1_EditDashboard(object sender, EventArgs e) {
        ViewerPluginBase.Program.Viewer.AddDashboardApp(DashboardAppType.ToolLifeMonitor);
    }

    /// <summary>
    /// Used by the view-mode and reset-enabled boxes. It only updates the editor and does not
    /// redraw grid data.
    /// </summary>
    private void ctrl_change(object sender, EventArgs e) {
        editor.Update();
    }
    /// <summary>
    /// Safe to call from any thread; the editor update is marshalled to the UI thread when needed.
    /// </summary>
    public void UpdateCtrl(bool doCtlToConfig) {
        this.InvokeIfRequired(() => {
            editor.Update(doCtlToConfig);
        });
    }


    /// <summary>
    /// Checks the form's visibility, not the chart control's, before redrawing.
    /// </summary>
    private void chartViewCtrl_VisibleChanged(object sender, EventArgs e) {
        if (this.Visible) {
            Draw();
        }
    }
}

/*
 * Shows repair and accident records for a set of machines, with a combo box to narrow the list to
 * one machine or show them all. The search-condition controls are bound to Config.SearchCond
 * through the editor, whose ConfigToCtl, CtlToConfig and Validate events each run a freshly built
 * Flow. RefreshAll reloads the combo items, asks Seq to reload accidents, redraws, and restarts
 * the auto-refresh timer. The timer repeats RefreshAll only while this form is among the active
 * MDI children and Seq does not ask to skip.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.McAccidentStatusPlugin.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.McAccidentStatus2;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    public partial class McAccident2MainForm : MdiChildFormBase
    {
        /// <summary>
        /// Set only by the constructor that takes a sequence; Config and SearchCond read through it
        /// on every access, so Load, Shown and every handler rely on that constructor having run.
        /// </summary>
        private McAccident2Seq Seq { get; }
        private Config Config => Seq.Config;
        private McAccident2SearchCondition SearchCond => this.Config.SearchCond;

        public override string MenuId => ViewerPlugin.MenuId;

        public McAccident2MainForm()
        {
            this.InitializeComponent();
            // In design mode, return before Gui.Init and the resource lookups so the designer
            // keeps its placeholder texts.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Resource numbers 4 to 22 replace the designer texts; numbers 1 to 3 are used later
            // for the machine count label, the reset confirmation and the progress caption.
            this.btnUpdate.Text = ResStr(4);
            this.label1.Text = ResStr(5);
            this.pnlMcSearch.Text = ResStr(6);
            this.btnMcSelect.Text = ResStr(7);
            this.pnlStateSearch.Text = ResStr(8);
            this.chkRejected.Text = ResStr(9);
            this.chkCompleted.Text = ResStr(10);
            this.chkRepaired.Text = ResStr(11);
            this.chkPaused.Text = ResStr(12);
            this.chkRepairing.Text = ResStr(13);
            this.chkRequested.Text = ResStr(14);
            this.label2.Text = ResStr(15);
            this.label3.Text = ResStr(16);
            this.btnResetConfig.Text = ResStr(17);
            this.label4.Text = ResStr(18);
            this.chkAutoRefresh.Text = ResStr(19);
            this.checkablePanel1.Text = ResStr(20);
            this.ConfigTitle = ResStr(21);

            this.Text = ResStr(22);
        }

        /// <summary>
        /// Chains to the parameterless constructor first, so the controls exist before the table is
        /// initialized with seq.
        /// </summary>
        public McAccident2MainForm(McAccident2Seq seq)
            : this()
        {
            this.Seq = seq;
            this.ctrlMcAccidentTable.Init(seq);
        }

        private void McAccident2MainForm_Load(object sender, EventArgs e)
        {
            // Load puts the stored condition into the controls, resets the table columns and draws
            // once; the data reload waits for Shown.
            this.editor.Update(false);
            this.ctrlMcAccidentTable.ResetColumns();
            DrawList();
        }

        private void McAccident2MainForm_Shown(object sender, EventArgs e)
        {
            // Paints the form before RefreshAll starts loading, then starts the timer if the
            // stored config enables auto refresh.
            this.Refresh();
            this.RefreshAll();
            this.ResetTimer();
        }

        /// <summary>
        /// Builds a new EditorFlow on every get, so each editor event uses bindings over whatever
        /// SearchCond Seq currently holds.
        /// </summary>
        private EditorFlow<McAccident2SearchCondition> Flow
        {
            get
            {
                var f = new EditorFlow<McAccident2SearchCondition>(this.SearchCond);
                f.AddConfigToCtl(() =>
                {
                    this.pnlMcSearch.TitleChecked = this.SearchCond.McFilterEnabled;
                    this.pnlStateSearch.TitleChecked = this.SearchCond.StateFilterEnabled;
                });
                f.AddCtlToConfig(() =>
                {
                    this.SearchCond.McFilterEnabled = this.pnlMcSearch.TitleChecked;
                    this.SearchCond.StateFilterEnabled = this.pnlStateSearch.TitleChecked;
                });
                // Links each checkbox to its state; the names differ, e.g. chkCompleted stands for
                // ACQUITTED and chkRepairing for EXECUTING. Both directions loop over this one
                // list.
                var stateCheckPair = new List<(KmCheckBox, McAccident2StateType)>()
                {
                    (this.chkRequested,  McAccident2StateType.REQUESTED),
                    (this.chkRepairing,  McAccident2StateType.EXECUTING),
                    (this.chkPaused,     McAccident2StateType.PAUSING),
                    (this.chkRepaired,   McAccident2StateType.REPAIRED),
                    (this.chkCompleted,  McAccident2StateType.ACQUITTED),
                    (this.chkRejected,   McAccident2StateType.REJECTED),
                };
                f.AddConfigToCtl(() =>
                {
                    // Formats ResStr(1) with the number of selected machine ids, e.g. 3 selected
                    // gives that format filled with 3.
                    this.labelSelectedMc.Text = ResStr(1).FormatStr(this.SearchCond.SelectedMcIds.Count);
                    foreach (var (c, x) in stateCheckPair)
                    {
                        c.Checked = this.SearchCond.SelectedStates.Contains(x);
                    }
                });
                f.AddCtlToConfig(() =>
                {
                    // Rebuilds the state list from scratch in pair order; with no box checked, an
                    // empty list is passed to Initialize.
                    var se = new List<McAccident2StateType>();
                    foreach (var (c, x) in stateCheckPair)
                    {
                        if (c.Checked)
                        {
                            se.Add(x);
                        }
                    }
                    this.SearchCond.SelectedStates.Initialize(se);
                });
                f.Add(this.numMonthsAgo, x => x.MonthsAgo, x => x.MonthsAgoRange);
                f.Add(this.chkAutoRefresh, _ => this.Config.AutoRefreshEnabled);
                f.Add(this.numAutoRefreshCycle, _ => this.Config.AutoRefreshCycle, c => this.Config.AutoRefreshCycleRange);
                f.AddConfigToCtl(() =>
                {
                    // While auto refresh is on, the whole config panel and the reset and update
                    // buttons are disabled, so the condition is edited only with auto refresh off.
                    this.pnlConfig.Enabled = !this.Config.AutoRefreshEnabled;
                    this.btnResetConfig.Enabled = !this.Config.AutoRefreshEnabled;
                    this.btnUpdate.Enabled = !this.Config.AutoRefreshEnabled;
                });
                return f;
            }
        }

        /// <summary>
        /// Two overloads because the designer wires plain EventHandler events and
        /// CheckablePanel.CtlChange, which carries ConfigCtlChangeEventArgs.
        /// </summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            this.editor.Update();
        }
        private void ctl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            this.editor.Update();
        }
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.Flow.ConfigToCtl();
        }
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.Flow.CtlToConfig();
        }
        private void editor_Validate(object sender, EventArgs e)
        {
            this.SearchCond.Validate();
        }

        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            this.Seq.SelectSearchMcs(this);
            this.editor.Update(false);
        }

        private void btnResetConfig_Click(object sender, EventArgs e)
        {
            // Cancel leaves the condition untouched; otherwise it is cleared and the cleared
            // values are shown.
            if (MsgBox.Show(ResStr(2), Program.Name, MsgBoxButtons.OkCancel).IsCancel()) return;
            this.SearchCond.Clear();
            this.editor.Update(false);
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            this.RefreshAll();
        }

        private void chkAutoRefresh_CheckedChanged(object sender, EventArgs e)
        {
            // Reads the config value before editor.Update, so isOn is true only when the box is
            // checked while the stored setting was still off; then one refresh runs at once.
            var isOn = this.chkAutoRefresh.Checked && !this.Config.AutoRefreshEnabled;
            this.editor.Update();
            this.ResetTimer();
            if (isOn)
            {
                this.RefreshAll();
            }
        }
        private void ResetTimer()
        {
            // Always stops first; restarts only when enabled, with the cycle taken as minutes,
            // e.g. 5 gives an interval of 300000 ms.
            this.tmrAutoRefresh.Stop();
            if (!this.Config.AutoRefreshEnabled) return;

            this.tmrAutoRefresh.Interval = DoubleMixIn.ToInt(IntMixIn.Minute(this.Config.AutoRefreshCycle).TotalMilliseconds);
            this.tmrAutoRefresh.Start();
        }
        private void tmrAutoRefresh_Tick(object sender, EventArgs e)
        {
            // Ticks are dropped while this form is not an active MDI child or Seq asks to skip;
            // the refresh goes through Skin.ExceptionResult instead of being called directly.
            if (!Program.Viewer.ActiveMdiChildren.Contains(this)) return;
            if (this.Seq.IsSkipAutoRefresh) return;

            Skin.ExceptionResult(this.RefreshAll);
        }

        public void RefreshAll()
        {
            // The combo is refreshed first so TargetMc matches it before accidents are reloaded;
            // the timer restart makes the next tick count from now.
            this.RefreshComboItems();
            this.Seq.RefreshAccidents();
            this.DrawList();
            this.ResetTimer();
        }

        public void ScrollToSelection()
        {
            this.ctrlMcAccidentTable.ScrollToSelection();
        }

        private void RefreshComboItems()
        {
            try
            {
                // Suppresses cboMc_SelectedValueChanged while items and selection are set here;
                // the finally clears the flag even if this throws.
                this.IsRefreshingComboItems = true;

                // Sorted copy of the selected machines with the all-machines entry inserted at
                // index 0.
                var mcs = this.Seq.SearchSelectedMcs.ToList();
                mcs.Sort((x, y) => MachineInfoKey.GetSortComparison(false).Invoke(x, y));
                mcs.Insert(0, InternalMixIn.AllSelectedMc);

                this.cboMc.Items.Set(mcs, mc => mc.ShortMcStr());

                var mcComboItems = this.cboMc.Items.Cast<Nameable<MachineInfo>>().ToList();
                // Restores the previous target by id; if it is no longer listed, falls back to the
                // all-select entry, then writes the result back to Seq and Config.
                var findCombo = mcComboItems.Find(x => x.Value.McId == this.Config.TargetMcId);
                if (findCombo == null)
                {
                    findCombo = mcComboItems.Find(x => x.Value.IsAllSelect());
                }
                this.cboMc.SelectedItem = findCombo;
                this.Seq.TargetMc = findCombo.Value;
                this.Config.TargetMcId = findCombo.Value.McId;
            }
            finally
            {
                this.IsRefreshingComboItems = false;
            }
        }

        private bool IsRefreshingComboItems { get; set; }

        private void cboMc_SelectedValueChanged(object sender, EventArgs e)
        {
            // Only user picks get through; they change the target and redraw without reloading
            // accidents.
            if (this.IsRefreshingComboItems) return;

            var nameableMc = (this.cboMc.SelectedItem as Nameable<MachineInfo>);
            if (nameableMc == null) return;

            var selectedMc = nameableMc.Value;
            this.Seq.TargetMc = selectedMc;
            this.Config.TargetMcId = selectedMc.McId;
            DrawList();
        }

        private void DrawList()
        {
            Skin.Progress(ResStr(3), () =>
            {
                // The table is hidden when Seq has no target machines; the machine info control
                // appears only for a single machine, the separator only for the all-select entry.
                this.ctrlMcAccidentTable.Visible = this.Seq.TargetMcs.Any();
                this.ctrlMcAccidentTable.Draw();

                this.ctrlMcInfo.Visible = !this.Seq.TargetMc.IsAllSelect();
                this.pnlSep.Visible = this.Seq.TargetMc.IsAllSelect();
                if (!this.Seq.TargetMc.IsAllSelect())
                {
                    this.ctrlMcInfo.Draw(this.Seq.TargetMc);
                }
            });
        }

        /// <summary>
        /// Looks up string number no under this form's class name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(McAccident2MainForm), no);
        }
    }
}

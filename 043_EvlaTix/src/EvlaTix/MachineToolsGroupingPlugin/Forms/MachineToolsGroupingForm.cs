/*
 * Hosts a machine-tool grouping view: the user first picks a machine-tool type, then chooses
 * machines in the config panel and runs a search whose results are drawn in the grouping control.
 * Every step reads or writes shared state on the MachineToolsGroupingSeq passed to the
 * constructor, which must be given before the form loads. The editor syncs the machine selector
 * with Config: ConfigToCtl fills it from Seq.SelectedMcs, and CtlToConfig stores the chosen IDs
 * per type. LoadAfterSelectType must run before the update button is used, since it fills the
 * selector's source and limit.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.MachineToolsGroupingPlugin.Ctrls;

namespace EvlaTix.MachineToolsGroupingPlugin.Forms
{
        public partial class MachineToolsGroupingForm : MdiChildFormBase
        {
                private MachineToolsGroupingSeq Seq { get; }

                public override string MenuId => ViewerPlugin.MenuId;

                public MachineToolsGroupingForm()
                {
                        this.InitializeComponent();
                        // In the designer, nothing past this point runs, so Gui setup and resource
                        // string lookups are skipped.
                        if (Program.IsDesignMode) { return; }

                        Gui.Init(this);
                        this.ChangeFont();
                        this.RefreshTabIndex();

                        // Replaces the designer placeholder texts with localized strings from
                        // ResStr.
                        this.btnUpdate.Text = ResStr(5);
                        this.ctrlMcSelect.Text = ResStr(6);
                        this.capMachineType.Text = ResStr(7);
                        this.Text = ResStr(8);

                }
                public MachineToolsGroupingForm(MachineToolsGroupingSeq seq) : this()
                {
                        this.Seq = seq;
                }

                #region クラス・ローカル関数群
                /// <summary>
                /// Only usable when the form was built with a Seq; the parameterless constructor
                /// leaves Seq unset.
                /// </summary>
                private Config Config => this.Seq.Config;
                #endregion

                #region フォーム処理
                private void McMaintenanceHistoryPlanForm_Load(object sender, EventArgs e)
                {
                        // Starts on the type-selection step: config panel hidden, grouping view
                        // hidden, type selector shown but disabled.
                        base.ConfigPanelVisible = false;
                        
                        this.ctrlMachineToolTypeSelect.Enabled = false;
                        this.ctrlMachineToolTypeSelect.Visible = true;
                        this.ctrlMachineToolGrouping.Visible = false;
                        this.ctrlMachineToolTypeSelect.Init(this.Seq);
                        this.ctrlMachineToolGrouping.Init(this.Seq);

                        // The type selector is enabled only after a 180 ms delay on a worker
                        // thread, marshalled back to the UI thread.
                        AsyncWork.StartNow(() =>
                        {
                                Thread.Sleep(180);
                                this.BeginInvokeIfRequired(() =>
                                {
                                        this.ctrlMachineToolTypeSelect.Enabled = true;
                                });
                        });
                }
                #endregion

                #region アクション処理
                /// <summary>
                /// Switches from type selection to machine selection and may be called off the UI
                /// thread, so all work is queued with BeginInvokeIfRequired.
                /// </summary>
                public void LoadAfterSelectType () 
                {
                        this.BeginInvokeIfRequired(() =>
                        {
                                this.ctrlMachineToolTypeSelect.Visible = false;
                                base.ConfigPanelVisible = true;
                                this.capMachineType.Text = ResStr(1) + this.Seq.SelectedMachineToolType.GetName();
                                // The icon is zoomed 2 px smaller than the picture box in each
                                // direction, e.g. 40x40 becomes 38x38.
                                this.pbxMachineType.Image = this.Seq.SelectedMachineToolType.GetIcon().Zoom(new Size(
                                        this.pbxMachineType.Width - 2,
                                        this.pbxMachineType.Height - 2));
                                this.pbxMachineType.BackColor = this.capMachineType.CaptionBackColor;
                                this.pnlMachineType.BackColor = this.capMachineType.CaptionBackColor;
                                // The selector queries Seq.SelectableMcs lazily through this
                                // delegate, and its limit replaces the designer value of 5.
                                this.ctrlMcSelect.GetMcInfosFunc = () => this.Seq.SelectableMcs;
                                this.ctrlMcSelect.SelectedUpperLimit = this.Seq.MaxSelectMcCount;

                                this.editor.Update(false);
                        });
                }
                private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
                {
                        this.editor.Update(e.DoCtlToConfig);
                }

                private void editor_ConfigToCtl(object sender, EventArgs e)
                {
                        this.ctrlMcSelect.McInfos = this.Seq.SelectedMcs;
                }

                private void editor_CtlToConfig(object sender, EventArgs e)
                {
                        // Overwrites the ID list for the current type only; other types keep their
                        // stored selections.
                        this.Config.SelectedMcIds[this.Seq.SelectedMachineToolType] =
                                this.ctrlMcSelect.McInfos.Select(x => x.McId).ToList();
                }

                private void btnUpdate_Click(object sender, EventArgs e)
                {
                        this.editor.Update();
                        // Reads the ID list stored for the current type; an empty list shows a
                        // warning and no search runs.
                        if (!this.Config.SelectedMcIds[this.Seq.SelectedMachineToolType].Any())
                        {
                                MsgBox.Show(ResStr(2), ResStr(3), MsgBoxButtons.OK, MessageBoxIcon.Warning);
                                return; 
                        }

                        this.SearchAndDraw();
                }

                private void SearchAndDraw()
                {
                        // Each stage runs under Seq.Lock; if the confirmation stage returns false,
                        // the reset and search stages are skipped.
                        if (!this.Seq.Lock(() => this.Seq.CheckDiffAndConfirmUpdate())) { return; }
                        this.Seq.Lock(this.Seq.ResetUpdateWork);
                        this.Seq.Lock(() =>
                        {
                                this.Seq.SearchAndAggregateData();

                                this.Draw(true);
                                this.ctrlMachineToolGrouping.Visible = true;
                                this.ctrlMachineToolGrouping.ResetGraphSizes();
                        });
                        return;
                }

                /// <summary>
                /// Full redraw shown behind a progress display; onInit is true only when called
                /// right after a new search.
                /// </summary>
                public void Draw(bool onInit = false)
                {
                        this.BeginInvokeIfRequired(() =>
                        {
                                Skin.Progress(ResStr(4), () =>
                                {
                                        this.ctrlMachineToolGrouping.Draw(onInit);
                                });
                        });
                }

                /// <summary>
                /// Redraws with one GroupingPartsNumData, without the progress display.
                /// </summary>
                public void Draw(GroupingPartsNumData data)
                {
                        this.BeginInvokeIfRequired(() =>
                        {
                                this.ctrlMachineToolGrouping.Draw(data);
                        });
                }
                #endregion
                /// <summary>
                /// Looks up numbered strings from the form's own "MachineToolsGroupingForm"
                /// section.
                /// </summary>
                private static string ResStr(int no) => ViewerPlugin.ResStr.Get("MachineToolsGroupingForm", no);
        }
}

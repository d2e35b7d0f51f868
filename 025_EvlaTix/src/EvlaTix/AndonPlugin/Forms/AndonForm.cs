/*
 * Shows an Andon object's Mcs through a list, a selected-Mc view, a map and two selectors of
 * AndonViewBase panels, and redraws them all with one queued async job. The constructor binds
 * every view to the Andon object and restores the panel sizes and the bottom selection from
 * AppValues. FormClosed writes those values back and unsubscribes. A redraw can come from
 * Andon.Change, from a selector change, from Load or from the timer. The timer skips its redraw
 * while a job is queued, the dashboard has no active form, a modal dialog is open or Mcs are being
 * selected.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AndonPlugin.Controls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.AndonPlugin.Forms
{
    internal partial class AndonForm : MdiChildFormBase, IDashboardApp
    {
        public Andon Andon { get; }

        public AppDashboardSeq DashboardSeq => Andon.DashboardSeq;

        public bool IsAutoLoadDrawForm => true;

        public void DrawCtrls()
        {
        }

        public void OnVisibleChanged(bool visible)
        {
        }

        private Config Config => (Config)Andon.DashboardSeq.GetAppConfig();

        /// <summary>
        /// Draw clears this queue before adding its job, so an earlier pending redraw is dropped.
        /// Draw and the timer read Count to decide whether a redraw is already waiting.
        /// </summary>
        private TaskQueue DrawingQueue { get; } = new TaskQueue();

        //-------------------------------------------------------------------------------

        public AndonForm(Andon andon)
        {
            // Must run first, because the control lookup and the font change below need the
            // designer's controls to exist.
            InitializeComponent();
            var selectableCtrls = this.CreateControlList<AndonViewBase>();
            this.ChangeFont();
            Gui.Init(this);

            // The designer leaves every view's Andon property null until the loop below assigns
            // it.
            Andon = andon;
            editDashboardCtrl.DashboardSeq = DashboardSeq;

            foreach (var selectableCtrl in selectableCtrls)
            {
                selectableCtrl.Andon = Andon;
            }

            foreach (var selector in Selectors)
            {
                selector.ListBackColor = Gui.DarkBackColor;
                selector.ListForeColor = Gui.TextColor;

                // The list captions come from each child's Name, so the designer's names are
                // replaced here.
                foreach (var child in selector.SelectableControls.Cast<AndonViewBase>())
                {
                    selector.SetListName(child, child.Name);
                }
            }

            Andon.Change += Andon_Change;

            AppValuesFunc = () => andon.AppValues;

            // Falls back to 300 when nothing is stored. The keys match the ones FormClosed writes.
            GetAppValues(this, "pnlBottom.Height", 300, x => { pnlBottomView.Height = x; });
            GetAppValues(this, "pnlLeft.Width", 300, x => { pnlLeftView.Width = x; });
            // The default of -1 matches no control, so the designer's selection stays unless a
            // stored index finds a panel.
            SetBottomSelectorSelectedIndex(Andon.AppValues.Get<int>(this, "BottomSelector.Selected", -1));

            // fromTimer is false, so this first draw is never skipped.
            Draw(false);

            btnVisibleMcSelect.Text = ResStr(1);
            Text = ResStr(2);
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private List<Selector> Selectors => new List<Selector> { LeftSelector, bottomSelector };

        private void AndonForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            Andon.AppValues.Set(this, "pnlBottom.Height", pnlBottomView.Height);
            Andon.AppValues.Set(this, "pnlLeft.Width", pnlLeftView.Width);
            Andon.AppValues.Set(this, "BottomSelector.Selected", BottomSelectorSelectedIndex);
            // Unsubscribing stops Andon from calling Draw on a closed form.
            Andon.Change -= Andon_Change;
        }

        private void Andon_Change(object sender, EventArgs e)
        {
            Draw();
        }

        //  brief: 画面更新

        private void Draw(bool fromTimer = false)
        {
            // Only timer redraws give way to a queued job; every other caller replaces it.
            if (fromTimer && DrawingQueue.Count >= 1) return;

            DrawingQueue.Clear();
            DrawingQueue.Add(async () =>
            {
                await progressRing.Show(1000, async () =>
                {
                    await this.InvokeIfRequired(async () =>
                    {
                        var logDic = new Dictionary<string, string>();
                        var sw = Stopwatch.StartNew();

                        // The timer's period grows with the number of Mcs. For example, 100 Mcs
                        // give 100 * 40 + 5000 = 9000 ms.
                        refreshTimer.Interval = (Andon.Mcs.Count * 40) + 5000;

                        // Saved so the loop below can notice when another Mc is selected during
                        // one of the awaits.
                        var selectedMc = Andon.SelectedMc;

                        var drawActions = new List<Func<Task>>();

                        // selectedMcView is drawn with false before RefreshMcsState and with true
                        // after it, so this order matters.
                        drawActions.Add(async () => { await selectedMcView.Draw(false); });
                        drawActions.Add(async () => { await mcListView.Draw(); });
                        drawActions.Add(async () => { await Andon.RefreshMcsState(); });
                        drawActions.Add(async () => { await selectedMcView.Draw(true); });
                        drawActions.Add(async () => { await mapView.Draw(); });

                        foreach (var selector in Selectors)
                        {
                            // Since C# 5 each foreach pass has its own variable, so each lambda
                            // draws its own selector.
                            drawActions.Add(async () =>
                            {
                                // Both selectors are hidden while no Mc is selected.
                                selector.Visible = Andon.HasSelectedMc;

                                if (Andon.HasSelectedMc)
                                {
                                    await (selector.SelectedControl as AndonViewBase)?.Draw();
                                }
                            });
                        }

                        foreach (var (draw, i) in drawActions.AndIndex())
                        {
                            // The remaining steps are dropped once the selected Mc changes, and
                            // nothing is logged for that run.
                            if (selectedMc.Info.McId != Andon.SelectedMc.Info.McId) return;

                            await draw();
                            // The key is the step index and the value is the time elapsed since
                            // the run began, not the length of that step.
                            logDic[i.ToString()] = sw.Elapsed.ToHHMMSSFFF();
                        }

                        logDic["END"] = sw.Elapsed.ToHHMMSSFFF();

                        Program.AddLog(this.Method(), logDic.JoinStr(","));
                    });
                });
            });
        }

        private void AndonForm_Load(object sender, EventArgs e)
        {
            mapView.InitLazily();
            Draw();
        }

        private void selector_SelectionChanged(object sender, EventArgs e)
        {
            // Ignores selection changes raised before the form has loaded, such as one the
            // constructor may cause.
            if (!IsLoaded) return;
            Draw();
        }

        private void refreshTimer_Tick(object sender, EventArgs e)
        {
            Skin.ExceptionIgnore(() =>
            {
                if (DrawingQueue.Count >= 1) return;
                if (!DashboardSeq.CheckContainsActiveForm()) return;

                // Waits while this form, or the MDI parent, owns a modal dialog.
                if (MdiParent != null && MdiParent.OwnedForms.Any(x => x.Modal)) return;
                if (OwnedForms.Any(x => x.Modal)) return;
                if (Andon.McSelecting) return;

                Draw(true);
            });
        }

        private void btnVisibleMcSelect_Click(object sender, EventArgs e)
        {
            Andon.SelectMcs(Program.Viewer.MainForm);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AndonForm), no);

        private void LeftSelector_Resize(object sender, EventArgs e)
        {

        }

        public double MapZoom => mapView.GetZoom();
        public MapType MapType => mapView.MapType;

        public void UpdateAction(UpdateActionArgs args)
        {
            Andon.DashboardUpdateAction(args);
        }

        public void SelectMcAction(UpdateActionArgs args)
        {
            // Only the first Mc id is used. An id that matches no Mc is ignored.
            if (args.McIdList.Count <= 0) return;
            var mcId = args.McIdList.FirstOrDefault();
            var mc = Andon.Mcs.FirstOrDefault(x => x.Info.McId == mcId);
            if (mc == null) return;
            Andon.SetSelectedMc(mc);
        }

        public bool OpenTimeChartAction(OpenTimeChartActionArgs args)
        {
            // Always returns false; this form opens no time chart.
            return false;
        }

        private void editDashboardCtrl_EditDashboard(object sender, EventArgs e)
        {
            Program.Viewer.AddDashboardApp(DashboardAppType.ALARM);
        }

        //-------------------------------------------------------------------------------
        //  functions

        private int BottomSelectorSelectedIndex => bottomSelector.SelectableControls.Cast<AndonViewBase>().ToList().FindIndex(x => x == bottomSelector.SelectedControl);

        private void SetBottomSelectorSelectedIndex(int index)
        {
            // An index that finds no control, such as -1, leaves the current selection as it is.
            var ctrl = bottomSelector.SelectableControls.Cast<AndonViewBase>().ToList().ValueOrDefault(index);

            if (ctrl != null)
            {
                bottomSelector.SelectedControl = ctrl;
            }
        }
    }
}

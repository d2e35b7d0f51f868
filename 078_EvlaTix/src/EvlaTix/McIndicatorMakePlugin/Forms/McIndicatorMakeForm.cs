/*
 * Drives a list of machine indicators through the modes kept in Seq: Search and View show the
 * machine selector and result table, while Edit shows the step navigation and a summary of the
 * condition being edited. All visibility and button state is recomputed in editor_ConfigToCtl, and
 * editor_CtlToConfig copies the selected machine ids back into the search condition. Each action
 * is marshalled with BeginInvokeIfRequired, asks Seq to change the data, redraws the table and
 * then calls editor.Update(false). Seq must come from the constructor that takes a sequence,
 * because Load and every action read it.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.McIndicatorMakePlugin.Properties;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.McIndicatorMakePlugin.Forms
{
    public partial class McIndicatorMakeForm : MdiChildFormBase
    {
        /// <summary>
        /// Set only by the constructor taking a sequence; Config and Condition below both read
        /// through it.
        /// </summary>
        private McIndicatorMakeSeq Seq { get; }
        private Config Config => Seq.Config;
        private McIndicatorInfoSearchCondition Condition => Config.SearchCondition;
        /// <summary>
        /// Step number of the page the edit navigation shows, or 0 when there is no page or it is
        /// not a StepCtrlBase.
        /// </summary>
        private int CurrentStepNo => (ctrlEditConfigNavigation.CurrentPage as Ctrls.StepCtrlBase)?.StepNo ?? 0;

        public override string MenuId => ViewerPlugin.MenuId;

        public McIndicatorMakeForm()
        {
            InitializeComponent();
            // In design mode, stop after the designer layout so runtime setup and resource strings
            // are skipped.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Replaces the designer placeholder texts with strings 7 to 14 from this form's
            // resource section.
            ctrlMcSelect.Text = ResStr(7);
            btnDelete.Text = ResStr(8);
            btnCopy.Text = ResStr(9);
            btnEdit.Text = ResStr(10);
            btnNewCondition.Text = ResStr(11);
            btnCancel.Text = ResStr(12);

            ConfigTitle = ResStr(13);
            Text = ResStr(14);
        }

        public McIndicatorMakeForm(McIndicatorMakeSeq seq) : this()
        {
            Seq = seq;
        }

        private void McIndicatorMakeForm_Load(object sender, EventArgs e)
        {
            // The selector reads machines from Seq when it needs them and reports a new selection
            // through Update, which stores the ids and searches.
            ctrlMcSelect.GetMcInfosFunc = () => Seq.AccesableMcs;
            ctrlMcSelect.McsSelectedFunc = Update;

            // Only the preselected machines the selector accepts are kept, and their ids are
            // stored before the child controls are initialised with Seq.
            Condition.SelectedMcIdList = ctrlMcSelect.ValidateMcInfos(Seq.SelectedMcs).ToList(x => x.McId);
            ctrlMainTableView.Init(Seq, this);
            ctrlMainTableView.ResetColumns();
            ctrlEditConfigNavigation.Init(Seq);
            ctrlCurrentCondition.Init(Seq);
            editor.Update(false);
        }

        private void McIndicatorMakeForm_Shown(object sender, EventArgs e)
        {
            // Paints first; the initial search runs only when at least one machine survived
            // validation in Load.
            Refresh();
            if (Condition.SelectedMcIdList.Any())
                SearchAndDraw(true);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Edit shows only the edit toolbar, navigation and condition summary; View shows the
            // view toolbar, selector and table; Search shows the toolbar and selector but not the
            // table.
            pnlViewTools.Visible = !(Seq.Mode == Mode.Edit);
            ctrlMainTableView.Visible = Seq.Mode == Mode.View;
            ctrlMcSelect.Visible = Seq.Mode == Mode.Search || Seq.Mode == Mode.View;
            ConfigTitleVisible = Seq.Mode == Mode.Search || Seq.Mode == Mode.View;
            pnlEditTools.Visible = Seq.Mode == Mode.Edit;
            ctrlEditConfigNavigation.Visible = Seq.Mode == Mode.Edit;
            ctrlCurrentCondition.Visible = Seq.Mode == Mode.Edit;
            ctrlCurrentCondition.Draw(Seq.EditedConfig, CurrentStepNo);
            ctrlMcSelect.McInfos = Seq.SelectedMcs;
            // Edit, copy and delete all need a selected row in the table.
            btnEdit.Enabled = ctrlMainTableView.HasSelectedRow;
            btnCopy.Enabled = ctrlMainTableView.HasSelectedRow;
            btnDelete.Enabled = ctrlMainTableView.HasSelectedRow;
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Condition.SelectedMcIdList = ctrlMcSelect.McInfos.ToList(x => x.McId);
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Condition.Validate();
        }

        public void Ctrl_Change()
        {
            editor.Update();
        }

        private bool Update(List<MachineInfo> mcInfos)
        {
            // An empty selection shows warning strings 1 and 2 and returns false without
            // searching; otherwise the new ids are searched and drawn.
            Condition.SelectedMcIdList = mcInfos.ToList(x => x.McId);
            if (!Condition.SelectedMcIdList.Any())
            {
                MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OK, MessageBoxIcon.Exclamation);
                return false;
            }
            SearchAndDraw(true);
            return true;
        }

        public void SearchAndDraw(bool cancelable = false)
        {
            // Work is posted to the UI thread; if Seq's search returns false nothing is drawn, and
            // any exception is recorded and shown instead of propagating.
            this.BeginInvokeIfRequired(() =>
            {
                try
                {
                    editor.Update(false);
                    if (!Seq.SearchInfosAndPrepareDisplayData(cancelable)) return;
                    if (DrawInner(cancelable: cancelable))
                        editor.Update(false);
                }
                catch (Exception e)
                {
                    Program.SetErr(e);
                    Program.ShowErrMsgBox(e);
                }
            });
        }

        /// <summary>
        /// Without cancelable, draws directly and returns true. With it, drawing runs inside a
        /// cancelable progress dialog, and done becomes true only when the draw finished with no
        /// cancellation pending, so a cancelled draw returns false and SearchAndDraw skips its
        /// second editor update.
        /// </summary>
        private bool DrawInner(string selectIndicatorId = "", bool cancelable = false)
        {
            if (!cancelable)
            {
                ctrlMainTableView.Draw(selectIndicatorId);
                return true;
            }
            var done = false;
            Skin.ExceptionResult(() =>
            {
                Skin.CancelableProgress(ResStr(3), args =>
                {
                    this.BeginInvokeIfRequired(() =>
                    {
                        ctrlMainTableView.Draw(selectIndicatorId, args);
                        if (args.CancellationPending) return;
                        done = true;
                    });
                });
            });
            return done;
        }

        /// <summary>
        /// Looks up string number no in this form's resource section.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("McIndicatorMakeForm", no);

        private void btnNewCondition_Click(object sender, EventArgs e)
        {
            Add();
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            // An empty or whitespace id means no row is selected, so the click does nothing.
            var indicatorId = ctrlMainTableView.GetSelectedIndicatorId();
            if (indicatorId.IsNullOrWhiteSpace()) return;
            Edit(indicatorId);
        }

        private void btnCopy_Click(object sender, EventArgs e)
        {
            var indicatorId = ctrlMainTableView.GetSelectedIndicatorId();
            if (indicatorId.IsNullOrWhiteSpace()) return;
            Copy(indicatorId);
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            var indicatorId = ctrlMainTableView.GetSelectedIndicatorId();
            if (indicatorId.IsNullOrWhiteSpace()) return;
            Delete(indicatorId);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Cancel acts only in Edit mode.
            if (Seq.Mode == Mode.Edit)
            {
                ctrlEditConfigNavigation.CancelEdit();
                editor.Update();
            }
        }

        #region アクション

        public void Add()
        {
            this.BeginInvokeIfRequired(() =>
            {
                // StartEdit with no config begins a new condition.
                ctrlEditConfigNavigation.StartEdit();
                editor.Update();
            });
        }

        public void Edit(string indicatorId)
        {
            // The stored config is fetched before the edit is posted to the UI thread.
            var config = Seq.GetManageConfig(indicatorId);
            this.BeginInvokeIfRequired(() =>
            {
                ctrlEditConfigNavigation.StartEdit(config);
                editor.Update();
            });

        }

        public void Copy(string indicatorId)
        {
            this.BeginInvokeIfRequired(() =>
            {
                // When the copy succeeds, the table is redrawn with the new indicator selected.
                var (isSuccess, newIndicatorId) = Seq.Copy(indicatorId);
                if (!isSuccess) return;
                DrawInner(newIndicatorId);
                editor.Update(false);
            });
        }

        public void Delete(string indicatorId)
        {
            this.BeginInvokeIfRequired(() =>
            {
                // When the delete succeeds, the table is redrawn with an empty selection id.
                if (!Seq.Delete(indicatorId)) return;
                DrawInner();
                editor.Update(false);
            });
        }

        public void Draw(string selectIndicatorId)
        {
            this.BeginInvokeIfRequired(() =>
            {
                DrawInner(selectIndicatorId);
                editor.Update(false);
            });
        }

        public void ShowMenu(string indicatorId)
        {
            // Offers edit, copy, delete and history for the clicked indicator, each entry holding
            // the action to run.
            var menuList = new List<KmSelectFormItem<System.Action>>
            {
                new KmSelectFormItem<System.Action>(ResStr(3), () => Edit(indicatorId),
                    Properties.Resources.Edit20.Invert()),
                new KmSelectFormItem<System.Action>(ResStr(4), () => Copy(indicatorId),
                    Properties.Resources.Copy20.Invert()),
                new KmSelectFormItem<System.Action>(ResStr(5), () => Delete(indicatorId),
                    Properties.Resources.Delete20.Invert()),
                new KmSelectFormItem<System.Action>(ResStr(6), () => Seq.ShowHistory(indicatorId),
                    Properties.Resources.IndicatorHistoryForm),
            };
            var selectValueForm = new KmSelectForm<System.Action>() { Size = new Size(500, 500) };
            selectValueForm.SetItems(menuList);
            // The chosen action runs only if the dialog returns OK; the dialog is disposed either
            // way.
            if (selectValueForm.ShowDialogAndDispose(this).IsNotOk()) return;
            selectValueForm.SelectedValue?.Invoke();
        }

        #endregion

        private void ctrlEditConfigNavigation_OnNavigated(object sender, EventArgs e)
        {
            // Updates the editor after each page change so the form state follows the new step.
            editor.Update(false);
        }
    }
}

/*
 * Wizard page where the user sets the conditions for auto-learning: the target period, the
 * learning priority for process and tool values, and learning limits on cycle time percent and
 * process count. The constructor builds the controls and, outside design mode, formats them and
 * loads each label's text from resources. The Flow property binds each control to a field of
 * Seq.Config, and steps that fill a combo box's items are added before the step that binds that
 * combo box. Every date, numeric and combo control raises ctl_CtlChange when validated or when its
 * selection changes, and that handler calls OnCtlChange(true).
 */
using System;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    internal partial class MultiAutoPage : MultiAutoLearningPageBase
    {
        public MultiAutoPage()
            : base()
        {
            this.InitializeComponent();

            // Returning right after InitializeComponent keeps Gui.Init and the resource lookups
            // from running in the designer.
            if (Program.IsDesignMode)
            {
                return;
            }

            // FormatGui
            Gui.Init(this);

            // ResString
            this.label7.Text = ResStr(1);
            this.label8.Text = ResStr(2);
            this.label4.Text = ResStr(3);
            this.label6.Text = ResStr(4);
            this.label1.Text = ResStr(5);
            this.label13.Text = ResStr(6);
            this.label11.Text = ResStr(7);
            this.label12.Text = ResStr(8);
            this.label10.Text = ResStr(9);
            this.label9.Text = ResStr(10);
            this.label5.Text = ResStr(11);
            this.label3.Text = ResStr(12);
            this.label2.Text = ResStr(13);
        }

        #region IWizardPageInterface の実装

        public override bool CanUsePrevButton
        {
            get { return false; }
        }

        public override bool CanUseNextButton
        {
            get { return true; }
        }

        public override void GoForward()
        {
            // Moving focus off the active control makes WinForms raise its Validated event, so a
            // value still being typed is handled before OnCtlChange and NavigateNext.
            SelectNextControl(this.ActiveControl, true, true, true, true);
            OnCtlChange(true);
            NavigateNext();
        }

        #endregion

        #region EditorFlow

        protected override EditorFlow<MultiAutoLearningSeq> Flow
        {
            get
            {
                // A new flow over the current Seq is built each time this property is read.
                var flow = new EditorFlow<MultiAutoLearningSeq>(this.Seq);
                // 対象期間
                flow.Add(this.dtmBegin, x => x.Config.DateMin);
                flow.Add(this.dtmEnd, x => x.Config.DateMax);
                // 学習優先度
                flow.Add(_ =>
                {
                    // 学習優先度(工程系)
                    ComboBoxMixIn.Set(this.cboProcessValueType.Items, this.Seq.Config.ProcessPriorityValueTypes, x => x.Name());
                });
                flow.Add(this.cboProcessValueType, x => x.Config.ProcessPriority.ValueType);
                // The third lambda gives the allowed range for numProcessValue, taken from the
                // same priority config as its value.
                flow.Add(this.numProcessValue, x => x.Config.ProcessPriority.Value, x => x.Config.ProcessPriority.ValueRange);
                flow.Add(_ =>
                {
                    // This step is added just before the cboProcessValueUnit binding, so the list
                    // holds every GetAll value before the bound unit is applied.
                    ComboBoxMixIn.Set(this.cboProcessValueUnit.Items, LearningPriorityValueUnitMixIn.GetAll(), x => x.Name());    // コレクションを切り替えるので
                });
                flow.Add(this.cboProcessValueUnit, x => x.Config.ProcessPriority.ValueUnit);
                // 学習優先度(工具系)
                flow.Add(x =>
                {
                    // The tool row is hidden unless ToolSupport() is true for the major type, but
                    // the tool bindings below are still added either way.
                    this.pnlTool.Visible = (x.Config.MajorType.ToolSupport());
                });
                flow.Add(_ =>
                {
                    ComboBoxMixIn.Set(this.cboToolValueType.Items, this.Seq.Config.ToolPriorityValueTypes, x => x.Name());
                });
                flow.Add(this.cboToolValueType, x => x.Config.ToolPriority.ValueType);
                flow.Add(this.numToolValue, x => x.Config.ToolPriority.Value, x => x.Config.ToolPriority.ValueRange);
                flow.Add(_ =>
                {
                    ComboBoxMixIn.Set(this.cboToolValueUnit.Items, LearningPriorityValueUnitMixIn.GetAll(), x => x.Name());    // コレクションを切り替えるので
                });
                flow.Add(this.cboToolValueUnit, x => x.Config.ToolPriority.ValueUnit);
                // 学習制限
                flow.Add(this.numCycleTimeMinPer, x => x.Config.CycleTimeMinPer, x => x.Config.CycleTimeMinPerRange);
                flow.Add(this.numCycleTimeMaxPer, x => x.Config.CycleTimeMaxPer, x => x.Config.CycleTimeMaxPerRange);
                flow.Add(this.numProcessCountMin, x => x.Config.ProcessCountMin, x => x.Config.ProcessCountMinRange);
                flow.Add(this.numProcessCountMax, x => x.Config.ProcessCountMax, x => x.Config.ProcessCountMaxRange);

                return flow;
            }
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            // The same handler serves every control on the page, so it does not look at the
            // sender.
            this.OnCtlChange(true);
        }

        #endregion

        protected override void OnNavigatingInner()
        {
        }

        /// <summary>
        /// Looks up text number no in the "MultiAutoPage" resource group.
        /// </summary>
        private static string ResStr(int no) { return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("MultiAutoPage", no); }
    }
}

/*
 * Binds the cost-detail dialog's controls to the cost model, shows the computed cost figures, and
 * handles the dialog's buttons. The Flow property registers two-way value bindings and then
 * refresh steps that fill the result labels, match and set up one tool view per tool element, and
 * set panel visibility and enabled state. The editor's ConfigToCtl, CtlToConfig and Validate
 * events pass through that flow and then through every tool view. The buttons change the model
 * (adding or removing tool items, or copying process-config values) and then call
 * editor.Update(false) so the controls show the new state.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Pages;
using System;
using System.Linq;

#nullable enable

namespace EvlaTix.ToolConsultingPlugin.Guis
{
    internal partial class CostDetailForm : KmDialogBase
    {

        /// <summary>
        /// Each read builds a new EditorFlow, so nothing is cached between handler calls and each
        /// lambda reads the form's state when the flow runs it.
        /// </summary>
        private EditorFlow<CostDetailForm> Flow
        {
            get
            {
                var res = new EditorFlow<CostDetailForm>(this);
                res.Add(bolShowPriceToMaker, x => x.Current.ShowPriceToMaker);
                res.Add(() => 
                {
                    // 常に工具費は払うものとしてチェックをオンにしておく。
                    chkToolCostEnable.Checked = true;
                });
                res.Add(chkHumanCostEnable, x => x.Basic.HumanCostEnable);
                // The third argument gives the allowed range from a static range property on the
                // cost info type, and the discarded parameter shows that the range does not depend
                // on the instance being edited.
                res.Add(numHumanWorkUnitPrice, x => x.Basic.HumanWorkUnitPrice, _ => ToolConsultingBasicCostInfo.HumanWorkUnitPriceRange);
                res.Add(chkMachineCostEnable, x => x.Basic.MachineCostEnable);
                res.Add(numMachineUnitPrice, x => x.Basic.MachineUnitPrice, _ => ToolConsultingBasicCostInfo.MachineUnitPriceRange);
                res.Add(chkPowerCostEnable, x => x.Basic.PowerCostEnable);
                res.Add(numPowerUnitPrice, x => x.Basic.PowerUnitPrice, _ => ToolConsultingBasicCostInfo.PowerUnitPriceRange);
                res.Add(chkCo2CostEnable, x => x.Basic.Co2CostEnable);
                res.Add(numCo2UnitPrice, x => x.Basic.Co2UnitPrice, _ => ToolConsultingBasicCostInfo.Co2UnitPriceRange);
                res.Add(numCo2EmissionStandard, x => x.Basic.Co2EmissionStandard, _ => ToolConsultingBasicCostInfo.Co2EmissionStandardRange);
                res.Add(numHumanWorkTime, x => x.Other.HumanWorkTime, _ => ToolConsultingOtherCostInfo.HumanWorkTimeRange);
                res.Add(numMachineProcessTime, x => x.Other.MachineProcessTime, _ => ToolConsultingOtherCostInfo.MachineProcessTimeRange);
                res.Add(numPowerConsumption, x => Other.PowerConsumption, _ => ToolConsultingOtherCostInfo.PowerConsumptionRange);
                res.Add(numTargetTotalCost, x => x.Basic.TargetTotalCost, _ => ToolConsultingBasicCostInfo.TargetTotalCostRange);
                res.Add(numNumberOfAnnualProcessing, x => x.Basic.NumberOfAnnualProcessing, _ => ToolConsultingBasicCostInfo.NumberOfAnnualProcessingRange);

                res.AddConfigToCtl(() => 
                {
                    // Every figure is formatted with "0", which rounds to a whole number, so a
                    // cost of 1234.6 is shown as "1235".
                    var calc = GetCalc();
                    lblHumanWorkCost.Text = calc.HumanWorkCost.ToString("0");
                    lblMachineCost.Text = calc.MachineCost.ToString("0");
                    lblPowerCost.Text = calc.PowerCost.ToString("0");
                    lblCo2Emissions.Text = calc.Co2Emissions.ToString("0");
                    lblCo2EmissionsCost.Text = calc.Co2EmissionsCost.ToString("0");
                    lblTotalCost.Text = calc.TotalCost.ToString("0");
                    lblRatioToTarget.Text = calc.RatioToTarget.ToString("0");
                    lblRatioToTarget.BackColor = calc.RatioToTargetColor;
                    lblAnnualImproveAmount.Text = calc.AnnualImproveAmount.ToString("0");
                    lblTotalToolCostPerWorkpice.Text = calc.TotalToolCostPerWorkpice.ToString("0");
                });
                // This step makes the number of views equal the number of tool elements before the
                // next step pairs them. Zip stops at the shorter sequence, so without the resize
                // some elements would get no view.
                res.AddConfigToCtl(() => ToolViews.Resize(Tool.Elems.Count));
                res.AddConfigToCtl(() => 
                {
                    // Each view gets the sequence, the current entry and its element, plus the
                    // form's display flags. It is then given its tab name in the selector and made
                    // visible there.
                    foreach (var (toolElem, view) in Tool.Elems.Zip(ToolViews))
                    {
                        view.Init(Seq, Current, toolElem);
                        view.BackColor = selIToolViews.ListBackColor;
                        view.IsShowPrice = IsShowPrice;
                        view.ReadOnly = ReadOnly;
                        view.IsMakerEdit = IsMakerEdit;
                    
                        selIToolViews.SetListName(view, view.TabName);
                        selIToolViews.SetListVisible(view, true);
                    }
                });
                res.AddConfigToCtl(() =>
                {
                    lblTitleMsg.Visible = !ReadOnly;
                    // The maker-price option appears only for a client-side, current entry whose
                    // Seq.IsShareMc is false.
                    pnlShowPriceToMaker.Visible = Seq.IsClient && IsCurrent && !Seq.IsShareMc;
                    pnlHumanWorkUnitPrice.Visible = Basic.HumanCostEnable && IsShowPrice;
                    pnlMachineUnitPrice.Visible = Basic.MachineCostEnable && IsShowPrice;
                    pnlPowerUnitPrice.Visible = Basic.PowerCostEnable && IsShowPrice;
                    pnlCo2UnitPrice.Visible = Basic.Co2CostEnable && IsShowPrice;
                    pnlCo2EmissionStandard.Visible = Basic.Co2CostEnable && IsShowPrice;
                    pnlToolElemEdit.Visible = !ReadOnly;
                    pnlTotalToolCostPerWorkpice.Visible = IsShowPrice;
                    pnlHumanWorkCost.Visible = IsShowPrice;
                    pnlMachineCost.Visible = IsShowPrice;
                    pnlPowerCost.Visible = IsShowPrice;
                    pnlCo2EmissionsCost.Visible = IsShowPrice;
                    pnlTotalCost.Visible = IsShowPrice;
                    pnlRatioToTarget.Visible = !(Seq.IsClient && IsCurrent);
                    pnlTargetTotalCost.Visible = IsShowPrice;
                    pnlAnnualImproveAmount.Visible = IsShowPrice;
                    pnlHumanCostArea.Visible = Basic.HumanCostEnable;
                    pnlMachineCostArea.Visible = Basic.MachineCostEnable;
                    pnlPowerCostArea.Visible = Basic.PowerCostEnable;
                    pnlCo2CostArea.Visible = Basic.Co2CostEnable;
                    // This line reads the Visible values set on the lines above, so it must stay
                    // after them. The area is shown when either the ratio panel or the total panel
                    // is shown.
                    pnlTotalCostArea.Visible = pnlRatioToTarget.Visible | pnlTotalCost.Visible;
                    // NearlyEquals compares within a tolerance. The button is shown only while the
                    // stored time differs from ProcessConfig, so after a click copies the value
                    // and the update runs, the button hides itself.
                    btnSetProcessTime.Visible = IsCurrent && !ReadOnly && !Other.MachineProcessTime.NearlyEquals(ProcessConfig.TimeValue);
                    btnSetPower.Visible = IsCurrent && !ReadOnly && !Other.PowerConsumption.NearlyEquals(ProcessConfig.PowerValue);
                    btnOk.Visible = !ReadOnly;
                    if (ReadOnly)
                    {
                        // In read-only mode the OK button is hidden, so the cancel button is
                        // relabelled with resource string 4 and becomes the only way to close the
                        // dialog.
                        btnCancel.Text = ResStr(4);
                    }
                });
                res.AddConfigToCtl(() =>
                {
                    // With no selection, null != 1 evaluates to true, so only an explicit
                    // selection of tool No 1 disables the button.
                    btnRemove.Enabled = SelectedElement?.No != 1; // 工具No1は削除禁止
                    bolShowPriceToMaker.Enabled = IsCurrent && !ReadOnly;
                    // This stays disabled so that the forced check set earlier cannot be cleared.
                    chkToolCostEnable.Enabled = false;
                    chkHumanCostEnable.Enabled = IsCurrent && !ReadOnly;
                    numHumanWorkUnitPrice.Enabled = IsCurrent && !ReadOnly;
                    chkMachineCostEnable.Enabled = IsCurrent && !ReadOnly;
                    numMachineUnitPrice.Enabled = IsCurrent && !ReadOnly;
                    chkPowerCostEnable.Enabled = IsCurrent && !ReadOnly;
                    numPowerUnitPrice.Enabled = IsCurrent && !ReadOnly;
                    chkCo2CostEnable.Enabled = IsCurrent && !ReadOnly;
                    numCo2UnitPrice.Enabled = IsCurrent && !ReadOnly;
                    numCo2EmissionStandard.Enabled = IsCurrent && !ReadOnly;
                    // Unlike the unit prices, the times and the power consumption can be edited
                    // even when the entry is not current.
                    numHumanWorkTime.Enabled = !ReadOnly;
                    numMachineProcessTime.Enabled = !ReadOnly;
                    numPowerConsumption.Enabled = !ReadOnly;
                    numTargetTotalCost.Enabled = IsCurrent && !ReadOnly;
                    numNumberOfAnnualProcessing.Enabled = IsCurrent && !ReadOnly;
                });

                return res;
            }
        }

        /// <summary>
        /// The form-level controls are filled first and then each tool view fills its own controls.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
            foreach (var view in ToolViews) view.ConfigToCtl();
        }

        /// <summary>
        /// This mirrors the handler above: the form's bindings are written back to the model first,
        /// then each tool view.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
            foreach (var view in ToolViews) view.CtlToConfig();
        }

        /// <summary>
        /// Only the tool views are asked to validate; the form's own bindings are not checked in
        /// this handler.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            foreach (var view in ToolViews) view.CtlValidate();
        }

        private void ctl_Change(object sender, EventArgs e)
        {
            // Any control change triggers an editor update with its default argument. The button
            // actions below pass false instead.
            this.editor.Update();
        }

        private void CostDetailForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            DialogResult = System.Windows.Forms.DialogResult.OK;
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            TabDrawSuspend(() => 
            {
                Tool.AddToolItem();
                editor.Update(false);
                // The editor update has just created a view for the new tool, so the last
                // selectable control is its tab. LastOrDefault yields null if there are none.
                selIToolViews.SelectedControl = selIToolViews.SelectableControls.LastOrDefault();
            });
        }

        private void btnRemove_Click(object sender, EventArgs e)
        {
            TabDrawSuspend(() =>
            {
                // After the item is removed, the update shrinks ToolViews to match and sets up the
                // remaining views again.
                Tool.RemoveToolItem(SelectedElement!);
                editor.Update(false);
            });
        }

        /// <summary>
        /// Defers layout of the tab selector while the action adds or removes views. The finally
        /// block resumes layout even if the action throws.
        /// </summary>
        private void TabDrawSuspend(Action act)
        {
            try
            {
                this.selIToolViews.SuspendLayout();
                act();
            }
            finally
            {
                this.selIToolViews.ResumeLayout();
            }
        }

        private void btnSetProcessTime_Click(object sender, EventArgs e)
        {
            SetProcessTime();
            editor.Update(false);
        }

        private void btnSetPower_Click(object sender, EventArgs e)
        {
            SetPower();
            editor.Update(false);
        }

        /// <summary>
        /// Does nothing for a non-current entry. The matching button is only visible when IsCurrent
        /// is true anyway.
        /// </summary>
        private void SetProcessTime()
        {
            if (!IsCurrent) return;
            Other.MachineProcessTime = ProcessConfig.TimeValue;
        }

        private void SetPower()
        {
            if (!IsCurrent) return;
            Other.PowerConsumption = ProcessConfig.PowerValue;
        }


        /// <summary>
        /// Looks up a localized string by this form's class name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CostDetailForm), no);

        /// <summary>
        /// Disposes the designer-created components container, if any, before the base dialog's own
        /// disposal.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

    }
}

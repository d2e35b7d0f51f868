/*
 * Dialog that edits an OkAndSimulatedThresholdCalcConfig through one item editor per simulated NG
 * type, each editor holding its own copy of that type's settings. The editor component's
 * ConfigToCtl handler copies each type's entry from Config into its item and refreshes the item's
 * controls, and CtlToConfig copies the other way. Any item change calls editor.Update, and OK runs
 * a final update and ValidateAll before closing with an OK result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin.Results
{
    public partial class OkAndSimulatedThresholdCalcConfigForm : KmDialogBase
    {
        public OkAndSimulatedThresholdCalcConfig Config { get; } = new OkAndSimulatedThresholdCalcConfig();
        List<OkAndSimulatedThresholdCalcItemConfigEditor> Items { get; } = new List<OkAndSimulatedThresholdCalcItemConfigEditor>();

        public OkAndSimulatedThresholdCalcConfigForm()
        {
            InitializeComponent();

            // In the designer no item editors are built.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            btnCancel.Text = ResStr(1);
            Text = ResStr(2);

            // Types are added in reverse because a Top-docked control added later sits higher, so
            // the first type from GetAll ends up at the top.
            foreach (var type in AiSimulatedNgTypeMixIn.GetAll(true).AsEnumerable().Reverse())
            {
                var item = new OkAndSimulatedThresholdCalcItemConfigEditor { Type = type, Dock = System.Windows.Forms.DockStyle.Top };
                item.Changed += (_, _) => editor.Update();
                Items.Add(item);
                pnlItems.Controls.Add(item);
            }
        }

        private void OkAndSimulatedThresholdCalcConfigForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            editor.Update();
            Config.ValidateAll();
            this.Close(System.Windows.Forms.DialogResult.OK);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close(System.Windows.Forms.DialogResult.Cancel);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            foreach (var item in Items)
            {
                // Copying first makes the item's controls show the dialog's values rather than the
                // item's previous copy.
                item.Config.CopyFrom(Config.Items[item.Type]);
                item.ConfigToCtl();
            }
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            foreach (var item in Items)
            {
                // Controls are read into the item's Config before it is copied, so the dialog
                // receives the latest input.
                item.CtlToConfig();
                Config.Items[item.Type].CopyFrom(item.Config);
            }
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Config.Validate();
        }

        static string ResStr(int no)
        {
            return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("OkAndSimulatedThresholdCalcConfigForm", no);
        }
    }
}

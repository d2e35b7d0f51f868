/*
 * Lets the user edit a DioDebugInConfig in a small dialog. The Editor component's ConfigToCtl,
 * CtlToConfig and Validate events are handled here to move values between Config and the controls.
 * Load calls editor.Update(false), while every control change and the form's closing call
 * editor.Update().
 */
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System;

namespace Ralvero.Common.Device
{
    internal partial class DioDebugInConfigForm : Form
    {
        /// <summary>
        /// Replaced by a fresh default in the constructor, so a Config assigned after construction
        /// but before Load is what the controls show.
        /// </summary>
        public DioDebugInConfig Config { get; set; }
        public DioDebugInConfigForm()
        {
            InitializeComponent();
            this.RefreshTabIndex();
            Config = new DioDebugInConfig();
        }

        private void editor_ConfigToCtl(object sender, System.EventArgs e)
        {
            // The mode list is rebuilt from every mode each time, before the current mode is
            // selected.
            cboMode.Items.Set(x => x.Name(), DioDebugInModeMixIn.GetAll());
            cboMode.SelectItem(Config.Mode);

            // Hidden rows still get their value and range, so CtlToConfig reads every box whether
            // shown or not.
            pnlInterval.Visible = Config.IntervalEditable;
            numInterval.SetValue(Config.Interval, Config.IntervalRange);

            pnlSyncNo.Visible = Config.SyncNoEditable;
            numSyncNo.SetValue(Config.SyncNo, Config.SyncNoRange);

            pnlDelay.Visible = Config.DelayEditable;
            numDelay.SetValue(Config.Delay, Config.DelayRange);
        }
        private void editor_CtlToConfig(object sender, System.EventArgs e)
        {
            Config.Mode = cboMode.SelectedItem<DioDebugInMode>();
            Config.Interval = numInterval.Value.ToDbl();
            Config.SyncNo = numSyncNo.Value.ToInt();
            Config.Delay = numDelay.Value.ToDbl();
        }
        private void editor_Validate(object sender, System.EventArgs e)
        {
            Config.Validate();
        }

        /// <summary>
        /// Shared by the combo's SelectedIndexChanged and each numeric box's Validated event.
        /// </summary>
        private void ctl_Change(object sender, System.EventArgs e)
        {
            editor.Update();
        }

        private void DioDebugInConfigForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            editor.Update();
        }

        private void DioDebugInConfigForm_Load(object sender, System.EventArgs e)
        {
            this.editor.Update(false);
        }

        /// <summary>
        /// Closing raises FormClosing, which runs editor.Update() one last time.
        /// </summary>
        private void btnOk_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }
    }
}

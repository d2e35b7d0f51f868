/*
 * Edits an AioDebugInConfig held in Config through the editor component. The editor raises
 * ConfigToCtl to fill the controls from Config, CtlToConfig to copy them back, and Validate to
 * check the result. The designer wires each field's Validated event, and the mode combo's
 * SelectedIndexChanged, to ctl_Change, which calls editor.Update(); FormClosing calls it too,
 * while Load calls Update(false).
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    partial class AioDebugInConfigForm : Form
    {
        #region IO

        public AioDebugInConfig Config { get; set; }

        #endregion

        public AioDebugInConfigForm()
        {
            InitializeComponent();
            this.RefreshTabIndex();
            // A default instance gives the editor handlers an object to read and write even if no
            // Config is assigned.
            this.Config = new AioDebugInConfig();
        }

        #region 表示

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.cboMode.Items.Set(x => x.Name(), AioDebugInModeMixIn.GetAll());
            this.cboMode.SelectItem(this.Config.Mode);
            this.numOffValue.SetValue(this.Config.OffValue, this.Config.ValueRange);
            this.numBaseValue.SetValue(this.Config.BaseValue, this.Config.ValueRange);
            this.numNoiseValue.SetValue(this.Config.NoiseValue, this.Config.ValueRange);
            // The Amp, Ratio, File and Col Index rows are shown or hidden from Config flags, but
            // their controls are still filled here and still copied back in CtlToConfig whether
            // visible or not.
            this.pnlAmpValue.Visible = this.Config.AmpValueEditable;
            this.numAmpValue.SetValue(this.Config.AmpValue, this.Config.ValueRange);
            this.pnlRatio.Visible = this.Config.RatioEditable;
            this.numRatio.SetValue(this.Config.Ratio, this.Config.ValueRange);
            this.pnlFilePath.Visible = this.Config.FilePathEditable;
            this.txtFilePath.Text = this.Config.FilePath;
            this.pnlColIndex.Visible = this.Config.ColIndexEditable;
            this.numColIndex.SetValue(this.Config.ColIndex, this.Config.ColIndexRange);

            this.numCycleCount.SetRange(this.Config.CycleCountRange);
            // The cycle count travels as text, not through SetValue, since its box is the only one
            // with CanInputText true; CtlToConfig parses it with double.NaN as the fallback.
            this.numCycleCount.Text = DoubleMixIn.ToString(this.Config.CycleCount, "0", "");
            this.numCycleMsec.SetValue(this.Config.CycleMsec, this.Config.CycleMsecRange);

            this.cboCycleEndValueMode.Items.Set(x => x.Name(), CycleEndValueModeMixIn.GetAll());
            this.cboCycleEndValueMode.SelectItem(this.Config.CycleEndValueMode);

            this.numMinValue.SetValue(this.Config.MinValue, this.Config.ValueRange);
            this.numMaxValue.SetValue(this.Config.MaxValue, this.Config.ValueRange);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.Config.Mode = this.cboMode.SelectedItem<AioDebugInMode>();
            this.Config.OffValue = this.numOffValue.Value.ToDbl();
            this.Config.BaseValue = this.numBaseValue.Value.ToDbl();
            this.Config.NoiseValue = this.numNoiseValue.Value.ToDbl();
            this.Config.AmpValue = this.numAmpValue.Value.ToDbl();
            this.Config.Ratio = this.numRatio.Value.ToDbl();
            this.Config.FilePath = this.txtFilePath.Text;
            // Col Index uses its own range above and is stored as an int, unlike the other numeric
            // fields.
            this.Config.ColIndex = this.numColIndex.Value.ToInt();

            this.Config.CycleCount = this.numCycleCount.Text.ToDbl(double.NaN);
            this.Config.CycleMsec = this.numCycleMsec.Value.ToDbl();
            this.Config.CycleEndValueMode = this.cboCycleEndValueMode.SelectedItem<CycleEndValueMode>();

            this.Config.MinValue = this.numMinValue.Value.ToDbl();
            this.Config.MaxValue = this.numMaxValue.Value.ToDbl();
        }

        #endregion

        #region イベント

        private void editor_Validate(object sender, EventArgs e)
        {
            this.Config.Validate();
        }

        private void ctl_Change(object sender, EventArgs e)
        {
            // Shared by every field's change event, so each edit goes through the editor rather
            // than writing Config directly.
            this.editor.Update();
        }

        private void AioDebugInConfigForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            this.editor.Update();
        }

        private void AioDebugInConfigForm_Load(object sender, EventArgs e)
        {
            this.editor.Update(false);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // Closing raises FormClosing, whose handler runs the final editor update.
            this.Close();
        }

        #endregion
    }
}

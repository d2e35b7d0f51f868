/*
 * Edits a PlcDebugValueConfig through a form whose controls are bound to its fields by an
 * EditorFlow built in the constructor. The designer wires the editor component's ConfigToCtl,
 * CtlToConfig and Validate events to handlers that forward to the flow and to Config.Validate.
 * Control changes, form load and form closing call editor.Update. The form and the flow hold the
 * same Config instance, so callers read the edited values from Config.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// PLC デバック値設定フォーム。
    /// </summary>
    partial class PlcDebugValueConfigForm:Form
    {
        /// <summary>
        /// 設定を取得する。
        /// </summary>
        public PlcDebugValueConfig Config { get; private set; }

        /// <summary>
        /// Ordered list of binding and refresh steps over Config, created once in the constructor
        /// and used by the editor event handlers.
        /// </summary>
        private EditorFlow<PlcDebugValueConfig> Flow { get; set; }

        /// <summary>
        /// デフォルトコンストラクタ。
        /// </summary>
        public PlcDebugValueConfigForm()
        {
            InitializeComponent();
            // Runs after InitializeComponent so the controls whose tab order it sets already
            // exist.
            ControlMixIn.RefreshTabIndex(this);

            // Created before the flow, because the flow and the visibility steps below capture
            // this instance.
            Config = new PlcDebugValueConfig();

            // Overrides the client height of 353 set in the designer.
            Height = 300;

            Flow = new EditorFlow<PlcDebugValueConfig>(Config);
            Flow.Add(delegate()
            {
                // Added as the first step, so the combo's items are loaded by a step placed before
                // the one bound to Mode.
                ComboBoxMixIn.Set(cboMode.Items, PlcDebugValueModeMixIn.GetAll(), x => PlcDebugValueModeMixIn.Name(x));
            });

            Flow.Add(cboMode, x => x.Mode);

            // Each field below follows the same pair: a step that shows or hides its row panel
            // from the matching Editable flag of Config, then the binding of the control to the
            // field, with a range selector for numeric boxes.
            Flow.Add(delegate()
            {
                pnlBaseValue.Visible = Config.BaseValueEditable;
            });
            // Base, noise, amp and ratio all take their limits from ValueRange.
            Flow.Add(numBaseValue, x => x.BaseValue, x => x.ValueRange);

            Flow.Add(delegate()
            {
                pnlNoiseValue.Visible = Config.NoiseValueEditable;
            });
            Flow.Add(numNoiseValue, x => x.NoiseValue, x => x.ValueRange);

            Flow.Add(delegate()
            {
                pnlAmpValue.Visible = Config.AmpValueEditable;
            });
            Flow.Add(numAmpValue, x => x.AmpValue, x => x.ValueRange);

            Flow.Add(delegate()
            {
                pnlRatio.Visible = Config.RatioEditable;
            });
            Flow.Add(numRatio, x => x.Ratio, x => x.ValueRange);

            Flow.Add(delegate()
            {
                pnlFilePath.Visible = Config.FilePathEditable;
            });
            Flow.Add(txtFilePath, x => x.FilePath);

            Flow.Add(delegate()
            {
                pnlColIndex.Visible = Config.ColIndexEditable;
            });
            Flow.Add(numColIndex, x => x.ColIndex, x => x.ColIndexRange);

            Flow.Add(delegate()
            {
                pnlCycleMsec.Visible = Config.CycleMsecEditable;
            });
            Flow.Add(numCycleMsec, x => x.CycleMsec, x => x.CycleMsecRange);

            Flow.Add(delegate()
            {
                pnlSyncKey.Visible = Config.SyncKeyEditable;
            });
            Flow.Add(txtSyncKey, x => x.SyncKey);

            Flow.Add(delegate()
            {
                pnlDelay.Visible = Config.DelayEditable;
            });
            Flow.Add(numDelay, x => x.Delay, x => x.DelayRange);

            Flow.Add(delegate()
            {
                pnlPattern.Visible = Config.PatternTextEditable;
            });
            Flow.Add(txtPattern, x => x.PatternText);
        }

        /// <summary>
        /// ConfigをCTLに反映する。
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// CTLをConfigに反映する。
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// 整合性チェックを行う。
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // Checks Config itself, not the controls.
            Config.Validate();
        }

        /// <summary>
        /// エディタを更新する。
        /// </summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            // Raised by the value boxes' Validated events and the mode combo's
            // SelectedIndexChanged.
            editor.Update();
        }

        /// <summary>
        /// フォームが閉じられた時の処理。
        /// </summary>
        private void PlcDebugValueConfigForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Calls the same update the controls use before the form goes away.
            editor.Update();
        }

        /// <summary>
        /// フォームがロードされた時の処理。
        /// </summary>
        private void PlcDebugValueConfigForm_Load(object sender, EventArgs e)
        {
            // Load passes false, unlike the other call sites.
            editor.Update(false);
        }

        /// <summary>
        /// OKボタンがクリックされた時の処理。
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // OK only closes; the closing handler does the final update.
            Close();
        }
    }
}

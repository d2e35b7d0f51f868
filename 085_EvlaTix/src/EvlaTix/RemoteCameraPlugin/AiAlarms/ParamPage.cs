/*
 * Edits an image AI alarm configuration, held by an AiAlarmEditSeq stored in the page's Tag. The
 * editor component raises ConfigToCtl and CtlToConfig, and each handler builds a fresh Flow that
 * binds the controls to the config's fields in both directions. Control changes call
 * editor.Update(), while loading and ratio changes call Update(false). The start button pushes the
 * control values into the config and then ends the sequence.
 */
using Common = Ralvero.Common;
using System;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    internal partial class ParamPage : KMLib.Controls.KmNavigationPage
    {
        public ParamPage()
        {
            InitializeComponent();
            // In design mode this returns before Gui.Init and the resource lookups, so the
            // designer's placeholder texts stay.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            KMLib.Controls.Gui.Init(this);

            lblDetail.Text = ResStr(1);
            btnSave.Text = ResStr(2);
            label2.Text = ResStr(3);
            label10.Text = ResStr(4);
            label9.Text = ResStr(5);
            label1.Text = ResStr(6);
            label3.Text = ResStr(7);
            label4.Text = ResStr(8);
            blnInferOnEdge.FalseText = ResStr(9);
            blnInferOnEdge.TrueText = ResStr(10);
        }

        private AiAlarmEditSeq Seq
        {
            // Returns null when Tag holds anything else, and Config then throws on Seq.Config.
            get { return Tag as AiAlarmEditSeq; }
        }

        private ImageAiAlarmConfig Config
        {
            get { return Seq.Config; }
        }

        public override bool CanUsePrevButton
        {
            get { return true; }
        }

        public override bool CanUseNextButton
        {
            get { return false; }
        }

        private void TargetSelectPage_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        protected override void DrawInner()
        {
        }

        private void ctrl_Changed(object sender, EventArgs e)
        {
            editor.Update();
        }

        protected Common.UI.EditorFlow<AiAlarmEditSeq> Flow
        {
            get
            {
                // A new binding list is built on every get, so the ConfigToCtl and CtlToConfig
                // calls each use their own instance.
                var e = new Common.UI.EditorFlow<AiAlarmEditSeq>(Seq);
                e.Add(txtName, x => x.Config.Name);
                e.Add<double>(numSamplingPer, x => x.Config.SamplingPer, x => x.Config.SamplingPerRange);
                // Fills the combo items before the next binding, so the stored SizeAttenuation has
                // a matching item to select.
                e.Add(new Common.Action(() =>
                {
                    Common.UI.ComboBoxMixIn.Set<int>(cboSizeAttenuation.Items, Seq.Config.SizeAttenuations,
                        new Func<int, string>(x => Seq.Config.GetSizeAttenuationStr(x)));
                }));
                e.Add<int>(cboSizeAttenuation, x => x.Config.SizeAttenuation);
                e.AddConfigToCtl(() =>
                {
                    ratioView.Ratio = Config.LearningRatio;
                    ratioView.OkCount = Config.OkPhotoIds.Count;
                    ratioView.NgCount = Config.NgPhotoIds.Count;
                    ratioView.Draw();
                });
                e.Add(blnInferOnEdge, x => x.Config.InferOnEdge);
                return e;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            // A null Config skips validation.
            Config?.Validate();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw();
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            editor.Update();
            // Update runs first so the latest control values reach the config before EndEdit.
            Seq.EndEdit();
        }

        private void ratioView_RatioChanged(object sender, EventArgs e)
        {
            // The ratio is written straight to the config, not through the Flow bindings, before
            // the refresh.
            Config.LearningRatio = ratioView.Ratio;
            editor.Update(false);
        }

        private static string ResStr(int no)
        {
            // Looks up strings by this page's key plus a number, for example 2 for the button
            // text.
            return ViewerPlugin.ResStr.Get("AiAlarms/ParamPage", no);
        }
    }
}

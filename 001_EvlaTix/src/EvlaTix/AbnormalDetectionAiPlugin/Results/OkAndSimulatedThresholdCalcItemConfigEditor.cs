/*
 * Edits one simulated NG type's settings with a checkbox for Use, a slider for ChangeLevel and a
 * label listing the change levels at or above the slider value. GetFlow builds a fresh EditorFlow
 * bound to Config on each call, and ConfigToCtl and CtlToConfig run that flow in one direction or
 * the other. Type must be set before Load triggers the first ConfigToCtl, because the caption, the
 * visibility and the label all depend on it.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.Ai;
using DockStyle = System.Windows.Forms.DockStyle;
using Label = System.Windows.Forms.Label;
using Panel = System.Windows.Forms.Panel;
using UserControl = System.Windows.Forms.UserControl;

namespace EvlaTix.AbnormalDetectionAiPlugin.Results
{
    public partial class OkAndSimulatedThresholdCalcItemConfigEditor : UserControl
    {
        public AiSimulatedNgType Type { get; set; }

        /// <summary>
        /// Owned by this editor; the dialog copies values into and out of this instance rather than
        /// replacing it.
        /// </summary>
        public OkAndSimulatedThresholdCalcItemConfig Config { get; } = new OkAndSimulatedThresholdCalcItemConfig();
        public event EventHandler Changed;

        public OkAndSimulatedThresholdCalcItemConfigEditor()
        {
            InitializeComponent();

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            AutoSize = true;
            trackChangeLevel.First.CanUsePopupLabel = false;

            chkUse.Text = ResStr(1);
        }

        private void OkAndSimulatedThresholdCalcItemConfigEditor_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;

            ConfigToCtl();
        }

        private void trackChangeLevel_Scroll(object sender, TrackBarScrollEventArgs e)
        {
            // Slider moves and checkbox toggles both raise Changed, which the dialog handles by
            // updating its editor.
            Changed?.Invoke();
        }

        private void chkUse_CheckedChanged(object sender, EventArgs e)
        {
            Changed?.Invoke();
        }

        EditorFlow<OkAndSimulatedThresholdCalcItemConfig> GetFlow()
        {
            var flow = new EditorFlow<OkAndSimulatedThresholdCalcItemConfig>(Config);
            flow.Add(() => caption.Text = AiSimulatedNgTypeMixIn.Name(Type));
            flow.Add(chkUse, x => x.Use);
            // The slider and its label show only when the type supports change levels and Use is
            // on, so unchecking Use hides both.
            flow.Add(() => trackChangeLevel.Visible = AiSimulatedNgTypeMixIn.ChangeLevelSupport(Type) && Config.Use);

            flow.AddConfigToCtl(() => trackChangeLevel.First.Value = Config.ChangeLevel);
            // The slider runs from 0 to 2 in steps of 1, so a value of 2.0 stores ChangeLevel 2.
            flow.AddCtlToConfig(() => Config.ChangeLevel = trackChangeLevel.First.Value.ToInt());

            flow.Add(() => lblChangeLevel.Visible = AiSimulatedNgTypeMixIn.ChangeLevelSupport(Type) && Config.Use);
            // Keeps only the type's change levels at or above the slider value; if these were 0, 1
            // and 2 with the slider at 1, the label lists the texts for 1 and 2, comma-separated.
            flow.Add(() => lblChangeLevel.Text = ResStr(2).FormatStr(AiSimulatedNgTypeMixIn.GetChangeLevels(Type).Where(x => x >= trackChangeLevel.First.Value).ToList(x => LearningItem.GetSimulatedChangeLevelStr(Type, x)).JoinStr(",")));

            return flow;
        }

        public void ConfigToCtl()
        {
            GetFlow().ConfigToCtl();
        }

        public void CtlToConfig()
        {
            GetFlow().CtlToConfig();
        }

        static string ResStr(int no)
        {
            return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("OkAndSimulatedThresholdCalcItemConfigEditor", no);
        }
    }
}

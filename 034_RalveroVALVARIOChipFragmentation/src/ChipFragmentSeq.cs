/*
 * Builds the stepwise chip-fragmentation form for the viewer and decides which step control opens
 * it. ShowForm creates a sequence, stores an optional opening condition on it, binds the sequence
 * to a new form and adds the form as a child window of the viewer. GetFirstPage reads that
 * condition to pick the first step. With no condition, or one whose process begin date is the
 * default, it picks machine selection. Otherwise it loads the cut result under a progress display
 * and goes straight to output-format or condition setting, recording the chosen control's type as
 * CurrentFirstStepCtrl.
 */
using Ralvero.Common.Data;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.ViewerPluginBase;


namespace EvlaTix.ChipFragmentationPrgPlugin
{
    /// <summary>
    /// チップ断片化プログラム用のシーケンスを表します。
    /// </summary>
    public class ChipFragmentSeq : ChipFragmentAppSeq
    {
        /// <summary>
        /// ChipFragmentSeqクラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="config">チップ断片化の設定情報。</param>
        public ChipFragmentSeq(ChipFragmentConfig config) : base(config)
        {
        }

        /// <overloads>
        /// チップ断片化のフォームを表示します。
        /// </overloads>
        public static void ShowForm(ChipFragmentConfig config, ChipFragmentCondition openConfig = null)
        {
            var seq = new ChipFragmentSeq(config);
            var form = new ChipFragmentationForm();
            // The condition is stored on the sequence so that GetFirstPage can read it when
            // choosing the first step.
            seq.OpenConfig = openConfig;
            form.Seq = seq;
            Program.Viewer.AddChildForm(form);
        }
        /// <overloads>
        /// チップ断片化のフォームを表示します。
        /// </overloads>
        public static void ShowFormWithConfig(ChipFragmentConfig config, ChipFragmentCondition openConfig)
        {
            ShowForm(config, openConfig);
        }
        public StepCtrlBase GetFirstPage()
        {
            StepCtrlBase ctrl;
            // With no opening condition the user starts from an empty machine selection.
            if (OpenConfig == null)
            {
                var c2 = new McSelectCtrlForChip();
                CurrentFirstStepCtrl = c2.GetType();
                return c2;
            }
            else if (DateTimeMixIn.IsDefault(OpenConfig.ProcessBeginDate))
            {
                var c2 = new McSelectCtrlForChip();
                c2.SetConfig(OpenConfig);
                CurrentFirstStepCtrl = c2.GetType();
                return c2;
            }
            else
            {
                // The cut result for the condition's begin date and machine is loaded before the
                // next step is chosen.
                Skin.Progress(ResStr(1), () =>
                {
                    SetCutResult(OpenConfig.ProcessBeginDate, OpenConfig.McInfo);
                });
                // With the custom macro flag off, the output format is fixed to FIN_FILE and the
                // format step is skipped.
                if (McIcCustomMacroEnabled.Not())
                {
                    OutFormat = OutFormatType.FIN_FILE;
                    ctrl = new SetConditionCtrl();
                }
                else
                {
                    ctrl = new SelectOutFormatCtrl();
                }
                CurrentFirstStepCtrl = ctrl.GetType();
                return ctrl;
            }
        }
        public override StepCtrlBase GetNextPageAfterSelectMc(ProcessSearchConfig searchConfig)
        {
            // A machine with a null or empty NC library GUID goes to output-format selection; any
            // other is fixed to FIN_FILE and goes to condition setting.
            if (StringMixIn.IsNullOrEmpty(searchConfig.McInfo.NcLibGuid))
            {
                return new SelectOutFormatCtrl();
            }
            OutFormat = OutFormatType.FIN_FILE;
            return new SetConditionCtrl();
        }
        public override AutoTuneHistoryConfig AutoTuneHistoryConfig
        {
            get
            {
                // The value comes from the plugin's static shared configuration.
                return ViewerPlugin.Config.AutoTuneHistoryConfig;
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ChipFragmentSeq), no);
        }
    }
}

/*
 * A wizard step where the user edits the cutting conditions. Each time it is navigated to, Config
 * is rebuilt and bound to the tab control. Going forward checks the tab, runs the long calculation
 * under a progress display and opens the result page. Any exception is shown in an error box
 * instead of being thrown.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ChatterSuppressionPrgPlugin.Results;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    /// <summary>設定条件画面クラス</summary>
    public partial class SetConditionsPage : KmNavigationPage, IStepPage
    {
        public PrgCondition Config { get; } = new PrgCondition();

        /// <summary>シーケンスオブジェクト</summary>
        public MainSeq Seq { get; }

        /// <summary>
        /// While an opened configuration is in use, going back is blocked.
        /// </summary>
        public override bool CanUsePrevButton => !Seq.OpenConfig.Enabled;
        
        public override bool CanUseNextButton => true;

        public override bool IsLargeArea => true;

        /// <summary>コンストラクター</summary>
        /// <param name="seq">プラグインのシーケンスオブジェクト</param>
        public SetConditionsPage(MainSeq seq)
        {
            InitializeComponent();
            if (Program.IsDesignMode) { return; }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            // The page stays hidden until navigation shows it.
            base.Visible = false;
            this.Seq = seq;
        }

        void Init()
        {
            Skin.Progress(ResStr(1), () =>
            {
                // These steps run in order and each one overwrites the last: first the plugin
                // default, then the unit taken from the current result, then the opened
                // configuration if there is one.
                Config.CopyFrom(ViewerPlugin.DefaultCondition);
                Config.SetDefaultUnit(Seq.CurrentResult);
                if (Seq.OpenConfig.Enabled)
                {
                    Config.CopyFromOpenConfig(Seq.OpenConfig);
                }
                ctrlTab.Init(this);
            });
        }

        protected override void DrawInner() => ctrlTab.AllDraw();

        public override void GoForward()
        {
            try
            {
                if (!ctrlTab.ConfigCheck()) { return; }

                var condList = ctrlTab.GetConditions();

                // The first condition becomes the new default before any check below runs. The
                // default therefore changes even when a later check keeps the user on this page.
                // An empty list throws here, and the catch block reports it.
                ViewerPlugin.DefaultCondition.CopyDefaultData(condList.First());

                ValidateCondition(condList, Seq.OutFormat);

                if (!Seq.CheckCondition(condList)) { return; }

                // ここで時間のかかる計算
                Skin.Progress(ResStr(2), () => { Seq.CalcResult(condList); });

                // Confirmation comes after the calculation; if it returns false, the user stays on
                // this page.
                if (!Seq.ConfirmCondition(condList)) { return; }

                ctrlTab.HideGuideForm();
                NavigationFrame.Navigate(new ResultCtrl(Seq));

            }
            catch (System.Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        public void OnNavigating() => Init();

        public void ValidateCondition(List<PrgCondition> prgConditions, OutFormatType type)
        {
            // When fixed cycles can be used, the conditions are left as they are; otherwise every
            // condition's flag is cleared.
            if (Seq.FixedCycleAvailable()) { return; }
            // defaultのままだと設定したボタンが押せなくなるので
            foreach (var i in prgConditions)
            {
                i.FixedCycleEnable = false;
            }
        }
        #region util
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SetConditionsPage), no);
        #endregion
    }
}

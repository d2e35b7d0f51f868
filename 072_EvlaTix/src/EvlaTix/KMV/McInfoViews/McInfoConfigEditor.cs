/*
 * Edits a McInfoConfig, whose only edited value is the set of machine IDs, through a multi-select
 * machine control. Init loads machine records once through McInfoSeq, converts them and gives the
 * control a function that returns that list. ConfigToCtl and CtlToConfig each build a new
 * EditorFlow over the current Config and run one direction of the McIds copy. Any change in the
 * control is reported through OnCtlChange(true).
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.McInfoViews
{
    /// <summary>
    /// 設備マップ設定コンフィグ編集クラス
    /// </summary>
    internal partial class McInfoConfigEditor : ConfigCtlBase
    {
        #region プロパティ
        /// <summary>
        /// データの処理を行うクラス
        /// </summary>
        private McInfoSeq Seq { get; } = new McInfoSeq();
        #endregion

        #region メソッド
        #region 初期化
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public McInfoConfigEditor()
        {
            InitializeComponent();

            // In design mode only the designer layout is built; wording and runtime setup are
            // skipped.
            if (Program.IsDesignMode) { return; }

            //文言を設定
            this.mcSelectCtrl.Text = ResStr(1);

            AutoSize = true;
        }

        /// <summary>
        /// 変更を行うコンフィグクラス
        /// </summary>
        public new McInfoConfig Config
        {
            // Returns null when the base config is not a McInfoConfig.
            get { return base.Config as McInfoConfig; }
            set { base.Config = value; }
        }

        /// <summary>
        /// コンフィグ編集の初期化処理
        /// </summary>
        public override void Init()
        {
            // ToList fixes the list at Init time, so each later call to the function returns the
            // same list without querying again.
            var mcInfos = Seq.GetMcInfos().Select(x =>x.ToMachineInfo()).ToList();

            mcSelectCtrl.GetMcInfosFunc = () => mcInfos;
        }
        #endregion

        #region コントロールイベント
        /// <summary>
        /// コントロール変更イベント
        /// </summary>
        private void mcSelectCtrl_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            OnCtlChange(true);
        }
        #endregion

        #region フロー
        /// <summary>
        /// 処理の流れ
        /// </summary>
        private EditorFlow<McInfoConfig> Flow
        {
            get
            {
                // Built again on every access, so the flow always wraps the Config current at that
                // moment.
                var flow = new EditorFlow<McInfoConfig>(Config);

                // コンフィグからコントロールへの設定フロー
                flow.AddConfigToCtl(() =>
                {
                    // 対象設備
                    mcSelectCtrl.McIds = Config.McIds;
                });

                // コントロールからコンフィグへの設定フロー
                flow.AddCtlToConfig(() =>
                {
                    // 対象設備
                    Config.McIds = mcSelectCtrl.McIds;
                });

                return flow;
            }
        }

        /// <summary>
        /// コンフィグからコントロールへの設定
        /// </summary>
        public override void ConfigToCtl()
        {
            // フローに従ってコントロールに設定
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// コントロールからコンフィグへの設定
        /// </summary>
        public override void CtlToConfig()
        {
            // フローに従ってコンフィグに設定
            Flow.CtlToConfig();
        }

        /// <summary>
        /// Configの検証
        /// </summary>
        public override void ValidateConfig()
        {
            // Validation is left to the config object itself.
            Config.Validate();
        }
        #endregion

        #region 文言
        /// <summary>
        /// 文言取得処理
        /// </summary>
        /// <param name="no">文字列インデックス</param>
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("McInfoConfigEditor", no);
        }
        #endregion
        #endregion
    }
}

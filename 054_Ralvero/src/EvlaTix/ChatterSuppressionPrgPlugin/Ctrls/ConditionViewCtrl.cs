/*
 * Shows the conditions behind the sequence's current result: the target machine, the target
 * process, the start and end times and the output format. Init must store the MainSeq before Draw
 * runs on any page above 1, because Draw reads everything from it.
 */
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    /// <summary>加工条件表示</summary>
    public partial class ConditionViewCtrl : System.Windows.Forms.UserControl
    {
        #region プロパティ
        MainSeq Seq { get; set; }
        #endregion プロパティ

        #region コンストラクター
        /// <summary>コンストラクター</summary>
        public ConditionViewCtrl()
        {
            InitializeComponent();
            // In the designer, setup stops here, so the labels keep their placeholder text.
            if (Program.IsDesignMode) { return; }

            KMLib.Controls.Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            label2.Text = ResStr(1); // 工程情報
            label1.Text = ResStr(2); // 日時
            caption2.Text = ResStr(3); // 対象工程
            caption1.Text = ResStr(4); // 対象設備
            caption3.Text = ResStr(5); // 出力形式
        }
        #endregion コンストラクター

        #region イベント
        public void Init(MainSeq seq)
        {
            Seq = seq;
        }

        public void Draw(int pageNo)
        {
            // Page 1 (or 0 or below) hides the control and skips the refresh, so the labels keep
            // whatever they last showed. Page 2 shows the control and refills them.
            this.Visible = pageNo > 1;

            if (pageNo > 1)
            {
                var h = Seq.CurrentResult;
                // The machine's text is split over lines joined by "\n", and the auto-sized label
                // grows to fit them.
                lblMcInfo.Text = h.Mc.McStr("\n");
                lblProcessName.Text = Seq.TargetProcessStr;
                lblStartDate.Text = h.BeginDate.ToYYYYMMDD_HHMMSS(false);
                lblEndDate.Text = h.EndDate.ToYYYYMMDD_HHMMSS(false);
                lblOutFormatStr.Text = Seq.OutFormat.GetName();
            }
        }
        #endregion イベント

        #region util
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConditionViewCtrl), no);
        #endregion util
    }
}

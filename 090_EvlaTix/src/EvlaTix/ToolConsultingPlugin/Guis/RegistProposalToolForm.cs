/*
 * Dialog that asks for a tool number and registers a proposed tool through the consulting
 * sequence. The constructor stores the sequence and proposal and replaces the designer texts with
 * resource strings. The editor's ConfigToCtl and CtlToConfig events, wired in the designer, each
 * go through Flow, which binds numToolNo to InputToolNo. Leaving the number box calls
 * editor.Update(). OK passes the proposal and InputToolNo to Seq and closes the dialog only if
 * that call succeeds.
 */
namespace EvlaTix.ToolConsultingPlugin.Guis
{
    using System;
    using System.Windows.Forms;
    using Ralvero.Common.UI;
    using KMLib;
    using KMLib.Controls;
    using KMLib.Forms;
    using KMLib.ToolConsultings;

    using Info = KMLib.ToolConsultings.ToolConsultingToolInfo;

    /// <summary>
    /// 提案工具の登録
    /// </summary>
    internal partial class RegistProposalToolForm : KmDialogBase
    {
        #region Properties

        private ConsultingSeq Seq
        {
            get;
        }

        private KMLib.ToolConsultings.ToolConsultingProposalInfo Proposal
        {
            get;
        }

        public int InputToolNo
        {
            get;
            private set;
        }

        #endregion


        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="seq"></param>
        /// <param name="proposal"></param>
        public RegistProposalToolForm(ConsultingSeq seq, ToolConsultingProposalInfo proposal)
        {
            InitializeComponent();
            // In the designer the runtime setup is skipped, so Seq and Proposal stay unset there.
            if (App.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Resource numbers 1 to 4 are looked up under this class's name by ResStr.
            this.btnCancel.Text         = ResStr(1);
            this.pnlToolNo.Header.Text  = ResStr(2);
            this.label1.Text            = ResStr(3);

            this.Text                   = ResStr(4);
            // Seq and Proposal are assigned here, before Load can raise editor events that read
            // Proposal through Flow.
            this.Seq = seq;
            this.Proposal = proposal;
        }

        #region Event Methods

        /// <summary>
        /// フォームロード
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void RegistProposalToolForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        /// <summary>
        /// Builds a new EditorFlow on each read, so every ConfigToCtl or CtlToConfig call works on
        /// a fresh binding of numToolNo to InputToolNo, using Info.NoRange as the third argument.
        /// </summary>
        private EditorFlow<ToolConsultingProposalInfo> Flow
        {
            get
            {
                    var s = new EditorFlow<ToolConsultingProposalInfo>(Proposal);
                    s.Add(numToolNo, x => InputToolNo, _ => Info.NoRange);
                    return s;
            }
        }

        /// <summary>
        /// コンフィグデータからコントロールへの変換
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// コントロールからコンフィグデータへの変換
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// コンフィグデータのバリデート
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_Validate(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// コントロールの値が変更された
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ctl_Change(object sender, EventArgs e)
        {
            // Runs when numToolNo is validated, as wired in the designer.
            editor.Update();
        }

        /// <summary>
        /// キャンセルボタン
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // On a false result the dialog stays open and no DialogResult is set.
            if (!Seq.AddProporsalToolToMc(Proposal, InputToolNo))
            {
                return;
            }
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        #endregion

        /// <summary>
        /// Looks up a localized string keyed by this class's name and the given number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(RegistProposalToolForm), no);
        }
    }
}

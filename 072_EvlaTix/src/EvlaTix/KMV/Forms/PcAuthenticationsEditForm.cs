/*
 * Loads the editable PC authentication list from the service and shows it in the embedded view
 * control. On load, the form hands the control its DeapproveKeys list, then draws the list. OK
 * sends any collected keys to the service for deapproval and closes with OK. Cancel asks for
 * confirmation first when keys are pending.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    public partial class PcAuthenticationsEditForm : KmDialogBase
    {
        #region プロパティ
        private List<PcAuthenticationInfo> Config { get; }
        #endregion

        #region フィールド
        /// <summary>
        /// The same instance goes to the view control's Init, so whatever the control puts in it is
        /// what OK submits and what triggers the Cancel prompt.
        /// </summary>
        private List<string> DeapproveKeys { get; } = new List<string>();
        #endregion

        #region コンストラクタ
        public PcAuthenticationsEditForm()
        {
            InitializeComponent();

            Gui.Init(this);

            this.RefreshTabIndex();
            this.ChangeFont();

            ExInfo.UsageHistorySupport = true;

            // Fetched once here; Draw reuses this list without reloading it.
            this.Config = Program.Service.GetEditPcAuthenticationList();

            this.btnCancel.Text = ResStr(6);
            this.Text = ResStr(19);
        }
        #endregion

        #region メソッド
        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(PcAuthenticationsEditForm), no);
        }

        private void Draw()
        {
            this.ctrlPcAutiView.Draw(this.Config, Program.IsMaster);
        }
        #endregion

        #region イベントハンドラ
        private void btnOk_Click(object sender, EventArgs e)
        {
            // With no keys the service call is skipped, but the toast and OK result still happen.
            if (this.DeapproveKeys.Any())
            {
                Program.Service.DeapprovePcAuthentication(this.DeapproveKeys);
            }

            Toast.Show(ResStr(1));
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (this.DeapproveKeys.Any())
            {
                // Any answer other than OK leaves the dialog open and the pending keys unchanged.
                if (MsgBox.Show(ResStr(2), Program.Name, MsgBoxButtons.OkCancel).IsNotOk())
                {
                    return;
                }
            }

            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void PcAuthenticationsEditForm_Load(object sender, EventArgs e)
        {
            // Init runs before Draw, so the control holds the key list before it renders the
            // config.
            this.ctrlPcAutiView.Init(this.DeapproveKeys);
            this.MoveAndResizeByScreenRatio(0.9);
            this.Draw();
        }
        #endregion
    }
}

/*
 * Edits one detailed measurement program record held in PrgInfo through a checkbox and three
 * block-number boxes. ConfigToCtl copies the record into the controls and then calls Draw, and
 * CtlToConfig copies the control values back. Set PreBlockEnabled, BlockMax and PrgInfo before
 * calling ConfigToCtl, because it reads them only at that point. Every edit in the controls raises
 * OnCtlChange through ctrl_change.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.HighSpeedSamplingPlugin;
using GalleVio.SqlServerModel;
using System;
using System.Windows.Forms;

namespace EvlaTix.HighSpeedSamplingPlugin.Edit.PathSelectPage
{
    /// <summary>
    /// プログラム情報コントロール
    /// </summary>
    public partial class DetMeasPrgInfoCtrl : ConfigCtlBase
    {
        public DetMeasPrgInfoCtrl()
        {
            // The designer controls must exist before the lines below use them.
            InitializeComponent();
            KMLib.Controls.Gui.Init(this);
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);

            // Localized resource strings replace the placeholder texts set in the designer.
            label4.Text = ResStr(3);  //"||Measurement completion block||";
            label3.Text = ResStr(4);  //"||Measurement start block||";
            label1.Text = ResStr(5);  //"||Measurement preparation block||";
            bolEnabled.FalseText = ResStr(6); //"||Invalid||";
            bolEnabled.TrueText = ResStr(7);  //"||Valid||";
            label2.Text = ResStr(8);  //"||Measurement||";
        }

        /// <summary>
        /// コントロールを元に、Configを作成する
        /// </summary>
        public override void CtlToConfig()
        {
            this.PrgInfo.MeasEnabled = bolEnabled.Value;
            this.PrgInfo.MeasPreparationBlock = numPreBlock.Value.ToInt();
            this.PrgInfo.StartBlock = numStartBlock.Value.ToInt();
            this.PrgInfo.EndBlock = numEndBlock.Value.ToInt();
        }

        /// <summary>
        /// ブロック番号の範囲
        /// </summary>
        private Range<int> BlockRange
        {
            // A new range is built on each read, so it follows the current BlockMax. For example,
            // BlockMax 10 gives 1..10, and the default of 1 gives 1..1.
            get { return new Range<int>(1, this.BlockMax); }
        }

        /// <summary>
        /// 画面反映
        /// </summary>
        private void Draw()
        {
            this.lpPreMeasBlock.Visible = PreBlockEnabled;

            // The caption reads "<main or sub label>:PrgName", using resource 1 for the main
            // program and resource 2 otherwise.
            string prgName = this.PrgInfo.IsMainPg ? ResStr(1) : ResStr(2);
            this.lblPrgInfo.Text = prgName + ":" + this.PrgInfo.PrgName;
            // The block settings stay greyed out while measurement is disabled.
            this.pnlConfig.Enabled = this.PrgInfo.MeasEnabled;
        }

        /// <summary>
        /// ConfigからControlに値をセットする。
        /// </summary>
        public override void ConfigToCtl()
        {
            this.bolEnabled.Value = this.PrgInfo.MeasEnabled;
            this.numPreBlock.SetValue<int>(this.PrgInfo.MeasPreparationBlock, BlockRange);
            this.numStartBlock.SetValue<int>(this.PrgInfo.StartBlock, BlockRange);
            this.numEndBlock.SetValue<int>(this.PrgInfo.EndBlock, BlockRange);
            this.Draw();
        }

        public override void ValidateConfig()
        {
            this.PrgInfo.Validate();
        }

        private void ctrl_change(object sender, EventArgs e)
        {
            // Fires after a numeric box is validated or the checkbox value changes.
            OnCtlChange(true);
        }


        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("DetMeasPrgInfoCtrl", no);
        }


    }
}

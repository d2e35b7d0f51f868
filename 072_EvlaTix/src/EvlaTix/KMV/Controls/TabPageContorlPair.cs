/*
 * Pairs a tab Button with its LoadEqualizeConditionsCtrl page and adjusts a close button nested in
 * that Button, found by the name CloseBtnName returns. Each public method looks it up through
 * CloseBtn and returns early when none is found, so Button must be set before either is called.
 */
using Ralvero.Common.UI;
using System;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls
{
    public class TabPageContorlPair
    {
        public Button Button { get; set; }
        public LoadEqualizeConditionsCtrl Page { get; set; }

        public static string CloseBtnName
        {
            get { return "TabCloseButton"; }
        }
        private ButtonEx CloseBtn
        {
            get
            {
                return (from ctrl in Button.Controls.Cast<Control>().Where(ctrl => ctrl.Name.Equals(CloseBtnName))
                        select ctrl as ButtonEx).FirstOrDefault();
            }
        }
        public void RefleshCloseBtn(int baseHeight)
        {
            var button = this.Button;

            var closeBtn = this.CloseBtn;
            if(closeBtn == null)
            {
                return;
            }
            // Right-aligns the close button with a 5-pixel margin and centers it on baseHeight
            // using integer division: a button width of 100, a 16×16 close button and a baseHeight
            // of 30 give (79, 7).
            closeBtn.Location = new System.Drawing.Point(button.Width - closeBtn.Width - 5, baseHeight / 2 - closeBtn.Height / 2);
            button.Refresh();
        }

        //ツールチップの設定
        // 閉じるボタンの上にマウスが移動するとツールチップを表示する
        public void SetClosebtnToolTip(ToolTip toolTip)
        {
            var closeBtn = this.CloseBtn;
            if (closeBtn == null)
            {
                return;
            }
            toolTip.SetToolTip(closeBtn, Button.Text);
        }
    }
}

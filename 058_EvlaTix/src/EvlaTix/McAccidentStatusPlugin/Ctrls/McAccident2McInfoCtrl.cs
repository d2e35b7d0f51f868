/*
 * Shows one machine's details as caption and value label pairs. The constructor fills the captions
 * from the plugin's string resources, and Draw copies a MachineInfo's fields into the value
 * labels. IsAllDisplayed decides whether the machine-name label and the separator panel are
 * visible. DrawInner applies that flag and is called from the constructor, from Draw and from the
 * setter.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.McAccidentStatusPlugin.Ctrls
{
    public partial class McAccident2McInfoCtrl : System.Windows.Forms.UserControl
    {
        public McAccident2McInfoCtrl()
        {
            InitializeComponent();
            // DrawInner runs before the design-mode return, so while the flag is still false the
            // name label and separator are hidden even in the designer.
            DrawInner();

            if (Program.IsDesignMode) return;

            ControlMixIn.ChangeFont(this);
            EvlaTix.KMLib.Controls.Gui.Init(this);
            // Each caption is looked up by its number under this control's resource key.
            labelEx3.Text = ResStr(1);
            labelEx4.Text = ResStr(2);
            labelEx2.Text = ResStr(3);
            labelEx9.Text = ResStr(4);
            labelEx11.Text = ResStr(5);
            labelEx13.Text = ResStr(6);

        }

        public void Draw(EvlaTix.KMLib.MachineInfo mcInfo)
        {
            // A null argument draws a default MachineInfo instead of throwing.
            if (mcInfo == null) mcInfo = new EvlaTix.KMLib.MachineInfo();

            lblMcName.Text = mcInfo.McStr(" - ");
            lblSerialNo.Text = mcInfo.SerialNo;
            lblMakerName.Text = mcInfo.MachineMakerName;
            lblCostCenter.Text = mcInfo.CostCenter;
            lblOperationDate.Text = "";
            lblAssetNumber.Text = "";
            lblInventoryNumber.Text = mcInfo.InventoryNo;

            DrawInner();
        }

        private void DrawInner()
        {
            lblMcName.Visible = IsAllDisplayed;

            pnlSeparator.Visible = IsAllDisplayed;
        }

        private bool _IsAllDisplayed { get; set; }

        /// <summary>
        /// 全てのコントールを表示するかどうか
        /// </summary>
        public bool IsAllDisplayed
        {
            get
            {
                return _IsAllDisplayed;
            }
            set
            {
                // Setting the current value again returns early and skips the redraw.
                if (_IsAllDisplayed == value) return;

                _IsAllDisplayed = value;

                DrawInner();
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("McAccident2McInfoCtrl", no);
        }

    }
}

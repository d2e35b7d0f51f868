/*
 * A dialog that asks whether rows with brightness errors and rows with obstruction errors go into
 * the Excel export. It replaces the designer's placeholder texts with resource strings.
 */
using System;
using System.Windows.Forms;

using Ralvero.Common.UI;

using static EvlaTix.KMLib.Controls.Gui;
using EvlaTix.KMLib.Forms;

using static EvlaTix.ViewerPluginBase.Program;

using static Ralvero.Common.Data.ObjectMixIn;

namespace EvlaTix.ObjectDetectionResultPlugin
{
    public partial class ExcelForm : KmDialogBase
    {
        /// <summary>
        /// Copied from the check boxes only when OK is pressed. After Cancel, both properties keep
        /// their earlier values, which are false for a new form.
        /// </summary>
        public bool CanIncludBrightness { get; set; }

        public bool CanIncludObstruction { get; set; }

        public ExcelForm()
        {
            InitializeComponent();

            this.Init();
            this.ChangeFont();
            this.RefreshTabIndex();

            btnOk.Text = ResStr(1);
            btnCancel.Text = ResStr(2);
            linerPanel1.Header.Text = ResStr(3);
            linerPanel2.Header.Text = ResStr(4);

            blnBrightness.FalseText = ResStr(5);
            blnBrightness.TrueText = ResStr(6);
            blnObstruction.FalseText = ResStr(7);
            blnObstruction.TrueText = ResStr(8);

            Text = ResStr(9);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close(DialogResult.Cancel);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            CanIncludBrightness = blnBrightness.Value;
            CanIncludObstruction = blnObstruction.Value;
            this.Close(DialogResult.OK);

        }

        /// <summary>
        /// Resource texts 1 to 9 from this class's section label the buttons, the rows, the choices
        /// and the title.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ExcelForm), no);
    }
}

/*
 * Dialog that edits an OperationForecastConfig: which state item types are shown, whether the
 * schedule chart is shown, and the chart's time range in hours before and after. The optional
 * source config is copied into EditedConfig. The controls read and write that config through the
 * editor's ConfigToCtl and CtlToConfig events, and the editor's Validate event calls
 * EditedConfig.Validate. Load calls editor.Update(false), while control changes and both buttons
 * call editor.Update() with no argument.
 */
using System;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    public partial class DisplaySettingForm : KmDialogBase
    {
        public OperationForecastConfig EditedConfig { get; } = new OperationForecastConfig();

        public DisplaySettingForm()
        {
            this.InitializeComponent();

            // In design mode the constructor stops here, so captions keep their designer text and
            // the checklist gets no items.
            if (Program.IsDesignMode) { return; }

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // 表示文字列の取得
            caption1.Text = ResStr(1);
            caption2.Text = ResStr(2);
            label5.Text = ResStr(3);
            label4.Text = ResStr(4);
            label3.Text = ResStr(5);
            label2.Text = ResStr(6);
            bolScheduleVisible.FalseText = ResStr(7);
            bolScheduleVisible.TrueText = ResStr(8);
            btnCancel.Text = ResStr(9);
            Text = ResStr(10);

            // アイテムの設定
            chkListViewItems.SetItems(McStateItemTypeMixIn.GetAll(), x => $" {McStateItemTypeMixIn.GetName(x)}");
            pnlViewItems.BackColor = Gui.DarkBackColor;
        }

        /// <summary>
        /// this() runs first, so the controls and item list exist before the source values are
        /// copied in.
        /// </summary>
        public DisplaySettingForm(OperationForecastConfig srcConfig) : this()
        {
            this.EditedConfig.CopyFrom(srcConfig);
        }

        private void DisplaySettingForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            editor.Update();
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            editor.Update();
            this.DialogResult = DialogResult.Cancel;
        }

        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // A type missing from McStateItemVisibles counts as visible, so an empty dictionary
            // checks every item.
            chkListViewItems.SelectItems(McStateItemTypeMixIn.GetAll().Where(x => EditedConfig.McStateItemVisibles.ValueOrDefault(x, true)).ToList());
            bolScheduleVisible.Value = EditedConfig.ChartVisible;
            numChartMin.SetValue(EditedConfig.ChartTimeMin, EditedConfig.ChartTimeRange);
            numChartMax.SetValue(EditedConfig.ChartTimeMax, EditedConfig.ChartTimeRange);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            var selectedItems = chkListViewItems.SelectedItems<McStateItemType>();
            // The dictionary is rebuilt over every type from GetAll, so unchecked types are stored
            // as false rather than left out.
            EditedConfig.McStateItemVisibles = McStateItemTypeMixIn.GetAll().ToDictionary(x => x, x => selectedItems.Contains(x));
            EditedConfig.ChartVisible = bolScheduleVisible.Value;
            EditedConfig.ChartTimeMin = numChartMin.Value.ToDbl();
            EditedConfig.ChartTimeMax = numChartMax.Value.ToDbl();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            EditedConfig.Validate();
        }

        /// <summary>
        /// Looks up a display string by this form's class name and a number, such as 10 for the
        /// window title.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(DisplaySettingForm), no);
        }
    }
}

namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;

    using Ralvero.Common.Data;
    using Ralvero.Common.UI;

    using KMLib.Controls;
    using KMLib.HighSamplings;

    using GalleVio.SqlServerModel;
    using ViewerPluginBase;

    using Edit;
    using Edit.SamplingSettingPage;

    /// <summary>
    /// SamplingSetting ページ: the setting's name, the device and the axes it samples, and the noise filter the
    /// logger smooths the samples with (tried on a recorded run in NoiseFilterForm)
    /// </summary>
    internal class SamplingSettingPage : KmNavigationPage
    {
        /// <summary>The axes a setting may sample</summary>
        internal static readonly List<AxisType> Axes = new List<AxisType> { AxisType.Spindle, AxisType.X, AxisType.Y, AxisType.Z };

        private readonly EditSeq _editSeq;
        private readonly bool _isFirstPage;
        readonly TextBox txtName = new TextBox { Name = "txtName", Width = 300 };
        readonly ComboBox cboNoiseFilter = new ComboBox { Name = "cboNoiseFilter", Width = 300, DropDownStyle = ComboBoxStyle.DropDownList };
        readonly NumericUpDown numNoiseFilterSize = new NumericUpDown { Name = "numNoiseFilterSize", Width = 100, Maximum = 1000 };
        readonly CheckedListBox lstAxes = new CheckedListBox { Name = "lstAxes", Width = 300, Height = 100, CheckOnClick = true };
        readonly Button btnNoiseFilter = new Button { Name = "btnNoiseFilter", Width = 300, Height = 32 };

        public SamplingSettingPage(EditSeq editSeq, bool isFirstPage = false)
        {
            _editSeq = editSeq;
            _isFirstPage = isFirstPage;
            var pnl = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, Padding = new Padding(20) };
            void Row(int no, Control c)
            {
                pnl.Controls.Add(new Label { Text = ResStr(no), AutoSize = true });
                pnl.Controls.Add(c);
            }
            Row(1, txtName);
            Row(2, lstAxes);
            Row(3, cboNoiseFilter);
            Row(4, numNoiseFilterSize);
            pnl.Controls.Add(btnNoiseFilter);
            pnlMain.Controls.Add(pnl);
            btnNoiseFilter.Text = ResStr(5);
            btnNoiseFilter.Click += (_, __) => Skin.ExceptionMsg(ShowNoiseFilterForm);
            lstAxes.Items.AddRange(Axes.Select(x => (object)x).ToArray());
            cboNoiseFilter.Items.AddRange(NoiseFilterTypeMixin.GetAll().Select(x => (object)x.Name()).ToArray());
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            pnlMain.BackColor = Gui.BackColor;
            ConfigToCtl();
        }

        public EditType EditType => EditType.SamplingSetting;

        public override bool CanUsePrevButton => !_isFirstPage;

        public override bool CanUseNextButton => true;

        private HighSpeedSamplingDetail EditItem => _editSeq.EditItem;

        void ConfigToCtl()
        {
            txtName.Text = EditItem.Name;
            foreach (var (axis, i) in Axes.AndIndex())
            {
                lstAxes.SetItemChecked(i, EditItem.AxisDetails.Any(x => x.Axis == axis));
            }
            cboNoiseFilter.SelectedIndex = NoiseFilterTypeMixin.GetAll().IndexOf(EditItem.NoiseFilterType);
            numNoiseFilterSize.Value = EditItem.NoiseFilterDataLength;
        }

        void CtlToConfig()
        {
            EditItem.Name = txtName.Text.Trim();
            var axes = lstAxes.CheckedItems.Cast<AxisType>().ToList();
            // Axes kept keep their thresholds; a new one starts without
            EditItem.AxisDetails = axes.Select(a => EditItem.AxisDetails.FirstOrDefault(x => x.Axis == a)
                ?? new AxisDetail { Axis = a, MainAxisNo = 1 }).ToList();
            EditItem.NoiseFilterType = NoiseFilterTypeMixin.GetAll()[Math.Max(0, cboNoiseFilter.SelectedIndex)];
            EditItem.NoiseFilterDataLength = EditItem.NoiseFilterType.GetWindowSizeRange().ValidateValue(numNoiseFilterSize.Value.ToInt());
        }

        /// <summary>Tries the filter chosen on a recorded run; the length chosen there is kept</summary>
        void ShowNoiseFilterForm()
        {
            CtlToConfig();
            new NoiseFilterForm(_editSeq, EditItem).ShowDialogAndDispose();
            ConfigToCtl();
        }

        public override void GoForward()
        {
            CtlToConfig();
            if (EditItem.Name == "")
            {
                MsgBox.Show(ResStr(6), Program.Name);
                return;
            }
            if (EditItem.AxisDetails.Any().Not())
            {
                MsgBox.Show(ResStr(7), Program.Name);
                return;
            }
            _editSeq.MainFormDraw();
            NavigationFrame.Navigate(new ThresholdSettingPage(_editSeq) { Visible = false });
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SamplingSettingPage), no);
    }
}

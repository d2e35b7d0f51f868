/*
 * Shows sensor results from a DataSeq in a Windows Forms MDI child window, where the user picks an
 * item, a date range and a graph type, refreshes or exports the data, and switches the graph
 * between a range view and a single-day view. The injected DataSeq is the shared state: button
 * handlers change it and call RefreshGraphSource, and Draw reads it to set panel visibility,
 * button highlights and enabled states. Control values move to and from Seq through the EditorFlow
 * in Flow, driven by the editor's events. Refresh and export run through BusyAction, which
 * disables input until the task ends.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using static Ralvero.Common.Data.BoolMixIn;
using Action = Ralvero.Common.Action;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    internal partial class DataForm : MdiChildFormBase
    {
        /// <summary>
        /// True while a BusyAction task runs; Draw reads it to disable the config panel and the
        /// refresh and Excel buttons, so a second job cannot be started meanwhile.
        /// </summary>
        private bool _isBusy = false;

        private DataSeq Seq { get; }

        public DataForm(DataSeq seq)
        {
            InitializeComponent();

            // In the designer the constructor stops here, so Gui setup and resource strings are
            // skipped and Seq stays null.
            if (Program.IsDesignMode)
            {
                return;
            }
            Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();

            btnExcelOutput.Text = ResStr(2);
            btnRefresh.Text = ResStr(3);
            mcSelectCtrl.Text = ResStr(4);
            ConfigTitle = ResStr(7);
            this.Text = ResStr(8);
            dateRangeCtrl.Text = ResStr(10);
            btnRangeView.Text = ResStr(11);
            btnDayView.Text = ResStr(12);
            labelEx1.Text = ResStr(13);

            // Seq must be assigned before graph.Init and before Load fires, because Load, Draw and
            // Flow all read it.
            this.Seq = seq;
            this.graph.Init(Seq);

            cboGraphType.Items.Set(GraphTypeMixin.GetAll(), x => GraphTypeMixin.Name(x));
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void DataForm_Load(object sender, EventArgs e)
        {
            // The selector reads Seq.Mcs through this delegate each time it asks, so it gets the
            // list as it is then.
            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;
            editor.Update(false);
            // Passing true also draws the graph; the Draw calls made by BusyAction only update
            // control states.
            this.Draw(true);
        }

        private async void btnExcelOutput_Click(object sender, EventArgs e)
        {
            await BusyAction(Skin.Async(new Action(() =>
            {
                // EnOcean独自用の出力処理を実施
                DataExcels.WriteExcel(Seq.Results.Items, this);
            })));
        }

        private async void btnRefresh_Click(object sender, EventArgs e)
        {
            // When the dates are invalid, ValidateDate has already shown the message and nothing
            // is refreshed.
            if (Not(ValidateDate()))
            {
                return;
            }
            await BusyAction(Skin.Async(new Action(() => Seq.Refresh())));
        }

        /// <summary>
        /// Marshals to the UI thread through InvokeIfRequired, so callers need not be on it. For
        /// example, with valid results and _isBusy false, the main and graph-control panels show
        /// and Excel output is enabled; while busy, the Excel, refresh and config controls are
        /// disabled.
        /// </summary>
        public void Draw(bool drawGraph = false)
        {
            this.InvokeIfRequired(() =>
            {
                ad(btnRangeView, Not(Seq.IsDayMode));
                ad(btnDayView, Seq.IsDayMode);

                pnlRange.Visible = Not(Seq.IsDayMode);
                pnlDay.Visible = (Seq.IsDayMode);

                lblDay.Text = Seq.SelectedDate.ToYYYYMMDD(false);

                pnlMain.Visible = Seq.Results.IsValid;
                pnlGraphControl.Visible = Seq.Results.IsValid;
                btnExcelOutput.Enabled = Seq.Results.IsValid && Not(_isBusy);

                pnlConfig.Enabled = Not(_isBusy);
                btnRefresh.Enabled = Not(_isBusy);

                if (drawGraph)
                {
                    graph.Draw();
                }
            });
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.Validate();
        }

        private void ctl_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// A new EditorFlow over Seq.Config is built on each access; ConfigToCtl copies the
        /// selected item, date range and graph type into the controls, and CtlToConfig copies them
        /// back.
        /// </summary>
        EditorFlow<DataConfig> Flow => new EditorFlow<DataConfig>(Seq.Config)
        .AddConfigToCtl(() =>
        {
            mcSelectCtrl.McInfo = Seq.SelectedMc;
            dateRangeCtrl.Min = Seq.Config.DateFrom;
            dateRangeCtrl.Max = Seq.Config.DateTo;
            cboGraphType.SelectItem(Seq.GraphType);
        })
        .AddCtlToConfig(() =>
        {
            Seq.SelectedMc = mcSelectCtrl.McInfo;
            Seq.Config.DateFrom = dateRangeCtrl.Min;
            Seq.Config.DateTo = dateRangeCtrl.Max;
            Seq.GraphType = cboGraphType.SelectedItem<GraphType>();
        });

        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            if (Not(ValidateDate()))
            {
                return;
            }
            // A false result from OutputShareConfig becomes an exception.
            ShareFileMngLib.OutputShareConfig(Seq.Config).IfFalseThenException();
        }

        /// <summary>
        /// Fetches string number no from the DataForm section of the plugin's resource strings.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("DataForm", no);

        private void btnRangeView_Click(object sender, EventArgs e)
        {
            Seq.IsDayMode = false;
            Seq.RefreshGraphSource();
        }

        private void btnOneDayView_Click(object sender, EventArgs e)
        {
            Seq.IsDayMode = true;
            Seq.RefreshGraphSource();
        }
        private void cboGraphType_SelectedIndexChanged(object sender, EventArgs e)
        {
            editor.Update();
            Seq.RefreshGraphSource();
        }

        private void btnPrevDay_Click(object sender, EventArgs e)
        {
            Seq.SelectPrevDay();
            Seq.RefreshGraphSource();
        }

        private void btnNextDay_Click(object sender, EventArgs e)
        {
            Seq.SelectNextDay();
            Seq.RefreshGraphSource();
        }

        /// <summary>
        /// The finally block clears _isBusy and redraws even if the task throws, so the controls
        /// are re-enabled after a failure.
        /// </summary>
        private async Task BusyAction(Task task)
        {
            try
            {
                _isBusy = true;
                Draw();
                await task;
            }
            finally
            {
                _isBusy = false;
                Draw();
            }
        }

        private bool ValidateDate()
        {
            // When DateIsValid is false, resource string 9 is shown, formatted with Config.MaxDay,
            // and false is returned.
            var b = Seq.Config.DateIsValid;
            if (Not(b))
            {
                MsgBox.Show(string.Format(ResStr(9), Seq.Config.MaxDay));
            }
            return b;
        }

        /// <summary>
        /// Fills both fill colors with the accent color for the selected view button and makes them
        /// transparent otherwise.
        /// </summary>
        internal static void ad(ButtonEx button, bool isSelected)
        {
            button.FillColor = isSelected ? Gui.AccentColor : System.Drawing.Color.Transparent;
            button.FillColor2 = isSelected ? Gui.AccentColor : System.Drawing.Color.Transparent;
        }
    }
}

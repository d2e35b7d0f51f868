/*
 * Shows one machine as a card: number, name, location path, operation state with its colour, a
 * machine image, and optional job details and production-plan figures. The owner sets
 * DetailVisible and Andon, then calls Draw with an AndonMachine. Draw stores that machine, and the
 * mouse handlers later pass it back to the Andon screen. DetailVisible decides both which image
 * element is filled and whether the detail grid is shown, so it must be set before Draw.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Shapes;
using Ralvero.Common.Wpf;
using System.Windows.Media.Effects;
using GalleVio;
using GalleVio.Mobile;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>
    /// McView.xaml の相互作用ロジック
    /// </summary>
    public partial class McView : UserControl
    {
        /// <summary>
        /// アンドン画面
        /// </summary>
        internal Andon Andon { get; set; } = null; 
		/// <summary> MC情報 </summary>
		internal AndonMachine Machine { get; private set; } = new AndonMachine();
		/// <summary>詳細表示状態</summary>
		public bool DetailVisible { get; set; }
        /// <summary>
        /// In design mode the resource lookups and scaling setup are skipped; only
        /// InitializeComponent runs.
        /// </summary>
        public McView()
        {
            InitializeComponent();
            if (Program.IsDesignMode)
                return;

            CaptionLabel1.Content = ResStr(2);
            CaptionLabel2.Content = ResStr(3);
            CaptionLabel3.Content = ResStr(4);
            CaptionLabel4.Content = ResStr(5);
            CaptionLabel5.Content = ResStr(6);
            CaptionLabel6.Content = ResStr(7);
            CaptionLabel7.Content = ResStr(8);

            RenderOptions.SetBitmapScalingMode(McImage1, BitmapScalingMode.HighQuality);
            RenderOptions.SetBitmapScalingMode(McImage2, BitmapScalingMode.HighQuality);
        }
        /// <summary>
        /// Andon starts as null, so it must be assigned before the card receives clicks.
        /// </summary>
        private void MainBorder_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // 詳細表示を選択済みとして扱う
            if (DetailVisible.Not() && e.ChangedButton == MouseButton.Left)
                this.Andon.SetSelectedMc(this.Machine);
            // A right click opens the menu whether or not details are shown.
            if (e.ChangedButton == MouseButton.Right)
                this.Machine.ShowMenu(null, this.Andon);
        }
        internal void Draw(int no, AndonMachine mc, McStateDetail detail = null)
        {
            // The machine is stored first because the mouse handlers act on Machine.
            this.Machine = mc;
            NoLabel.SetText(no.ToString());
            NameLabel.SetText(mc.Info.Name);
            NameLabel.ToolTip = mc.Info.Name;
            CategoryLabel.SetText(GetCategory(mc.Info));
            CategoryLabel.ToolTip = GetCategory(mc.Info);
            OperationBorder1.Background = mc.Operation.GraphColor().ToSolidColorBrush();
            OperationBorder2.Background = OperationBorder1.Background;
            OperationLabel.Foreground = mc.Operation.GraphColor().BackToFore().ToSolidColorBrush();
            OperationLabel.SetText(mc.Operation.Name());
            OperationLabel.ToolTip = mc.Operation.Name();
            // In detail mode the image is shown inside McImageBorder using McImage2. Otherwise
            // McImage1 stands alone. The line below fills only the visible one.
            McImageBorder.SetVisible(DetailVisible);
            McImage1.SetVisible(DetailVisible.Not());
            (DetailVisible ? McImage2 : (Shape)McImage1).Fill = this.Machine.GetSmallImageBrush();

            // 詳細情報
            DetailGrid.SetVisible(DetailVisible);
            // Labels keep their previous text when detail is null or details are hidden.
            if (DetailVisible && detail != null)
            {
                PartsNameLabel.SetText(detail.PartsName);
                PartsNumLabel.SetText(detail.PartsNum);
                ProcessNameLabel.SetText(detail.ProcessName);
                // A default date shows blank instead of a placeholder value. Other dates are
                // converted to local time before formatting.
                StartDateLabel.SetText(detail.StartDate.IsDefault() ? "" : detail.StartDate.ToLocalTime().ToYYYYMMDD_HHMMSS(false));
                EndDateLabel.SetText(detail.EndDate.IsDefault() ? "" : detail.EndDate.ToLocalTime().ToYYYYMMDD_HHMMSS(false));
                MainProgramLabel.SetText(detail.MainProgramNo);
                ProgramLabel.SetText(detail.ProgramNo);
            }

            // 生産計画情報
            ProductionGrid.SetVisible(mc.PlanSum.PlanCount >= 1);
            ProductionProgress.Value = mc.PlanSum.Progress.ToValue(0);
            ProductionProgress.Foreground = mc.PlanSum.ProgressColor.ToSolidColorBrush();
            // Resource strings 9–11 are format patterns that receive the plan, finish and
            // remaining counts.
            ProductionPlanCountLabel.SetText(string.Format(ResStr(9), mc.PlanSum.PlanCount));
            ProductionFinishCountLabel.SetText(string.Format(ResStr(10), mc.PlanSum.CorrectedFinishCount));
            ProductionDiffCountLabel.SetText(string.Format(ResStr(11), mc.PlanSum.RemainingCount));
        }
        public bool ProductionVisible
        {
            // In WPF, IsVisible is also false when the control or any ancestor is not displayed.
            // This can be false even when a plan exists.
            get { return ProductionGrid.IsVisible; }
        }
        /// <summary>
        /// Non-empty levels are joined from country down to line. For example, Country "A", Factory
        /// "B" and LineName "C" give "A - B - C". With all levels empty the result is "".
        /// </summary>
        private string GetCategory(MachineInfo info)
        {
            var list = new List<string>();

            if (info.Country.IsNullOrEmpty().Not())
                list.Add(info.Country);
            if (info.Company.IsNullOrEmpty().Not())
                list.Add(info.Company);
            if (info.Factory.IsNullOrEmpty().Not())
                list.Add(info.Factory);
            if (info.Building.IsNullOrEmpty().Not())
                list.Add(info.Building);
            if (info.LineName.IsNullOrEmpty().Not())
                list.Add(info.LineName);

            if (list.Count > 0)
                return list.JoinStr(" - ");

            return "";
        }
        private static string ResStr(int no)
        {
            // Resource strings are looked up under the "McView" section.
            return ViewerPlugin.ResStr.Get(nameof(McView), no);
        }

        private void McImageButton_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // A double click hands the stored machine to ShowImage together with the Andon screen.
            this.Machine.ShowImage(null, this.Andon);
        }
    }
}

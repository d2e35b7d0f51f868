/*
 * Hosts the Windows Forms chart Ralvero.Common.UI.TChartEx inside a WPF UserControl through the
 * TChartExHost element, with a WinForms Panel between host and chart. The WPF Background is copied
 * to the panel's BackColor when the control loads and whenever Background changes. Once the
 * control is unloaded, disposal of host and chart waits for the dispatcher to shut down.
 */
using System.Windows;
using System.Windows.Forms.Integration;
using System.Windows.Controls;
using System.Windows.Media;

using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// TChartEx.xaml の相互作用ロジック
    /// </summary>
    public partial class TChartEx : UserControl
    {
        static TChartEx()
        {
            // Registers BackgroundChanged for this type, so a new WPF brush is pushed to the
            // WinForms side right away.
            BackgroundProperty.OverrideMetadata(typeof(TChartEx), new FrameworkPropertyMetadata(BackgroundChanged));
        }

        public Ralvero.Common.UI.TChartEx Control { get; } = new Ralvero.Common.UI.TChartEx();

        public TChartEx()
        {
            InitializeComponent();

            var container = new System.Windows.Forms.Panel();
            TChartExHost.Child = container;
            container.Visible = true;
            container.Controls.Add(Control);
            Control.Dock = System.Windows.Forms.DockStyle.Fill;
            Control.Visible = true;
            // ActualWidth and ActualHeight are 0 before the first layout, so this start size is 0
            // by 0; Dock = Fill sizes the chart to the panel afterwards.
            Control.Size = new System.Drawing.Size(this.ActualWidth.ToInt(), this.ActualHeight.ToInt());
            Unloaded += TChartEx_Unloaded;
        }
        private void TChartEx_Unloaded(object sender, RoutedEventArgs e)
        {
            // Unhooks first so a repeated Unloaded does not schedule a second dispose. The view may
            // be loaded again (a tab shown again), so disposal waits until the dispatcher shuts down.
            Unloaded -= TChartEx_Unloaded;
            Dispatcher.ShutdownStarted += (s, args) => Dispose();
            return;
        }
        void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
            Draw();
        }
        static void BackgroundChanged(DependencyObject obj, DependencyPropertyChangedEventArgs e)
        {
            if (obj is TChartEx == false) return;
            (obj as TChartEx).Draw();
        }

        void Draw()
        {
            if (this.Background != null)
            {
                // Only the panel's BackColor is set, from the brush as converted by
                // BrushMixIn.ToDrawingColor; a null Background leaves it unchanged.
                TChartExHost.Child.BackColor = BrushMixIn.ToDrawingColor(this.Background);
            }
            return;
        }

        public void Dispose()
        {
            // The host is disposed before the chart, both inside Data.Skin.ExceptionIgnore.
            Data.Skin.ExceptionIgnore(() => 
            {
                TChartExHost.Dispose();
                Control.Dispose();
           });
        }
    }
}

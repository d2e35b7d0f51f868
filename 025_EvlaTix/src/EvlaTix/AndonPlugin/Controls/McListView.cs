/*
 * Hosts a WPF machine list inside a Windows Forms control and redraws it with the current Andon
 * data. In design mode the constructor stops after the designer setup, so no WPF child or theme is
 * applied there.
 */
using System;
using System.ComponentModel;
using System.Threading.Tasks;

using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    internal partial class McListView : AndonViewBase
    {
        public McListView()
        {
            InitializeComponent();

            if (Program.IsDesignMode)
                return;

            Gui.Init(this);

            BackColor = Gui.LittleLightBackColor;

            elementHost.Child = new McListViewWpf();
        }

        /// <summary>
        /// The method contains no await, so it runs synchronously: it hands the current Andon to
        /// the WPF child and then draws it.
        /// </summary>
        protected override async Task DrawInner()
        {
            var wpf = elementHost.Child as McListViewWpf;

            wpf.Andon = Andon;

            wpf.Draw();
        }

        protected override TimeSpan RefreshInterval => TimeSpan.FromSeconds(-1);

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name { get { return ResStr(1); } }
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McListView), no);
    }
}

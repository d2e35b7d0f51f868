using System;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.McOperationViews
{
    /// <summary>
    /// The operation tile view: the machines of OperationViewSeq (the last chosen, or chosen when the form opens) as
    /// the WPF tiles of McOperationTileView, hosted in an ElementHost, their states read from the server every
    /// 10 seconds. A tile's right click opens its menu (ShowMenu). Mono cannot load a form holding an ElementHost.
    /// </summary>
    public class McOperationViewForm : MdiChildFormBase
    {
        public OperationViewSeq Seq { get; }
        private readonly McOperationTileView TileView;
        private readonly Timer RefreshTimer = new Timer { Interval = 10000 };

        public McOperationViewForm(OperationViewSeq seq)
        {
            Seq = seq;
            Text = ResStr(2);
            ConfigPanelVisible = false;
            TileView = new McOperationTileView { Seq = seq };
            pnlMain.Controls.Add(new ElementHost { Dock = DockStyle.Fill, Child = TileView });
            var btnSelect = new KmButton { Name = "btnMcSelect", Text = ResStr(3), Dock = DockStyle.Left, Width = 150 };
            var btnShortcut = new KmButton { Name = "btnShortcut", Text = ResStr(4), Dock = DockStyle.Left, Width = 150 };
            btnSelect.Click += (s, e) => { Seq.SelectMc(); Redraw(); };
            btnShortcut.Click += (s, e) => Seq.OutputShortcut();
            pnlTool.Controls.AddRange(new Control[] { btnShortcut, btnSelect });
            RefreshTimer.Tick += (s, e) => Redraw();
            if (Program.IsDesignMode) return;
            Load += (s, e) =>
            {
                if (Seq.McStates.Count() == 0 && Seq.LoadPrevMcList().Not()) Seq.SelectMc();
                Redraw();
                RefreshTimer.Start();
            };
            FormClosed += (s, e) => RefreshTimer.Dispose();
        }

        /// <summary>The machines' current states read from the server and drawn in their tiles</summary>
        public async void Redraw()
        {
            Seq.UpdateOperationInfo();
            await TileView.Refresh(Seq.McStates.GetMcStates());
        }

        /// <summary>A tile's menu: its machine's screens (McOperationMenus)</summary>
        public static void ShowMenu(McState state, bool isFullAccess, OperationViewSeq seq) =>
            new KmContextMenu(McOperationMenus.GetMenuItems(state, isFullAccess, seq)).ShowDropDown();

        private static string ResStr(int no) => Program.ResStr.Get(nameof(McOperationViewForm), no);
    }
}

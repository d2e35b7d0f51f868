using System.ComponentModel;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The viewer's machine map: a KmMapView (Map) under a header naming the machine it is aimed at
    /// (SetTargetMc), loaded on first use (InitLazily).
    /// </summary>
    public class McMapView : UserControl
    {
        public KmMapView Map { get; } = new KmMapView { Dock = DockStyle.Fill };
        private Label lblTarget { get; } = new Label { Dock = DockStyle.Top, Height = 24, Visible = false };

        [DefaultValue(MapType.RoadMap)]
        public MapType MapType
        {
            get => Map.MapType;
            set => Map.MapType = value;
        }

        /// <summary>The machine the map is aimed at (null: none)</summary>
        public MachineInfo TargetMc { get; private set; }

        public McMapView()
        {
            Controls.Add(Map);
            Controls.Add(lblTarget);
        }

        /// <summary>Loads the map page the first time the map is shown</summary>
        public Task InitLazily() => Map.Initialized ? Task.CompletedTask : Map.Init();

        public void SetTargetMc(MachineInfo mc)
        {
            TargetMc = mc;
            lblTarget.Text = mc?.McStr(",") ?? "";
            lblTarget.Visible = mc != null;
        }
    }
}

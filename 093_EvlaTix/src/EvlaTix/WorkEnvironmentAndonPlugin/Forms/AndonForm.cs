/*
 * Shows the sensor infos held by an AndonSeq as map markers, alongside a selected-info view, an
 * info list and a sensor data panel. Draw validates the sequence, redraws the views, and then
 * calls DrawMap. DrawMap does nothing until InitAsync has finished map.Init and a one-second wait.
 * Redraws come from Load, a timer tick, the select button and the track bar, which changes the
 * marker size stored in Config.MarkSize. The bottom panel height is read when the form is built
 * and written back when it closes.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using static EvlaTix.WorkEnvironmentAndonPlugin.ViewerPlugin;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms {
	internal partial class AndonForm:MdiChildFormBase {
		Config Config => ViewerPlugin.Config;
		public override string MenuId => "AD56C492-EF2D-43AA-A7E3-4DBA514D0A2B";

		AndonSeq Seq { get; }

		private bool Initialized { get; set; }
		private string SelectedId { get; set; } = "";

		public AndonForm(AndonSeq seq) {
			InitializeComponent();
			this.RefreshTabIndex();
			Gui.Init(this);
			this.ChangeFont();
			btnSelect.Text = ResStr(2);
			Text = ResStr(3);
			label1.Text = ResStr(4);

			Seq = seq;
			// Replaces the designer's 5-second interval, so a tick, and possibly a Draw, happens
			// every 20 seconds.
			refreshTimer.Interval = 20 * 1000;
			selectedInfoViewHost.BackColor = Gui.LittleLightBackColor;
			selectedInfoView.Seq = Seq;
			infoListViewHost.BackColor = Gui.LittleLightBackColor;
			infoListView.Seq = Seq;

			foreach(var x in WbgtLevelMixIn.GetAll()) {
				legendView.AddItem(WbgtLevelMixIn.Name(x), WbgtLevelMixIn.BackColor(x));
			}
			// The map stays hidden until DrawMap finds at least one info.
			map.Visible = false;
			map.MarkerMouseDown += Map_MarkerMouseDown;

			// Restores the saved bottom panel height, or 300 if none is saved. FormClosed writes
			// it back under the same key.
			GetAppValues(this, nameof(pnlBottomView) + "." + nameof(Height), 300, x => pnlBottomView.Height = x);

			TrackBarInit();
		}

		private void AndonForm_FormClosed(object sender, FormClosedEventArgs e) {
			SetAppValues(this, nameof(pnlBottomView) + "." + nameof(Height), () => pnlBottomView.Height);
		}

		private void Map_MarkerMouseDown(object sender, MarkerMouseEventArgs e) {
			// Clicks on markers not tagged with an EnOceanSensorInfo are ignored.
			var x = e.Marker?.TagOrDefault<EnOceanSensorInfo>();
			if(x == null) return;

			if(e.Button.HasFlag(MouseButtons.Left)) {
				Seq.SetSelectedInfo(x);
			}
			if(e.Button.HasFlag(MouseButtons.Right)) {
				Seq.ShowMenu(x);
			}
		}

		public void Draw(bool doValidate = true) {
			if(doValidate) Seq.Validate();
			selectedInfoView.Draw();
			infoListView.Draw();
			// Falls back to an empty SensorDataResult when the selected id has no data.
			sensorDataView.Draw(Seq.SensorDatas.ValueOrDefault(Seq.SelectedInfo.Id) ?? new SensorDataResult());
			DrawMap();
		}

		private void DrawMap() {
			// Load calls Draw before the map is ready, and InitAsync calls it again after setting
			// Initialized.
			if(!Initialized) return;

			// Computed before SelectedId is overwritten, so the map pans only when the selection
			// changes.
			var isSelectedIdChanged = SelectedId != Seq.SelectedInfo.Id;
			SelectedId = Seq.SelectedInfo.Id;
			map.ClearMarker();
			var markerItems = Seq.Infos.ToList(x => (x, Seq.GetAndonInfo(x), Seq.DisplayInfo(x)));
			var maxWbgtValue = markerItems.MaxOrDefault(x => x.Item3.Wbgt.WbgtValue.ToInt().ToOver(0), 0);
			var zIndexOffset = 300;
			foreach(var((info, andonInfo, displayInfo), index) in markerItems.AndIndex()) {
				var icon = new MarkerImage(index + 1, displayInfo, Seq.SelectedInfo == info);
				var marker = map.AddMarker(andonInfo.LatLng.Lat, andonInfo.LatLng.Lng, icon.CreateIcon(map, Config.MarkSize));
				marker.Tag = info;
				marker.SetDraggable(false);
				// The offset is the WBGT value times 300, and the selected marker gets (max + 1) *
				// 300 so it sits on top. For example, values 25 and 31 give 7500 and 9300, and a
				// selected marker gets 9600.
				marker.SetZIndexOffset((info == Seq.SelectedInfo) ? ((maxWbgtValue + 1) * zIndexOffset) : displayInfo.Wbgt.WbgtValue.ToInt().ToOver(0) * zIndexOffset);
			}
			if(isSelectedIdChanged && Seq.HasSelected) {
				map.Move(Seq.SelectedAndonInfo.LatLng);
			}

			map.ClearImage();
			foreach(var x in Seq.FloorPlans) {
				map.AddFloorPlan(x);
			}
			map.Visible = Seq.Infos.Any();
		}

		private async void AndonForm_Load(object sender, EventArgs e) {
			Draw();
			await InitAsync();
		}

		public async Task InitAsync() {
			Initialized = false;
			// If any step fails, Initialized stays false and DrawMap keeps returning early.
			try {
				await map.Init();
				await 1.Sec().Delay();
				Initialized = true;
				map.AddButton("fas fa-industry", ResStr(1), EditFloorPlan);
				Draw();
			} catch {
				// なにもしない
			}
		}

		private void EditFloorPlan() {
			// Opens the floor plan editor at the current center and zoom, then reloads the floor
			// plans.
			Program.Viewer.EditFloorPlan(this, map.GetCenter(), map.GetZoom());
			Seq.RefreshFloorPlansAsync();
		}

		private void refreshTimer_Tick(object sender, EventArgs e) {
			Skin.ExceptionLog(() => {
				// Skips the redraw while the form is not an active MDI child or any owned form is
				// modal.
				if (!Program.Viewer.ActiveMdiChildren.Contains(this)) return;
				if (MdiParent?.OwnedForms.Any(x => x.Modal) == true) return;
				if (this.OwnedForms.Any(x => x.Modal) == true) return;

				Draw();
			});
		}

		private void btnSelect_Click(object sender, EventArgs e) {
			Seq.SelectMcs(this);
			Draw();
		}

		public double MapZoom => map.GetZoom();
		public MapType MapType => map.MapType;

		private static string ResStr(int no)
			=> ViewerPlugin.ResStr.Get(nameof(AndonForm), no);

		private void TrackBarInit() {
			trackBar.ScaledMinimum = this.Config.WbgtSizeRange.Min;
			trackBar.ScaledMaximum = this.Config.WbgtSizeRange.Max;
			trackBar.ScaledSmallChange = this.Config.WbgtSizeRange.Step.Value;
			trackBar.ScaledLargeChange = this.Config.WbgtSizeRange.Step.Value;
			trackBar.Value = Config.MarkSize;
		}

		private void trackBar_Scroll(object sender, EventArgs e) {
			// Snaps the raw value with WbgtSizeRange.ValidateValue and writes it back. Only the
			// map is redrawn, and only when the size really changed.
			var value = this.Config.WbgtSizeRange.ValidateValue(trackBar.Value);
			trackBar.Value = value;

			if(Config.MarkSize == value) return;
			Config.MarkSize = value;
			DrawMap();
		}
	}
}

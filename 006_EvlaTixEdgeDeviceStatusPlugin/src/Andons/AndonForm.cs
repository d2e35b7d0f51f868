/*
 * Shows edge device status in three views that share one AndonSeq: a detail view of the selected
 * device, a device list, and a map with numbered markers and floor plans. Draw validates the
 * sequence and then redraws all three, but the map part is skipped until InitAsync has set up the
 * map control. Draw runs on load, after device selection, and on a timer tick, but only when this
 * form is visible among the active MDI children and no owned form is modal. Left-clicking a marker
 * selects its device, and right-clicking opens that device's menu.
 */
using Ralvero.Common.Data;
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons {
	/// <summary>
	/// エッジデバイスあんどん画面
	/// </summary>
	internal partial class AndonForm : MdiChildFormBase {

		/// <summary>
		/// エッジデバイスあんどんのシーケンス
		/// </summary>
		private AndonSeq Seq { get; }

		/// <summary>
		/// フォームは初期化済みか
		/// </summary>
		private bool Initialized { get; set; } = false;

		/// <summary>
		/// 直前に選択していたエッジデバイス管理情報のID
		/// </summary>
		private string SelectedId { get; set; } = "";

		/// <summary>
		/// エッジデバイスあんどん画面
		/// </summary>
		public AndonForm(AndonSeq seq) {
			InitializeComponent();
			this.RefreshTabIndex();
			Gui.Init(this);
			// フォントを変更
			this.ChangeFont();
			btnSelect.Text = ResStr(2);
			Text = ResStr(3);

			Seq = seq;

			// Replaces the 5000 ms set in InitializeComponent, so the timer ticks every 20
			// seconds.
			refreshTimer.Interval = 20000;

			// エッジデバイス選択
			selectedInfoViewHost.BackColor = Gui.LittleLightBackColor;
			// Both views get the same Seq as the map, so a selection made in any of them shows
			// everywhere after the next Draw.
			selectedInfoView.Seq = Seq;
			// エッジデバイス一覧
			infoListViewHost.BackColor = Gui.LittleLightBackColor;
			infoListView.Seq = Seq;

			// 凡例
			foreach (EdgeDeviceMngDisplayInfo item in EdgeDeviceMngInfoMixin.GetLegendDisplayInfos()) {
				legendView.AddItem(item.StateText, item.BackColor);
			}

			// 地図
			map.Visible = false;
			map.MarkerMouseDown += Map_MarkerMouseDown;
		}

		public override string MenuId => "AD56C492-EF2D-43AA-A7E3-4DBA514D0A2B";

		/// <summary>
		/// 地図のマーカーのマウスダウン
		/// </summary>
		private void Map_MarkerMouseDown(object sender, MarkerMouseEventArgs e) {
			// A null marker, or a tag that yields no info, ends the handler.
			EdgeDeviceMngInfo info = e.Marker?.TagOrDefault<EdgeDeviceMngInfo>();
			if (info == null) { return; }

			// 左クリックだったら詳細情報にする
			if (e.Button.HasFlag(MouseButtons.Left)) {
				// Left and right are tested separately, so a press that carries both flags both
				// selects the device and opens its menu.
				Seq.SetSelectedInfo(info);
			}

			// 右クリックだったらメニューを出す
			if (e.Button.HasFlag(MouseButtons.Right)) {
				Seq.ShowMenu(info);
			}
		}

		/// <summary>
		/// 描く
		/// </summary>
		public void Draw() {
			Seq.Validate();

			// 選択情報画面
			selectedInfoView.Draw();

			// エッジデバイス一覧
			infoListView.Draw();

			// 地図
			DrawMap();
		}

		/// <summary>
		/// 地図を描く
		/// </summary>
		private void DrawMap() {
			// The Draw call from Load comes before InitAsync, so at that point only the two views
			// are filled.
			if (Initialized.Not()) { return; }

			// 地図の位置を変えるかどうか
			bool changeMapLocation = SelectedId != Seq.SelectedInfo.Id;
			// The old ID is compared before it is replaced, so the map recenters only when the
			// selection changes. A timer redraw with the same ID leaves the user's panning alone.
			SelectedId = Seq.SelectedInfo.Id;

			// マーカーを入れ替えるので、いったんクリア
			map.ClearMarker();

			// マーカーを追加
			foreach ((var info, int i) in Seq.Infos.AndIndex()) {
				EdgeDeviceAndonInfo aInfo = Seq.GetAndonInfo(info);
				// Markers are numbered from 1 in Seq.Infos order. The selected device gets its own
				// image and a z-offset of 100, which keeps it above the others.
				var icon = new MarkerImage((i + 1), info, Seq.SelectedInfo == info);
				var marker = map.AddMarker(aInfo.LatLng.Lat, aInfo.LatLng.Lng, icon.CreateIcon(map));
				// The device is stored in the tag so that Map_MarkerMouseDown can get it back.
				marker.Tag = info;
				marker.SetDraggable(false);
				marker.SetZIndexOffset(Seq.SelectedInfo == info ? 100 : 0);
			}

			if (changeMapLocation && Seq.HasSelected) {
				map.Move(Seq.SelectedAndonInfo.LatLng);
			}

			// オーバーレイ
			map.ClearImage();

			// フロアプラン
			foreach (FloorPlanInfo item in Seq.FloorPlans) {
				map.AddFloorPlan(item);
			}

			// 設備が一つでもあれば、地図を表示
			map.Visible = Seq.Infos.Any();
		}

		/// <summary>
		/// 初めて表示するとき
		/// </summary>
		private async void AndonForm_Load(object sender, EventArgs e) {
			// 最初はちゃんと表示されないので、いったん表示しておく
			Draw();

			// あとで描く
			await InitAsync();
		}

		/// <summary>
		/// 初期化
		/// </summary>
		public async Task InitAsync() {
			// Cleared first, so DrawMap stays idle while the map is being set up again.
			Initialized = false;
			try {
				// 地図
				await map.Init();
				await 1.Sec().Delay();
				Initialized = true;

				// フロアプラン編集ボタン
				map.AddButton("fas fa-industry", ResStr(1), EditFloorPlan);

				// いったん表示しておく
				Draw();
			} catch (Exception ex) {
				// If map.Init or the delay throws, Initialized stays false and the map is never
				// drawn.
				Program.SetErr(ex);
			}
		}

		/// <summary>
		/// フロアプランを編集する
		/// </summary>
		private void EditFloorPlan() {
			Program.Viewer.EditFloorPlan(this, map.GetCenter(), map.GetZoom());
			Seq.RefreshFloorPlansAsync();
		}

		private void refreshTimer_Tick(object sender, EventArgs e) {
			Skin.ExceptionLog(() => {
				// Formが表示中でなければ何もしない
				if (Program.Viewer.ActiveMdiChildren.Contains(this).Not()) {
					// Draw is reached only when this form is among the viewer's active MDI
					// children and neither the MDI parent nor this form owns a modal form.
					return;
				}

				// Modal表示中のフォームがあるなら、何もしない

				// このMDI親を登録している、Modal表示中のフォームがあるなら、何もしない
				if (MdiParent != null) {
					if (MdiParent.OwnedForms.Any(x => x.Modal)) {
						return;
					}
				}

				// このフォームが登録している、Modal表示中のフォームがあるなら、何もしない
				if (OwnedForms.Any(x => x.Modal)) {
					return;
				}

				// 描く
				Draw();

				return;
			});
		}

		private void btnSelect_Click(object sender, EventArgs e) {
			// This form is passed in, and the redraw that follows shows whatever selection was
			// made.
			Seq.Select(this);
			Draw();
		}

		/// <summary>
		/// 地図のズーム値を取得する
		/// </summary>
		public double MapZoom => map.GetZoom();

		public MapType MapType => map.MapType;

		/// <summary>
		/// リソース文字列を取得する
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("AndonForm", no);
	}
}

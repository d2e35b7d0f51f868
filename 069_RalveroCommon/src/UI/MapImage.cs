/*
 * Places an image overlay on the browser map and keeps it in step with draggable handles. Center,
 * Size and Angle describe the image, and GetPositions turns them into four rotated corners and one
 * rotate-handle point. Refresh sends these to page scripts and creates, moves or removes the move,
 * rotate and resize markers according to CanMove, CanRotate and CanResize. Drag handlers update
 * Center, Angle or Size and then call Refresh again. The Refreshing flag keeps those handlers from
 * reacting to marker moves that Refresh makes itself. A change to any field reaches the map only
 * when Refresh runs.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI;
public class MapImage {
	private MapView MapView { get; }
	private WebBrowser WebBrowser { get; }

	/// <summary>
	/// RalveroCommon.MapViewのoverlays内の該当アイテムです。
	/// </summary>
	internal object InnerObject { get; }

	/// <summary>
	/// 画像ファイルのパスです。<para/>
	/// パスはブラウザから見た相対パス、もしくは絶対パスです。<para/>
	/// 画像ファイルの指定箇所を変更するにはFilePath変数を直接変更するのではなく、<para/>
	/// MapView.ImagesList.SetFile()関数を使ってください。
	/// </summary>
	public string FilePath { get; set; }

	/// <summary>
	/// ユーザが移動操作を行えるかどうか判別する
	/// </summary>
	public bool CanMove { get; set; }
	/// <summary>
	/// 現在設置している移動操作用マーカー
	/// </summary>
	private MapMarker? MoveMarker { get; set; }
	/// <summary>
	/// 移動操作用マーカーのアイコン
	/// </summary>
	private MapIcon MoveIcon { get; }
	/// <summary>
	/// 画像の再描画中かどうかを確認する
	/// </summary>
	private bool Refreshing { get; set; }
	/// <summary>
	/// LatLngの関数でも使っている前提なので緯度経度で。
	/// </summary>
	public LatLng Center { get; set; } = new LatLng();
	/// <summary>
	/// Default width and height, in the same units as the latitude and longitude offsets from
	/// Center.
	/// </summary>
	public SizeF Size { get; set; } = new SizeF(0.1f, 0.1f);

	/// <summary>
	/// ユーザがサイズ変更操作を行えるかどうか判別する
	/// </summary>
	public bool CanResize { get; set; }
	/// <summary>
	/// 現在設置しているサイズ変更操作用マーカー(左下[0]、右上[1]、左上[2]、右下[3])
	/// </summary>
	private OneBasedList<MapMarker> ResizeMarkers { get; }
	/// <summary>
	/// サイズ変更操作用マーカーのアイコン
	/// </summary>
	private MapIcon ResizeIcon { get; }
	/// <summary>
	/// ドラッグ開始時に操作対象ポイントを格納する
	/// </summary>
	private LatLng ResizePairLatLng { get; set; } = new LatLng();
	/// <summary>
	/// GetPositions adds this angle to each point's bearing around Center. OnRotate sets it so that
	/// a rotate handle due north of Center gives 0.
	/// </summary>
	public double Angle { get; set; }
	public bool CanRotate { get; set; }
	private MapMarker? RotateMarker { get; set; }
	private MapIcon RotateIcon { get; }

	internal MapImage(MapView mapView, WebBrowser webBrowser, object innerObject, string filePath) {
		MapView = mapView;
		WebBrowser = webBrowser;
		InnerObject = innerObject;
		FilePath = filePath;
		ResizeMarkers = new OneBasedList<MapMarker>();
		// Only three empty slots are added. Refresh creates the resize markers lazily the first
		// time it runs with CanResize on.
		foreach (int index in Enumerable.Range(1, 3)) {
			ResizeMarkers.Add(null);
		}
		MoveIcon = MapView.CreateIcon(MapView.ImageDir.GetFile("Move.png").FullName, new Size(24, 24), new Point(12, 12));
		RotateIcon = MapView.CreateIcon(MapView.ImageDir.GetFile("Rotate.png").FullName, new Size(24, 24), new Point(12, 12));
		ResizeIcon = MapView.CreateIcon(MapView.ImageDir.GetFile("Resize.png").FullName, new Size(12, 12), new Point(6, 6));
	}

	/// <summary>
	/// フィールドの情報を地図上に反映する
	/// </summary>
	public void Refresh() {
		if (Refreshing) return; // すでに再描画中
		Refreshing = true;
		try {
			// 画像
			WebBrowser.Document!.InvokeScript("SetImageUrl", new object[] { InnerObject, FilePath });
			IList<LatLng> myPos = GetPositions();
			// Only the first three positions (points 0, 1 and 2) are sent to the page, as lat/lng
			// pairs after the overlay object.
			WebBrowser.Document.InvokeScript("SetImagePosition", new object[] {
				InnerObject,
				myPos[0].Lat, myPos[0].Lng,
				myPos[1].Lat, myPos[1].Lng,
				myPos[2].Lat, myPos[2].Lng
			});
			// 移動マーカー
			if (CanMove) {
				// The marker is created once and reused. Later refreshes only move it to corner 0,
				// so the handle follows the image.
				if (MoveMarker == null) {
					MoveMarker = MapView.CreateMarker(myPos[0].Lat, myPos[0].Lng, MoveIcon);
					MoveMarker.SetDraggable(true);
					MoveMarker.CanMoveMapAfterDragEnd = false;
					MoveMarker.PositionChanged += (_, _) => OnMove();
				}
				MoveMarker.Move(myPos[0].Lat, myPos[0].Lng);
			} else {
				if (MoveMarker != null) {
					MapView.RemoveMarker(MoveMarker);
					MoveMarker = null;
				}
			}
			// 回転マーカー
			if (CanRotate) {
				if (RotateMarker == null) {
					// The rotate handle sits at point 4, the middle of the top edge before
					// rotation. Its offset of -10 stacks it below the resize handles, whose
					// offsets are index * 10.
					RotateMarker = MapView.CreateMarker(myPos[4].Lat, myPos[4].Lng, RotateIcon);
					RotateMarker.SetDraggable(true);
					RotateMarker.CanMoveMapAfterDragEnd = false;
					RotateMarker.PositionChanged += (_, _) => OnRotate();
					RotateMarker.SetZIndexOffset(-10);
				}
				RotateMarker.Move(myPos[4].Lat, myPos[4].Lng);
			} else {
				if (RotateMarker != null) {
					MapView.RemoveMarker(RotateMarker);
					RotateMarker = null;
				}
			}
			// 拡縮マーカー
			if (CanResize) {
				// ToList copies the keys so that slots can be assigned during the loop. Each
				// lambda keeps its own index because a foreach variable is fresh on each pass.
				foreach (int index in ResizeMarkers.Keys.ToList()) {
					if (ResizeMarkers[index] == null) {
						ResizeMarkers[index] = MapView.CreateMarker(myPos[index].Lat, myPos[index].Lng, ResizeIcon);
						ResizeMarkers[index]!.SetDraggable(true);
						ResizeMarkers[index]!.CanMoveMapAfterDragEnd = false;
						ResizeMarkers[index]!.PositionChanged += (_, _) => OnResize(index, ResizeMarkers[index]!);
						// DragStart records the anchor corner that Resize measures from while this
						// handle is being dragged.
						ResizeMarkers[index]!.DragStart += (_, _) => OnDragStart(index);
						ResizeMarkers[index]!.SetZIndexOffset(index * 10);
					}
				}
				foreach (var (index, marker) in ResizeMarkers) {
					marker!.Move(myPos[index].Lat, myPos[index].Lng);
				}
			} else {
				foreach (int index in ResizeMarkers.Keys.ToList()) {
					if (ResizeMarkers[index] != null) {
						MapView.RemoveMarker(ResizeMarkers[index]!);
						ResizeMarkers[index] = null;
					}
				}
			}
		} finally {
			// The flag is cleared in finally, so an exception from a script call does not leave
			// later refreshes skipped.
			Refreshing = false;
		}
	}

	/// <summary>
	/// 移動用マーカーが移動させられたときに呼ばれる。
	/// </summary>
	private void OnMove() {
		if (Refreshing) return; // すでに再描画中
		IList<LatLng> myPos = GetPositions();
		// The gap that GetDif reports between the dragged marker and the current corner 0 is
		// applied to Center, so the whole image follows the handle.
		Center = Center.GetOffset(MoveMarker!.LatLng.GetDif(myPos[0]));
		Refresh();
	}

	/// <summary>
	/// 回転用マーカーが移動させられたときに呼ばれる。
	/// </summary>
	private void OnRotate() {
		if (Refreshing) return; // すでに再描画中
		// The bearing from Center to the handle, minus 90: a handle due north (bearing 90) gives
		// Angle 0.
		Angle = Center.GetAngle(RotateMarker!.LatLng) - 90;
		// よく見る90度のときに検知されやすいので少しずらす。
		foreach (var n in new int[] { -270, -90, 90, 270 }) {
			if ((Angle - n).Abs() < 0.5) {
				Angle = n + 0.5;
			}
		}
		Refresh();
	}

	/// <summary>
	/// リサイズ用マーカーの操作開始時に呼ばれる。
	/// </summary>
	/// <param name="index"></param>
	private void OnDragStart(int index) {
		IList<LatLng> myPos = GetPositions();
		// The anchor is the point whose offsets from Center are both negated compared with the
		// dragged one (1 with 2, 3 with 0). Resize keeps this anchor as the fixed corner.
		if (index == 1) {
			ResizePairLatLng = myPos[2];
		}
		if (index == 2) {
			ResizePairLatLng = myPos[1];
		}
		if (index == 3) {
			ResizePairLatLng = myPos[0];
		}
	}

	/// <summary>
	/// サイズ調整用マーカーが移動させられたときに呼ばれる。
	/// </summary>
	/// <param name="index"></param>
	/// <param name="marker"></param>
	private void OnResize(int index, MapMarker marker) {
		if (Refreshing) return; // すでに再描画中
		// 対辺の方向、距離を計算、画像のAngleぶんずらして
		// 現在のnortheastをy方向、westをx方向にそれぞれ距離ぶんずらして計算
		if (index == 1) {
			// Any index other than 1 to 3 leaves Size and Center unchanged but still triggers
			// Refresh.
			Resize(marker.LatLng, -1, 1);
		}
		if (index == 2) {
			Resize(marker.LatLng, 1, -1);
		}
		if (index == 3) {
			Resize(marker.LatLng, -1, -1);
		}
		Refresh();
	}
	/// <summary>
	/// 画像を拡縮します。<para/>
	/// リサイズマーカーの移動と一緒にオーバーロードする
	/// </summary>
	/// <param name="pos2"></param>
	/// <param name="xLogic">xの増減が正しいかどうか「1」か「-1」</param>
	/// <param name="yLogic">yの増減が正しいかどうか「1」か「-1」</param>
	private void Resize(LatLng pos2, int xLogic, int yLogic) {
		LatLng pos1 = ResizePairLatLng;
		//移動したポイントとペアのポイントとの角度、距離を求める
		double angle = pos1.GetAngle(pos2);
		double distance = pos1.GetDistance(pos2);
		//移動したポイントから、x方向、y方向からどれくらいはなれてるか求める
		Size = LatLng.Zero.GetAngleOffset((float)(angle - Angle), (float)distance).ToPointF().ToSizeF();
		Size = new SizeF(Size.Width * xLogic, Size.Height * yLogic);
		Size = Size.ToOver();
		// The signed center of the new size is the vector from the anchor to the new center, in
		// unrotated axes. It is turned back by +Angle and added to pos1 to give Center.
		LatLng sizeCenter = new LatLng(Size.GetCenter().Y * yLogic, Size.GetCenter().X * xLogic * -1);
		//中心へ移動させるためにだす。
		angle = new LatLng().GetAngle(sizeCenter);
		distance = new LatLng().GetDistance(sizeCenter);

		Center = new LatLng().GetAngleOffset((float)(angle + Angle), (float)distance).GetOffset(pos1);
	}

	/// <summary>
	/// 四隅の地理座標を返す
	/// </summary>
	private IList<LatLng> GetPositions() {
		return GetPositions(Center, Size, Angle);
	}
	/// <summary>
	/// 四隅の地理座標を返す
	/// </summary>
	public static IList<LatLng> GetPositions(LatLng center, SizeF size, double angle) {
		List<LatLng> result = new();
		// Offsets are built around the origin first, rotated through their bearing and distance,
		// and only then shifted by center, so the rotation pivots on the image center. Example: a
		// size center of (0.05, 0.05) at angle 0 puts point 0 at Lat +0.05, Lng -0.05 from center.
		result.Add(new(size.GetCenter().Y, -size.GetCenter().X)); // 左下[0]
		result.Add(new(size.GetCenter().Y, size.GetCenter().X)); // 右上[1]
		result.Add(new(-size.GetCenter().Y, -size.GetCenter().X)); // 左上[2]
		result.Add(new(-size.GetCenter().Y, size.GetCenter().X)); // 右下[3]
		result.Add(new(size.GetCenter().Y, 0)); // 回転用アイコン[4]
		foreach (int index in result.Indexes().ToList()) {
			double angle2 = LatLng.Zero.GetAngle(result[index]);
			double distance2 = LatLng.Zero.GetDistance(result[index]);
			result[index] = LatLng.Zero.GetAngleOffset((float)(angle2 + angle), (float)distance2);
		}
		foreach (int index in result.Indexes().ToList()) {
			result[index] = result[index].GetOffset(center);
		}

		return result;
	}
	/// <summary>
	/// 現在地図上に設置しているマーカーを全て返す
	/// </summary>
	public ReadOnlyCollection<MapMarker> Markers => new List<MapMarker?>(
				new MapMarker?[] { MoveMarker, RotateMarker }.Concat(ResizeMarkers.Values)
	).Where(x => x is not null).ToList().AsReadOnly()!;

	/// <summary>
	/// 地図上から削除する。
	/// </summary>
	internal void Dispose() {
		// Markers builds a new filtered list on each read, so removing markers from the map does
		// not disturb this loop.
		foreach (var marker in Markers) {
			MapView.RemoveMarker(marker);
		}
		WebBrowser.Document!.InvokeScript("removeImage", new object[] { InnerObject });
	}
}

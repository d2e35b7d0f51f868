/*
 * Holds a latitude/longitude pair and does its geometry by converting to a PointF with X = -Lng
 * and Y = Lat, calling the PointF helpers, and turning each PointF result back into
 * latitude/longitude through the PointF constructor.
 */
using System.Drawing;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI;
public class LatLng {

	/// <summary>
	/// 緯度で設定されている。
	/// </summary>
	public double Lat { get; set; }

	/// <summary>
	/// 経度で設定されている。
	/// </summary>
	public double Lng { get; set; }

	/// <summary>
	/// 緯度経度ともに0で作る。
	/// </summary>
	public LatLng(): this(0, 0) { }
	/// <summary>
	/// 緯度経度を指定して作る。
	/// </summary>
	/// <param name="lat">緯度</param>
	/// <param name="lng">経度</param>
	public LatLng(double lat, double lng) {
		Lat = lat;
		Lng = lng;
	}

	/// <summary>
	/// PointFを緯度経度に変換して作る。
	/// </summary>
	/// <param name="pt"></param>
	public LatLng(PointF pt) {
		// FromPointF undoes the sign flip in ToPointF, so Lat 35, Lng 139 becomes PointF(-139, 35)
		// and converts back to the same values, within float precision.
		FromPointF(pt);
	}

	/// <summary>
	/// A new instance is returned on each read, so a caller that changes its properties does not
	/// affect later uses of Zero.
	/// </summary>
	public static LatLng Zero => new();
	
	/// <summary>
	/// 座標としてPointFに変換する。
	/// </summary>
	public PointF ToPointF() {
		return new PointF(-Lng.ToFloat(), Lat.ToFloat());
	}

	/// <summary>
	/// PointFを緯度経度に変換する。
	/// </summary>
	public void FromPointF(PointF point) {
		Lng = -point.X;
		Lat = point.Y;
	}

	/// <summary>
	/// このポイントからpt2へ向いているangleを(-180 ~ +180度)の範囲で返す。<para/>
	/// 東が0、北が90になる。
	/// </summary>
	public double GetAngle(LatLng pt2) {
		return ToPointF().GetAngle(pt2.ToPointF());
	}

	public LatLng GetAngleOffset(float angle, float radius) {
		return new LatLng(ToPointF().GetAngleOffset(angle, radius));
	}

	public double GetDistance(LatLng pt2) {
		return ToPointF().GetDistance(pt2.ToPointF());
	}

	/// <summary>
	/// Both points go through ToPointF before the PointF helper runs, and the result is negated
	/// back, so callers never see the flipped X.
	/// </summary>
	public LatLng GetOffset(LatLng pt2) {
		return new LatLng(ToPointF().GetOffset(pt2.ToPointF()));
	}

	public LatLng GetDif(LatLng pt2) {
		return new LatLng(ToPointF().GetDif(pt2.ToPointF()));
	}

	public LatLng GetCenter(LatLng pt2) {
		return new LatLng(ToPointF().GetCenter(pt2.ToPointF()));
	}
	public void Deconstruct(out double lat, out double lng) {
		lat = Lat;
		lng = Lng;
	}

	public bool NearlyEquals(LatLng other) {
		return Lat.NearlyEquals(other.Lat) && Lng.NearlyEquals(other.Lng);
	}

	public override string ToString() {
		return $"Lat={Lat}, lng={Lng}";
	}

	/// <summary>
	/// Only the exact point 0,0 counts as invalid, so a real location at that spot reads as unset.
	/// </summary>
	public bool IsValid => Lat != 0 || Lng != 0;

}

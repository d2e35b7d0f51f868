/*
 * Event data that carries a MapMarker together with the mouse button involved.
 */
using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI;
public class MarkerMouseEventArgs : EventArgs {
	public MapMarker Marker { get; }
	public MouseButtons Button { get; }
	public MarkerMouseEventArgs(MapMarker marker, MouseButtons button) {
		Marker = marker;
		Button = button;
	}
}

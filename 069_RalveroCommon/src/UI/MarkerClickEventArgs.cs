/*
 * Event data that carries the MapMarker involved in a click.
 */
using System;

namespace Ralvero.Common.UI;
public class MarkerClickEventArgs : EventArgs {
	public MapMarker Marker { get; }
	public MarkerClickEventArgs(MapMarker marker) {
		Marker = marker;
	}
}

/*
 * The C# side of a marker on a map page hosted in a WebBrowser. Each public command calls a named
 * script function in the page document and passes the marker's InnerObject as its handle. Internal
 * On… methods report page events back. Latitude and Longitude cache the last known position. Move
 * sets them before scripting. OnPositionChanged updates them and raises PositionChanged only on a
 * real change. OnDragEnd may recenter the map through MapView.
 */
using System;
using Ralvero.Common.Data;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public class MapMarker : ITaggable
    {
        private MapView MapView { get; }

        public bool CanMoveMapAfterDragEnd { get; set; } = true;

        private WebBrowser WebBrowser { get; }
        internal object InnerObject { get; }

        public double Latitude { get; private set; }

        public double Longitude { get; private set; }

        public object Tag { get; set; }



        /// <summary>
        /// Both events start with an empty delegate, so they can be raised without a null check.
        /// </summary>
        internal event EventHandler PositionChanged = delegate { };

        internal event EventHandler DragStart = delegate { };

        internal MapMarker(MapView mapView, WebBrowser webBrowser, object innerObject, double latitude, double longitude)
        {
            this.MapView = mapView;
            WebBrowser = webBrowser;
            InnerObject = innerObject;
            Latitude = latitude;
            Longitude = longitude;
        }

        public void MoveToCenter()
        {
            // Latitude and Longitude are not updated here.
            WebBrowser.Document.InvokeScript("moveMarkerToCenter", new object[] { InnerObject });
        }

        public void Move(double latitude, double longitude)
        {
            Latitude = latitude;
            Longitude = longitude;
            WebBrowser.Document.InvokeScript("moveMarker", new object[] { InnerObject, latitude, longitude });
        }

        internal void OnPositionChanged(double latitude, double longitude)
        {
            // Returns early when both coordinates match under NearlyEquals, so a repeated report
            // of the same position raises no event.
            if (Latitude.NearlyEquals(latitude) && Longitude.NearlyEquals(longitude)) return;
            Latitude = latitude;
            Longitude = longitude;
            PositionChanged(this, EventArgs.Empty);
        }

        internal void OnDragStart()
        {
            DragStart(this, EventArgs.Empty);
        }

        internal void OnDragEnd()
        {
            // When CanMoveMapAfterDragEnd is false, the map stays put after a drag. The flag
            // defaults to true.
            if (CanMoveMapAfterDragEnd.Not()) return;
            MapView.MoveToMarker(this);
        }

        public void SetIcon(MapIcon icon)
        {
            WebBrowser.Document.InvokeScript("setMarkerIcon", new[] { InnerObject, icon.InnerObject });
        }

        public void SetDraggable(bool draggable)
        {
            WebBrowser.Document.InvokeScript("setMarkerDraggable", new object[] { InnerObject, draggable });
        }

        public void SetZIndexOffset(int offset)
        {
            WebBrowser.Document.InvokeScript("setMarkerZIndexOffset", new object[] { InnerObject, offset });
        }

        /// <summary>
        /// Builds a new LatLng from the cached coordinates on every read.
        /// </summary>
        public LatLng LatLng => new LatLng(Latitude, Longitude);
    }
}

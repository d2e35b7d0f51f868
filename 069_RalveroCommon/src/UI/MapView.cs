/*
 * Hosts a map page in an embedded WebBrowser and drives it in both directions. Calls from C# go to
 * named script functions through Document.InvokeScript, and the page calls back into this object,
 * which is its ObjectForScripting, through the IMapControlInteractable methods. Each script call
 * that creates a marker, button, icon or image returns a script-side handle, which is wrapped and
 * kept in a list. Callbacks find the matching wrapper by comparing that handle with InnerObject.
 * Init must finish before any other method that touches Document.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Dynamic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// ComVisible is required because WebBrowser.ObjectForScripting only accepts an instance of a
    /// COM-visible class.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    public class MapView : UserControl, IMapControlInteractable
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.WebBrowser webBrowser;

        /// <summary>
        /// This is set only by webBrowser_DocumentCompleted, and Init polls it.
        /// </summary>
        public bool Initialized { get; private set; }

        /// <summary>
        /// The events start with empty delegates, so they are never null unless a subscriber
        /// assigns null.
        /// </summary>
        public event EventHandler<MarkerClickEventArgs> MarkerClick = delegate { };
        public event EventHandler<MarkerClickEventArgs> MarkerDoubleClick = delegate { };
        public event EventHandler<MarkerMouseEventArgs> MarkerMouseDown = delegate { };

        /// <summary>
        /// Only markers from AddMarker go here; markers owned by images stay in each
        /// MapImage.Markers and are reached through AllMarkers.
        /// </summary>
        private List<MapMarker> _Markers { get; } = new List<MapMarker>();
        private List<MapButton> _Buttons { get; } = new List<MapButton>();
        private List<MapImage> _Images { get; } = new List<MapImage>();

        public MapView()
        {
            InitializeComponent();

            webBrowser.SetRenderingMode(WebBrowserRenderingMode.IE11Edge);
            webBrowser.ScriptErrorsSuppressed = true;
        }

        public System.Threading.Tasks.Task Init()
        {
            // This must be assigned before Navigate so the loaded page can call back into this
            // control.
            webBrowser.ObjectForScripting = this;

            var file = HtmlDir.GetFile("Map.html");
            webBrowser.Navigate(new Uri(file.FullName));

            // Busy-waits on a worker in 1 ms steps; the returned task completes only once
            // DocumentCompleted has set Initialized.
            return Skin.Async(() =>
            {
                do
                {
                    System.Threading.Thread.Sleep(1);
                }
                while (!this.Initialized);
            });
        }

        public System.IO.DirectoryInfo HtmlDir
        {
            get
            {
                // The path is recomputed on each access: the Html folder beside the file of the
                // assembly's first module.
                var moduleFile = System.Reflection.Assembly.GetExecutingAssembly().GetModules()[0].FullyQualifiedName.ToFile();
                return moduleFile.Directory.GetDirectory("Html");
            }
        }

        public System.IO.DirectoryInfo ImageDir
        {
            get
            {
                return this.HtmlDir.GetDirectory("Images");
            }
        }

        public void Move(LatLng latlng)
        {
            this.Move(latlng.Lat, latlng.Lng);
        }

        /// <summary>
        /// Without a zoom this calls moveMap; the zoom overloads call setView instead.
        /// </summary>
        public void Move(double latitude, double longitude)
        {
            this.webBrowser.Document.InvokeScript("moveMap", new object[] { latitude, longitude });
        }

        public void Move(LatLng latlng, double zoom)
        {
            this.Move(latlng.Lat, latlng.Lng, zoom);
        }

        public void Move(double latitude, double longitude, double zoom)
        {
            this.webBrowser.Document.InvokeScript("setView", new object[] { latitude, longitude, zoom });
        }

        public void MoveToMarker(MapMarker marker)
        {
            this.Move(marker.Latitude, marker.Longitude);
        }

        public void MoveToMarker(MapMarker marker, double zoom)
        {
            this.Move(marker.Latitude, marker.Longitude, zoom);
        }

        /// <summary>
        /// Position and drag callbacks search AllMarkers, so image-owned markers receive them. The
        /// click and mouse-down callbacks search only _Markers, so image markers raise no
        /// MarkerClick, MarkerDoubleClick or MarkerMouseDown events.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerPositionChanged(object innerMarker, double latitude, double longitude)
        {
            // Both sides are object, so == compares references to the handle the script returned.
            // Every wrapper sharing that handle is notified.
            foreach (var marker in this.AllMarkers.Where(x => x.InnerObject == innerMarker))
            {
                marker.OnPositionChanged(latitude, longitude);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerClick(object innerMarker)
        {
            foreach (var marker in this._Markers.Where(x => x.InnerObject == innerMarker))
            {
                this.MarkerClick?.Invoke(this, new MarkerClickEventArgs(marker));
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerDoubleClick(object innerMarker)
        {
            foreach (var marker in this._Markers.Where(x => x.InnerObject == innerMarker))
            {
                this.MarkerDoubleClick?.Invoke(this, new MarkerClickEventArgs(marker));
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerMouseDown(object innerMarker, int button)
        {
            foreach (var marker in this._Markers.Where(x => x.InnerObject == innerMarker))
            {
                // The raw button value from the page is converted by ValueToMouseButtons before
                // being raised.
                this.MarkerMouseDown?.Invoke(this, new MarkerMouseEventArgs(marker, ValueToMouseButtons(button)));
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerDragStart(object innerMarker)
        {
            foreach (var marker in this.AllMarkers.Where(x => x.InnerObject == innerMarker))
            {
                marker.OnDragStart();
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnMarkerDragEnd(object innerMarker)
        {
            foreach (var marker in this.AllMarkers.Where(x => x.InnerObject == innerMarker))
            {
                marker.OnDragEnd();
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        void IMapControlInteractable.OnButtonClick(object innerButton)
        {
            foreach (var button in this._Buttons.Where(x => x.InnerObject == innerButton))
            {
                // Runs the callback given to AddButton. Buttons are never removed from _Buttons.
                button.Action();
            }
        }

        public void AddButton(string iconName, string text, Action action)
        {
            // The handle returned by addButton identifies this button when OnButtonClick comes
            // back.
            var button = new MapButton(this.webBrowser.Document.InvokeScript("addButton", new object[] { iconName, text }), action);
            _Buttons.Add(button);
        }

        /// <summary>
        /// Maps bit 1 to Left, bit 2 to Right and bit 4 to Middle, combined with OR. For example, 3
        /// becomes Left|Right and 4 becomes Middle. A value of 0, or one with only other bits such
        /// as 8, falls back to Left.
        /// </summary>
        private MouseButtons ValueToMouseButtons(int button)
        {
            var ret = MouseButtons.None;
            if (button.AllBitOn(1))
            {
                ret |= MouseButtons.Left;
            }
            if (button.AllBitOn(2))
            {
                ret |= MouseButtons.Right;
            }
            if (button.AllBitOn(4))
            {
                ret |= MouseButtons.Middle;
            }
            if (ret == MouseButtons.None)
            {
                ret = MouseButtons.Left;
            }

            return ret;
        }

        public MapMarker AddMarker(double latitude, double longitude, MapIcon icon = null)
        {
            var ret = this.CreateMarker(latitude, longitude, icon);
            _Markers.Add(ret);

            return ret;
        }

        /// <summary>
        /// Unlike AddMarker, this does not record the marker in _Markers, so callbacks reach it
        /// only if the marker is listed in an image's Markers. A null icon sends null to addMarker.
        /// </summary>
        internal MapMarker CreateMarker(double latitude, double longitude, MapIcon icon)
        {
            var innerMarker = this.webBrowser.Document.InvokeScript("addMarker", new object[] { icon?.InnerObject, latitude, longitude });

            return new MapMarker(this, this.webBrowser, innerMarker, latitude, longitude);
        }

        public void RemoveMarker(MapMarker marker)
        {
            // The script-side marker is removed first. A marker that is not in _Markers is still
            // sent to removeMarker, and List.Remove simply returns false.
            this.webBrowser.Document.InvokeScript("removeMarker", new object[] { marker.InnerObject });
            _Markers.Remove(marker);
        }

        public void ClearMarker()
        {
            // A snapshot is needed because RemoveMarker changes _Markers, and enumerating the live
            // list would throw InvalidOperationException.
            foreach (var marker in this._Markers.ToList())
            {
                this.RemoveMarker(marker);
            }
        }

        private void webBrowser_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            // This flag ends the wait loop in Init.
            this.Initialized = true;
        }

        public void SetZoom(double zoom)
        {
            this.webBrowser.Document.InvokeScript("setZoom", new object[] { zoom });
        }

        public double GetZoom()
        {
            var value = this.webBrowser.Document.InvokeScript("getZoom");
            return Convert.ToDouble(value);
        }

        public MapIcon CreateIcon(string filePath, System.Drawing.Size iconSize, System.Drawing.Point anchor)
        {
            // new Uri on an absolute path gives a file URI string for the page. Size and anchor
            // are sent as four separate integers.
            return new MapIcon(this.webBrowser.Document.InvokeScript("createIcon", new object[] { new Uri(filePath).ToString(), iconSize.Width, iconSize.Height, anchor.X, anchor.Y }));
        }

        public ReadOnlyCollection<MapMarker> Markers => _Markers.AsReadOnly();

        /// <summary>
        /// A new list is built on each access: direct markers first, then each image's markers in
        /// image order.
        /// </summary>
        private ReadOnlyCollection<MapMarker> AllMarkers => _Markers.Concat(_Images.SelectMany(x => x.Markers)).ToList().AsReadOnly();

        public MapImage AddImage(string filePath)
        {
            // addImage is called with fixed numeric arguments. Refresh runs before the image is
            // stored in _Images.
            var innerImage = this.webBrowser.Document.InvokeScript("addImage", new object[] { new Uri(filePath).ToString(), 0, 0, 0, 1, -1, 0 });
            var image = new MapImage(this, this.webBrowser, innerImage, filePath);

            image.Refresh();
            _Images.Add(image);

            return image;
        }

        public void RemoveImage(MapImage image)
        {
            // The wrapper is disposed before it is dropped from the list.
            image.Dispose();
            _Images.Remove(image);
        }

        public void ClearImage()
        {
            // The loop runs over a snapshot, for the same reason as in ClearMarker.
            foreach (var image in this._Images.ToList())
            {
                this.RemoveImage(image);
            }
        }

        public LatLng GetCenter()
        {
            // getCenter returns one comma-separated string; for example, "35.5,139.2" splits into
            // two parts, which ToDbl converts.
            var value = ((string)this.webBrowser.Document.InvokeScript("getCenter")).Split(',');
            return new LatLng(value[0].ToDbl(), value[1].ToDbl());
        }

        public void SetOpacity(double opacity)
        {
            this.webBrowser.Document.InvokeScript("setOpacity", new object[] { opacity });
        }

        public void SetUrl(string url, int maxNativeZoom)
        {
            this.webBrowser.Document.InvokeScript("setUrl", new object[] { url, maxNativeZoom });
        }

        /// <summary>
        /// Only the designer container is disposed here; base.Dispose releases the child WebBrowser
        /// as part of Controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The DocumentCompleted subscription below is what sets Initialized, and Init depends on
        /// it.
        /// </summary>
        private void InitializeComponent()
        {
            this.webBrowser = new System.Windows.Forms.WebBrowser();
            this.SuspendLayout();
            // 
            // webBrowser
            // 
            this.webBrowser.AllowNavigation = false;
            this.webBrowser.AllowWebBrowserDrop = false;
            this.webBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.webBrowser.IsWebBrowserContextMenuEnabled = false;
            this.webBrowser.Location = new System.Drawing.Point(0, 0);
            this.webBrowser.MinimumSize = new System.Drawing.Size(20, 20);
            this.webBrowser.Name = "webBrowser";
            this.webBrowser.ScriptErrorsSuppressed = true;
            this.webBrowser.ScrollBarsEnabled = false;
            this.webBrowser.Size = new System.Drawing.Size(800, 600);
            this.webBrowser.TabIndex = 10;
            this.webBrowser.DocumentCompleted += new System.Windows.Forms.WebBrowserDocumentCompletedEventHandler(this.webBrowser_DocumentCompleted);
            // 
            // MapView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.webBrowser);
            this.Name = "MapView";
            this.Size = new System.Drawing.Size(800, 600);
            this.ResumeLayout(false);
        }
    }
}

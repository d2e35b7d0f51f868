/*
 * Places each Andon machine as a numbered marker on a map, highlights and centres the selected
 * one, and overlays Andon's floor plans. InitLazily must finish before anything is drawn, because
 * DrawInner does nothing until Initialized is set. Marker clicks go back into Andon: a left click
 * selects the machine and a right click opens its menu. An hourly timer swaps in a new inner map
 * control, carries over its view and runs InitLazily again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using GalleVio;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AndonPlugin.Controls {
    partial class McMapView : AndonViewBase {
        public bool Initialized { get; private set; }
        /// <summary>
        /// Holds the comma-joined identity of the last drawn selection. Comparing against it lets
        /// DrawInner re-target and pan the map only when the selection really changes.
        /// </summary>
        private string SelectedMcStr { get; set; } = "";
        
        public McMapView() {
            InitializeComponent();
            if (ViewerPluginBase.Program.IsDesignMode) {
                return;
            }

            // デザインエラーが出てしまう
            Gui.Init(this);
            map.Map.MarkerMouseDown += Map_MarkerMouseDown;
            legend.Visible = false;
            legend.Draw(false);
       }
       private void Map_MarkerMouseDown(object sender, MarkerMouseEventArgs e) {
           (e.Marker?.TagOrDefault<AndonMachine>()).Do(mc => {
               // Both button checks run, so a press that carries both flags both selects the
               // machine and opens its menu.
               if (e.Button.HasFlag(MouseButtons.Left)) {
                   Andon.SetSelectedMc(mc);
               }
               if (e.Button.HasFlag(MouseButtons.Right)) {
                   mc.ShowMenu(this, Andon);
               }
           });
       }
        public async Task InitLazily() {
            Initialized = false;
            try {
                await map.InitLazily();
                await Task.Delay(1000);
                await Skin.Async(() => {
                    // Spins until the selected machine has a non-blank pin name or no machine is
                    // selected. Each pass reads Andon again, and the loop does not sleep.
                    while (Andon.HasSelectedMc) {
                        if (!Andon.SelectedMc.Pin.Name.IsNullOrWhiteSpace()) {
                            break;
                        }
                    }
                });
                // BeginInvoke posts the rest to the control's thread, so InitLazily returns
                // without waiting for the first draw.
                BeginInvoke(new Func<Task>(async () => {
                    Initialized = true;
                    // Each run adds the floor-plan button to the current map. After RecreateMap
                    // this is a new map instance.
                    map.Map.AddButton("fas fa-industry", ResStr(1), EditFloorPlan);
                    await DrawInner();
                }));
            } catch {
                throw;
            }
        }
        private void EditFloorPlan() {
            new FloorPlanEditSeq().Show(ParentForm, map.Map);
            Andon.ClearFloorPlans();
        }

        protected override async Task DrawInner() {
            var mcs = Andon.Mcs;
            if (!Initialized) {
                return;
            }
            var visible = mcs.Any();
            map.Visible = visible;
            if (!visible) {
                return;
            }
            // If a different machine has been selected, this string changes and selectedMcChanged
            // becomes true. A redraw with the same selection keeps the current target.
            var newMcStr = Andon.SelectedMc?.Info?.McStr(",") ?? "";
            var selectedMcChanged = SelectedMcStr != newMcStr;
            SelectedMcStr = newMcStr;
            // The legend is shown only when the selected machine has a major type. Otherwise the
            // legend's type falls back to the enum default.
            legend.Visible = Andon.SelectedMc?.Info?.MajorType != null;
            legend.MajorType = Andon.SelectedMc?.Info?.MajorType ?? default(MachineMajorType);
            if (selectedMcChanged) {
                map.SetTargetMc(Andon.SelectedMc?.Info);
            }
            DrawMap(mcs, selectedMcChanged);
        }
        private void DrawMap(IList<AndonMachine> mcs, bool selectedMcChanged) {
            // Markers are rebuilt from scratch on each draw. A marker's number is the machine's
            // 1-based position in Mcs, and the selected marker gets a z-offset of 100 so it sits
            // above overlapping markers.
            map.Map.ClearMarker();
            mcs.ForEach((i, mc) => {
                var markerImage = new MarkerImage(i + 1, mc, mc.IsSelected(Andon));
                var marker = map.Map.AddMarker(mc.Pin.Latitude, mc.Pin.Longitude, markerImage.CreateIcon(map.Map));
                marker.Tag = mc;
                marker.SetDraggable(false);
                marker.SetZIndexOffset(mc.IsSelected(Andon) ? 100 : 0);
            });
            // The map pans only when the selection changes, so routine redraws leave the user's
            // view where it is.
            if (selectedMcChanged && Andon.HasSelectedMc) {
                map.Map.Move(Andon.SelectedMc.Pin.Latitude, Andon.SelectedMc.Pin.Longitude);
            }
            
            // Floor plan images are likewise cleared and re-added from Andon.FloorPlans on every
            // draw.
            map.Map.ClearImage();
            foreach (var ff in Andon.FloorPlans) {
                map.Map.AddFloorPlan(ff);
            }
        }
        public double GetZoom() {
            return map.Map.GetZoom();
        }
        public MapType MapType => map.MapType;
        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get("McMapView", no);
        }
        private void RecreateMap() {
            // Captures the map type, zoom and centre before disposing the old map, and restores
            // them once InitLazily has run on the new map. The marker handler is detached from the
            // old map and attached to the new one, so clicks keep reaching Map_MarkerMouseDown.
            Skin.ExceptionLog(() => Skin.Log(Current.MethodName, "", async () => {
                var mapType = map.MapType;
                var zoom = map.Map.GetZoom();
                var latLng = map.Map.GetCenter();
                pnlMap.Controls.Remove(map);
                map.Map.MarkerMouseDown -= Map_MarkerMouseDown;
                map.Dispose();
                map = new KMLib.Controls.McMapView {
                    Dock = DockStyle.Fill
                };
                pnlMap.Controls.Add(map);
                map.Map.MarkerMouseDown += Map_MarkerMouseDown;
                await InitLazily();
                map.Map.Move(latLng);
                map.Map.SetZoom(zoom);
                map.MapType = mapType;
                map.SetTargetMc(Andon.SelectedMc?.Info);
            }));
        }
        private void McMapView_Load(object sender, EventArgs e) {
            // One hour, or 3,600,000 ms, passes between map recreations.
            timrMapRecreate.Interval = IntMixIn.Hour(1).TotalMilliseconds.ToInt();
            timrMapRecreate.Enabled = true;
        }
        private void timrMapRecreate_Tick(object sender, EventArgs e) {
            RecreateMap();
        }
    }
}

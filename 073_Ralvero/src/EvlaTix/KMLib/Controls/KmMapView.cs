using System.ComponentModel;
using System.Drawing;
using System.IO;
using GalleVio;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>The tiles a KmMapView shows</summary>
    public enum MapType
    {
        /// <summary>The road map (OpenStreetMap's standard tiles)</summary>
        RoadMap,
        /// <summary>The Geospatial Information Authority of Japan's standard map</summary>
        StandardMap,
        OpenStreetMap,
    }

    /// <summary>The viewer's map (Ralvero.Common's MapView) with a choice of tiles</summary>
    public class KmMapView : MapView
    {
        private MapType _mapType = MapType.RoadMap;

        [DefaultValue(MapType.RoadMap)]
        public MapType MapType
        {
            get => _mapType;
            set
            {
                _mapType = value;
                if (Initialized) ApplyMapType();
            }
        }

        /// <summary>Loads the page and shows the chosen tiles</summary>
        public new async System.Threading.Tasks.Task Init()
        {
            await base.Init();
            ApplyMapType();
        }

        /// <summary>Lays a floor plan on the map: its image (saved to a temporary file) at its centre, size and angle</summary>
        public MapImage AddFloorPlan(FloorPlanInfo info)
        {
            var path = Path.Combine(Path.GetTempPath(), "FloorPlans", info.Id + ".png");
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllBytes(path, info.ImageData);
            var image = AddImage(path);
            image.Center = info.Center;
            image.Size = new SizeF((float)info.Width, (float)info.Height);
            image.Angle = info.Angle;
            image.Refresh();
            return image;
        }

        private void ApplyMapType()
        {
            if (_mapType == MapType.StandardMap)
                SetUrl("https://cyberjapandata.gsi.go.jp/xyz/std/{z}/{x}/{y}.png", 18);
            else
                SetUrl("https://{s}.tile.openstreetmap.org/{z}/{x}/{y}.png", 19);
        }
    }
}

using System.Drawing;
using System.IO;
using Ralvero.Common.UI;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
    /// <summary>
    /// A thermometer's marker on the andon's map: a disc in its WBGT level's colour with its number and name, WBGT,
    /// temperature and humidity (WbgtMarker), saved as a PNG in the plug-in's TempFolder; the selected one is larger.
    /// </summary>
    internal class MarkerImage
    {
        private int No { get; }
        private (string Name, WbgtInfo Wbgt) Info { get; }
        private bool Selected { get; }

        public MarkerImage(int no, (string Name, WbgtInfo Wbgt) info, bool selected)
        {
            No = no;
            Info = info;
            Selected = selected;
        }

        /// <summary>The marker at size percent of its full diameter (the selected one's: 1.2 times that)</summary>
        public MapIcon CreateIcon(MapView map, int size)
        {
            var diameter = (int)(WbgtMarker.ReferenceDiameter * size / 100 * (Selected ? 1.2f : 1f));
            var level = Info.Wbgt.Level;
            var marker = new WbgtMarker
            {
                Diameter = diameter,
                SensorName = $"{No}. {Info.Name}",
                WbgtValue = Info.Wbgt.WbgtStr,
                TempValue = Info.Wbgt.TempAndUnitStr,
                HumiValue = Info.Wbgt.HumiAndUnitStr,
                FillColor = level.BackColor(),
                BorderColor = Selected ? Color.Black : level.BackColor(),
                TextColor = level.ForeColor(),
            };
            var path = Path.Combine(ViewerPlugin.TempFolder, $"Marker{No}_{diameter}_{Info.Wbgt.WbgtStr}_{Info.Wbgt.TempStr}_{Info.Wbgt.HumiStr}.png");
            Directory.CreateDirectory(ViewerPlugin.TempFolder);
            marker.SavePng(path);
            return map.CreateIcon(path, new Size(diameter, diameter), new Point(diameter / 2, diameter / 2));
        }
    }
}

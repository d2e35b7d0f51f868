/*
 * Describes one axis of a 3D graph drawn in an Eyeshot viewport: its value range, title, fonts,
 * colors and visibility. EyeshotGraphGrid owns three of these and calls Validate before use, then
 * asks each axis for tick values with GetLabelValues and places its title and tick labels with
 * DrawTitle and DrawLabel. The drawing methods add labels straight into the shared viewport's
 * Labels collection and return them, so the caller can remove them again on the next refresh.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Eyeshot;
using devDept.Eyeshot.Labels;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>EyeshotGraphAxis</summary>
    public class EyeshotGraphAxis
    {
        /// <summary>
        /// Viewport that receives the labels and supplies the base font for the label and title
        /// fonts.
        /// </summary>
        private ViewportLayoutEx ViewportLayout { get; }
        /// <summary>Min</summary>
        public double Min { get; set; } = -100;
        /// <summary>Max</summary>
        public double Max { get; set; } = 100;

        /// <summary>Title</summary>
        public string Title { get; set; } = "";
        /// <summary>LabelColor</summary>
        public Color LabelColor { get; set; } = Color.Black;
        /// <summary>TitleColor</summary>
        public Color TitleColor { get; set; } = Color.Black;
        /// <summary>Label font</summary>
        public Font LabelFont { get; set; }
        /// <summary>Title font</summary>
        public Font TitleFont { get; set; }

        /// <summary>Visible</summary>
        public bool Visible { get; set; } = true;

        internal EyeshotGraphAxis(ViewportLayoutEx viewportLayout)
        {
            ViewportLayout = viewportLayout;
            // Both fonts start as size-9 copies of the viewport's font and can be replaced through
            // the setters.
            LabelFont = viewportLayout.Font.CreateSizeChangedFont(9);
            TitleFont = viewportLayout.Font.CreateSizeChangedFont(9);
        }

        /// <summary>
        /// Keeps Width positive for the grid and box sizing; for example Min 5 and Max 5 becomes
        /// Max 6, while Min stays untouched.
        /// </summary>
        internal void Validate()
        {
            if (Max <= Min)
            {
                Max = Min + 1;
            }
        }

        /// <summary>Width</summary>
        public double Width => Max - Min;
        /// <summary>Center</summary>
        public double Center => (Max + Min) / 2;


        /// <summary>DrawTitle</summary>
        internal LeaderAndText? DrawTitle(
            double x,
            double y,
            double z,
            ContentAlignment alignment)
        {
            // A hidden axis adds nothing and returns null, so callers must accept null entries in
            // their label lists.
            if (Visible.Not())
            {
                return null;
            }
            LeaderAndText label = new(x, y, z, this.Title, this.TitleFont, this.TitleColor, new devDept.Geometry.Vector2D(0, 0));
            label.Alignment = alignment;
            ViewportLayout.Labels.Add(label);
            return label;
        }
        /// <summary>DrawLabel</summary>
        internal LeaderAndText? DrawLabel(
            double value,
            double x,
            double y,
            double z,
            ContentAlignment alignment)
        {
            if (Visible.Not())
            {
                return null;
            }
            // The text is the value's default ToString form and the leader offset is zero, so the
            // label sits exactly on the given point.
            LeaderAndText label = new(x, y, z, value.ToString(), this.LabelFont, this.LabelColor, new devDept.Geometry.Vector2D(0, 0));
            label.Alignment = alignment;
            ViewportLayout.Labels.Add(label);
            return label;
        }

        /// <summary>GetLabelValues</summary>
        internal IList<double> GetLabelValues(double step)
        {
            // Adding a hundredth of a step before dividing drops a tick that falls exactly on Min
            // while one exactly on Max is kept; with Min -100, Max 100 and step 50, start is
            // ceiling(-99.5 / 50) = -1 and end is floor(100 / 50) = 2.
            int start = ((Min + step * 0.01) / step).Ceiling().ToInt();
            int end = (Max / step).Floor().ToInt();
            // Continuing the example, the range runs from -50 to 100 in steps of 50.
            return Data.Range.New(start * step, end * step, step).GetValues();

        }
    }
}

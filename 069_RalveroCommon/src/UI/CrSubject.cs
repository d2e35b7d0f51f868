/*
 * Holds the data for one legend entry and the event arguments that carry such an entry with an
 * IsCheckBox flag. A LegendViewItem keeps a name, a color, an optional TeeChart series and
 * highlight and checked flags. Its setters and the event-args constructor are internal, so only
 * code in this assembly can create or change these values.
 */
using System;
using System.Drawing;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.UI
{
    public class LegendViewItem
    {
        public string Name { get; internal set; } = null;
        public Color Color { get; internal set; } = Color.Empty;
        public Steema.TeeChart.Styles.Series Series { get; internal set; } = null;
        public bool IsHighlight { get; internal set; } = false;
        public bool IsChecked { get; internal set; } = false;
        public LegendViewItem(string name, Color color) : this(name, color, null, false, false) { }
        public LegendViewItem(string name, Color color, Steema.TeeChart.Styles.Series series, bool isHighlight, bool isChecked)
        {
            Name = name;
            Color = color;
            // Color.Empty and Color.Transparent are stored unchanged; every other color is
            // replaced by its ChangeA(255) result.
            if (Color.EqualsAny(Color.Empty, Color.Transparent).Not())
            {
                Color = Color.ChangeA(255);
            }
            Series = series;
            IsHighlight = isHighlight;
            IsChecked = isChecked;
        }
    }
    public class LegendViewItemClickEventArgs : EventArgs
    {
        public LegendViewItem Item { get; }
        public bool IsCheckBox { get; }
        internal LegendViewItemClickEventArgs(LegendViewItem item, bool isCheckBox) : base()
        {
            Item = item;
            IsCheckBox = isCheckBox;
        }
    }
}

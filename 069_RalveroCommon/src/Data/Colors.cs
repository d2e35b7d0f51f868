using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>A colour as hue (0–360 degrees), saturation and value (0–1)</summary>
    public class Hsv
    {
        public float H { get; set; }
        public float S { get; set; }
        public float V { get; set; }

        public Hsv(float h, float s, float v)
        {
            H = h;
            S = s;
            V = v;
        }

        public Hsv(Color color)
        {
            float r = color.R / 255f, g = color.G / 255f, b = color.B / 255f;
            var max = Math.Max(r, Math.Max(g, b));
            var min = Math.Min(r, Math.Min(g, b));
            var d = max - min;
            V = max;
            S = max == 0 ? 0 : d / max;
            if (d == 0) H = 0;
            else if (max == r) H = 60 * (((g - b) / d) % 6);
            else if (max == g) H = 60 * ((b - r) / d + 2);
            else H = 60 * ((r - g) / d + 4);
            if (H < 0) H += 360;
        }

        public Color ToColor()
        {
            var h = ((H % 360) + 360) % 360 / 60f;
            var s = Math.Max(0, Math.Min(1, S));
            var v = Math.Max(0, Math.Min(1, V));
            var c = v * s;
            var x = c * (1 - Math.Abs(h % 2 - 1));
            var m = v - c;
            float r, g, b;
            switch ((int)h)
            {
                case 0: r = c; g = x; b = 0; break;
                case 1: r = x; g = c; b = 0; break;
                case 2: r = 0; g = c; b = x; break;
                case 3: r = 0; g = x; b = c; break;
                case 4: r = x; g = 0; b = c; break;
                default: r = c; g = 0; b = x; break;
            }
            return Color.FromArgb((int)Math.Round((r + m) * 255), (int)Math.Round((g + m) * 255), (int)Math.Round((b + m) * 255));
        }

        /// <summary>count colours from this one to the other, both ends included, in even steps of each part</summary>
        public List<Hsv> GetGradation(Hsv to, int count)
        {
            if (count <= 1) return Enumerable.Range(0, Math.Max(0, count)).Select(_ => new Hsv(H, S, V)).ToList();
            return Enumerable.Range(0, count).Select(i =>
            {
                var t = (float)i / (count - 1);
                return new Hsv(H + (to.H - H) * t, S + (to.S - S) * t, V + (to.V - V) * t);
            }).ToList();
        }
    }

    public static class ColorHsvMixIn
    {
        public static Hsv ToHsv(this Color color) => new Hsv(color);
    }

    /// <summary>Text widths and changed copies of fonts</summary>
    public static class FontMixIn
    {
        /// <summary>Pixels the text needs in the font</summary>
        public static int PreferredWidth(this Font font, string text) => TextRenderer.MeasureText(text ?? "", font).Width;
        public static Size PreferredSize(this Font font, string text) => TextRenderer.MeasureText(text ?? "", font);

        public static int MaxPreferredWidth(this Font font, IEnumerable<string> texts) => texts.Select(x => PreferredWidth(font, x)).DefaultIfEmpty(0).Max();

        /// <summary>Pixels of height the text needs in the font</summary>
        public static int PreferredHeight(this Font font, string text) => TextRenderer.MeasureText(text ?? "", font).Height;

        public static Font CreateSizeChangedFont(this Font font, float size) => new Font(font.FontFamily, size, font.Style, font.Unit);

        public static Font CreateNameChangedFont(this Font font, string name) => new Font(name, font.Size, font.Style, font.Unit);
    }

    /// <summary>Property setters that act only on a change</summary>
    public static class Property
    {
        /// <summary>Stores the value and runs changed, when it differs from the field</summary>
        public static bool Set<T>(ref T field, T value, System.Action changed = null)
        {
            if (EqualityComparer<T>.Default.Equals(field, value)) return false;
            field = value;
            changed?.Invoke();
            return true;
        }

        /// <summary>Hands the value to the setter and runs changed, when it differs from the current one</summary>
        public static bool Set<T>(T current, T value, System.Action<T> setter, System.Action changed = null)
        {
            if (EqualityComparer<T>.Default.Equals(current, value)) return false;
            setter(value);
            changed?.Invoke();
            return true;
        }
    }

    /// <summary>A queue that several threads may use at once</summary>
    public class ThreadSafeQueue<T> : IEnumerable<T>
    {
        private Queue<T> Items { get; } = new Queue<T>();

        public int Count { get { lock (Items) return Items.Count; } }

        public void Enqueue(T item) { lock (Items) Items.Enqueue(item); }

        public void EnqueueRange(IEnumerable<T> items) { lock (Items) foreach (var item in items) Items.Enqueue(item); }

        public bool TryDequeue(out T item)
        {
            lock (Items)
            {
                if (Items.Count == 0) { item = default(T); return false; }
                item = Items.Dequeue();
                return true;
            }
        }

        /// <summary>Takes every item queued, oldest first</summary>
        public List<T> DequeueAll()
        {
            lock (Items)
            {
                var all = Items.ToList();
                Items.Clear();
                return all;
            }
        }

        public void Clear() { lock (Items) Items.Clear(); }

        public IEnumerator<T> GetEnumerator()
        {
            List<T> copy;
            lock (Items) copy = Items.ToList();
            return copy.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

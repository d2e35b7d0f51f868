// Stand-in for the Visual Basic Power Packs shapes (Microsoft.VisualBasic.PowerPacks: ShapeContainer,
// Shape, LineShape, RectangleShape): the container is a transparent control that paints its shapes,
// lines and rectangle outlines (the shapes' fill and back styles are transparent, as by default).
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public abstract class Shape : Component
    {
        Color borderColor = SystemColors.WindowText;
        int borderWidth = 1;

        [Browsable(false)]
        public ShapeContainer Parent { get; internal set; }
        public string Name { get; set; }

        public Color BorderColor { get { return borderColor; } set { borderColor = value; Redraw(); } }
        public int BorderWidth { get { return borderWidth; } set { borderWidth = value; Redraw(); } }

        protected void Redraw() { if (Parent != null) Parent.Invalidate(); }

        internal abstract void Paint(Graphics g);

        protected Pen BorderPen() { return new Pen(borderColor, borderWidth); }
    }

    public class LineShape : Shape
    {
        int x1, y1, x2, y2;
        public int X1 { get { return x1; } set { x1 = value; Redraw(); } }
        public int Y1 { get { return y1; } set { y1 = value; Redraw(); } }
        public int X2 { get { return x2; } set { x2 = value; Redraw(); } }
        public int Y2 { get { return y2; } set { y2 = value; Redraw(); } }

        internal override void Paint(Graphics g)
        {
            if (BorderColor.A == 0) return;
            using (Pen p = BorderPen()) g.DrawLine(p, x1, y1, x2, y2);
        }
    }

    public class RectangleShape : Shape
    {
        Point location;
        Size size = new Size(75, 23);

        public Color BackColor { get; set; }
        public Color FillColor { get; set; }
        public Point Location { get { return location; } set { location = value; Redraw(); } }
        public Size Size { get { return size; } set { size = value; Redraw(); } }

        internal override void Paint(Graphics g)
        {
            if (BorderColor.A == 0) return;
            using (Pen p = BorderPen()) g.DrawRectangle(p, location.X, location.Y, size.Width - 1, size.Height - 1);
        }
    }

    public class ShapeCollection : Collection<Shape>
    {
        readonly ShapeContainer owner;
        internal ShapeCollection(ShapeContainer owner) { this.owner = owner; }

        public void AddRange(Shape[] shapes) { foreach (Shape s in shapes) Add(s); }

        protected override void InsertItem(int index, Shape item)
        {
            base.InsertItem(index, item);
            item.Parent = owner;
            owner.Invalidate();
        }

        protected override void RemoveItem(int index)
        {
            this[index].Parent = null;
            base.RemoveItem(index);
            owner.Invalidate();
        }
    }

    public class ShapeContainer : UserControl
    {
        public ShapeContainer()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
            BackColor = Color.Transparent;
            Shapes = new ShapeCollection(this);
        }

        public ShapeCollection Shapes { get; private set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (Shape s in Shapes) s.Paint(e.Graphics);
        }
    }
}

/*
 * Builds a 3D graph frame inside a ViewportLayoutEx: three flat grids on the bottom, left and back
 * faces, titles and tick labels for each axis, and a box entity that spans the whole graph volume.
 * The three EyeshotGraphAxis objects hold the ranges; Refresh validates them, then re-places the
 * grids, redraws the labels and rebuilds the box, in that order, all by editing the viewport's
 * shared Grids, Labels, Layers and Entities collections. Changes to axes, Step or Visible take
 * effect only on the next Refresh. AdjustStep picks a round grid spacing from the widest axis.
 */
using System.Collections.Generic;
using System.Linq;
using devDept.Eyeshot;
using Ralvero.Common.Data;
using devDept.Geometry;
using devDept.Eyeshot.Labels;
using System.Drawing;
using devDept.Eyeshot.Entities;
using System;

namespace Ralvero.Common.UI
{
    public class EyeshotGraphGrid
    {
        private ViewportLayoutEx ViewportLayout { get; }

        /// <summary>Bottom</summary>
        private Grid Bottom { get; set; }
        /// <summary>Left</summary>
        private Grid Left { get; set; }
        /// <summary>Back</summary>
        private Grid Back { get; set; }

        /// <summary>XAxis</summary>
        public EyeshotGraphAxis XAxis { get; }
        /// <summary>YAxis</summary>
        public EyeshotGraphAxis YAxis { get; }
        /// <summary>ZAxis</summary>
        public EyeshotGraphAxis ZAxis { get; }


        /// <summary>
        /// Layer that holds only the spanning box, so RefreshDummy can find the previous box by
        /// layer name.
        /// </summary>
        private Layer DummyLayer { get; set; }
        /// <summary>
        /// Starts hidden; ViewportLayoutEx also sets it false after construction.
        /// </summary>
        public bool Visible { get; set; } = false;
        /// <summary>
        /// Spacing shared by all three grids and by the tick labels on every axis.
        /// </summary>
        public double Step { get; set; } = 50;

        internal EyeshotGraphGrid(ViewportLayoutEx viewportLayout)
        {
            ViewportLayout = viewportLayout;
            XAxis = new EyeshotGraphAxis(viewportLayout);
            YAxis = new EyeshotGraphAxis(viewportLayout);
            ZAxis = new EyeshotGraphAxis(viewportLayout);
            // The axes must exist before the grids and the layer must exist before Refresh,
            // because RefreshGrid and RefreshDummy read both.
            InitGrids();
            InitDummy();
            Refresh();
        }

        private void InitGrids()
        {
            Bottom = new Grid();
            Left = new Grid();
            Back = new Grid();
            // The axis lines take the major line color so they blend into the grid, and the border
            // is hidden.
            foreach (Grid grid in this.Grids)
            {
                grid.ColorAxisX = grid.MajorLineColor;
                grid.ColorAxisY = grid.MajorLineColor;
                grid.BorderColor = Color.Transparent;
            }
        }

        /// <summary>
        /// Builds a new array on each call, so adding to it does not change the grids.
        /// </summary>
        private IList<Grid> Grids => new Grid[] { Bottom, Left, Back };


        public IList<EyeshotGraphAxis> Axes => new EyeshotGraphAxis[] { XAxis, YAxis, ZAxis };

        /// <summary>
        /// Step is forced positive because it is used as a divisor in GetLabelValues and as the
        /// grid spacing.
        /// </summary>
        private void Validate()
        {
            foreach (var item in this.Axes)
            {
                item.Validate();
            }
            if (Step <= 0)
            {
                Step = 1;
            }
        }
        public void Refresh()
        {
            Validate();
            this.RefreshGrid();
            this.RefreshGridLabels();
            this.RefreshDummy();
        }

        private void InitDummy()
        {
            DummyLayer = new Layer("DummyLayer");
            DummyLayer.Color = Color.Transparent;
        }

        private void RefreshGrid()
        {
            foreach (Grid item in this.Grids)
            {
                // The viewport's Grids is an array, so a missing grid is appended by building a
                // new array; the check stops repeated refreshes from adding duplicates.
                if (ViewportLayout.Grids.Contains(item).Not())
                {
                    ViewportLayout.Grids = ViewportLayout.Grids.Concat(new Grid[] { item }).ToArray();
                }
            }
            foreach (Grid item in this.Grids)
            {
                item.Visible = this.Visible;
            }

            // The bottom grid lies at the lowest Z and spans X and Y.
            Bottom.Plane = Plane.XY.Offset(ZAxis.Min);
            Bottom.Max = new(XAxis.Max, YAxis.Max);
            Bottom.Min = new(XAxis.Min, YAxis.Min);

            // The left grid's plane coordinates are ordered (Z, Y), and its offset is the negated
            // lowest X.
            Left.Plane = Plane.ZY.Offset(-XAxis.Min);
            Left.Max = new(ZAxis.Max, YAxis.Max);
            Left.Min = new(ZAxis.Min, YAxis.Min);

            // The back grid lies at the highest Y, opposite the Y title and Y labels, and its
            // plane coordinates are ordered (Z, X).
            Back.Plane = Plane.ZX.Offset(YAxis.Max);
            Back.Max = new(ZAxis.Max, XAxis.Max);
            Back.Min = new(ZAxis.Min, XAxis.Min);
            foreach (Grid item in this.Grids)
            {
                item.Step = Step;
            }
        }

        /// <summary>Labels</summary>
        private List<LeaderAndText> Labels { get; } = new();
        private void RefreshGridLabels()
        {
            // Entries can be null because a hidden axis returns null from DrawTitle and DrawLabel,
            // so only real labels are removed from the viewport.
            foreach (LeaderAndText item in this.Labels)
            {
                if(item is not null)
                {
                    ViewportLayout.Labels.Remove(item);
                }
            }
            this.Labels.Clear();
            // Old labels are removed first, so hiding the grid also clears every label it drew.
            if (Visible.Not())
            {
                return;
            }

            // Each title sits at the middle of its axis along the edge that carries that axis's
            // tick labels.
            Labels.Add(XAxis.DrawTitle(XAxis.Center, YAxis.Min, ZAxis.Min, ContentAlignment.TopRight));
            Labels.Add(YAxis.DrawTitle(XAxis.Max, YAxis.Center, ZAxis.Min, ContentAlignment.TopLeft));
            Labels.Add(ZAxis.DrawTitle(XAxis.Min, YAxis.Min, ZAxis.Center, ContentAlignment.TopRight));

            // X ticks run along the front-bottom edge at the lowest Y and Z, Y ticks along the
            // edge at the highest X, and Z ticks up the corner at the lowest X and Y.
            foreach (double item in XAxis.GetLabelValues(Step))
            {
                Labels.Add(XAxis.DrawLabel(item, item, YAxis.Min, ZAxis.Min, ContentAlignment.BottomLeft));
            }
            foreach (double item in YAxis.GetLabelValues(Step))
            {
                Labels.Add(YAxis.DrawLabel(item, XAxis.Max, item, ZAxis.Min, ContentAlignment.BottomRight));
            }
            foreach (double item in ZAxis.GetLabelValues(Step))
            {
                Labels.Add(ZAxis.DrawLabel(item, XAxis.Min, YAxis.Min, item, ContentAlignment.BottomLeft));
            }

        }

        private void RefreshDummy()
        {
            // The layer is added once and reused, and the box is removed before the visibility
            // check, so hiding also removes it.
            if (ViewportLayout.Layers.Contains(DummyLayer).Not())
            {
                ViewportLayout.Layers.Add(DummyLayer);
            }

            // Only the first entity found on the layer is removed, the box left by the previous
            // refresh.
            Entity dummy = ViewportLayout.Entities.Where((x) => x.LayerName == DummyLayer.Name).FirstOrDefault();
            if (dummy is not null)
            {
                ViewportLayout.Entities.Remove(dummy);
            }

            if (Visible.Not())
            {
                return;
            }


            // The box is built with the axis widths and then moved, so the position of its
            // vertices after creation does not matter.
            Mesh outBoundingBox = Mesh.CreateBox(XAxis.Width, YAxis.Width, ZAxis.Width);
            Point3D orgin = outBoundingBox.Vertices[0];
            foreach (Point3D item in outBoundingBox.Vertices)
            {
                // Takes the smallest X, Y and Z over all vertices separately to get the box's
                // lowest corner.
                if (item.X < orgin.X)
                {
                    orgin.X = item.X;
                }
                if (item.Y < orgin.Y)
                {
                    orgin.Y = item.Y;
                }
                if (item.Z < orgin.Z)
                {
                    orgin.Z = item.Z;
                }
            }
            // Moves the lowest corner onto (X Min, Y Min, Z Min), so the box fills exactly the
            // axis ranges.
            Vector3D vector = Vector3D.Subtract(new Point3D(XAxis.Min, YAxis.Min, ZAxis.Min), orgin);
            outBoundingBox.Translate(vector);
            // Not selectable, so picking in the viewport does not hit the box.
            outBoundingBox.Selectable = false;
            ViewportLayout.Entities.Add(outBoundingBox, DummyLayer.Name);
        }


        /// <summary>AdjustStep</summary>
        /// <param name="divCount">分割数の目安</param>
        public void AdjustStep(int divCount)
        {
            // divCount is passed through ToOver(1) before the division below.
            divCount = divCount.ToOver(1);
            // Spacing that would split the widest axis into divCount parts; with the default
            // ranges of width 200 and divCount 4 it is 50.
            double min = Axes.Max((x) => x.Width) / divCount;
            min = min.Abs();
            // A width per division near zero would make Log10 unusable, so the step falls back to
            // 1.
            if (min.Nearly0())
            {
                Step = 1;
                return;
            }
            // Splits min into a power of ten and a mantissa: for 50, d is about 1.699, order is 10
            // and coeff is about 5.
            double d = Math.Log10(min);
            double order = Math.Pow(10, Math.Floor(d));
            // Rounding to five digits makes a mantissa like 4.9999999 count as 5 instead of
            // dropping to 2.5.
            double coeff = Math.Pow(10, d - Math.Floor(d)).Round(5);
            // Snaps the mantissa down to the nearest of 10, 5, 2.5, 2 or 1; for example, min 30
            // gives coeff 3, which snaps to 2.5 and a Step of 25.
            if (coeff >= 10)
            {
                coeff = 10;
            }
            else if (coeff >= 5)
            {
                coeff = 5;
            }
            else if (coeff >= 2.5)
            {
                coeff = 2.5;
            }
            else if (coeff >= 2)
            {
                coeff = 2;
            }
            else if (coeff >= 1)
            {
                coeff = 1;
            }
            else
            {
                coeff = 0.5;
            }
            Step = order * coeff;
        }
    }
}

/*
 * Holds a polar coordinate as an angle and radius pair and converts it to and from PointF through
 * extension methods. Copies are made field by field.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Alist = System.Collections.Generic.List<dynamic>;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    public struct AngleRadius {
        public double Angle { get; set; }
        public double Radius { get; set; }

        public AngleRadius(double angle, double radius) {
            Angle = angle;
            Radius = radius;
        }

        public AngleRadius(PointF pt) : this(pt.ToAngleRadius()) {
        }

        public AngleRadius(AngleRadius src) : this(src.Angle, src.Radius) {
        }

        /// <summary>
        /// Builds the point by offsetting a default PointF, the origin, by Angle and Radius
        /// narrowed to float through GetAngleOffset.
        /// </summary>
        public PointF ToPointF() {
            return new PointF().GetAngleOffset(Angle.ToFloat(), Radius.ToFloat());
        }

        public override string ToString() {
            return "{" + string.Format("Angle = {0}, Radius = {1}", Angle, Radius) + "}";
        }

        public void CopyForm(AngleRadius src) {
            Angle = src.Angle;
            Radius = src.Radius;
        }
        /// <summary>
        /// Starts from a zeroed value and copies both fields in through CopyForm.
        /// </summary>
        public AngleRadius Clone() {
            AngleRadius tmp = new AngleRadius();
            tmp.CopyForm(this);

            return tmp;
        }
    }
}

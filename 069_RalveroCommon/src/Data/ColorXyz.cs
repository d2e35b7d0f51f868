/*
 * Holds a colour as three doubles, X, Y and Z, set directly or derived from a System.Drawing.Color
 * by a fixed linear mix of its channels. The values can be moved to and from a comma-separated
 * string, a list or an array.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common.Data;


namespace Ralvero.Common.Data
{
    /// <summary>
    /// 色空間の状態を表わすクラスです。
    /// </summary>
    public struct ColorXyz : IStringConvertable
    {
        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }

        public ColorXyz(double x, double y, double z) : this()
        {
            this.X = x;
            this.Y = y;
            this.Z = z;
        }

        /// <summary>
        /// 色空間の状態を変換するコンストラクタです。
        /// </summary>
        /// <param name="color"></param>
        public ColorXyz(Color color) : this()
        {
            // The channels are used as 0–255 byte values and are not scaled to 0–1. The row
            // weights sum to 0.952, 0.999 and 1.088, so white (255,255,255) gives X 242.76, Y
            // 254.745 and Z 277.44.
            this.X = 0.478 * color.R + 0.299 * color.G + 0.175 * color.B;
            this.Y = 0.263 * color.R + 0.655 * color.G + 0.081 * color.B;
            this.Z = 0.020 * color.R + 0.160 * color.G + 0.908 * color.B;
        }
        #region IStringConvertable メンバー

        public void FromString(string str)
        {
            var items = str.Split(',');
            X = items.ValueOrDefault(0).ToDbl();
            Y = items.ValueOrDefault(1).ToDbl();
            Z = items.ValueOrDefault(2).ToDbl();
        }

        public override string ToString()
        {
            return new[] { X, Y, Z }.JoinStr(",");
        }

        #endregion

        public void Deconstruct(out double x, out double y, out double z)
        {
            x = this.X; y = this.Y; z = this.Z;
        }
        /// <summary>
        /// Needs at least three elements and reads only the first three. Because this is a struct,
        /// this method and FromString change only the copy they are called on.
        /// </summary>
        public void CopyFrom(IList<double> items)
        {
            X = items[0];
            Y = items[1];
            Z = items[2];
        }
        public List<double> ToList()
        {
            return new List<double> { X, Y, Z };
        }
        public double[] ToArray()
        {
            return new double[] { X, Y, Z };
        }
    }
}

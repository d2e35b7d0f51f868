/*
 * Exposes TrackBar's integer range, value, step and tick settings as doubles. Each Scaled getter
 * multiplies the stored integer by ScalingRate. Each setter divides by the rate, rounds to a whole
 * number and writes the integer property, so TrackBar's own range checks still apply.
 */
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class TrackBarEx : TrackBar
    {
        public double ScaledMinimum { get { return this.Scale(this.Minimum); } set { this.Minimum = this.Unscale(value); } }
        public double ScaledMaximum { get { return this.Scale(this.Maximum); } set { this.Maximum = this.Unscale(value); } }
        /// <summary>
        /// With ScalingRate 0.1, a Value of 25 reads as 2.5, and setting 2.54 gives 25.4, which is
        /// stored as 25.
        /// </summary>
        public double ScaledValue { get { return this.Scale(this.Value); } set { this.Value = this.Unscale(value); } }
        public double ScaledLargeChange { get { return this.Scale(this.LargeChange); } set { this.LargeChange = this.Unscale(value); } }
        public double ScaledSmallChange { get { return this.Scale(this.SmallChange); } set { this.SmallChange = this.Unscale(value); } }
        public double ScaledTickFrequency { get { return this.Scale(this.TickFrequency); } set { this.TickFrequency = this.Unscale(value); } }

        /// <summary>
        /// 显示值与实际值的倍率
        /// </summary>
        public double ScalingRate { get; set; } = 1;

        /// <summary>
        /// 把实际值转换成显示值
        /// </summary>
        public double Scale(int value) { return value.ToDbl() * this.ScalingRate; }

        /// <summary>
        /// 把显示值转换成实际值
        /// </summary>
        public int Unscale(double value) { return (value / this.ScalingRate).Round(0).ToInt(); }
    }
}

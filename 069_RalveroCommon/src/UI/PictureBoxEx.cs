/*
 * A PictureBox whose image scaling can use a chosen interpolation mode. Setting the mode stores it
 * and triggers a repaint. OnPaint applies the mode, with a half-pixel offset, before the base
 * drawing.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class PictureBoxEx : PictureBox
	{
		private InterpolationMode _InterpolationMode { get; set; }
		public InterpolationMode InterpolationMode
		{
			get
			{
				return _InterpolationMode;
			}
			set
			{
				if (value == _InterpolationMode) return;
				// Invalid is ignored, so OnPaint always assigns a mode that was actually chosen.
				if (value == InterpolationMode.Invalid) return;

				_InterpolationMode = value;
				Invalidate();
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			e.Graphics.InterpolationMode = InterpolationMode;
			e.Graphics.PixelOffsetMode = PixelOffsetMode.Half;
			base.OnPaint(e);
		}
	}
}

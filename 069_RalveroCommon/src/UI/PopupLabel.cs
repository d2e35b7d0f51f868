/*
 * Shows one floating label window centred on a screen point. The point is given directly or taken
 * from one of nine anchors on a control's screen bounds, shifted by an offset. The form is created
 * on the first Show and reused, so FontSize only applies when it is created. Close drops the form
 * so that the next Show builds a new one.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
	// http://stackoverflow.com/questions/11058615/how-can-i-show-a-tool-tip-with-rounded-border-and-some-transparent-background

	public class PopupLabel : IDisposable
	{
		private PopupLabelForm Form { get; set; }
		public float FontSize { get; set; } = 12;

		public void Show(string text, Control control, Way9 relativeToControl, Point offset)
		{
			// Bounds are in parent coordinates, so the parent converts them to screen coordinates;
			// the control must have a parent.
			Rectangle ctlRect = control.Parent.RectangleToScreen(control.Bounds);
			var point = relativeToControl
				.Switch()
				.Case<Point>(Way9.TopLeft, () => new Point(ctlRect.Left, ctlRect.Top))
				.Case(Way9.Top, () => new Point(ctlRect.GetCenter().X, ctlRect.Top))
				.Case(Way9.TopRight, () => new Point(ctlRect.Right, ctlRect.Top))
				.Case(Way9.Left, () => new Point(ctlRect.Left, ctlRect.GetCenter().Y))
				.Case(Way9.Center, () => ctlRect.GetCenter())
				.Case(Way9.Right, () => new Point(ctlRect.Right, ctlRect.GetCenter().Y))
				.Case(Way9.BottomLeft, () => new Point(ctlRect.Left, ctlRect.Bottom))
				.Case(Way9.Bottom, () => new Point(ctlRect.GetCenter().X, ctlRect.Bottom))
				.Case(Way9.BottomRight, () => new Point(ctlRect.Right, ctlRect.Bottom))
				.Exception();

			point = point.GetOffset(offset);
			Show(text, point);
		}

		public void Show(string text, Point center)
		{
			if (Form != null)
			{
				Form.CenterPoint = center;
				Form.Text = text;

				return;
			}

			Form = new PopupLabelForm();

			Form.Font = Form.Font.CreateSizeChangedFont(FontSize);
			Form.CenterPoint = center;
			Form.Text = text;
			Form.Show();
		}

		public void Close()
		{
			Form?.Close();
			Form = null;
		}

		public void Dispose()
		{
			Close();
		}

		public string Text
		{
			get
			{
				return Form?.Text ?? "";
			}
			set
			{
				// With no open form, setting Text does nothing and reading it returns an empty
				// string.
				if (Form == null) return;
				Form.Text = value;
			}
		}
	}
}

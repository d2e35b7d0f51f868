/*
 * A text node with an optional icon that measures and draws wrapped text, using a style taken from
 * itself or its ancestors. Adding a TextElement to another's behaviors collection sets its parent
 * and copies the parent's style. MeasureText and DrawText both return SizeF.Empty when no style
 * can be found. DrawText measures first, draws the icon at the left, then draws the text shifted
 * right by the icon width plus two pixels.
 */
using System.Drawing;

internal sealed class TextElement {
	private string text;
	private ElementCollection behaviors;
	private bool visible;
	internal TextStyle style;
	internal TextElement parent;
	private Bitmap icon;
	internal Rectangle bounds = Rectangle.Empty;

	public TextElement() {
		behaviors = new ElementCollection();
		behaviors.AddChangedHandler(new ChangeHandler(OnItemAdded));
	}

	public TextElement(string text) : this() {
		this.text = text;
	}

	/// <summary>
	/// The style is copied when the child is added, so later style changes on this element don't
	/// reach the child.
	/// </summary>
	private void OnItemAdded(object sender, ChangeEventArgs e) {
		TextElement child = e.GetItem() as TextElement;
		if (child != null) {
			child.parent = this;
			child.style = GetStyle();
		}
	}

	public string GetText() {
		return text;
	}

	public void SetText(string value) {
		text = value;
	}

	public ElementCollection GetBehaviors() {
		return behaviors;
	}

	public bool IsVisible() {
		return visible;
	}

	public void SetVisible(bool value) {
		visible = value;
	}

	/// <summary>
	/// On the first call with no style of its own, the element caches its parent's style. After
	/// that it no longer follows the parent.
	/// </summary>
	public TextStyle GetStyle() {
		if (style == null && parent != null) {
			style = parent.GetStyle();
		}
		return style;
	}

	public TextElement GetParent() {
		return parent;
	}

	public Bitmap GetIcon() {
		return icon;
	}

	public void SetIcon(Bitmap value) {
		icon = value;
	}

	public SizeF MeasureText(Graphics graphics, float width) {
		if (GetStyle() == null) {
			return SizeF.Empty;
		}
		if (icon != null) {
			// The icon and a two-pixel gap are taken from the wrap width. For example, a 16-pixel
			// icon in a 200-pixel area leaves 182 for the text.
			width -= icon.Width + 2;
		}
		using (StringFormat format = new StringFormat(StringFormat.GenericTypographic)) {
			format.FormatFlags &= ~StringFormatFlags.NoWrap;
			SizeF size = graphics.MeasureString(text == null ? string.Empty : text, GetStyle().Font, new SizeF(width, float.MaxValue), format);
			// The reported height is never less than the icon's height.
			if (icon != null && size.Height < icon.Height) {
				size.Height = icon.Height;
			}
			return size;
		}
	}

	public SizeF DrawText(Graphics graphics, RectangleF area) {
		if (GetStyle() == null) {
			return SizeF.Empty;
		}
		string value = text;
		if (value == null) {
			value = string.Empty;
		}
		SizeF size = MeasureText(graphics, area.Width);
		int offset = 0;
		if (icon != null) {
			graphics.DrawImage(icon, area.X + offset, area.Y - 1f);
			offset += icon.Width + 2;
		}
		using (StringFormat format = new StringFormat(StringFormat.GenericTypographic)) {
			format.FormatFlags &= ~StringFormatFlags.NoWrap;
			// A height of int.MaxValue means the text is never cut off vertically. The width comes
			// from the measured size.
			graphics.DrawString(value, GetStyle().Font, SystemBrushes.WindowText, new RectangleF(area.X + offset, area.Y, size.Width, int.MaxValue), format);
			return size;
		}
	}
}

/*
 * Carries the layout values for one piece of text: size, alignment, rotation, spacing, style,
 * flags and origin.
 */
using System;


internal struct TextInfo {
	public int TextLength;
	public double Height;
	public double Width;
	public int Alignment;
	public double Rotation;
	public double Spacing;
	public int Style;
	public int Flags;
	public devDept.Geometry.Point3D Origin;
	public string Text;

	public TextInfo(string text, double height, double width) {
		this.Height = height;
		this.Width = width;
		this.Text = text;
		this.Origin = devDept.Geometry.Point3D.Origin;
		// The text must not be null, because its length is read here.
		this.TextLength = text.Length;
		this.Spacing = 0D;
		this.Flags = 0;
		this.Style = 0;
		// The default rotation is π/2 radians, a quarter turn.
		this.Rotation = 1.5707963267948966D;
		this.Alignment = 1;
	}
}

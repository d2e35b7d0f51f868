/*
 * Stores a border's color, corner radius and visibility, and raises a regen flag whenever any of
 * them is set, including during construction. The internal NeedsRegen overloads read and reset
 * that flag, and HasNonDefaultValues compares the current values with the gray, zero-radius,
 * visible defaults.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using devDept.Graphics;

namespace devDept.Eyeshot
{
	[Serializable]
	[TypeConverter( typeof( devDept.Eyeshot.Converters.BorderConverter ) )]
	public class BorderSettings
	{
		private bool _needsRegen;

		public BorderSettings() : this( GetColorDefault(), GetCornerRadiusDefault(), true ) { }

		public BorderSettings( Color color, int cornerRadius, bool visible )
		{
			// The constructor passes the color through ConvertColor, while the Color property
			// setter stores the raw value.
			Color = RenderContextUtility.ConvertColor( color );
			CornerRadius = cornerRadius;
			Visible = visible;
			NeedsRegen( true );
		}

		[Description( "Border's color." )]
		public Color Color
		{
			get { return _color; }
			set { _color = value; NeedsRegen( true ); }
		}
		private Color _color;

		[Description( "Visibility status." )]
		public bool Visible
		{
			get { return _visible; }
			set { _visible = value; NeedsRegen( true ); }
		}
		private bool _visible;

		[Description( "Border's corner radius." )]
		public int CornerRadius
		{
			get { return _cornerRadius; }
			set { _cornerRadius = value; NeedsRegen( true ); }
		}
		private int _cornerRadius;

		static Color GetColorDefault() { return System.Drawing.Color.FromArgb( 255, 130, 130, 130 ); }
		static int GetCornerRadiusDefault() { return 0; }

		internal bool NeedsRegen() { return _needsRegen; }
		/// <summary>
		/// Passing false resets the flag; every property setter passes true.
		/// </summary>
		internal void NeedsRegen( bool value ) { _needsRegen = value; }

		internal bool HasNonDefaultValues()
		{
			// Comparing ToArgb values ignores named-color identity, so equal components count as
			// default; any one differing property returns true.
			return RenderContextUtility.ConvertColor( Color ).ToArgb() != GetColorDefault().ToArgb() || CornerRadius != GetCornerRadiusDefault() || !Visible;
		}
	}
}

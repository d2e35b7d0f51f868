using System.Drawing;
using System.Windows.Forms;

namespace Steema.TeeChart.Drawing.GL
{
	public class GLLightSource : IGLLightsource
	{
		private IGLPosition position;
		private bool fixedPos=false;
		private Color color;
		private bool visible=false;
		internal TeeOpenGL owner;
		/**
		 * @exclude
		 */
		public GLLightSource(TeeOpenGL aOwner)
		{
			owner = aOwner;
			color = Color.Gray;
			// Every new light starts at (-100, -100, 100) in Gray; only light0 is made visible by
			// the owner.
			position = new GLPosition(owner);
			position.X = -100;
			position.Y = -100;
			position.Z = 100;
		}
		/**
		 * Fixes position of light in scene, so that rotation of chart doesn't affect the light position.
		 */ 
		public bool FixedPosition{
			get{ return fixedPos;}
			// The chart is repainted even when the value is unchanged, so that the next canvas
			// init picks up the change.
			set{ 
				if(value != fixedPos)
					fixedPos = value;
				if(owner != null && owner.chart != null)
					owner.chart.Invalidate();
			}
		}

		/**
		 * Gets light source position.
		 */ 
		public IGLPosition Position{
			get{ return position;}
			set{ if(value != position)
					position = value;}
		}

		/**
		 * Gets or sets light source color
		 */ 
		public Color Color{
			get{return color;}
			set{ 
				if(value != color)
					color = value;
				// Unlike FixedPosition, this has no null check on owner, so the light must always
				// be created with an owner.
				if(owner.Chart != null)
					((Control)owner.Chart).Invalidate();
			}
		}

		/**
		 * @exclude
		 */
		public float[] GLColor()
		{			
			// Converts the 0-255 color channels to the 0.0-1.0 RGBA floats OpenGL expects; for
			// example, Gray (128) gives about 0.502.
			float[]		Result=new float[4];
			float		Conv;
			Color tmp;
			// The float division keeps 1/255 from becoming integer zero.
			Conv=(float)(1/255f);
			tmp = Color.FromArgb((int)Color.A, (int)Color.R, (int)Color.G, (int)Color.B);
			Result[0]=tmp.R*Conv;
			Result[1]=tmp.G*Conv;
			Result[2]=tmp.B*Conv;
			Result[3]=tmp.A*Conv;
			return Result;
		}
		/**
		 * Gets or sets the light visibility.
		 */ 
		public bool Visible{
			get{ return visible;}
			set{
				if(visible != value)
					visible = value;
				if(owner.Chart != null)
					((Control)owner.Chart).Invalidate();
			}
		}
	}
}

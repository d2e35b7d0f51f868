namespace Steema.TeeChart.Drawing.GL
{
	public class GLPosition : IGLPosition
	{
		private double x;
		private double y;
		private double z;
		private TeeOpenGL owner;

		/**
		 * @exclude
		 */ 
		public GLPosition(TeeOpenGL o)
		{
			owner = o;
		}

		internal void SetX(double value)
		{
			// These go through the owner, so a GLPosition built with a null owner throws on the
			// first coordinate it is given.
			owner.SetDoubleProperty(ref this.x, value);
		}

		internal void SetY(double value)
		{
			owner.SetDoubleProperty(ref this.y, value);
		}
		internal void SetZ(double value)
		{
			owner.SetDoubleProperty(ref this.z, value);
		}

		/**
		 * Property of type TeeOpenGL
		 */ 
		public TeeOpenGL Owner{
			get{ return owner;}
			set{ if(owner!=value)
					owner = value;
			}
		}

		/**
		 * Gets or sets the X coordinate of the light
		 */ 
		public double X{
			get{ return x;}
			// The repaint makes the next canvas init pass the new coordinate to the light.
			set{ 
				SetX(value);
				if(owner.Chart != null)
					owner.Chart.Invalidate();
			}
		}

		/**
		 * Gets or sets the Y coordinate of the light
		 */ 
		public double Y{
			get{ return y;}
			set{ 
				SetY(value);
				if(owner.Chart != null)
					owner.Chart.Invalidate();
			}
		}

		/**
		 * Gets or sets the Z coordinate of the light
		 */ 
		public double Z{
			get{ return z;}
			set{ 
				SetZ(value);
				if(owner.Chart != null)
					owner.Chart.Invalidate();
			}
		}
	}
}

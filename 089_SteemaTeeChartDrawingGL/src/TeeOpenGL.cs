/*
 * Switches a TeeChart Chart between an OpenGL renderer (GraphicsGL) and a GDI+ renderer, and holds
 * the lighting, shininess, draw-style, texture and font settings that are pushed to the OpenGL
 * canvas. Attaching a chart through Chart, WebChart or SetChart marks it with iOpenGL, registers
 * this component in TeeBase.TeeOpenGL and calls Activate. When Active is true, Activate creates
 * one GraphicsGL or reuses the existing one, installs it as the chart's Graphics3D and subscribes
 * CanvasInit to its Init event. Each time the canvas raises Init, CanvasInit sends the ambient
 * light, the three lights and shininess to it, then raises this component's own Init event.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Steema.TeeChart;


namespace Steema.TeeChart.Drawing.GL
{
	[ToolboxBitmap(typeof(TeeOpenGL), "Images.TeeOpenGL.bmp")]
	public class TeeOpenGL : Component, IOpenGL
	{
		/// <summary>
		/// Filter values that SetGLTexQuality writes to Canvas.ITextureQuality: GL_LINEAR when
		/// TextureQuality is true, GL_NEAREST otherwise.
		/// </summary>
		private const int GL_NEAREST = 9728;
		private const int GL_LINEAR = 9729;
		/// <summary>
		/// Light numbers that CanvasInit passes for Light0, Light1 and Light2, to InitLight when
		/// the light is visible or to glDisable when it is not.
		/// </summary>
		private const uint GL_LIGHT0 = 16384;
		private const uint GL_LIGHT1 = 16385;
		private const uint GL_LIGHT2 = 16386;

		private bool active=false;
		/// <summary>
		/// Read only by CanvasInit, so changing AmbientLight takes effect at the canvas's next
		/// Init.
		/// </summary>
		private int ambientLight=8;
		private IGLLightsource light0;
		private IGLLightsource light1;
		private IGLLightsource light2;
		private bool fontOutlines=false;
		private int fontExtrusion=0;
		private SurfaceStyle csStyle;
		private double shininess = 0.5;
		/// <summary>
		/// The chart being rendered, while tChart and webChart hold the wrapping controls; the
		/// public Chart property returns tChart, not this field.
		/// </summary>
		internal Steema.TeeChart.Chart chart;
		private Steema.TeeChart.TChart tChart;
		/// <summary>
		/// Created lazily by Activate, kept when OpenGL is switched off so it can be reused, and
		/// dropped only by SetChart(null).
		/// </summary>
		private GraphicsGL graphicsGL;
		private EventHandler initHandler;
		private Steema.TeeChart.Web.WebChart webChart;

		/**
		 * Script event.
		 */ 
		public event System.EventHandler Init
		{
			// Lock-free subscription: a combined delegate is built from the value read, and
			// CompareExchange installs it only if initHandler is still that value, otherwise the
			// loop retries with the newer value.
			add
			{
				EventHandler current = initHandler;
				EventHandler expected;
				do
				{
					expected = current;
					EventHandler combined = (EventHandler)System.Delegate.Combine(expected, value);
					current = System.Threading.Interlocked.CompareExchange<EventHandler>(ref initHandler, combined, expected);
				}while((object)current != expected);
			}
			remove
			{
				EventHandler current = initHandler;
				EventHandler expected;
				do
				{
					expected = current;
					EventHandler reduced = (EventHandler)System.Delegate.Remove(expected, value);
					current = System.Threading.Interlocked.CompareExchange<EventHandler>(ref initHandler, reduced, expected);
				}while((object)current != expected);
			}
		}

		/**
		 * Initializes an instance of the TeeOpenGL object.
		 */
		public TeeOpenGL()
		{
			// Only Light0 starts visible; Light1 and Light2 are disabled with glDisable at each
			// canvas Init until made visible.
			light0 = new GLLightSource(this);
			light1 = new GLLightSource(this);
			light2 = new GLLightSource(this);

			light0.Visible = true;

			ambientLight = 8;
			shininess = 0.5;
		}
		/**
		 * @param tc TChart instance.
		 */
		public TeeOpenGL(TChart tc) : this(tc.Chart)
		{
			// The chained constructor has already stored tc.Chart in the chart field directly,
			// without SetChart, so iOpenGL and TeeBase.TeeOpenGL are not set here.
			tChart = tc;
		}
		/**
		 * Initializes an instance of the TeeOpenGL object.
		 * @param c Chart instance.
		 */ 
		public TeeOpenGL(Steema.TeeChart.Chart c) : this()
		{
			chart = c;
		}
		/// <summary>
		/// Applies the Active flag to the chart and returns false, changing nothing, when no chart
		/// is attached.
		/// </summary>
		private bool Activate()
		{
			if(chart!= null)
			{
				if(active)
				{
					if(graphicsGL == null)
					{
						graphicsGL = new GraphicsGL(chart, this);
						graphicsGL.BufferStyle = BufferStyle.AnyBitmap;
					}
					chart.Graphics3D = graphicsGL;
					// Any earlier subscription is removed first, so reusing the same GraphicsGL
					// on repeated activations never adds duplicate CanvasInit handlers.
					graphicsGL.Init-= new EventHandler(CanvasInit);
					graphicsGL.Init+= new EventHandler(CanvasInit);
					// Orthogonal is switched off on every activation, and switching back to GDI+
					// leaves it as it is.
					chart.Aspect.Orthogonal = false;
				}
				else
				{
					// A new GDI+ renderer is created on every deactivation, while graphicsGL is
					// kept for the next activation.
					chart.Graphics3D = new Graphics3DGdiPlus(chart);
					chart.Invalidate();
				}
				// Reassigns Rotation to itself so its setter runs after the renderer swap.
				chart.Aspect.Rotation = chart.Aspect.Rotation;
				return true;
			}
			return false;
		}
		/**
		 * @exclude
		 */
		protected virtual void OnInit()
		{
			if(initHandler != null)
				initHandler(this, EventArgs.Empty);
		}
		/**
		 * Is true if OpenGL is used.
		 */ 
		[DefaultValue(false)]
		public bool Active
		{
			get { return this.active;}
			set{
				// Activate runs only on a change of value; with no chart attached the flag is
				// stored and applied when SetChart later calls Activate.
				if(active != value)
				{
					active = value;
					this.Activate();
				}
			}

		}
		/**
		 * The Chart for displaying in OpenGL.
		 */ 
		[DefaultValue(null)]
		public TChart Chart
		{
			// Returns null when the component was attached only through WebChart or SetChart, in
			// which case Canvas and Repaint find no chart.
			get{ return tChart;}
			set{ tChart = value;
				if(tChart!=null)
					SetChart(tChart.Chart);
				else
					SetChart(null);
			}
		}
		/**
		 * Sets WebChart for OpenGL
		 */ 
		[DefaultValue(null)]
		public Steema.TeeChart.Web.WebChart WebChart
		{
			get{ return webChart;}
			set{ webChart = value;
				if(webChart!=null)
					SetChart(webChart.Chart);
				else
					SetChart(null);
			}
		}

		public TeeOpenGL(Steema.TeeChart.Web.WebChart wc) : this(wc.Chart)
		{
			webChart = wc;
		}

		/**
		 * @exclude
		 */
		protected override void Dispose(bool disposing)
		{
			try
			{
				// Clears the global registration and the chart's iOpenGL flag; the finally block
				// makes base disposal run even if invalidating the chart throws.
				TeeBase.TeeOpenGL = null;
				if(this.chart != null)
				{
					this.chart.iOpenGL = false;
					this.chart.Invalidate();
					this.chart = null;
				}
			}
			finally
			{
					base.Dispose(disposing);
			}
		}
		
		internal bool FTexQuality;
		
		/**
		 * Assigns chartPanel to TeeOpenGL
		 */ 
		public void SetChart(Steema.TeeChart.Chart c)
		{
			// Detaching leaves the previous chart's iOpenGL flag as it was, and unsubscribes
			// CanvasInit before the canvas is dropped.
			this.chart = c;
			if(chart == null)
			{
				if(graphicsGL != null)
					graphicsGL.Init -= new EventHandler(CanvasInit);
			    this.graphicsGL = null;
				return;
			}
			chart.iOpenGL = true;
			TeeBase.TeeOpenGL = this;
			Activate();
			// Points a canvas that already existed, possibly built for an earlier chart, at the
			// new chart.
			if(graphicsGL != null)
				this.graphicsGL.Chart = c;
		}
		/**
		 * Gets or sets the texture quality.
		 */ 
		[DefaultValue((short)0), Browsable(true)]
		public bool TextureQuality
		{
			get{ return FTexQuality;}
			set{SetTexQuality(value);}
		}
		internal void SetTexQuality(bool Value)
		{
			// The value is always stored, but it is pushed to the canvas only while the chart's
			// Graphics3D is a GraphicsGL.
			FTexQuality = Value;
			if(Canvas != null)
			{
				SetGLTexQuality();
				Repaint();
			}
		}
		internal void SetGLTexQuality()
		{
			if(FTexQuality)
				Canvas.ITextureQuality = GL_LINEAR;
			else
				Canvas.ITextureQuality = GL_NEAREST;
		}
		/**
		 * OpenGL runtime repaint control.
		 */ 
		protected internal void Repaint()
		{
			if(this.Chart != null && this.Active)
				((Control)this.Chart).Refresh();
		}
		/**
		 * Gets the GraphicsGL
		 */ 
		[Browsable(false)]
		public GraphicsGL Canvas
		{
			get{ return GetCanvas();}
		}

		/**
		 * Gets the GraphicsGL
		 */ 
		internal GraphicsGL GetCanvas()
		{
			// Goes through the Chart property, so it returns null when no TChart is set or when
			// the chart's current renderer is not OpenGL.
			if(this.Chart != null)
				if(this.Chart.Graphics3D is GraphicsGL)
					return this.Chart.Graphics3D as GraphicsGL;
			return null;
		}
		/**
		 * Sets or gets the chart drawing style.
		 */
		[DefaultValue(SurfaceStyle.Smooth)]
		public SurfaceStyle DrawStyle{
			get{ return csStyle;}
			set{ if(value != csStyle)
					csStyle = value;
				if(graphicsGL != null)
					graphicsGL.SetDrawStyle(csStyle);
				if(this.Chart != null)
					((Control)this.Chart).Invalidate();
			}
		}

		internal void SetDoubleProperty(ref double variable, double value)
		{
			if(variable != value)
				variable = value;
		}

		internal void CanvasInit(object sender, EventArgs e)
		{
			// Order matters: ambient light, lights and shininess are all set before subscribers to
			// Init are notified.
			graphicsGL.InitAmbientLight(ambientLight);
			SetLight(light0, GL_LIGHT0);
			SetLight(light1, GL_LIGHT1);
			SetLight(light2, GL_LIGHT2);
			graphicsGL.SetShininess(shininess);
			OnInit();
		}
		/**
		 * Sets or gets the shadeQuality.
		 */ 
		[DefaultValue(false)]
		public bool ShadeQuality{
			// The setting lives on the canvas, so with no GraphicsGL the getter reports false and
			// the setter only invalidates.
			get{ return (graphicsGL != null && graphicsGL.shadeQuality == true);}
			set{ if(graphicsGL != null && value != graphicsGL.shadeQuality)
					graphicsGL.shadeQuality = value;
				if(chart != null)
					chart.Invalidate();
			}
		}
		/**
		 * The intensity of specular lighting (in the range 0.0 to 1.0). More dull surfaces have a lower shininess value.
		 */ 
		[DefaultValue(0.5)]
		public double Shininess{
			get{ return shininess;}
			// The value is always stored; it reaches an existing canvas at once when it differs,
			// otherwise at the next CanvasInit.
			set{ if(graphicsGL != null && value != shininess)
					graphicsGL.SetShininess(value);
				shininess = value;
			}
		}
		/**
		 * Boolean property, if it is true draws the Gl fonts with outline.
		 */ 
		[DefaultValue(false)]
		public bool FontOutlines{
			get{ return fontOutlines;}
			set{ fontOutlines = value;
				if(Active || chart != null)
				{
					if(graphicsGL != null)
					{
						graphicsGL.FontOutlines = value;
						// Cached fonts are deleted so they are rebuilt with the new outline
						// setting.
						graphicsGL.DeleteFonts();
						if(chart != null)
							chart.Invalidate();
					}
				}
			}
		}
		/**
		 * Sets the extrusion value of the fonts in OpenGL.
		 */ 
		[DefaultValue(0)]
		public int FontExtrusion{
			get{ return fontExtrusion;}
			set{ fontExtrusion = value;
				// The value is pushed to the canvas and fonts are rebuilt only while OpenGL is
				// active and a chart is attached.
				if(Active && chart != null)
				{
					graphicsGL.fontExtrusion = value;
					graphicsGL.DeleteFonts();
					chart.Invalidate();
				}
			}
		}
		private void SetLight(IGLLightsource aLight, uint num)
		{
			if(aLight.Visible)
			{
				// For a fixed light, rotation is disabled while the light is placed, so its
				// position is not turned with the chart. Example: default Light0 at (-100, -100,
				// 100) in gray stays in that scene position as the chart rotates.
				if(aLight.FixedPosition)
					graphicsGL.DisableRotation();
				graphicsGL.InitLight(num, aLight.GLColor(),
				                     new float[]{0,0,0,0}, new float[]{0,0,0,0}, aLight.Position.X, aLight.Position.Y, aLight.Position.Z, false, 180, 0);
				if(aLight.FixedPosition)
					graphicsGL.EnableRotation();
			}
			else
				Imports.glDisable(num);
		}
		/**
		 * Sets or gets the ambientLight.
		 */ 
		[DefaultValue(8)]
		public int AmbientLight{
			get{ return ambientLight;}
			set{ if(value != ambientLight)
					ambientLight = value;
			}
		}
		/**
		 * The first light source
		 */
		[Browsable(false)]
		public IGLLightsource Light0{
			// The three lights are created once in the constructor and cannot be replaced, only
			// reconfigured.
			get{ return light0;}
		}
		/**
		 * The second light source
		 */
		[Browsable(false)]
		public IGLLightsource Light1{
			get{ return light1;}
		}
		/**
		 * The third light source
		 */
		[Browsable(false)]
		public IGLLightsource Light2{
			get{ return light2;}
		}
	}
}

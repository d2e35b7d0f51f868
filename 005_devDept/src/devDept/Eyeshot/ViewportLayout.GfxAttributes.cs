/*
 * Defines the nested types a viewport layout passes around while drawing: event arguments,
 * parameter bundles for draw and selection calls, scene settings, a hierarchy of graphics
 * attribute classes, and selected edge and face items. The DrawBaseParams constructor fills a
 * caller-supplied DrawParams from the layout's shared state (blocks, text styles, line types,
 * fonts, render context). Each subclass decides which DrawParams subtype is created: RenderParams,
 * DrawParams or GfxDrawForSelectionParams. Attribute objects are set up once through Init with a
 * default color and the layers. ApplyEntityAttributes then runs per entity and overwrites only the
 * fields that the entity's color, line weight and line type methods select, so unmatched fields
 * keep the previous entity's values. DrawSceneParams derives its layout, view frame and Bpp from
 * whatever Viewport is assigned to it.
 */
using System.Collections.Generic;
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Diagnostics;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using System.Xml.Serialization;
using System.Linq;
using System.Security;

using Label = devDept.Eyeshot.Entities.Label;

#pragma warning disable 1591

namespace devDept.Eyeshot
{
	/// <summary>
	/// Implements a viewport layout.
	/// </summary>
	public partial class ViewportLayout : ViewportLayoutBase
	{
        #region Support classes

		/// <summary>
		/// Event arguments for CameraMove event.
		/// </summary>
		public class CameraMoveEventArgs : EventArgs
		{
			int viewportIndex;

			/// <summary>
			/// Constructs the CameraMoveEventArgs obj.
			/// </summary>
			/// <param name="viewportIndex">The index of the viewport</param>
			public CameraMoveEventArgs( int viewportIndex )
			{
				this.viewportIndex = viewportIndex;
			}

			/// <summary>
			/// Refers to the index (FromViewportLayout) or name (FromViewport) of the viewport managing the camera to project.
			/// </summary>
			public int ViewportIndex
			{
				get { return viewportIndex; }
			}
		}

		/// <summary>
		/// Event arguments for ErrorOccurred event.
		/// </summary>
		public class ErrorOccurredEventArgs : EventArgs
		{
			string message;
			string stackTrace;

			/// <summary>
			/// Holds the Parent of the graphics data that failed to compile, or null when no
			/// graphics data was supplied.
			/// </summary>
			object objectNotCompiled;

			/// <summary>
			/// Initialize a new instance of the <see cref="ErrorOccurredEventArgs"/> class.
			/// </summary>
			/// <param name="message">The error message ...</param>
			/// <param name="stackTrace">... and the stack trace to examine the error</param>
			public ErrorOccurredEventArgs(string message, string stackTrace, devDept.Graphics.EntityGraphicsData graphicsDataWithError)
			{
				this.message = message;
				this.stackTrace = stackTrace;

				// A null graphics data leaves ObjectNotCompiled null, so handlers must cope with
				// an error message that has no object attached.
				if (graphicsDataWithError!=null)
					this.objectNotCompiled = graphicsDataWithError.Parent;
			}

			/// <summary>
			/// Gets the error message.
			/// </summary>
			public string Message
			{
				get{ return message;}
			}

			/// <summary>
			/// Gets the stack trace.
			/// </summary>
			public string StackTrace
			{
				get{ return stackTrace;}
			}

			/// <summary>
			/// Gets the object not compiled.
			/// </summary>
			public object ObjectNotCompiled
			{
				get{ return objectNotCompiled;}
			}
		}

		#region SelectedItem, -subtypes and Collection

		/// <summary>
		/// Holds a cursor.
		/// </summary>
		public struct CursorContainer
		{
			public Cursor Cursor;

			public CursorContainer( Cursor cursor )
			{
				Cursor = cursor;
			}
		}
        #endregion

		#region Drawing methods

		/// <summary>
		/// Class that permits to pass params needed to draw entities.
		/// </summary>
		public abstract class DrawBaseParams<S> where S : Entity
		{
			public ViewportLayout ViewportLayout;
			public IList<S> entList;
			public bool simplify;
			/// <summary>
			/// The DrawParams instance chosen by the subclass; the constructor below mutates it in
			/// place rather than copying it.
			/// </summary>
			public DrawParams GfxParams;
			public CompileParams CompileParamsForAttributes;
			public RegenParams RegenParamsForAttributes;

			public DrawBaseParams(	ViewportLayout viewportLayout,
									Viewport viewport,
									float lineWeightFactor,
									float selectionLineWeightScaleFactor,
									float screenToWorld,
									IList<S> entList,
									DrawParams drawParams,
									GfxAttributes attributes,
									bool parentSelected,
									bool simplify,
									ShaderParameters shaderParams,
									Geometry.Transformation blockRefTransform,
									selectionStatusType selectionStatus,
									bool planarReflections)
			{
				this.entList = entList;
				this.simplify = simplify;
				this.GfxParams = drawParams;

				// Parent selection and screen-to-world scale come from the caller, while every
				// other setting below is copied from the layout, so they reflect its state at
				// construction time.
				this.GfxParams.ParentSelected = parentSelected;
				this.GfxParams.ScreenToWorld = screenToWorld;

				// Falls back to a fresh Identity transform when the entity collection has no
				// current transformation, so drawing code can apply GfxParams.Transformation
				// without a null check.
				this.GfxParams.Transformation = viewportLayout.Entities.CurrentTransformation ?? new Geometry.Identity();

				this.GfxParams.MaxPatternRepetitions = viewportLayout.MaxPatternRepetitions;
				this.GfxParams.ShaderParams = shaderParams;

				// The block collection is fetched through GetAllBlocks each time a params object
				// is built.
				this.GfxParams.Blocks = viewportLayout.GetAllBlocks();

				this.GfxParams.TextStyles = viewportLayout.TextStyles;

				this.GfxParams.LineTypes = viewportLayout.LineTypes;
				this.GfxParams.RenderContext = viewportLayout.renderContext;

				this.GfxParams.FontDefs = viewportLayout.fontEntries;
				// ForceGray always starts false here; code that draws non-current entities in gray
				// has to set it after construction.
				this.GfxParams.ForceGray = false;
				this.GfxParams.Viewport = viewport;
				this.GfxParams.SelectionStatus = selectionStatus;
				this.GfxParams.ActionMode = viewportLayout.ActionMode;
				this.GfxParams.SetPlanarReflectionsFromViewport(planarReflections);
				this.GfxParams.Attributes = attributes;
				this.GfxParams.LineWeightFactor = lineWeightFactor;
				this.GfxParams.SelectionLineWeightScaleFactor = selectionLineWeightScaleFactor;

				// Both helper objects are created per params object and are used when attributes
				// need regeneration or compilation during drawing.
				RegenParamsForAttributes = new RegenParams(0, viewportLayout);
				CompileParamsForAttributes = new CompileParams(viewportLayout);

				ViewportLayout = viewportLayout;
				// Links GfxParams back to the layout; it receives viewportLayout directly, so it
				// does not depend on the field assignment just above.
				this.GfxParams.SetViewportOrViewportLayoutFromCompileParams(viewportLayout);
			}
		}

		/// <summary>
		/// Class that permits to pass params needed to draw entities and specify Viewport if needed.
		/// </summary>
		public class DrawEntitiesParams : DrawBaseParams<Entity>
		{
			public bool drawZBufferOnly;
			/// <summary>
			/// Not set by the constructor; it starts false and is left for drawing code to raise.
			/// </summary>
			public bool transparencyFound;

			/// <summary>
			/// The base receives viewport.activeInternalPageSize as screenToWorld, so viewport must
			/// be non-null here.
			/// </summary>
			public DrawEntitiesParams(	ViewportLayout viewportLayout,
										Viewport viewport,
										float lineWeightFactor,
										float selectionLineWeightScaleFactor,
										IList<Entity> entList,
										DrawParams drawParams,
										GfxAttributes gfxAttributes,
										bool parentSelected,
										bool simplify,
										ShaderParameters shaderParams,
										bool drawZBufferOnly,
										Geometry.Transformation blockRefTransform,
										selectionStatusType selectionStatusMode,
										bool planarReflections)
				:base(	viewportLayout,
						viewport,
						lineWeightFactor,
						selectionLineWeightScaleFactor,
						viewport.activeInternalPageSize,
						entList,
						drawParams,
						gfxAttributes,
						parentSelected,
						simplify,
						shaderParams,
						blockRefTransform,
						selectionStatusMode,
						planarReflections)
			{
				this.drawZBufferOnly = drawZBufferOnly;
			}
		}


		/// <summary>
		/// Class that permits to pass params needed to draw entities for rendering using GfxAttributesRendered. It also allows to specify Viewport.
		/// </summary>
		public class DrawEntitiesRenderedParams : DrawEntitiesParams
		{
			/// <summary>
			/// Not assigned by the constructor; callers set it after construction when transparent
			/// entities need the callback.
			/// </summary>
			public DrawTransparentEntityRenderedDelegate drawFastTransparencyEntityCallBack;

			/// <summary>
			/// Always creates a new RenderParams, so each rendered draw works on its own DrawParams
			/// rather than one shared with another call.
			/// </summary>
			public DrawEntitiesRenderedParams(	ViewportLayout viewportLayout,
												Viewport viewport,
												float lineWeightFactor,
												float selectionLineWeightScaleFactor,
												IList<Entity> entList,
												GfxAttributesRendered gfxAttributes,
												bool parentSelected,
												bool simplify,
												ShaderParameters shaderParams,
												bool drawZBufferOnly,
												Geometry.Transformation blockRefTransform,
												selectionStatusType selectionStatusMode,
												bool planarReflections)
				: base(	viewportLayout,
				        viewport,
				        lineWeightFactor,
				        selectionLineWeightScaleFactor,
				        entList,
				        new RenderParams(),
				        gfxAttributes,
				        parentSelected,
				        simplify,
				        shaderParams,
				        drawZBufferOnly,
				        blockRefTransform,
				        selectionStatusMode,
				        planarReflections)
			{
			}
		}

		/// <summary>
		/// Class that permits to pass params needed to draw entities in hidden lines mode.
		/// </summary>
		internal sealed class HiddenLinesDrawParams : DrawEntitiesParams
		{
			/// <summary>
			/// These pass callbacks and flags are not set by the constructor; the caller fills them
			/// in before drawing starts.
			/// </summary>
			public bool ShowTransparent;
			public ColorPassCallback OpaquePass;
			public ColorPassCallback TransparentPass;
			public ColorPassCallback OverlayPass;
			public HiddenLinesDrawCallback TransparentHandler;
			public ShaderParameters ShaderParams2;
			public DrawTransparentEntityRenderedDelegate DrawTransparentCallback;

			public HiddenLinesDrawParams(	ViewportLayout viewportLayout,
											Viewport viewport,
											float lineWeightFactor,
											float selectionLineWeightScaleFactor,
											IList<Entity> entList,
											ColoredWireAttributes gfxAttributes,
											bool parentSelected,
											bool simplify,
											ShaderParameters shaderParams,
											bool drawZBufferOnly,
											Geometry.Transformation blockRefTransform,
											selectionStatusType selectionStatusMode,
											bool planarReflections)
				: base(	viewportLayout,
						viewport,
						lineWeightFactor,
						selectionLineWeightScaleFactor,
						entList,
						new RenderParams(),
						gfxAttributes,
						parentSelected,
						simplify,
						shaderParams,
						drawZBufferOnly,
						blockRefTransform,
						selectionStatusMode,
						planarReflections)
			{
			}

			/// <summary>
			/// The callback returns a bool, reports through stop whether iteration should end, and
			/// receives the entity by reference so it can substitute a different one.
			/// </summary>
			internal delegate bool HiddenLinesDrawCallback(HiddenLinesDrawParams drawParams, out bool stop, ref Entity ent, bool parentBlockHook);
		}

		/// <summary>
		/// Class that permits to pass params needed to draw entities with the specified attributes.
		/// </summary>
		internal sealed class AttributedEntitiesParams<T> : DrawEntitiesParams where T : GfxAttributes
		{
			/// <summary>
			/// The generic T only narrows the attribute type the caller may pass; a plain
			/// DrawParams is created for it.
			/// </summary>
			public AttributedEntitiesParams(	ViewportLayout viewportLayout,
												Viewport viewport,
												float lineWeightFactor,
												float selectionLineWeightScaleFactor,
												IList<Entity> entList,
												T gfxAttributes,
												bool parentSelected,
												bool simplify,
												ShaderParameters shaderParams,
												bool drawZBufferOnly,
												Geometry.Transformation blockRefTransform,
												selectionStatusType selectionStatusMode,
												bool planarReflections)
				: base(	viewportLayout,
						viewport,
						lineWeightFactor,
						selectionLineWeightScaleFactor,
						entList,
						new DrawParams(),
						gfxAttributes,
						parentSelected,
						simplify,
						shaderParams,
						drawZBufferOnly,
						blockRefTransform,
						selectionStatusMode,
						planarReflections)
			{
			}
		}

		/// <summary>
		/// A batch of entities with their bounds and layers.
		/// </summary>
		internal sealed class EntityBatch<T> where T : Entity
		{
			/// <summary>
			/// A plain data holder: none of these fields is kept consistent by this class, so
			/// whoever fills a batch must keep counts, bounds and entities in agreement.
			/// </summary>
			public int EntityCount;
			public BoundingBox Bounds;
			public IList<T> Entities2;
			public Point3D MinPoint;
			public Point3D MaxPoint;
			public LayerKeyedCollection Layers2;
			public bool Selected;
		}

		/// <summary>
		/// Class that permits to pass params needed to determine the items to be selected.
		///	This differs from DrawSelectedParams as this is drawing the whole scene with a different color per item to be selected.
		/// </summary>
		public class DrawForSelectionParams<T> : DrawBaseParams<T> where T : Entity
		{
			/// <summary>
			/// Defaults to true through the constructor's optional parameter.
			/// </summary>
			public bool SelectableOnly;
			internal DrawForSelectionEntityDelegate SelectionCallback;
			internal bool selectionResolved;

			internal bool internalSelection;

			/// <summary>
			/// Selection drawing fixes the line weight factor at 0, parentSelected and simplify at
			/// false, the status at Permanent and planar reflections off, whatever the layout's
			/// current settings are.
			/// </summary>
			public DrawForSelectionParams(	ViewportLayout viewportLayout,
											Viewport viewport,
											float selectionLineWeightScaleFactor,
											IList<T> entList,
											GfxAttributesWire attributes,
											ShaderParameters shaderParams,
											Geometry.Transformation blockRefTransform,
											DrawForSelectionEntityDelegate drawCallBack,
											bool selectableOnly = true,
											bool leafSelection = false,
											bool internalSelection = false)
				:base(	viewportLayout,
				        viewport,
				        0,
				        selectionLineWeightScaleFactor,
				        viewport.activeInternalPageSize,
				        entList,
				        new GfxDrawForSelectionParams(),
				        attributes,
				        false,
				        false,
				        shaderParams,
				        blockRefTransform,
				        selectionStatusType.Permanent,
				        false)
			{
				this.SelectableOnly = selectableOnly;
				this.SelectionCallback = drawCallBack;
			    
				// This cast always succeeds because the base constructor was handed a new
				// GfxDrawForSelectionParams.
				GfxDrawForSelectionParams selectionParams = (GfxDrawForSelectionParams)this.GfxParams;
				selectionParams.LeafSelection = leafSelection;
				selectionParams.InternalSelection = internalSelection;

			    // The id-to-item map is only allocated for leaf selection; in other modes it is
			    // not assigned here.
			    if (leafSelection)
			        selectionParams.IdItemsMap = new Dictionary<int, SelectedItem>();
			}

			/// <summary>
			/// Caches a successful resolution: once GetParentBlockHook returns true, later calls
			/// return immediately, while a false result lets the next call try again.
			/// </summary>
			internal void ResolveSelectedItems()
			{
				if (selectionResolved)
					return;

			    selectionResolved = SelectedItemBase.GetParentBlockHook(this.GfxParams.Parents, this.ViewportLayout.blockStack);
			}
		}

		/// <summary>
		/// Struct that permits to pass params needed to build a sceneToDisplay.
		/// </summary>
		public class DrawSceneParams
		{
		    private IList<Entity> entities;
			private BlockKeyedCollection blocks;
			internal ViewportLayout layout;
			int[] viewFrame;
		    /// <summary>
		    /// Allocated once per instance and never exposed here.
		    /// </summary>
		    private Stack<BlockReference> blockReferenceStack = new Stack<BlockReference>();

			public IUserInterfaceElement UserInterfaceElement;

			/// <summary>
			/// The depth buffer is cleared by default; set false to draw over an existing depth
			/// image.
			/// </summary>
			public bool ClearDepthBuffer = true;

			public bool DrawAllUIElements;
			public float DrawScale;
			public float ViewportScaleRatio;

			/// <summary>
			/// Starts at 3, matching a viewport without a solid background; the Viewport setter
			/// recomputes it.
			/// </summary>
			public int Bpp=3;

		    public float LineWeightFactor;

			public RectangleF ZoomRect;
			public PointF startZoomPt;

			public bool DrawOverlay;
			internal bool isZoomed;
		    internal bool hasRegen;

		    internal bool useFastPath;

			internal bool isRendering;

			private Viewport viewport;

			Size customViewportSize;
		    internal RectangleF viewFrameRect;

		    internal bool isPreviewing;
			private CameraEyePosType cameraEyePos;

			bool doShadows;
			bool planarReflections;
			Plane planarReflectionsPlane;

			ShaderParameters shaderParams;

			bool objectManipulatorDrawPreview;

		    public bool ZBufferOnly;

		    internal double depthRange;

			public selectionStatusType SelectionStatus;
			public RenderContextBase RenderContext;

		    public bool Simplify;

			internal int activeDepth;

			/// <summary>
			/// Until Viewport is assigned, Layout and ViewFrame stay null, and ViewportSize and
			/// IsCurrentViewport cannot be used.
			/// </summary>
			public DrawSceneParams()
			{
				this.DrawScale = 1;
				LineWeightFactor = 1;
				CameraEyePos = CameraEyePosType.Center;
				ViewportScaleRatio = 1;
				SelectionStatus = selectionStatusType.Permanent;
			}

			/// <summary>
			/// Entities to draw.
			/// </summary>
			public IList<Entity> Entities
			{
				get { return entities; }
				set { entities = value; }
			}

			public BlockKeyedCollection Blocks
			{
				get { return blocks; }
			}

            /// <summary>
            /// Blocks is read-only publicly, so only internal code can replace the collection.
            /// </summary>
            internal void SetBlocks(BlockKeyedCollection blocks)
            {
                this.blocks = blocks;
            }

            /// <summary>
			/// An instance of the ViewportLayout.
			/// </summary>
			public ViewportLayout Layout 	{ get { return layout; } }

			/// <summary>
			/// An instance of Viewport.
			/// </summary>
			public Viewport Viewport
			{
				get { return viewport; }
				// Assigning a viewport also sets Layout from viewport.vp and recomputes ViewFrame,
				// and assigning null clears both; Bpp is recomputed in either case.
				set
				{
					viewport = value;

					if (value!=null)
					{
						this.layout = viewport.vp;
						UpdateViewFrame();
					}
					else
					{
						this.layout = null;
						this.viewFrame = null;
					}

				    UpdateBitsPerPixel();
				}
			}

			/// <summary>
			/// Detects colorBpp from background styleMode.
			/// </summary>
			void UpdateBitsPerPixel()
			{
				// A solid background yields 4, and anything else, including a null viewport,
				// yields 3.
				if (this.HasSolidBackground())
				{
					Bpp = 4;
					return;
				}

				Bpp = 3;
			}

			/// <summary>
			/// Extents expressed as xMax - xMin, yMax - yMin, zMax - zMin.
			/// </summary>
			public int[] ViewFrame
			{
				get { return viewFrame; }
			}

			/// <summary>
			/// Overrides the size of the active viewport.
			/// </summary>
			public Size ViewportSize
			{
				get
				{
					// An unset custom size (0 by 0) falls back to the viewport's own size, which
					// needs Viewport to be non-null.
					if (this.customViewportSize.IsEmpty)
						return this.Viewport.Size;

					return customViewportSize;
				}
				set{ this.customViewportSize = value; }
			}

			/// <summary>
			/// Position of the camera when compiling the scene.
			/// </summary>
			public CameraEyePosType CameraEyePos
			{
				get { return cameraEyePos; }
				set { this.cameraEyePos = value; }
			}

			internal bool IsCurrentViewport()
			{
				// Needs both Layout and Viewport to be set, since the static helper indexes into
				// Layout.Viewports.
				return DrawSceneParams.IsActiveViewport(Layout, this.Viewport);
			}

			internal static bool IsActiveViewport(ViewportLayout vp, Viewport viewPort)
			{
				// This is a reference comparison with the viewport at the ActiveViewport index, so
				// a viewport from another layout never matches.
				return viewPort == vp.Viewports[vp.ActiveViewport];
			}

			/// <summary>
			/// Indicates if the shadows must be drawn or not (it doesn't depend on SceneOptions.ShadowStyle).
			/// </summary>
			public bool DoShadows
			{
				get { return doShadows; }
				set { this.doShadows = value; }
			}

			/// <summary>
			/// Indicates if the reflections must be drawn or not (it doesn't depend on SceneOptions.ReflectionsType).
			/// </summary>
			public bool PlanarReflections
			{
				get { return planarReflections; }
				set { this.planarReflections = value; }
			}

			/// <summary>
			/// Plane for reflections.
			/// </summary>
			public Plane PlanarReflectionsPlane
			{
				get { return planarReflectionsPlane; }
				set { this.planarReflectionsPlane = value; }
			}

			/// <summary>
			/// ShaderParameters to be used throughout all draw session
			/// </summary>
			public ShaderParameters ShaderParams
			{
				get { return shaderParams; }
				set { this.shaderParams=value; }
			}

			/// <summary>
			/// Indicates if the object manipulator is dragging.
			/// </summary>
			public bool ObjectManipulatorDrawPreview
			{
				get { return objectManipulatorDrawPreview; }
				set { this.objectManipulatorDrawPreview=value; }
			}

			/// <summary>
			/// Updates the internal view frame.
			/// </summary>
			internal void UpdateViewFrame()
			{
				// Stores a snapshot; if the viewport changes afterwards, this must be called again
				// for ViewFrame to follow.
				viewFrame = this.Viewport.GetViewFrame();
			}

			internal bool HasSolidBackground()
			{
				// A null viewport counts as not solid.
				return this.Viewport!=null && this.Viewport.Background.StyleMode == backgroundStyleType.Solid;
			}
		}
        #endregion

		#region GfxAttributes

		/// <summary>
		/// Wire and color attributes used to draw entities.
		/// </summary>
		public class GfxAttributes : ICloneable
		{
			/// <summary>
			/// Protected internal, so outside the assembly the color is read through GetColor and
			/// set through AssignColor or Assign.
			/// </summary>
			protected internal Color Color;

			public float LineWeight;
		    string materialName;

		    public string LineTypeName;

			/// <summary>
			/// The copy goes through the base Init, which copies only Color; LineWeight,
			/// LineTypeName and MaterialName keep their default values.
			/// </summary>
			protected GfxAttributes( GfxAttributes other )
			{
				Init(other);
			}

			/// <summary>
			/// A default-constructed instance draws in black.
			/// </summary>
			public GfxAttributes():this( Color.Black )
			{
			}

			public GfxAttributes( Color color )
			{
				this.Color = color;
			}

			/// <summary>
			/// Material used to draw entities.
			/// </summary>
			public string MaterialName
			{
				get { return materialName; }
			    protected set { materialName = value; }
			}

			/// <summary>
			/// Copies all public properties from the passed instance.
			/// </summary>
			protected internal void Init( GfxAttributes other )
			{
				// Only Color is copied here; subclass Init overloads chain to this one and then
				// copy their own fields.
				Color = other.Color;
			}

			/// <summary>
			/// Initializes the values of the class considering the specified layers and entity.
			/// </summary>
			protected internal virtual void Init( Color defaultColor, LayerKeyedCollection layers )
			{
				// The base version ignores the layers; GfxAttributesColor and its subclasses
				// override it to read layer colors.
				Color = defaultColor;
			}

			/// <summary>
			/// Both ApplyEntityAttributes overloads are no-op hooks in the base, so a plain
			/// GfxAttributes keeps its color for every entity.
			/// </summary>
			internal virtual void ApplyEntityAttributes( Entity ent, Layer layer )
			{}

			internal virtual void ApplyEntityAttributes( Entity ent, Layer layer, MaterialKeyedCollection materials )
			{}

			/// <summary>
			/// Implements the IClonable interface.
			/// </summary>
			public virtual object Clone()
			{
				return new GfxAttributes(this);
			}

			/// <summary>
			/// Copies all public properties from the passed instance.
			/// </summary>
			public virtual void Assign( GfxAttributes other )
			{
				this.Color = other.Color;
			}

			/// <summary>
			/// The base does nothing; GfxAttributesColor overrides it to set Color, and
			/// ColorMethodAttributes overrides it with an empty body.
			/// </summary>
			public virtual void AssignColor( Color color )
			{
                
			}

			public virtual Color GetColor()
			{
				return this.Color;
			}

			public bool IsColorTransparent(bool forceGray, ViewportLayout vp, Entity ent)
			{
				// Uses the gray-adjusted color when forceGray is set; any alpha other than 255,
				// for example 128, makes the color count as transparent.
				return this.GetColor(forceGray, vp, ent).A != 255;
			}


			/// <summary>
			/// Returns the current color, considering forceGray flag.
			/// </summary>
			public virtual Color GetColor( bool forceGray, ViewportLayout vp, Entity ent )
			{
				// With forceGray the layout computes a color from the entity and the stored color;
				// otherwise the stored color is returned unchanged.
				if (forceGray)
					return vp.ComputeNonCurrentEntityColor(ent, this.Color);

				return this.Color;
			}
		}

		/// <summary>
		/// Color attribute used to draw entities.
		/// </summary>
		public class GfxAttributesColor : GfxAttributes
		{
			/// <summary>
			/// Color applied to byLayer entities on layer "0": layer "0"'s own color after Init, or
			/// the color of the last non-"0" layer passed to the two-argument
			/// ApplyEntityAttributes.
			/// </summary>
			Color layerColor;

			public GfxAttributesColor()
			{}

			protected GfxAttributesColor(GfxAttributesColor other)
			{
				Init(other);
			}

			public GfxAttributesColor(Color defaultColor, LayerKeyedCollection layers)
			{
				Init(defaultColor, layers);
			}

			[Obsolete("Use the constructor with the default color instead.")]
			public GfxAttributesColor(LayerKeyedCollection layers):this(Color.Black,layers)
			{}

			protected internal void Init(GfxAttributesColor other)
			{
				base.Init(other);
				layerColor = other.layerColor;
			}

			/// <summary>
			/// Initializes the values of the class considering the specified layers and entity.
			/// </summary>
			/// <param name="layers">Layers used to extract the color from.</param>
			protected internal override void Init(Color defaultColor, LayerKeyedCollection layers)
			{
				base.Init(defaultColor, layers);

				Layer layer0;
				// When layers is null or has no "0" entry, layerColor keeps whatever it already
				// held, which for a new instance is default(Color).
				if (layers!=null && layers.TryGetValue("0", out layer0))
					layerColor = layer0.Color;
			}

			/// <summary>
			/// Example: called with layer "Walls" (red), then a byLayer entity on layer "0" is
			/// colored red by the three-argument overload rather than with layer "0"'s color.
			/// </summary>
			internal override void ApplyEntityAttributes( Entity ent, Layer layer )
			{
				if (layer.Name!="0")
					layerColor = layer.Color;
			}

			public override void AssignColor(Color color)
			{
				this.Color = color;
			}

			internal override void ApplyEntityAttributes( Entity ent, Layer layer, MaterialKeyedCollection materials )
			{
				// Color methods other than byLayer and byEntity leave Color as it was for the
				// previous entity.
				switch (ent.ColorMethod)
				{
					case colorMethodType.byLayer:
						this.Color = layer.Name!="0" ? layer.Color : layerColor;
						break;
					case colorMethodType.byEntity:
						Color = ent.Color;
						break;
				}
			}

			public override object Clone()
			{
				return new GfxAttributesColor(this);
			}

			/// <summary>
			/// Without a name, or when the name is not found, defaultMaterial is used with its
			/// Diffuse overwritten by color; the passed default material is itself modified. With
			/// forceGray, defaultMaterial is returned with its Diffuse set to the gray-adjusted
			/// diffuse of whichever material was picked, even when a named material was found.
			/// </summary>
			protected Graphics.Material GetMaterial(MaterialKeyedCollection materials, string materialName, Color color, Material defaultMaterial, bool forceGray, ViewportLayout vp, Entity ent)
			{
				Material usableMaterial;
				if (string.IsNullOrEmpty(materialName) || !materials.TryGetValue(materialName, out usableMaterial))
				{
					usableMaterial = defaultMaterial;
					usableMaterial.Diffuse = color;
				}

				if (forceGray)
				{
					defaultMaterial.Diffuse = vp.ComputeNonCurrentEntityColor(ent, usableMaterial.Diffuse);
					return defaultMaterial;
				}

				return usableMaterial;
			}

			/// <summary>
			/// With forceGray this returns mtlFlat instead of the given material, and the materials
			/// collection is not consulted.
			/// </summary>
			virtual internal Graphics.Material ResolveMaterial(MaterialKeyedCollection materials, Material material, bool forceGray, ViewportLayout vp, Entity ent)
			{
				if (forceGray)
					return mtlFlat;

				return material;
			}
		}

		/// <summary>
		/// Color attributes that also set the wire color to the entity color.
		/// </summary>
		internal sealed class ColorOnlyAttributes : ColorLayerAttributesBase
		{
			public ColorOnlyAttributes()
			{
			}

			private ColorOnlyAttributes(ColorOnlyAttributes other)
				: base(other)
			{
			}

			public ColorOnlyAttributes(Color defaultColor, Color wireColor, string materialName, LayerKeyedCollection layers)
				: base(defaultColor, wireColor, materialName, layers)
			{
			}

			/// <summary>
			/// After the base resolves Color for the entity, the wire color is copied from it so
			/// wires and fill match.
			/// </summary>
			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				base.ApplyEntityAttributes(ent, layer, materials);

				WireColor = Color;
			}

			public override object Clone()
			{
				return new ColorOnlyAttributes(this);
			}
		}

		/// <summary>
		/// Wire attributes whose wire color follows the entity color method.
		/// </summary>
		internal sealed class ColorMethodAttributes : HiddenLinesSingleColorWireAttributes
		{
			public ColorMethodAttributes()
			{
			}

			private ColorMethodAttributes(ColorMethodAttributes other)
				: base(other)
			{
			}

			public ColorMethodAttributes(Color defaultColor, Color wireColor, LayerKeyedCollection layers)
				: base(defaultColor, wireColor, layers)
			{
			}

			/// <summary>
			/// The wire color follows the entity's color method; other methods leave WireColor as
			/// the previous entity set it.
			/// </summary>
			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				base.ApplyEntityAttributes(ent, layer, materials);

				switch (ent.ColorMethod)
				{
					case colorMethodType.byLayer:
						WireColor = layer.Color;
						break;
					case colorMethodType.byEntity:
						WireColor = ent.Color;
						break;
				}
			}

			public override object Clone()
			{
				return new ColorMethodAttributes(this);
			}

			/// <summary>
			/// Empty override, so AssignColor has no effect on this class.
			/// </summary>
			public override void AssignColor(Color color)
			{
			}
		}

		/// <summary>
		/// Color attributes that also keep the material, the wire color and the environment map.
		/// </summary>
		internal sealed class GfxAttributesEnvironment : GfxAttributesColor
		{
			public float Environment;
			public Color WireColor;
			public Material Material;
			public IEnvironment EnvironmentMap;

			/// <summary>
			/// Copies through CopyFrom, which also carries over the material and environment
			/// fields.
			/// </summary>
			private GfxAttributesEnvironment(GfxAttributesEnvironment other)
			{
				CopyFrom(other);
			}

			/// <summary>
			/// WireColor starts equal to the default color set by the base Init, and EnvironmentMap
			/// comes from the layout's default environment, or null without a layout.
			/// </summary>
			public GfxAttributesEnvironment(Color defaultColor, LayerKeyedCollection layers, ViewportLayout viewportLayout)
				: base(defaultColor, layers)
			{
				WireColor = Color;
				EnvironmentMap = viewportLayout != null ? viewportLayout.defaultEnvironment : null;
			}

			[Obsolete("Use the constructor with the default color instead.")]
			public GfxAttributesEnvironment(LayerKeyedCollection layers, ViewportLayout viewportLayout)
				: this(Color.Black, layers, viewportLayout)
			{
			}

			internal void CopyFrom(GfxAttributesEnvironment other)
			{
				// The cast selects the GfxAttributesColor overload of Init, so layerColor is
				// copied together with Color.
				Init((GfxAttributesColor)other);

				WireColor = other.WireColor;
				Environment = other.Environment;
				EnvironmentMap = other.EnvironmentMap;
				Material = other.Material;
			}

			public bool IsTransparent2()
			{
				// Returns false when no material has been resolved.
				return Material != null && Material.IsTransparent();
			}

			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				string materialName;

				// Color methods other than byLayer and byEntity return early, keeping Color,
				// Material, WireColor and EnvironmentMap from the previous entity.
				switch (ent.ColorMethod)
				{
					case colorMethodType.byLayer:
						Color = layer.Color;
						materialName = layer.MaterialName;
						break;
					case colorMethodType.byEntity:
						Color = ent.Color;
						materialName = ent.MaterialName;
						break;
					default:
						return;
				}

				// TryGetValue writes straight into the Material field; on any miss the else branch
				// sets Material to null and makes the wire color match Color.
				if (!string.IsNullOrEmpty(materialName) && materials.TryGetValue(materialName, out Material))
				{
					WireColor = Material.WireColor;
					Environment = Material.Environment;

					// EnvironmentMap is replaced only when the material has its own mapping
					// texture; otherwise it keeps its previous value, which may come from an
					// earlier entity's material rather than the layout default.
					if (Material.EnvironmentMappingTexture != null)
						EnvironmentMap = Material.EnvironmentMappingTexture;
				}
				else
				{
					WireColor = Color;
					Material = null;
				}
			}

			public override object Clone()
			{
				return new GfxAttributesEnvironment(this);
			}

			/// <summary>
			/// base.Assign copies only Color; the Material field is not copied by this method.
			/// </summary>
			public void AssignEnvironment(GfxAttributesEnvironment other)
			{
				base.Assign(other);

				WireColor = other.WireColor;
				Environment = other.Environment;
				EnvironmentMap = other.EnvironmentMap;
			}
		}

		/// <summary>
		/// Color attributes that take the color from the material wire color when available.
		/// </summary>
		internal sealed class GfxAttributesColorMaterial : GfxAttributesColor
		{
			public GfxAttributesColorMaterial()
			{
			}

			private GfxAttributesColorMaterial(GfxAttributesColor other)
				: base(other)
			{
			}

			public GfxAttributesColorMaterial(Color defaultColor, LayerKeyedCollection layers)
				: base(defaultColor, layers)
			{
			}

			[Obsolete("Use the constructor with the default color instead.")]
			public GfxAttributesColorMaterial(LayerKeyedCollection layers)
				: this(Color.Black, layers)
			{
			}

			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				string materialName;

				switch (ent.ColorMethod)
				{
					case colorMethodType.byLayer:
						Color = layer.Color;
						materialName = layer.MaterialName;
						break;
					case colorMethodType.byEntity:
						Color = ent.Color;
						materialName = ent.MaterialName;
						break;
					default:
						return;
				}

				Material usableMaterial;
				// When the material is found, its wire color replaces the color just resolved; for
				// example a red entity whose material has a blue wire color is drawn blue.
				if (!string.IsNullOrEmpty(materialName) && materials.TryGetValue(materialName, out usableMaterial))
					Color = usableMaterial.WireColor;
			}

			public override object Clone()
			{
				// The cast matches the private constructor, which copies Color and layerColor
				// through the GfxAttributesColor copy constructor.
				return new GfxAttributesColorMaterial((GfxAttributesColor)this);
			}
		}

		/// <summary>
		/// Flat color attributes used to draw entities.
		/// Only Color will be taken into account (no LineColor or MaterialName).
		/// </summary>
		public class GfxAttributesMaterialFlat : GfxAttributesRendered
		{
			public GfxAttributesMaterialFlat()
			{
			}

			public GfxAttributesMaterialFlat(GfxAttributesRendered other)
				: base(other)
			{}

			public GfxAttributesMaterialFlat(LayerKeyedCollection layers)
				: base(layers)
			{
			}

			/// <summary>
			/// The base resolves Color, line settings and MaterialName for this entity first; this
			/// override then reads the material by that name.
			/// </summary>
			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				base.ApplyEntityAttributes(ent, layer, materials);

				Material usableMaterial;
				// A textured material supplies its Diffuse color and an untextured one its
				// WireColor; if the name is missing or unknown, the color resolved by the base
				// stays.
				if (!string.IsNullOrEmpty(this.MaterialName) && materials.TryGetValue(this.MaterialName, out usableMaterial))
					Color = usableMaterial.TextureImage != null ? usableMaterial.Diffuse : usableMaterial.WireColor;
			}

			public override object Clone()
			{
				return new GfxAttributesMaterialFlat(this);
			}
		}

		/// <summary>
		/// Wire color and color related attributes used to draw entities.
		/// </summary>
		public class GfxAttributesWire : GfxAttributesColor
		{
			public GfxAttributesWire()
			{
			}

			/// <summary>
			/// The base parameterless constructor runs first, then Init copies Color, layerColor,
			/// LineWeight and LineTypeName.
			/// </summary>
			public GfxAttributesWire(GfxAttributesWire other)
			{
				Init(other);
			}

			public GfxAttributesWire(Color defaultColor, LayerKeyedCollection layers)
			{
				Init(defaultColor, layers);
			}

			[Obsolete("Use the constructor with the default color instead.")]
			public GfxAttributesWire(LayerKeyedCollection layers)
				: this(Color.Black,layers)
			{
			}

			protected internal void Init(GfxAttributesWire other)
			{
				base.Init(other);

				LineWeight = other.LineWeight;
				LineTypeName = other.LineTypeName;
			}

			/// <summary>
			/// Initializes the values of the class considering the specified layers and entity.
			/// </summary>
			/// <param name="layers">Layers used to extract the color from.</param>
			protected internal override void Init(Color defaultColor, LayerKeyedCollection layers)
			{
				base.Init(defaultColor,layers);

				// After Init, the line weight is 1 and the line type name is empty until an entity
				// supplies its own.
				LineWeight = 1;
				LineTypeName = string.Empty;
			}

			internal override void ApplyEntityAttributes( Entity ent, Layer layer, MaterialKeyedCollection materials )
			{
				base.ApplyEntityAttributes(ent, layer, materials);

				// Line weight and line type use the same byLayer and byEntity choice as color,
				// each through its own method property; other values keep the previous entity's
				// setting.
				switch(ent.LineWeightMethod)
				{
					case colorMethodType.byLayer:
						LineWeight = layer.LineWeight;
						break;
					case colorMethodType.byEntity:
						LineWeight = ent.LineWeight;
						break;
				}

				switch(ent.LineTypeMethod)
				{
					case colorMethodType.byLayer:
						LineTypeName = layer.LineTypeName;
						break;
					case colorMethodType.byEntity:
						LineTypeName = ent.LineTypeName;
						break;
				}
			}

			public override object Clone()
			{
				return new GfxAttributesWire(this);
			}

			public override void Assign( GfxAttributes other )
			{
				base.Assign(other);

				// other must be a GfxAttributesWire or a subclass, otherwise this cast throws
				// InvalidCastException.
				GfxAttributesWire attr = (GfxAttributesWire)other;

				LineWeight = attr.LineWeight;
				LineTypeName = attr.LineTypeName;
			}
		}

		/// <summary>
		/// Attributes used to render entities (and fall back to wire drawing when materials are not needed)
		/// </summary>
		public class GfxAttributesRendered : GfxAttributesWire
		{
			public GfxAttributesRendered()
			{
			}

			protected GfxAttributesRendered(GfxAttributesRendered other)
			{
				Init(other);
			}

			public GfxAttributesRendered( Color defaultColor, LayerKeyedCollection layers):base(defaultColor, layers)
			{
			}

			[Obsolete("Use the constructor with the default color instead.")]
			public GfxAttributesRendered( LayerKeyedCollection layers):base(layers)
			{
			}

			protected internal void Init(GfxAttributesRendered other)
			{
				base.Init(other);

				// Copies MaterialName after the wire fields, so a copy resolves the same material
				// as its source.
				MaterialName = other.MaterialName;
			}

			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				base.ApplyEntityAttributes(ent, layer, materials);

				// A property cannot be passed by ref, so the name goes through a local and is
				// written back.
				string matName = MaterialName;

				ApplyMaterialName(ent, layer, ref matName);

				MaterialName = matName;
			}

			/// <summary>
			/// Only byLayer and byEntity change the name; any other color method leaves the
			/// incoming name unchanged.
			/// </summary>
			internal static void ApplyMaterialName(Entity ent, Layer layer, ref string materialName)
			{
				switch (ent.ColorMethod)
				{
					case colorMethodType.byLayer:
						materialName = layer.MaterialName;
						break;
					case colorMethodType.byEntity:
						materialName = ent.MaterialName;
						break;
				}
			}

			public override object Clone()
			{
				return new GfxAttributesRendered(this);
			}

			public override void Assign( GfxAttributes other )
			{
				base.Assign(other);

				// other must be a GfxAttributesRendered or subclass, otherwise this cast throws
				// InvalidCastException.
				MaterialName = ((GfxAttributesRendered) other).MaterialName;
			}

			internal Graphics.Material FindMaterial(MaterialKeyedCollection materials, Material material)
			{
				// Passes forceGray false, so the null layout and entity are never read by
				// GetMaterial.
				return GetMaterial(materials, MaterialName, Color, material, false, null, null);
			}

			internal Graphics.Material FindMaterialFor(MaterialKeyedCollection materials, Material material, bool forceGray, ViewportLayout vp, Entity ent)
			{
				return GetMaterial(materials, MaterialName, Color, material, forceGray, vp, ent);
			}

			internal bool IsMaterialTransparent(MaterialKeyedCollection materials, Material material, bool forceGray, ViewportLayout vp, Entity ent)
			{
				// Tests the material GetMaterial returns, which may be the default material with
				// its Diffuse overwritten, so the default can be modified as a side effect.
				return GetMaterial(materials, MaterialName, this.Color, material, forceGray, vp, ent).IsTransparent();
			}
		}
        #endregion

		#region SelectedItem

		/// <summary>
		/// An edge of a solid inside a selection.
		/// </summary>
		public class SelectedEdge : SelectedSubItem
		{
		    public SelectedEdge()
		    {
		    }

			public SelectedEdge( Stack<BlockReference> parents, ISelectableItem item, int index):base(parents, item, index)
			{
			}

			/// <summary>
			/// Item must be a Solid3D or the cast throws. Selecting creates the edge selection info
			/// when it is missing, while deselecting only looks it up and does nothing when none
			/// exists. The permanent state of the edge at Index is then set.
			/// </summary>
			public override void Select(ViewportLayout viewportLayout1, bool select)
			{
				Solid3D solid = (Solid3D)Item;

				SelectionInfoSubItems selectionInfoSolid;

				if (select)
					selectionInfoSolid = SelectionInfoItemBase.GetOrCreateSelectionInfo<SelectionInfoSubItems>(Parents, solid, null, solid.GetEdgeSelectionItems(), -1, null);
				else
					selectionInfoSolid = SelectionInfoItemBase.GetSelectionInfo<SelectionInfoSubItems>(Parents, solid, null, solid.GetEdgeSelectionItems());

				if (selectionInfoSolid!=null)
					selectionInfoSolid.States[Index].SetPermanent(select);
			}
		}

		/// <summary>
		/// A face of a solid inside a selection.
		/// </summary>
		public partial class SelectedFace : SelectedSubItem
		{
			/// <summary>
			/// Neither constructor sets this, so it stays 0 until ShellIndex is assigned.
			/// </summary>
			int shellIndex;

		    public SelectedFace()
		    {
		    }

			public SelectedFace( Stack<BlockReference> parents, ISelectableItem item, int index):base(parents, item, index)
			{
			}

			public int ShellIndex
			{
				get { return shellIndex; }
				set { shellIndex = value; }
			}
		}
        #endregion
        #endregion
    }
}

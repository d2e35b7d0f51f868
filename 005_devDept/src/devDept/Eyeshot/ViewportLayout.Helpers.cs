/*
 * Builds and draws small solid marker meshes, and defines the helper types the viewport layout
 * uses while drawing. The marker builders make separate cylinder-like meshes, shift each one up
 * the Z axis, and merge them into one vertex, normal and triangle set for a single DrawTriangles
 * call. The nested classes carry per-pass drawing settings, resolve wire colors and materials per
 * entity, and save or restore camera, rotation, cursor and selection state. SelectedEntityWrapper
 * lets an entity nested inside block references be drawn, hit-tested and measured on its own. It
 * applies the parents' combined transformation to each of those calls.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using System.Web.Services.Description;
using devDept.Serialization;
using devDept.Graphics;
using devDept.Geometry;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot
{
	public partial class ViewportLayout : ViewportLayoutBase
	{
		/// <summary>
		/// Merges three meshes stacked along +Z. The first is left at the origin, the second is
		/// raised by 5, and the third by 5 + 4 = 9, which is the 4.0 passed as the second mesh's
		/// third argument. All three are sent to the context in one DrawTriangles call.
		/// </summary>
		private void DrawAxisMarkerA( RenderContextBase a )
		{
			Point3D[] point3DArray1;
			IndexTriangle[] indexTriangleArray1;
			Vector3D[] vector3DArray1;
			Point3D[] point3DArray2;
			IndexTriangle[] indexTriangleArray2;
			Vector3D[] vector3DArray2;
			UtilityEx.GenerateSolidMesh( 0.01, 0.75, 5.0, 16, 1, out point3DArray1, out indexTriangleArray1, out vector3DArray1 );
			UtilityEx.GenerateSolidMesh( 0.75, 0.75, 4.0, 16, 1, out point3DArray2, out indexTriangleArray2, out vector3DArray2 );
			double num1 = 5.0;
			// Point3D is a reference type (a struct field could not be assigned through a foreach
			// variable), so this loop moves the points held in the array itself.
			foreach( Point3D point3D in point3DArray2 )
				point3D.Z += num1;
			// Each mesh numbers its vertices from 0, so its triangles must be shifted past the
			// vertices placed before it. For example, if the first mesh had 40 vertices, the
			// second mesh's vertex 0 becomes index 40 in the merged array.
			OffsetTriangleIndices( indexTriangleArray2, point3DArray1.Length );
			Point3D[] point3DArray3;
			IndexTriangle[] indexTriangleArray3;
			Vector3D[] vector3DArray3;
			UtilityEx.GenerateSolidMesh( 2.0, 2.0, 1.0, 16, 1, out point3DArray3, out indexTriangleArray3, out vector3DArray3 );
			double num3 = num1 + 4.0;
			foreach( Point3D point3D in point3DArray3 )
				point3D.Z += num3;
			// The third mesh's vertices follow both earlier meshes, so its indices are shifted by
			// the sum of their lengths.
			OffsetTriangleIndices( indexTriangleArray3, point3DArray1.Length + point3DArray2.Length );
			// The three merged arrays must keep the same block order (first, second, third) so
			// that shifted indices and normals line up with their vertices.
			Point3D[] pointArray = new Point3D[point3DArray1.Length + point3DArray2.Length + point3DArray3.Length];
			IndexTriangle[] triangleArray = new IndexTriangle[indexTriangleArray1.Length + indexTriangleArray2.Length + indexTriangleArray3.Length];
			Vector3D[] vectorArray = new Vector3D[vector3DArray1.Length + vector3DArray2.Length + vector3DArray3.Length];
			Array.Copy( point3DArray1, pointArray, point3DArray1.Length );
			Array.Copy( point3DArray2, 0, pointArray, point3DArray1.Length, point3DArray2.Length );
			Array.Copy( point3DArray3, 0, pointArray, point3DArray1.Length + point3DArray2.Length, point3DArray3.Length );
			Array.Copy( indexTriangleArray1, triangleArray, indexTriangleArray1.Length );
			Array.Copy( indexTriangleArray2, 0, triangleArray, indexTriangleArray1.Length, indexTriangleArray2.Length );
			Array.Copy( indexTriangleArray3, 0, triangleArray, indexTriangleArray1.Length + indexTriangleArray2.Length, indexTriangleArray3.Length );
			Array.Copy( vector3DArray1, vectorArray, vector3DArray1.Length );
			Array.Copy( vector3DArray2, 0, vectorArray, vector3DArray1.Length, vector3DArray2.Length );
			Array.Copy( vector3DArray3, 0, vectorArray, vector3DArray1.Length + vector3DArray2.Length, vector3DArray3.Length );
			a.DrawTriangles( pointArray, vectorArray, triangleArray, null );
		}

		/// <summary>
		/// Adds b to all three indices of each triangle in a. IndexTriangle must be a reference
		/// type for these field assignments to compile, so the triangles in the caller's array are
		/// changed.
		/// </summary>
		private static void OffsetTriangleIndices( IndexTriangle[] a, int b )
		{
			foreach( IndexTriangle indexTriangle in a )
			{
				indexTriangle.V1 += b;
				indexTriangle.V2 += b;
				indexTriangle.V3 += b;
			}
		}

		/// <summary>
		/// Two-part version of the marker. The first mesh gets 2.0 as its second argument, and the
		/// second mesh gets a third argument of 10.0 and is raised by 5. No third mesh is added.
		/// </summary>
		private void DrawAxisMarkerB( RenderContextBase a )
		{
			Point3D[] point3DArray1;
			IndexTriangle[] indexTriangleArray1;
			Vector3D[] vector3DArray1;
			Point3D[] point3DArray2;
			IndexTriangle[] indexTriangleArray2;
			Vector3D[] vector3DArray2;
			UtilityEx.GenerateSolidMesh( 0.01, 2.0, 5.0, 16, 1, out point3DArray1, out indexTriangleArray1, out vector3DArray1 );
			UtilityEx.GenerateSolidMesh( 0.75, 0.75, 10.0, 16, 1, out point3DArray2, out indexTriangleArray2, out vector3DArray2 );
			double num1 = 5.0;
			foreach( Point3D point3D in point3DArray2 )
				point3D.Z += num1;
			OffsetTriangleIndices( indexTriangleArray2, point3DArray1.Length );
			Point3D[] pointArray = new Point3D[point3DArray1.Length + point3DArray2.Length];
			IndexTriangle[] triangleArray = new IndexTriangle[indexTriangleArray1.Length + indexTriangleArray2.Length];
			Vector3D[] vectorArray = new Vector3D[vector3DArray1.Length + vector3DArray2.Length];
			Array.Copy( point3DArray1, pointArray, point3DArray1.Length );
			Array.Copy( point3DArray2, 0, pointArray, point3DArray1.Length, point3DArray2.Length );
			Array.Copy( indexTriangleArray1, triangleArray, indexTriangleArray1.Length );
			Array.Copy( indexTriangleArray2, 0, triangleArray, indexTriangleArray1.Length, indexTriangleArray2.Length );
			Array.Copy( vector3DArray1, vectorArray, vector3DArray1.Length );
			Array.Copy( vector3DArray2, 0, vectorArray, vector3DArray1.Length, vector3DArray2.Length );
			a.DrawTriangles( pointArray, vectorArray, triangleArray, null );
		}

		/// <summary>
		/// Same three-part layout as DrawAxisMarkerA, but the middle mesh gets 10.0. The top mesh
		/// is therefore raised by 5 + 10 = 15 instead of 9.
		/// </summary>
		private void DrawAxisMarkerC( RenderContextBase a )
		{
			Point3D[] point3DArray1;
			IndexTriangle[] indexTriangleArray1;
			Vector3D[] vector3DArray1;
			Point3D[] point3DArray2;
			IndexTriangle[] indexTriangleArray2;
			Vector3D[] vector3DArray2;
			UtilityEx.GenerateSolidMesh( 0.01, 0.75, 5.0, 16, 1, out point3DArray1, out indexTriangleArray1, out vector3DArray1 );
			UtilityEx.GenerateSolidMesh( 0.75, 0.75, 10.0, 16, 1, out point3DArray2, out indexTriangleArray2, out vector3DArray2 );
			double num1 = 5.0;
			foreach( Point3D point3D in point3DArray2 )
				point3D.Z += num1;
			OffsetTriangleIndices( indexTriangleArray2, point3DArray1.Length );
			Point3D[] point3DArray3;
			IndexTriangle[] indexTriangleArray3;
			Vector3D[] vector3DArray3;
			UtilityEx.GenerateSolidMesh( 2.0, 2.0, 1.0, 16, 1, out point3DArray3, out indexTriangleArray3, out vector3DArray3 );
			double num3 = num1 + 10.0;
			foreach( Point3D point3D in point3DArray3 )
				point3D.Z += num3;
			OffsetTriangleIndices( indexTriangleArray3, point3DArray1.Length + point3DArray2.Length );
			Point3D[] pointArray = new Point3D[point3DArray1.Length + point3DArray2.Length + point3DArray3.Length];
			IndexTriangle[] triangleArray = new IndexTriangle[indexTriangleArray1.Length + indexTriangleArray2.Length + indexTriangleArray3.Length];
			Vector3D[] vectorArray = new Vector3D[vector3DArray1.Length + vector3DArray2.Length + vector3DArray3.Length];
			Array.Copy( point3DArray1, pointArray, point3DArray1.Length );
			Array.Copy( point3DArray2, 0, pointArray, point3DArray1.Length, point3DArray2.Length );
			Array.Copy( point3DArray3, 0, pointArray, point3DArray1.Length + point3DArray2.Length, point3DArray3.Length );
			Array.Copy( indexTriangleArray1, triangleArray, indexTriangleArray1.Length );
			Array.Copy( indexTriangleArray2, 0, triangleArray, indexTriangleArray1.Length, indexTriangleArray2.Length );
			Array.Copy( indexTriangleArray3, 0, triangleArray, indexTriangleArray1.Length + indexTriangleArray2.Length, indexTriangleArray3.Length );
			Array.Copy( vector3DArray1, vectorArray, vector3DArray1.Length );
			Array.Copy( vector3DArray2, 0, vectorArray, vector3DArray1.Length, vector3DArray2.Length );
			Array.Copy( vector3DArray3, 0, vectorArray, vector3DArray1.Length + vector3DArray2.Length, vector3DArray3.Length );
			a.DrawTriangles( pointArray, vectorArray, triangleArray, null );
		}

		/// <summary>
		/// Draws a textured mesh at the origin. It then draws the marker twice: once untransformed
		/// and once rotated by minus half of TiltAngle about the X axis.
		/// </summary>
		private void DrawAxisGizmo( RenderContextBase a )
		{
			Point3D[] vertices;
			IndexTriangle[] triangles;
			Vector3D[] normals;
			PointF[] textures;
			// The texture coordinates are produced but not passed on; only vertices, normals and
			// triangles are drawn.
			UtilityEx.GenerateTexturedMesh( 1.75, 16, 16, true, out vertices, out triangles, out normals, out textures );
			a.DrawTriangles( vertices, normals, triangles, null );
			DrawTransformedMarker( a, null );
			DrawTransformedMarker( a, new Rotation( -TiltAngle / 2.0, Vector3D.AxisX ) );
		}

		/// <summary>
		/// Adds a third marker, rotated by the same half tilt angle but about the Y axis, to the
		/// two drawn by DrawAxisGizmo.
		/// </summary>
		private void DrawAxisGizmoSet( RenderContextBase a )
		{
			DrawAxisGizmo( a );
			DrawTransformedMarker( a, new Rotation( -TiltAngle / 2.0, Vector3D.AxisY ) );
		}

		/// <summary>
		/// Draws a two-part marker: a mesh built with 8.0 as its third argument, then a second mesh
		/// raised by 8.0 to sit on top of it. When b is not null, it is applied to every vertex of
		/// both parts after the raise. Both parts therefore turn together about the origin.
		/// </summary>
		private void DrawTransformedMarker( RenderContextBase a, Transformation b )
		{
			Point3D[] vertices;
			IndexTriangle[] triangles;
			Vector3D[] normals;
			UtilityEx.GenerateSolidMesh( 1.0, 1.0, 8.0, 16, 1, out vertices, out triangles, out normals );
			// The loop writes the transformed point back into the array slot. The original Point3D
			// objects are not changed in place.
			if( b != null )
				for( int index = 0; index < vertices.Length; ++index )
					vertices[index] = b * vertices[index];
			a.DrawTriangles( vertices, normals, triangles, null );
			// The same out variables are reused, so the first part must already be drawn before
			// they are overwritten here.
			UtilityEx.GenerateSolidMesh( 1.0, 0.01, 2.0, 16, 1, out vertices, out triangles, out normals );
			foreach( Point3D point3D3 in vertices )
				point3D3.Z += 8.0;
			if( b != null )
				for( int index = 0; index < vertices.Length; ++index )
					vertices[index] = b * vertices[index];
			a.DrawTriangles( vertices, normals, triangles, null );
		}

		private void InvalidateView()
		{
			Invalidate();
		}

		/// <summary>
		/// Shared static slots; the Instance field is created once, when the type is first
		/// initialized.
		/// </summary>
		[Serializable]
		private sealed class DelegateCache
		{
			public static Func<ToolBar, bool> ToolBarPredicate;

			public static Func<KeyValuePair<int, Delegate>, int> EntrySelector;

			public static readonly ViewportLayout.DelegateCache Instance = new ViewportLayout.DelegateCache();
		}

		/// <summary>
		/// The edge and feature thicknesses go to the base constructor. The silhouette thickness
		/// goes only into the DrawEdgesParams created here.
		/// </summary>
		internal sealed class EdgeDrawParams : DrawEntitiesParams
		{
			public EdgeDrawParams( ViewportLayout gfx, Viewport viewport, float silhoThickness, float edgeThickness, float featuresThickness, IList<Entity> entList, GfxAttributes attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
						: base( gfx, viewport, edgeThickness, featuresThickness, entList, new DrawEdgesParams( silhoThickness ), attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
			}
		}

		/// <summary>
		/// WireStyle is not set by the constructor and stays null until a caller assigns it.
		/// </summary>
		internal sealed class ShadedDrawParams : WireDrawParams
		{
			public ViewportLayout.BackfaceDrawCallback WireStyle;

			public ShadedDrawParams( ViewportLayout gfx, Viewport viewport, float edgeThickness, float featuresThickness, IList<Entity> entList, GfxAttributesWire attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
				: base( gfx, viewport, edgeThickness, featuresThickness, entList, attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
			}
		}

		/// <summary>
		/// Wire attributes that carry a second color, WireColor, next to the base color. Initialize
		/// gives the base the first color and keeps the second in WireColor.
		/// </summary>
		internal class ColoredWireAttributes : GfxAttributesWire
		{
			public Color WireColor;

			/// <summary>
			/// A single static material shared by every instance. ResolveMaterial returns it for
			/// each non-current entity, so changing it affects all of them.
			/// </summary>
			public static Material DefaultMaterial2 = new Material( StringTable.erk( -510400849 ), Color.White, Color.White, Color.Black, 0f, 0f, null, null );

			public ColoredWireAttributes()
			{
			}

			/// <summary>
			/// base(typed) copies the base state, and CopyFrom then calls Init(typed) again before
			/// copying WireColor.
			/// </summary>
			protected ColoredWireAttributes( ColoredWireAttributes typed )
				: base( typed )
			{
				CopyFrom( typed );
			}

			public ColoredWireAttributes( Color col, Color sel, LayerKeyedCollection layers )
			{
				Initialize( col, sel, layers );
			}

			protected internal void CopyFrom( ColoredWireAttributes typed )
			{
				Init( typed );
				WireColor = typed.WireColor;
			}

			internal void Initialize( Color col, Color sel, LayerKeyedCollection layers )
			{
				base.Init( col, layers );
				WireColor = sel;
			}

			public override object Clone()
			{
				return new ColoredWireAttributes( this );
			}

			/// <summary>
			/// The cast throws InvalidCastException if attributes is not a ColoredWireAttributes,
			/// so only that type or a subclass may be passed.
			/// </summary>
			public override void Assign( GfxAttributes attributes )
			{
				base.Assign( attributes );
				WireColor = ( (ColoredWireAttributes)attributes ).WireColor;
			}

			/// <summary>
			/// The material argument and collection are ignored. A current entity gets
			/// ViewportLayout.llj, and any other entity gets DefaultMaterial2.
			/// </summary>
			internal override Material ResolveMaterial( MaterialKeyedCollection materials, Material material, bool currentEntity, ViewportLayout gfx, Entity entity )
			{
				if( currentEntity )
					return ViewportLayout.llj;
				return DefaultMaterial2;
			}

			internal virtual int GetAlpha( MaterialKeyedCollection materials, Material material, bool currentEntity, ViewportLayout gfx, Entity entity )
			{
				return GetColor( currentEntity, gfx, entity ).A;
			}

			/// <summary>
			/// For a non-current entity, WireColor is returned unchanged. Otherwise,
			/// gfx.ComputeNonCurrentEntityColor derives the color from the entity and WireColor.
			/// </summary>
			internal Color ResolveColor( bool currentEntity, ViewportLayout gfx, Entity ent )
			{
				if( !currentEntity )
					return WireColor;
				return gfx.ComputeNonCurrentEntityColor( ent, WireColor );
			}
		}

		/// <summary>
		/// Wire attributes whose color can be replaced by the wire color of the entity's named
		/// material.
		/// </summary>
		internal sealed class NamedWireAttributes : GfxAttributesWire
		{
			protected internal NamedWireAttributes( GfxAttributesWire typed )
				: base( typed )
			{
			}

			public NamedWireAttributes( LayerKeyedCollection typed )
				: base( typed )
            {
            }

            /// <summary>
            /// The base resolves the attributes first. The material name is then resolved starting
            /// from null, and Color is overwritten only when the name is non-empty and found in
            /// materials. Otherwise, the color chosen by the base stays.
            /// </summary>
            internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
            {
                base.ApplyEntityAttributes( ent, layer, materials );
                string materialName = null;
                GfxAttributesRendered.ApplyMaterialName( ent, layer, ref materialName );

                Material material;
                if( !string.IsNullOrEmpty( materialName ) && materials.TryGetValue( materialName, out material ) )
                    Color = material.WireColor;
            }

			public override object Clone()
			{
				return new NamedWireAttributes( this );
			}
		}

		/// <summary>
		/// Groups a camera, its owning layout and an untyped state object so they can be passed as
		/// one value.
		/// </summary>
		private sealed class CameraContext
		{
			public Camera Camera2;

			public ViewportLayout Owner;
			public object State;

			public CameraContext()
			{
			}
		}

		/// <summary>
		/// Both thicknesses go to the base constructor, along with a new DrawDirectionParams as the
		/// per-pass parameters.
		/// </summary>
		internal sealed class DirectionEntitiesParams : DrawEntitiesParams
		{
			public DirectionEntitiesParams( ViewportLayout gfx, Viewport viewport, float silhoThickness, float edgeThiknesss, IList<Entity> entList, GfxAttributes attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
				: base( gfx, viewport, silhoThickness, edgeThiknesss, entList, new DrawDirectionParams(), attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
			}
		}

		/// <summary>
		/// Makes the wire color follow the color resolved for each entity rather than the second
		/// color given at construction.
		/// </summary>
		internal sealed class ByLayerWireAttributes : ColoredWireAttributes
		{
			public ByLayerWireAttributes()
			{
			}

			protected ByLayerWireAttributes( ByLayerWireAttributes typed )
				: base( typed )
			{
			}

			public ByLayerWireAttributes( Color col, Color sel, LayerKeyedCollection layers )
				: base( col, sel, layers )
			{
			}

			/// <summary>
			/// Runs after the base has resolved Color for this entity, then copies it into
			/// WireColor. Until this has run for an entity, WireColor still holds the constructor's
			/// value.
			/// </summary>
			internal override void ApplyEntityAttributes(Entity ent, Layer layer, MaterialKeyedCollection materials)
			{
				base.ApplyEntityAttributes( ent, layer, materials );
				WireColor = Color;
			}

			public override object Clone()
			{
				return new ByLayerWireAttributes( this );
			}
		}

		/// <summary>
		/// Stands in for an entity that sits inside block references, so it can be drawn, tested
		/// and bounded alone. Geometry calls are forwarded to the wrapped entity under the combined
		/// transformation of its parents. Attribute resolution is done once, in the constructor.
		/// </summary>
		internal sealed class SelectedEntityWrapper : Entity
		{
			private Transformation AccumulatedTransform;
			internal Entity WrappedEntity;
			/// <summary>
			/// Stays empty, and the transformation stays the identity, when the selected item has
			/// no parents.
			/// </summary>
			internal Stack<BlockReference> ParentStack = new Stack<BlockReference>();

			public SelectedEntityWrapper( SelectedItem item, LayerKeyedCollection layers, BlockKeyedCollection blocks, MaterialKeyedCollection materials )
			{
				AccumulatedTransform = new Identity();
				WrappedEntity = (Entity)item.Item;
				base.entityNature = WrappedEntity.entityNature;
				Color = WrappedEntity.Color;
				ColorMethod = WrappedEntity.ColorMethod;
				MaterialName = WrappedEntity.MaterialName;
				LineWeight = WrappedEntity.LineWeight;
				LineWeightMethod = WrappedEntity.LineWeightMethod;
				LineTypeName = WrappedEntity.LineTypeName;
				LineTypeMethod = WrappedEntity.LineTypeMethod;
				LineTypeScale = WrappedEntity.LineTypeScale;
				LayerName = WrappedEntity.LayerName;
				GfxAttributesRendered attributesRendered = new GfxAttributesRendered( layers );
				if( item.Parents.Count > 0 )
				{
					// Stack<T> pushes items in the order given, and enumeration then yields them
					// last-pushed-first. Reversing beforehand makes the foreach below visit the
					// parents in the same order as item.Parents.
					ParentStack = new Stack<BlockReference>( item.Parents.Reverse<BlockReference>() );
					foreach( BlockReference blockRef in ParentStack )
					{
						// Each parent's transformation is multiplied on the left. For parents P0,
						// P1, P2 the result is T2 * T1 * T0, so P0's transformation is applied to
						// the entity's points first.
						AccumulatedTransform = blockRef.GetFullTransformation( blocks ) * AccumulatedTransform;

						// Applies each parent's attributes in the same order, so attributes set by
						// enclosing block references are taken into account before the entity's
						// own.
						attributesRendered.ApplyEntityAttributes( blockRef, layers[blockRef.LayerName], materials );
					}
				}

				// The entity's own attributes are resolved last, against its own layer, and the
				// results are copied onto the wrapper.
				attributesRendered.ApplyEntityAttributes( this, layers[base.LayerName], materials );
				Color = attributesRendered.Color;
				MaterialName = attributesRendered.MaterialName;
				LineWeight = attributesRendered.LineWeight;
				LineTypeName = attributesRendered.LineTypeName;
				// All three methods are fixed to byEntity, so later drawing uses the values
				// already resolved above instead of resolving them again by layer or block.
				ColorMethod = colorMethodType.byEntity;
				LineTypeMethod = colorMethodType.byEntity;
				LineWeightMethod = colorMethodType.byEntity;
			}

			internal override SelectionInfoItem GetSelectionInfo()
			{
				return WrappedEntity.GetSelectionInfo();
			}

			internal override List<SelectionInfoItem> GetSelectionInfoItems()
			{
				return WrappedEntity.GetSelectionInfoItems();
			}

			/// <summary>
			/// The parents argument is ignored; the wrapper's own stack is used, since it describes
			/// where the wrapped entity really sits.
			/// </summary>
			internal override bool TestSelected( Stack<BlockReference> parents, selectionStatusType selectionStatus )
			{
				return WrappedEntity.TestSelected( ParentStack, selectionStatus );
			}

			/// <summary>
			/// Keeps a strict order: push the model-view, multiply in the accumulated
			/// transformation, swap in ParentStack, draw, flush buffered lines, restore Parents,
			/// then pop. Lines are flushed before the pop so they are drawn under this
			/// transformation, and the caller's Parents and matrix are left as they were.
			/// </summary>
			private void DrawWithTransform<T>( DrawDelegate<T> a, T b ) where T : DrawParams
			{
				b.RenderContext.PushModelView();
				b.RenderContext.MultMatrixModelView( AccumulatedTransform );
				Stack<BlockReference> parents = b.Parents;
				b.Parents = ParentStack;
				a( b );
				b.RenderContext.EndDrawBufferedLines();
				b.Parents = parents;
				b.RenderContext.PopModelView();
			}

			protected internal override bool SelectedInternal()
			{
				return WrappedEntity.SelectedInternal();
			}

			protected internal override void Draw( DrawParams dp )
			{
				DrawWithTransform<DrawParams>( WrappedEntity.Draw, dp );
			}

			protected internal override void DrawEdges( DrawParams dp )
			{
				DrawWithTransform<DrawParams>( WrappedEntity.DrawEdges, dp );
			}

			/// <summary>
			/// Silhouette drawing also uses dp.Transformation, so it is combined with the
			/// accumulated transformation for the call and then restored.
			/// </summary>
			protected internal override void DrawSilhouettes( DrawSilhouettesParams dp )
			{
				Transformation transformation = dp.Transformation;
				dp.Transformation = dp.Transformation * AccumulatedTransform;
				DrawWithTransform<DrawSilhouettesParams>( WrappedEntity.DrawSilhouettes, dp );
				dp.Transformation = transformation;
			}

			protected internal override void Render( RenderParams rp )
			{
				DrawWithTransform<RenderParams>( WrappedEntity.Render, rp );
			}

			protected internal override void DrawIsocurves( DrawParams dp )
			{
				DrawWithTransform<DrawParams>( WrappedEntity.DrawIsocurves, dp );
			}

			protected internal override void DrawFlatSelected( DrawParams dp )
			{
				DrawWithTransform<DrawParams>( WrappedEntity.DrawFlatSelected, dp );
			}

			protected internal override void DrawForSelectionFaces( GfxDrawForSelectionParams dp )
			{
				DrawWithTransform<GfxDrawForSelectionParams>( WrappedEntity.DrawForSelectionFaces, dp );
			}

			protected internal override void DrawForSelectionEdges( GfxDrawForSelectionParams dp )
			{
				DrawWithTransform<GfxDrawForSelectionParams>( WrappedEntity.DrawForSelectionEdges, dp );
			}

			protected internal override void DrawForSelectionVertices( GfxDrawForSelectionParams dp )
			{
				DrawWithTransform<GfxDrawForSelectionParams>( WrappedEntity.DrawForSelectionVertices, dp );
			}

			protected internal override void DrawSelectedVertices( DrawParams dp )
			{
				DrawWithTransform<DrawParams>( WrappedEntity.DrawSelectedVertices, dp );
			}

			protected internal override void SetLineWeightForSilhouettes( DrawSilhouettesParams dp )
			{
				WrappedEntity.SetLineWeightForSilhouettes( dp );
			}

			protected internal override void SetLineWeightForEdges( DrawEdgesParams dp )
			{
				WrappedEntity.SetLineWeightForEdges( dp );
			}

			/// <summary>
			/// The wrapper exists only for drawing, selection and bounding. Cloning, box estimation
			/// and surrogate conversion all throw NotSupportedException.
			/// </summary>
			public override Point3D[] EstimateBoundingBox( BlockKeyedCollection blocks )
			{
				throw new NotSupportedException();
			}

			public override object Clone()
			{
				throw new NotSupportedException();
			}

			public override EntitySurrogate ConvertToSurrogate()
			{
				throw new NotSupportedException();
			}

            /// <summary>
            /// As with TestSelected, the wrapper's own parent stack replaces the caller's.
            /// </summary>
            protected internal override bool IsVisibleAndInFrustum(Stack<BlockReference> parents, LayerKeyedCollection layers, attributeReferenceVisibilityType attrVisibility)
            {
                return WrappedEntity.IsVisibleAndInFrustum( ParentStack, layers, attrVisibility );
            }

            protected internal override bool IsVisible(LayerKeyedCollection layers, attributeReferenceVisibilityType attrVisibility)
            {
                return WrappedEntity.IsVisible(layers, attrVisibility);
            }

            protected internal override bool ComputeBoundingBox(TraversalParams bboxParams, out Point3D min, out Point3D max)
            {
				// Pushing the accumulated transformation lets the wrapped entity's box be measured
				// in the space of its enclosing blocks. The pop must follow even when no box is
				// found.
				bboxParams.PushTransformation( AccumulatedTransform );
				bool retVal = WrappedEntity.ComputeBoundingBox( bboxParams, out min, out max );
				bboxParams.PopTransformation();
				
				return retVal;
            }

            protected internal override void ComputeOffsetOnCameraAxes(OffsetOnCameraAxesParams ocaParams)
            {
				ocaParams.PushTransformation( AccumulatedTransform );
				WrappedEntity.ComputeOffsetOnCameraAxes( ocaParams );
				ocaParams.PopTransformation();
            }

            internal delegate void DrawDelegate<T0>( T0 p0 ) where T0 : DrawParams;
		}

		/// <summary>
		/// Captures the rotation mode, rotation center and action mode of a layout so they can be
		/// written back later by Restore.
		/// </summary>
		private struct SavedRotationState
		{
			public rotationType RotationMode;
			public actionType ActionMode2;
			public rotationCenterType RotationCenter;

			public SavedRotationState( ViewportLayout gfx )
			{
				RotationMode = gfx.Rotate.RotationMode;
				ActionMode2 = gfx.ActionMode;
				RotationCenter = gfx.Rotate.RotationCenter;
			}

			internal void Restore( ViewportLayout gfx )
			{
				gfx.Rotate.RotationMode = RotationMode;
				gfx.Rotate.RotationCenter = RotationCenter;
				gfx.ActionMode = ActionMode2;
			}
		}

		private sealed class ViewportContext
		{
			public ViewportLayout Owner;
			public aqc Context;
		}

		internal sealed class DefaultDrawEntitiesParams : DrawEntitiesParams
		{
			public DefaultDrawEntitiesParams( ViewportLayout gfx, Viewport viewport, float silhoThickness, float edgeThickness, IList<Entity> entList, GfxAttributes attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
						: base( gfx, viewport, silhoThickness, edgeThickness, entList, new DrawParams(), attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
			}
		}

		/// <summary>
		/// Pairs a batch of entities of one type with the shadow drawing parameters used for that
		/// batch.
		/// </summary>
		private sealed class ShadowEntityContext<T0> where T0 : devDept.Eyeshot.Entities.Entity
		{
			public EntityBatch<T0> EntityCollection;
			public DrawEntitiesShadowParams ShadowParams;
		}

		/// <summary>
		/// Colored wire attributes that also carry a material name, resolved per entity. The
		/// material then supplies the color and the alpha.
		/// </summary>
		internal class ColorLayerAttributesBase : ColoredWireAttributes
		{
			private string MaterialKey;

			public ColorLayerAttributesBase()
			{
			}

			protected ColorLayerAttributesBase( ColorLayerAttributesBase typed )
				: base( typed )
			{
				MaterialKey = typed.MaterialKey;
			}

			public ColorLayerAttributesBase( Color col, Color sel, string materialName, LayerKeyedCollection layers )
				: base( col, sel, layers )
			{
				MaterialKey = materialName;
			}

			internal override void ApplyEntityAttributes( Entity ent, Layer layer, MaterialKeyedCollection materials )
			{
				base.ApplyEntityAttributes( ent, layer, materials );
				// MaterialKey is passed by reference, so it is updated to the material name
				// resolved for the current entity and kept for later calls.
				GfxAttributesRendered.ApplyMaterialName( ent, layer, ref MaterialKey );
			}

			public override object Clone()
			{
				return new ColorLayerAttributesBase( this );
			}

			public override void Assign( GfxAttributes attributes )
			{
				base.Assign( attributes );
				MaterialKey = ( (ColorLayerAttributesBase)attributes ).MaterialKey;
			}

			/// <summary>
			/// A non-current entity's material is looked up by MaterialKey. A current entity's
			/// lookup gets null as the name.
			/// </summary>
			internal override Material ResolveMaterial( MaterialKeyedCollection materials, Material material, bool currentEntity, ViewportLayout gfx, Entity entity )
			{
				if( !currentEntity )
					return GetMaterial( materials, MaterialKey, Color, material, currentEntity, gfx, entity );
				return GetMaterial( materials, null, Color, material, currentEntity, gfx, entity );
			}

			/// <summary>
			/// Alpha comes from the resolved material's diffuse color, not from the wire color.
			/// </summary>
			internal override int GetAlpha( MaterialKeyedCollection materials, Material material, bool currentEntity, ViewportLayout gfx, Entity entity )
			{
				return ResolveMaterial( materials, material, currentEntity, gfx, entity ).Diffuse.A;
			}
		}

		/// <summary>
		/// Captures the shared drawing settings of a pass so they can be put back after nested
		/// drawing changes them.
		/// </summary>
		internal sealed class DrawParamsSnapshot<T0> where T0 : Entity
		{
			public Transformation Transform;
			public IList<T0> EntityList;
			public GfxAttributes Attributes;
			public bool ParentSelected;
			public bool Simplify2;
			public float ScreenScale;
			public bool SelectionFlag;

			/// <summary>
			/// Chains to the general constructor through the cast, then also keeps the
			/// selection-resolved flag.
			/// </summary>
			public DrawParamsSnapshot( DrawForSelectionParams<T0> entParams )
				: this( (DrawBaseParams<T0>)entParams )
			{
				SelectionFlag = entParams.selectionResolved;
			}

			public DrawParamsSnapshot( DrawBaseParams<T0> entParams )
			{
				Transform = entParams.GfxParams.Transformation;
				EntityList = entParams.entList;
				// The attributes are cloned so that later changes to the live attributes do not
				// reach the snapshot.
				Attributes = (GfxAttributes)entParams.GfxParams.Attributes.Clone();
				ParentSelected = entParams.GfxParams.ParentSelected;
				Simplify2 = entParams.simplify;
				ScreenScale = entParams.GfxParams.ScreenToWorld;
			}

			public void RestoreForSelection( DrawForSelectionParams<T0> entParams )
			{
				entParams.selectionResolved = SelectionFlag;
				ApplyTo( entParams );
			}

			/// <summary>
			/// Puts back the snapshot's own attribute clone, not a new copy. Restoring twice
			/// therefore gives both passes the same instance.
			/// </summary>
			public void ApplyTo( DrawBaseParams<T0> entParams )
			{
				entParams.GfxParams.Transformation = Transform;
				entParams.GfxParams.ParentSelected = ParentSelected;
				entParams.entList = EntityList;
				entParams.GfxParams.Attributes = Attributes;
				entParams.simplify = Simplify2;
				entParams.GfxParams.ScreenToWorld = ScreenScale;
			}
		}

		private sealed class MouseEventHolder
		{
			public System.Windows.Forms.MouseEventArgs MouseArgs;
		}

		/// <summary>
		/// The constructor fills only FirstStyle; Callback, SecondStyle and ThirdStyle stay null
		/// until assigned.
		/// </summary>
		internal sealed class FlatWireDrawParams : WireDrawParams
		{
			public MulticolorDrawCallback Callback;
			public ColorPassCallback FirstStyle;
			public ColorPassCallback SecondStyle;
			public BackfaceDrawCallback ThirdStyle;
			public FlatWireDrawParams( ViewportLayout gfx, Viewport viewport, float edgeThickness, float featuresThickness, IList<Entity> entList, GfxAttributesWire attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, ColorPassCallback attributesCollection, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
				: base( gfx, viewport, edgeThickness, featuresThickness, entList, attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
				FirstStyle = attributesCollection;
			}

			public delegate void MulticolorDrawCallback( shaderPrimitiveType primitiveType, DrawParams curDrawParams, Color colorDiffuse, string materialName, Color colorWire, bool wire, bool selected );
		}

		/// <summary>
		/// Attributes whose colors stay as constructed: only the line type is resolved for each
		/// entity.
		/// </summary>
		internal class HiddenLinesSingleColorWireAttributes : ColoredWireAttributes
		{
			public HiddenLinesSingleColorWireAttributes()
			{
			}

			protected HiddenLinesSingleColorWireAttributes( HiddenLinesSingleColorWireAttributes typed )
				: base( typed )
			{
			}

			public HiddenLinesSingleColorWireAttributes( Color col, Color sel, LayerKeyedCollection layers )
				: base( col, sel, layers )
			{
			}

			/// <summary>
			/// The base is not called, so color, material and line weight are not resolved here.
			/// With a line type method other than byEntity or byLayer, LineTypeName keeps the value
			/// from the previous entity.
			/// </summary>
			internal override void ApplyEntityAttributes( Entity ent, Layer layer, MaterialKeyedCollection materials )
			{
				colorMethodType colorMethod = ent.LineTypeMethod;
				switch( colorMethod )
				{
					case colorMethodType.byEntity :
						LineTypeName = ent.LineTypeName;
						break;
					case colorMethodType.byLayer :
						LineTypeName = layer.LineTypeName;
						break;
				}
			}

			public override object Clone()
			{
				return new HiddenLinesSingleColorWireAttributes( this );
			}

			/// <summary>
			/// Empty override: assigning a color leaves these attributes unchanged.
			/// </summary>
			public override void AssignColor( Color color )
			{
			}
		}

		internal sealed class CursorState
		{
			internal bool LastValue;
			internal bool WasMoving;

			/// <summary>
			/// When flag turns true and gfx is not already moving, the cursor is set to Default.
			/// When flag turns false, an action mode is active and moving was under way, the cursor
			/// given by gfx.lrc() is set. WasMoving is updated on every call, so each case fires
			/// only on a change.
			/// </summary>
			internal void SetMoving( ViewportLayout gfx, bool flag )
			{
				if( !gfx.Moving && flag && !this.WasMoving )
					gfx.lpb( cursorType.Default );
				else if( !flag && gfx.ActionMode != actionType.None && this.WasMoving )
					gfx.lpb( gfx.lrc() );
				this.WasMoving = flag;
			}

			/// <summary>
			/// raised is true only when flag differs from the previous value. For example, false
			/// then true raises once, and a second true does not.
			/// </summary>
			internal void ToggleChanged( ViewportLayout gfx, bool flag, out bool raised )
			{
				raised = flag ^ this.LastValue;
				this.LastValue = flag;
			}
		}

		/// <summary>
		/// Holds selection status flags, with helpers to set, flip, test and clear them.
		/// </summary>
		internal struct SelectionState
		{
			internal selectionStatusType Flags;

			public void AddFlag( selectionStatusType status )
			{
				FlagsHelper.Set( ref Flags, status );
			}

			public void ToggleFlag( selectionStatusType status )
			{
				FlagsHelper.Invert( ref Flags, status );
			}

			public bool HasFlag( selectionStatusType status )
			{
				return FlagsHelper.IsSet( Flags, status );
			}

			public void RemoveFlag( selectionStatusType status )
			{
				FlagsHelper.Unset( ref Flags, status );
			}

			public bool HasAnyFlag()
			{
				return AnyFlagSet();
			}

			public void SetPermanent( bool value )
			{
				SetFlagValue( value );
			}

			public bool AnyFlagSet()
			{
				return Flags != selectionStatusType.None;
			}

			/// <summary>
			/// true adds Permanent and keeps any other flags. false clears every flag, not just
			/// Permanent.
			/// </summary>
			internal void SetFlagValue( bool value )
			{
				if( value )
				{
					FlagsHelper.Set( ref Flags, selectionStatusType.Permanent );
					return;
				}
				Flags = selectionStatusType.None;
			}

			/// <summary>
			/// false maps to Permanent and true maps to Temporary.
			/// </summary>
			internal static selectionStatusType FromBool( bool temporary )
			{
				if( !temporary )
					return selectionStatusType.Permanent;
				return selectionStatusType.Temporary;
			}
		}

		private sealed class RenderContextHolder
		{
			public RenderContextBase Context;
			public ViewportLayout Layout;
		}

		/// <summary>
		/// Base for wire and shaded passes: it takes wire attributes and gives the base a new
		/// DrawParams.
		/// </summary>
		internal class WireDrawParams : DrawEntitiesParams
		{
			public WireDrawParams( ViewportLayout gfx, Viewport viewport, float edgeThickness, float featuresThickness, IList<Entity> entList, GfxAttributesWire attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, bool selectionShader, Transformation transformation, selectionStatusType selectionStatus, bool ignoreVisibility )
				: base( gfx, viewport, edgeThickness, featuresThickness, entList, new DrawParams(), attributes, selected, parentSelected, shaderParams, selectionShader, transformation, selectionStatus, ignoreVisibility )
			{
			}
		}

		/// <summary>
		/// Passes 0 as the first thickness and false for the selection shader. It then fills the
		/// silhouette settings: the silhouette thickness, the feature thickness stored as
		/// EdgeThickness, the projection matrix, the view frame, all blocks and the camera's
		/// projection mode.
		/// </summary>
		internal sealed class SilhouetteDrawParams : DrawEntitiesParams
		{
			public SilhouetteDrawParams( ViewportLayout gfx, Viewport viewport, float edgeThickness, IList<Entity> entList, GfxAttributes attributes, bool selected, bool parentSelected, ShaderParameters shaderParams, Transformation transformation, double[] modelViewProj, int[] viewFrame, selectionStatusType selectionStatus, bool ignoreVisibility, float silhoThickness, float featureThickness )
				: base( gfx, viewport, 0.0f, edgeThickness, entList, new DrawSilhouettesParams(), attributes, selected, parentSelected, shaderParams, false, transformation, selectionStatus, ignoreVisibility )
			{
				// GfxParams is cast back to DrawSilhouettesParams, the type of the instance handed
				// to the base constructor. The cast would throw if GfxParams held any other type.
				DrawSilhouettesParams drawParams = (DrawSilhouettesParams)GfxParams;
				drawParams.ModelViewProj = modelViewProj;
				drawParams.ViewFrame = viewFrame;
				drawParams.Blocks = gfx.GetAllBlocks();
				drawParams.ProjectionMode = viewport.Camera.ProjectionMode;
				drawParams.SilhoThickness = silhoThickness;
				drawParams.EdgeThickness = featureThickness;
			}
		}
	}
}

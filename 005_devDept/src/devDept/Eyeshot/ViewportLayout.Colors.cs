using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using Microsoft.Win32;
using devDept.Graphics;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using Xml = System.Xml;
using BR = System.IO.BinaryReader;
using BW = System.IO.BinaryWriter;
using System.Xml.XPath;
using System.Xml.Serialization;
using System.ComponentModel.Design.Serialization;
using System.ComponentModel.Design;

using System.Runtime.Versioning;
using System.IO.Compression;
using System.Linq;

namespace devDept.Eyeshot
{
	public partial class ViewportLayout : ViewportLayoutBase
	{
		#region Processor methods

		/// <summary>
		/// Returns true when the caller should go on to draw the entity's hidden lines. A selected
		/// triangle primitive is drawn here with a selection color, and the method returns true at
		/// once. Every other entity sets lighting from its primitive type and is passed to
		/// DrawEntityPrimitive, whose answer is returned. The ref entity is read but not reassigned
		/// here.
		/// </summary>
		private bool DrawEntityWithSelection(HiddenLinesDrawParams drawParams, out bool selected, ref Entity entity, bool opaquePass)
		{
			// The chained assignment keeps GfxParams.Selected and the out parameter equal, so the
			// caller's later material-versus-plain choice sees the same selection state the pass
			// delegates used.
			drawParams.GfxParams.Selected = selected = this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity);
			// Only the primitive type returned by __n4d7ff2627520e81c7f618ed3 decides the path;
			// lines and points skip the selection block entirely and always reach
			// DrawEntityPrimitive unlit.
			if (entity.__n4d7ff2627520e81c7f618ed3() == shaderPrimitiveType.Triangle)
			{
				if (selected)
				{
					ViewportLayout.ColoredWireAttributes attributes = (ViewportLayout.ColoredWireAttributes)drawParams.GfxParams.Attributes;
					// Because selected is already true here, the choice rests on entity.ifx()
					// alone: true picks SelectionColor, false picks WireSelectionColor.
					System.Drawing.Color selectionColor = selected && entity.ifx() ? drawParams.GfxParams.SelectionColor : drawParams.GfxParams.WireSelectionColor;
					System.Drawing.Color color = System.Drawing.Color.Empty;
					Material material = null;
					// With transparency shown, the look comes from a resolved material and color
					// stays Color.Empty; otherwise color comes from the attributes and material
					// stays null, so exactly one of the two carries the appearance.
					if (drawParams.ShowTransparent)
						material = attributes.ResolveMaterial(this.materialCollection, DefaultMaterial, drawParams.GfxParams.ForceGray, this, entity);
					else
						color = attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity);

					bool subItemsSelected = entity.SelectedInternal();
					// If sub-items are selected, the entity goes through the lit OneColorLighting
					// shader and the opaque delegate. Otherwise it goes through the flat, unlit
					// shader and the overlay delegate.
					if (subItemsSelected)
					{
						renderContext.SetLighting(true);
						renderContext.SetShader(shaderType.OneColorLighting, null, false);
						drawParams.OpaquePass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, material, selected, selectionColor, subItemsSelected);
					}
					else
					{
						renderContext.SetLighting(false);
						renderContext.SetShader(shaderType.Flat, null, false);
						drawParams.OverlayPass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, material, selected, selectionColor, subItemsSelected);
					}
					// Texture state is closed after either delegate, so a texture bound during the
					// selected draw is not left on for the next entity.
					renderContext.CloseTexture(false);
					return true;
				}
				// Unselected triangles continue with lighting on; the else branch turns it off for
				// line and point primitives before the shared drawing path.
				renderContext.SetLighting(true);
			}
			else
				renderContext.SetLighting(false);

			return this.DrawEntityPrimitive(drawParams, selected, entity, opaquePass);
		}

		/// <summary>
		/// Lighter handler with the same contract as DrawEntityWithSelection. It records selection
		/// the same way but has no special case for selected triangles and changes no lighting
		/// before DrawEntityPrimitive.
		/// </summary>
		private bool PrepareEntitySelection(HiddenLinesDrawParams drawParams, out bool selected, ref Entity entity, bool opaquePass)
		{
			drawParams.GfxParams.Selected = selected = this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity);
			return this.DrawEntityPrimitive(drawParams, selected, entity, opaquePass);
		}

		/// <summary>
		/// Returns false only when ShouldDrawPass rejects the entity for the current pass.
		/// Primitive types outside Triangle, Line and Point match no case and return true without
		/// drawing.
		/// </summary>
		private bool DrawEntityPrimitive(HiddenLinesDrawParams drawParams, bool selected, Entity entity, bool opaquePass)
		{
			ViewportLayout.ColoredWireAttributes attributes = (ViewportLayout.ColoredWireAttributes)drawParams.GfxParams.Attributes;
			Material material = null;
			// A material is resolved up front only for ifx entities under ShowTransparent; it is
			// what ShouldDrawPass tests for transparency in the line and point cases, even though
			// those cases pass null to the delegate.
			if (drawParams.ShowTransparent && entity.ifx())
				material = attributes.ResolveMaterial(this.materialCollection, DefaultMaterial, drawParams.GfxParams.ForceGray, this, entity);

			// White is the fallback for non-Text triangles under ShowTransparent, where GetColor
			// is skipped. Its alpha of 255 means only the material can make such an entity count
			// as transparent.
			System.Drawing.Color color = System.Drawing.Color.White;
			switch (entity.__n4d7ff2627520e81c7f618ed3())
			{
				case shaderPrimitiveType.Triangle:
					// Text is a triangle primitive but is drawn with the wire shader, the
					// transparent-pass delegate and WireSelectionColor. Its material is
					// re-resolved under ShowTransparent whether or not ifx() is true.
					if (entity is Text)
					{
						if (drawParams.ShowTransparent)
							material = attributes.ResolveMaterial(this.materialCollection, DefaultMaterial, drawParams.GfxParams.ForceGray, this, entity);
						color = attributes.ResolveColor(drawParams.GfxParams.ForceGray, this, entity);
						if (!this.ShouldDrawPass(drawParams, entity, opaquePass, color, material))
							return false;
						renderContext.SetShader(wireShader, null, false);
						drawParams.TransparentPass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, material, selected, drawParams.GfxParams.WireSelectionColor, entity.SelectedInternal());
					}
					else
					{
						// Other triangle meshes use the shaded shader, the opaque-pass delegate
						// and SelectionColor, taking their color from the attributes only when
						// transparency is not shown.
						if (!drawParams.ShowTransparent)
							color = attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity);
						if (!this.ShouldDrawPass(drawParams, entity, opaquePass, color, material))
							return false;
						renderContext.SetShader(shadedShader, null, false);
						drawParams.OpaquePass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, material, selected, drawParams.GfxParams.SelectionColor, entity.SelectedInternal());
					}
					break;
				// Lines resolve their own color, enable thick lines and go to the overlay delegate
				// with no material.
				case shaderPrimitiveType.Line:
					color = attributes.ResolveColor(drawParams.GfxParams.ForceGray, this, entity);
					if (!this.ShouldDrawPass(drawParams, entity, opaquePass, color, material))
						return false;
					renderContext.EnableThickLines();
					drawParams.OverlayPass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, null, selected, drawParams.GfxParams.WireSelectionColor, entity.SelectedInternal());
					break;
				// Points mirror lines but also force lighting off before enabling thick points,
				// since DrawEntityWithSelection does not reach this path with lighting already
				// decided for every caller.
				case shaderPrimitiveType.Point:
					color = attributes.ResolveColor(drawParams.GfxParams.ForceGray, this, entity);
					if (!this.ShouldDrawPass(drawParams, entity, opaquePass, color, material))
						return false;
					renderContext.SetLighting(false);
					renderContext.EnableThickPoints();
					drawParams.OverlayPass.Invoke(drawParams.ShaderParams2, drawParams.GfxParams, entity.entityNature, color, null, selected, drawParams.GfxParams.WireSelectionColor, entity.SelectedInternal());
					break;
			}
			return true;
		}

		/// <summary>
		/// Splits work between an opaque pass (opaquePass true) and a later transparent pass.
		/// Transparent means color alpha below 255 or a non-null material reporting IsTransparent.
		/// Example: alpha 128 with AccurateTransparency off returns false in the opaque pass and
		/// sets transparencyFound, then returns true in the other pass; an opaque entity returns
		/// true only in the opaque pass.
		/// </summary>
		private bool ShouldDrawPass(HiddenLinesDrawParams drawParams, Entity entity, bool opaquePass, System.Drawing.Color color, Material material)
		{
			bool transparent = color.A != 255 || (material != null && material.IsTransparent());
			if (opaquePass)
			{
				// When AccurateTransparency is on and ifx() is false, a transparent entity is not
				// held back from the opaque pass.
				if (transparent && (!AccurateTransparency || entity.ifx()))
				{
					drawParams.transparencyFound = true;
					return false;
				}
			}
			else if (!transparent)
				return false;

			return true;
		}
		#endregion

		/// <summary>
		/// Recursive hidden-line drawing over drawParams.entList. Block references re-enter this
		/// method through the callback with their own entity list.
		/// </summary>
		private void DrawHiddenLines(HiddenLinesDrawParams drawParams)
		{
			// The clone preserves the inherited attributes, because applying each entity's
			// attributes overwrites GfxParams.Attributes in place; every sibling starts again from
			// this copy.
			ViewportLayout.ColoredWireAttributes attributes = (ViewportLayout.ColoredWireAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = drawParams.entList.Count, i = 0; i < count; i++)
			{
				Entity entity = drawParams.entList[i];

				if (entity.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					// Breaking stops the rest of this list, not just one entity; buffered lines
					// are still flushed below.
					if (ShouldSimplifyFrame(drawParams.simplify))
						break;

					// Returns false for block references, which have already been drawn by the
					// recursive callback with normal normalization enabled around them.
					if (this.ApplyWireAttributesOrDrawBlock<HiddenLinesDrawParams>(drawParams, entity, attributes, new drawCallback<HiddenLinesDrawParams>(this.DrawHiddenLines)))
					{
						bool selected;
						// The handler is always called with opaquePass true here, so transparent
						// entities may be skipped and only flagged through transparencyFound.
						if (drawParams.TransparentHandler.Invoke(drawParams, out selected, ref entity, true))
						{
							// Unselected entities use material-based hidden lines when the color
							// method is EntityMaterial; a selected entity keeps the plain call so
							// its selection color is not replaced by the material.
							if (!selected && HiddenLines2.ColorMethod == hiddenLinesColorMethodType.EntityMaterial)
								entity.DrawHiddenLinesMaterial((RenderParams)drawParams.GfxParams);
							else
								entity.DrawHiddenLines(drawParams.GfxParams);
						}
					}
				}
			}
			// Runs even when the loop broke early, so lines already buffered for this list are
			// flushed.
			this.FinishBufferedLines();
		}

		/// <summary>
		/// Silhouette counterpart of the other Draw* loops. It applies attributes and recurses into
		/// block references inline instead of through ApplyAttributesOrDrawBlock, and it ends
		/// without flushing buffered lines.
		/// </summary>
		private void DrawSilhouettes3(SilhouetteDrawParams drawParams)
		{
			ViewportLayout.GfxAttributes attributes = (ViewportLayout.GfxAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = drawParams.entList.Count, i = 0; i < count; i++)
			{
				Entity entity = drawParams.entList[i];

				if (entity.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(drawParams.simplify))
						break;

					// Restores the cloned attributes before applying this entity's, for the same
					// reason as in DrawHiddenLines.
					drawParams.GfxParams.Attributes.Assign(attributes);
					drawParams.GfxParams.Attributes.ApplyEntityAttributes(entity, this.layerCollection[entity.LayerName], this.materialCollection);

					if (entity is BlockReference)
						((BlockReference)entity).Draw(drawParams, new drawCallback<SilhouetteDrawParams>(this.DrawSilhouettes3));
					else
					{
						// Selection is stored on GfxParams before the line weight is set, so
						// SetLineWeightForSilhouettes can see the current entity's selection
						// state.
						bool selected = this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity);
						drawParams.GfxParams.Selected = selected;
						entity.SetLineWeightForSilhouettes((DrawSilhouettesParams)drawParams.GfxParams);
						// Silhouettes use WireSelectionColor when selected.
						this.ApplyWireframeColor(drawParams.GfxParams, drawParams.GfxParams.Attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity), drawParams.GfxParams.WireSelectionColor, selected);
						entity.DrawSilhouettes((DrawSilhouettesParams)drawParams.GfxParams);
					}
				}
			}
		}

		/// <summary>
		/// Prepares multicolor drawing with ambient and diffuse materials and sets the color
		/// setters used by the BSP tree.
		/// </summary>
		private void BeginMulticolorScene(DrawSceneParams sceneParams)
		{
			this.renderContext.BeginDrawMulticolorWithAmbientAndDiffuse(sceneParams.ShaderParams);

			// Direct3D, or a context without shader support, sets front colors through the render
			// context's ambient-and-diffuse material call; otherwise the tree's own
			// SetMaterialColor is used.
			if (renderContext.IsDirect3D || !renderContext.ShadersSupported)
				this.entityList.itl.FrontColorSetter = new BspTree.ColorSetter(renderContext.SetMaterialFrontAmbientAndDiffuse);
			else
				this.entityList.itl.FrontColorSetter = new BspTree.ColorSetter(this.entityList.itl.SetMaterialColor);

			// Back colors always go through the render context, whatever the backend.
			this.entityList.itl.BackColorSetter = new BspTree.ColorSetter(renderContext.SetMaterialBackAmbientAndDiffuse);

			// Per-vertex multicolor mode is set only when shader parameters exist and the backend
			// is not Direct3D, matching the setter choice above.
			if (sceneParams.ShaderParams != null && !renderContext.IsDirect3D)
				sceneParams.ShaderParams.MulticolorMode = multiColorType.PerVertexColor;
		}

		/// <summary>
		/// Draws edges for every visible entity, recursing into block references through
		/// ApplyAttributesOrDrawBlock. Unlike silhouettes and isocurves, selected edges use
		/// SelectionColor rather than WireSelectionColor.
		/// </summary>
		private void DrawEdges3(EdgeDrawParams drawParams)
		{
			ViewportLayout.GfxAttributes attributes = (ViewportLayout.GfxAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = drawParams.entList.Count, i = 0; i < count; i++)
			{
				Entity entity = drawParams.entList[i];

				if (entity.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(drawParams.simplify))
						break;

					if (this.ApplyAttributesOrDrawBlock<EdgeDrawParams>(drawParams, entity, attributes, new drawCallback<EdgeDrawParams>(this.DrawEdges3)))
					{
						bool selected = this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity);
						drawParams.GfxParams.Selected = selected;
						entity.SetLineWeightForEdges((DrawEdgesParams)drawParams.GfxParams);
						this.ApplyWireframeColor(drawParams.GfxParams, drawParams.GfxParams.Attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity), drawParams.GfxParams.SelectionColor, selected);
						entity.DrawEdges(drawParams.GfxParams);
					}
				}
			}
			// Flushes buffered edge lines, including after an early break for frame
			// simplification.
			this.FinishBufferedLines();
		}

		/// <summary>
		/// Variant of DrawEdges3 limited to entities IsPolygonal accepts; the wire selection color
		/// is taken from the draw parameters inside ApplyWireSelectionColor.
		/// </summary>
		private void DrawVisibleEdges(EdgeDrawParams drawParams)
		{
			bool selected;
			List<Entity> entities = drawParams.entList;
			GfxAttributes gfxAttributes = (GfxAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = entities.Count, i = 0; i < count; i++)
			{
				Entity current = entities[i];

				// IsPolygonal is tested before the simplification check and the block test. A
				// non-polygonal entity is skipped without triggering the break, and a block
				// reference is recursed into only if IsPolygonal accepts it.
				if (current.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, this.Layers, this.AttributeReferenceVisibilityMode) && this.IsPolygonal(current))
				{
					if (ShouldSimplifyFrame(drawParams.simplify))
						break;

					if (this.ApplyAttributesOrDrawBlock<EdgeDrawParams>(drawParams, current, gfxAttributes, new drawCallback<EdgeDrawParams>(this.DrawVisibleEdges)))
					{
						selected = this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, current);
						drawParams.GfxParams.Selected = selected;
						current.SetLineWeightForEdges((DrawEdgesParams)drawParams.GfxParams);
						// Unlike ApplyWireframeColor, this helper takes no selection color
						// argument; it reads drawParams.WireSelectionColor itself.
						this.ApplyWireSelectionColor(drawParams.GfxParams, drawParams.GfxParams.Attributes.GetColor(drawParams.GfxParams.ForceGray, this, current), selected);
						current.DrawEdges(drawParams.GfxParams);
					}
				}
			}
			this.FinishBufferedLines();
		}

		/// <summary>
		/// Draws isocurves of polygonal entities, recursing into block references with the same
		/// generic parameter type. It has no frame-simplification check and no final buffered-line
		/// flush.
		/// </summary>
		private void DrawIsocurves2<T>(AttributedEntitiesParams<T> drawParams) where T : ViewportLayout.GfxAttributes
		{
			ViewportLayout.GfxAttributes attributes = (ViewportLayout.GfxAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = drawParams.entList.Count, i = 0; i < count; i++)
			{
				Entity entity = drawParams.entList[i];

				// The && chain short-circuits, so attributes are applied, or a block drawn, only
				// for visible polygonal entities.
				if (entity.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode) && this.IsPolygonal(entity) && this.ApplyAttributesOrDrawBlock<AttributedEntitiesParams<T>>(drawParams, entity, attributes, new drawCallback<AttributedEntitiesParams<T>>(this.DrawIsocurves2<T>)))
				{
					// ApplyWireframeColor also writes drawParams.Selected, so the selection result
					// is recorded even though it is not kept in a local here.
					this.ApplyWireframeColor(drawParams.GfxParams, drawParams.GfxParams.Attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity), drawParams.GfxParams.WireSelectionColor, this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity));
					// ifx entities and Text use the flat shader with the default rasterizer state;
					// others keep their mode and enable thick lines in polygon line mode.
					if (entity.ifx() || entity is Text)
					{
						renderContext.SetShader(shaderType.Flat, null, false);
						renderContext.SetState(rasterizerStateType.Default);
					}
					else
						renderContext.EnableThickLinesInPolygonLineMode();
					entity.DrawIsocurves(drawParams.GfxParams);
				}
			}
		}

		/// <summary>
		/// Same loop as DrawIsocurves2 for non-generic default parameters. It recurses into itself
		/// for block references and finishes with DrawIsocurvesForFlat on each entity.
		/// </summary>
		private void DrawIsocurvesForFlat(DefaultDrawEntitiesParams drawParams)
		{
			ViewportLayout.GfxAttributes attributes = (ViewportLayout.GfxAttributes)drawParams.GfxParams.Attributes.Clone();

			for (int count = drawParams.entList.Count, i = 0; i < count; i++)
			{
				Entity entity = drawParams.entList[i];

				if (entity.IsVisibleAndInFrustum(drawParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode) && this.IsPolygonal(entity) && this.ApplyAttributesOrDrawBlock<DefaultDrawEntitiesParams>(drawParams, entity, attributes, new drawCallback<DefaultDrawEntitiesParams>(this.DrawIsocurvesForFlat)))
				{
					this.ApplyWireframeColor(drawParams.GfxParams, drawParams.GfxParams.Attributes.GetColor(drawParams.GfxParams.ForceGray, this, entity), drawParams.GfxParams.WireSelectionColor, this.ShouldDrawEntityInPass<DrawParams>(drawParams.GfxParams.ParentSelected, drawParams.GfxParams, entity));
					if (entity.ifx() || entity is Text)
					{
						renderContext.SetShader(shaderType.Flat, null, false);
						renderContext.SetState(rasterizerStateType.Default);
					}
					else
						renderContext.EnableThickLinesInPolygonLineMode();
					entity.DrawIsocurvesForFlat(drawParams.GfxParams);
				}
			}
		}

		/// <summary>
		/// Restores the saved attributes, then applies the entity's layer and material attributes.
		/// Returns true when the caller should draw the entity itself, or false when it was a block
		/// reference already drawn through the callback. The layer lookup uses entity.LayerName
		/// directly, so the entity's layer must exist in layerCollection.
		/// </summary>
		private bool ApplyAttributesOrDrawBlock<T>(T drawParams, Entity entity, GfxAttributes attributes, drawCallback<T> callback) where T : DrawEntitiesParams
		{
			drawParams.GfxParams.Attributes.Assign(attributes);
			drawParams.GfxParams.Attributes.ApplyEntityAttributes(entity, this.layerCollection[entity.LayerName], this.materialCollection);

			if (entity is BlockReference)
			{
				((BlockReference)entity).Draw(drawParams, callback);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Returns null for a null or empty name. Otherwise it returns whatever the collection's
		/// indexer yields for that name.
		/// </summary>
		internal static LinePattern FindLinePattern(LineTypeKeyedCollection lineTypes, string name)
		{
			if (!String.IsNullOrEmpty(name))
				return lineTypes[name];
			return null;
		}

		/// <summary>
		/// Follows the same contract as ApplyAttributesOrDrawBlock: restore, apply entity
		/// attributes, and return false after drawing a block reference through the callback.
		/// </summary>
		private bool ApplyBlockAttributes<T>(T drawParams, Entity entity, GfxAttributes attributes, drawCallback<T> callback) where T : DrawEntitiesParams
		{
			drawParams.GfxParams.Attributes.Assign(attributes);
			drawParams.GfxParams.Attributes.ApplyEntityAttributes(entity, this.layerCollection[entity.LayerName], this.materialCollection);

			if (entity is BlockReference)
			{
				((BlockReference)entity).Draw(drawParams, callback);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Wire-attribute form of ApplyAttributesOrDrawBlock used by the hidden-line pass. Normal
		/// normalization is switched on only while a block reference draws and is left off
		/// afterwards.
		/// </summary>
		private bool ApplyWireAttributesOrDrawBlock<T>(T drawParams, Entity entity, GfxAttributesWire attributes, drawCallback<T> callback) where T : DrawEntitiesParams
		{
			drawParams.GfxParams.Attributes.Assign(attributes);
			drawParams.GfxParams.Attributes.ApplyEntityAttributes(entity, this.layerCollection[entity.LayerName], this.materialCollection);

			if (entity is BlockReference)
			{
				renderContext.NormalizeNormals(true);
				((BlockReference)entity).Draw(drawParams, callback);
				renderContext.NormalizeNormals(false);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Every Apply* method calls this first, mapping the selection flag to
		/// CameraUpdateMode.Selected or Normal for camera.hot.
		/// </summary>
		private void SetCameraSelection(Camera camera, bool selected)
		{
			camera.hot(selected ? Camera.CameraUpdateMode.Selected : Camera.CameraUpdateMode.Normal);
		}

		/// <summary>
		/// Sets the front ambient material color. When selected, it records both colors and the
		/// matching mode; the selection color is used as given, so its alpha is not taken from
		/// color. Nothing on drawParams changes when the entity is not selected.
		/// </summary>
		private void ApplyFrontAmbientColor(DrawParams drawParams, System.Drawing.Color color, System.Drawing.Color selectionColor, bool selected)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			drawParams.RenderContext.SetMaterialFrontAmbient(selected ? selectionColor : color, false);
			if (selected)
			{
				drawParams.InsideColor = color;
				drawParams.InsideSelectionColor = selectionColor;
				drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientNotSelected;
			}
		}

		private void ApplyFrontAmbientDiffuseColor(DrawParams drawParams, System.Drawing.Color color, System.Drawing.Color selectionColor, bool selected)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			// Keeps the entity's alpha with the selection RGB. Example: color alpha 100 and
			// selection red give (100, 255, 0, 0), so a translucent entity stays translucent when
			// highlighted.
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;
			drawParams.RenderContext.SetMaterialFrontAmbientAndDiffuse(current, false);
			if (selected)
			{
				drawParams.InsideSelectionColor = current;
				drawParams.InsideColor = color;
				drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientDiffuse_ColorBackMaterialDiffuseNotSelected;
			}
		}

		/// <summary>
		/// Sets the wireframe color and always writes drawParams.Selected, unlike the alpha-keeping
		/// variant below. The selection color is applied as given.
		/// </summary>
		private void ApplyWireframeColor(DrawParams drawParams, System.Drawing.Color color, System.Drawing.Color selectionColor, bool selected)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			drawParams.RenderContext.SetColorWireframe(selected ? selectionColor : color, false);
			drawParams.Selected = selected;
			if (selected)
			{
				drawParams.InsideColor = color;
				drawParams.InsideSelectionColor = selectionColor;
				drawParams.ColorMode = colorType.Wireframe;
			}
		}

		/// <summary>
		/// Same as ApplyWireframeColor, but the selected color keeps color's alpha and
		/// drawParams.Selected is not written.
		/// </summary>
		private void ApplyWireframeColorAlpha(DrawParams drawParams, System.Drawing.Color color, System.Drawing.Color selectionColor, bool selected)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;
			drawParams.RenderContext.SetColorWireframe(current, false);
			if (selected)
			{
				drawParams.InsideColor = color;
				drawParams.InsideSelectionColor = current;
				drawParams.ColorMode = colorType.Wireframe;
			}
		}

		/// <summary>
		/// Shaded color depends only on color, nature and Backface; with the non-short-circuit
		/// &amp;, Inside fields change only when both selected and updateInside are true.
		/// </summary>
		private void ApplyShadedColor(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			SetColorShaded(this.renderContext, nature, selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color, selected, this.Backface);
			if (selected & updateInside)
			{
				drawParams.InsideSelectionColor = System.Drawing.Color.FromArgb((int)color.A, selectionColor);
				drawParams.InsideColor = color;
				drawParams.ColorMode = colorType.Shaded;
			}
		}

		/// <summary>
		/// Unlike ApplyShadedColor, there is no updateInside flag: a selected entity always records
		/// its Inside colors, before the render context is set.
		/// </summary>
		private void ApplyShadedColorNoMaterial(DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, bool selected, System.Drawing.Color selectionColor)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;
			if (selected)
			{
				drawParams.InsideSelectionColor = current;
				drawParams.InsideColor = color;
				drawParams.ColorMode = colorType.Shaded;
			}
			SetColorShaded(this.renderContext, nature, current, selected, this.Backface);
		}

		/// <summary>
		/// Acts only on Polygon and RichPolygon natures with a non-null material; other natures
		/// change nothing beyond the camera mode.
		/// </summary>
		private void ApplyPolygonMaterial(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			if (nature == entityNatureType.Polygon || nature == entityNatureType.RichPolygon)
			{
				this.renderContext.SetLighting(true);
				if (material != null)
				{
					if (selected)
					{
						// SelectionMaterial is shared, so its diffuse is swapped to the selection
						// RGB with the material's alpha just for this draw and restored right
						// after.
						System.Drawing.Color diffuse = drawParams.SelectionMaterial.Diffuse;
						drawParams.SelectionMaterial.Diffuse = System.Drawing.Color.FromArgb((int)material.Diffuse.A, selectionColor);
						SetMaterialForDraw(this.renderContext, drawParams.SelectionMaterial, selected, drawParams);
						drawParams.SelectionMaterial.Diffuse = diffuse;

						if (updateInside)
						{
							drawParams.InsideSelectionMaterial = drawParams.SelectionMaterial;
							drawParams.InsideMaterial = material;
							drawParams.ColorMode = colorType.Rendered;
						}
					}
					else
					{
						// Unselected textured materials switch to the two-sided lit textured
						// shader before the material is applied.
						if (material.TextureImage != null)
							this.renderContext.SetShader(shaderType.OneColorTexturedLightingTwoSided, shaderParams, false);
						SetMaterialForDraw(this.renderContext, material, selected, drawParams);
					}
				}
			}
		}

		/// <summary>
		/// Draws with hqrData.Material, or with the shared SelectionMaterial when selected. The
		/// color argument is not read.
		/// </summary>
		private void ApplyRenderedColor(RenderParams renderParams, entityNatureType nature, System.Drawing.Color color, bool selected, bool updateInside)
		{
			this.SetCameraSelection(renderParams.Viewport.Camera, selected);
			if (selected)
			{
				System.Drawing.Color diffuse = renderParams.SelectionMaterial.Diffuse;
				// The selection diffuse keeps its own RGB but takes the alpha of the rendered
				// material's diffuse. Example: rendered alpha 64 gives the selection material
				// alpha 64.
				renderParams.SelectionMaterial.Diffuse = System.Drawing.Color.FromArgb((int)renderParams.hqrData.Material.Diffuse.A, renderParams.SelectionMaterial.Diffuse);
				ViewportLayout.SetColorRendered(renderParams.RenderContext, nature, renderParams.SelectionMaterial, selected, renderParams);
				if (updateInside)
				{
					// Cloned before the diffuse is restored below, so the recorded inside
					// selection material keeps the alpha-adjusted diffuse.
					renderParams.InsideSelectionMaterial = (Material)renderParams.SelectionMaterial.Clone();
					renderParams.InsideMaterial = renderParams.hqrData.Material;
					renderParams.ColorMode = colorType.Rendered;
				}
				renderParams.SelectionMaterial.Diffuse = diffuse;
			}
			else
				ViewportLayout.SetColorRendered(renderParams.RenderContext, nature, renderParams.hqrData.Material, selected, renderParams);
		}

		/// <summary>
		/// Unlike ApplyRenderedColor, there is no alpha adjustment, and the Inside materials and
		/// Rendered mode are recorded whenever updateInside is set, even for unselected entities.
		/// </summary>
		private void ApplyRenderedMaterial(RenderParams renderParams, entityNatureType nature, System.Drawing.Color color, bool selected, bool updateInside)
		{
			this.SetCameraSelection(renderParams.Viewport.Camera, selected);
			Material material = selected ? renderParams.SelectionMaterial : renderParams.hqrData.Material;
			if (updateInside)
			{
				renderParams.InsideSelectionMaterial = renderParams.SelectionMaterial;
				renderParams.InsideMaterial = renderParams.hqrData.Material;
				renderParams.ColorMode = colorType.Rendered;
			}
			ViewportLayout.SetColorRendered(renderParams.RenderContext, nature, material, selected, renderParams);
		}

		/// <summary>
		/// Takes the selection color from drawParams.WireSelectionColor, sets the wireframe color
		/// on this viewport's renderContext, and writes drawParams.Selected.
		/// </summary>
		private void ApplyWireSelectionColor(DrawParams drawParams, System.Drawing.Color color, bool selected)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			renderContext.SetColorWireframe(selected ? drawParams.WireSelectionColor : color, false);
			drawParams.Selected = selected;
			if (selected)
			{
				drawParams.InsideSelectionColor = drawParams.WireSelectionColor;
				drawParams.InsideColor = color;
				drawParams.ColorMode = colorType.Wireframe;
			}
		}

		/// <summary>
		/// Material must be non-null: its diffuse is the base color, and the color argument is
		/// ignored.
		/// </summary>
		private void ApplyTexturedWireframe(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			// Only unselected entities get the texture; an alpha map picks the alpha-textured
			// shader variant.
			if (!selected && material.TextureImage != null)
			{
				this.renderContext.SetShader(material.AlphaMapImage != null ? shaderType.OneColorAlphaTextured : shaderType.OneColorTextured, shaderParams, false);
				material.SetTexture(this.renderContext);
			}

			// Selected keeps the diffuse alpha with the selection RGB, so highlighted textured
			// wires keep their translucency.
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)material.Diffuse.A, selectionColor) : material.Diffuse;
			if (selected && updateInside)
			{
				drawParams.InsideColor = material.Diffuse;
				drawParams.InsideSelectionColor = current;
				drawParams.ColorMode = colorType.Wireframe;
			}

			drawParams.RenderContext.SetColorWireframe(current, false);
		}

		/// <summary>
		/// Textured lit counterpart. Unselected entities get the texture and a front ambient color
		/// from the material diffuse; selected ones get only a wireframe color.
		/// </summary>
		private void ApplyTexturedColor(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			if (!selected && material.TextureImage != null)
			{
				this.renderContext.SetShader(material.AlphaMapImage != null ? shaderType.OneColorAlphaTexturedLightingTwoSided : shaderType.OneColorTexturedLightingTwoSided, shaderParams, false);
				material.SetTexture(this.renderContext);
			}

			if (selected)
			{
				System.Drawing.Color diffuse = material.Diffuse;
				System.Drawing.Color current = System.Drawing.Color.FromArgb((int)diffuse.A, selectionColor);
				if (updateInside)
				{
					drawParams.InsideColor = material.Diffuse;
					drawParams.InsideSelectionColor = current;
					drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientNotSelected;
				}
				drawParams.RenderContext.SetColorWireframe(current, false);
			}
			else
				drawParams.RenderContext.SetMaterialFrontAmbient(material.Diffuse, false);
		}

		/// <summary>
		/// Like ApplyTexturedColor, but unselected entities set front ambient-and-diffuse and back
		/// diffuse, and selection records the matching ambient-diffuse color mode.
		/// </summary>
		private void ApplyTexturedFrontAmbientDiffuse(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			if (!selected && material.TextureImage != null)
			{
				this.renderContext.SetShader(material.AlphaMapImage != null ? shaderType.OneColorAlphaTexturedLightingTwoSided : shaderType.OneColorTexturedLightingTwoSided, shaderParams, false);
				material.SetTexture(this.renderContext);
			}

			// Diffuse is read once, so the unselected color used for both faces below is exactly
			// the material's diffuse.
			System.Drawing.Color diffuse = material.Diffuse;
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)diffuse.A, selectionColor) : diffuse;

			if (selected)
			{
				drawParams.RenderContext.SetColorWireframe(current, false);
				if (updateInside)
				{
					drawParams.InsideSelectionColor = current;
					drawParams.InsideColor = material.Diffuse;
					drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientDiffuse_ColorBackMaterialDiffuseNotSelected;
				}
			}
			else
			{
				drawParams.RenderContext.SetMaterialFrontAmbientAndDiffuse(current, false);
				drawParams.RenderContext.SetMaterialBackDiffuse(current, false);
			}
		}

		/// <summary>
		/// Material-free form of the front-ambient rule: the entity color, or the selection RGB
		/// with that color's alpha, goes to the front ambient material.
		/// </summary>
		private void ApplyFrontAmbientSelection(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);

			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;
			this.renderContext.SetMaterialFrontAmbient(current, false);
			if (selected && updateInside)
			{
				drawParams.InsideColor = color;
				drawParams.InsideSelectionColor = current;
				drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientNotSelected;
			}
		}

		/// <summary>
		/// Material-free form of ApplyTexturedFrontAmbientDiffuse. Selected entities get a
		/// wireframe color; unselected ones get front ambient-and-diffuse plus back diffuse from
		/// the same color.
		/// </summary>
		private void ApplyAmbientDiffuseSelection(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);

			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;
			if (selected)
			{
				this.renderContext.SetColorWireframe(current, false);
				if (updateInside)
				{
					drawParams.InsideColor = color;
					drawParams.InsideSelectionColor = current;
					drawParams.ColorMode = colorType.ColorWireFrameSelected_ColorFrontMaterialAmbientDiffuse_ColorBackMaterialDiffuseNotSelected;
				}
			}
			else
			{
				this.renderContext.SetMaterialFrontAmbientAndDiffuse(current, false);
				this.renderContext.SetMaterialBackDiffuse(current, false);
			}
		}

		/// <summary>
		/// Sets the wireframe color, keeping the entity's alpha when selected; Inside fields update
		/// only when updateInside is also set.
		/// </summary>
		private void ApplyWireframeSelection(ShaderParameters shaderParams, DrawParams drawParams, entityNatureType nature, System.Drawing.Color color, Material material, bool selected, System.Drawing.Color selectionColor, bool updateInside)
		{
			this.SetCameraSelection(drawParams.Viewport.Camera, selected);
			System.Drawing.Color current = selected ? System.Drawing.Color.FromArgb((int)color.A, selectionColor) : color;

			this.renderContext.SetColorWireframe(current, false);
			if (selected && updateInside)
			{
				drawParams.InsideColor = color;
				drawParams.InsideSelectionColor = current;
				drawParams.ColorMode = colorType.Wireframe;
			}
		}

		/// <summary>
		/// Public static so it can be used with any render context. Natures outside the listed
		/// cases get only the closing of environment and texture state.
		/// </summary>
		public static void SetColorShaded(RenderContextBase context, entityNatureType nature, System.Drawing.Color color, bool selected, BackfaceSettings backface)
		{
			context.CloseEnvironment();
			context.CloseTexture(false);
			// Polygons are lit and take a separate back-face color; points, curves and text are
			// unlit and use the wireframe color.
			switch (nature)
			{
				case entityNatureType.Polygon:
				case entityNatureType.RichPolygon:
					context.SetLighting(true);
					context.SetColorDiffuse(color, ViewportLayout.GetBackfaceColor(color, backface, selected), false);
					break;
				case entityNatureType.Point:
				case entityNatureType.Curve:
				case entityNatureType.Text:
					context.SetLighting(false);
					context.SetColorWireframe(color, false);
					break;
			}
		}

		/// <summary>
		/// Returns color unchanged when selected or when the back-face method is not
		/// byMaterialDiffuse. Otherwise it uses backface.Color, keeping a translucent entity's
		/// alpha: color alpha 128 with a blue back-face color gives (128, blue), while an opaque
		/// entity gets backface.Color as stored.
		/// </summary>
		internal static System.Drawing.Color GetBackfaceColor(System.Drawing.Color color, BackfaceSettings backface, bool selected)
		{
			if (!selected && backface.ColorMethod == backfaceColorMethodType.byMaterialDiffuse)
				color = color.A < 255 ? System.Drawing.Color.FromArgb((int)color.A, backface.Color) : backface.Color;
			return color;
		}

		/// <summary>
		/// Starts from the layer color, so the entity's layer is always looked up, even for
		/// byEntity. byParent recurses with a null parent, so only one level is followed: a parent
		/// that is itself byParent resolves to its own layer color.
		/// </summary>
		internal static System.Drawing.Color GetEntityColor(Entity entity, Entity parent, LayerKeyedCollection layers)
		{
			System.Drawing.Color result = layers[entity.LayerName].Color;
			switch (entity.ColorMethod)
			{
				case colorMethodType.byEntity:
					result = entity.Color;
					break;

				// With no parent, byParent falls back to the entity's own layer color set above.
				case colorMethodType.byParent:
					if (parent != null)
						result = ViewportLayout.GetEntityColor(parent, null, layers);
					break;
				default:
					break;
			}

			return result;
		}

		/// <summary>
		/// Like GetEntityColor, but a named material's diffuse takes precedence over a plain color,
		/// both for the entity (byEntity) and for its layer (every other path).
		/// </summary>
		internal static System.Drawing.Color GetEntityColorWithMaterials(Entity entity, Entity parent, LayerKeyedCollection layers, MaterialKeyedCollection materials)
		{
			switch (entity.ColorMethod)
			{
				case colorMethodType.byEntity:
					if (String.IsNullOrEmpty(entity.MaterialName))
						return entity.Color;
					return materials[entity.MaterialName].Diffuse;

				// Recursion passes a null parent, so chains stop after one level, as in
				// GetEntityColor.
				case colorMethodType.byParent:
					if (parent != null)
						return ViewportLayout.GetEntityColorWithMaterials(parent, null, layers, materials);
					return ViewportLayout.GetLayerColor(layers[entity.LayerName], materials);

				default:
					return ViewportLayout.GetLayerColor(layers[entity.LayerName], materials);
			}
		}

		/// <summary>
		/// Wraps one material in a fresh collection so GetEntityColorWithMaterials can be reused.
		/// The material is added only when the entity names one, and every name lookup during that
		/// walk sees this one material at most.
		/// </summary>
		internal static System.Drawing.Color GetEntityColorWithMaterial(Entity entity, Entity parent, LayerKeyedCollection layers, Material material)
		{
			MaterialKeyedCollection materials = new MaterialKeyedCollection();
			if (!String.IsNullOrEmpty(entity.MaterialName))
				materials.Add(material);

			return ViewportLayout.GetEntityColorWithMaterials(entity, parent, layers, materials);
		}

		/// <summary>
		/// A layer without a material name returns its plain color; otherwise the named material's
		/// diffuse is returned.
		/// </summary>
		private static System.Drawing.Color GetLayerColor(Layer layer, MaterialKeyedCollection materials)
		{
			if (String.IsNullOrEmpty(layer.MaterialName))
				return layer.Color;
			return materials[layer.MaterialName].Diffuse;
		}

		/// <summary>
		/// Only ICurve entities have a pattern; everything else returns null.
		/// </summary>
		public static LinePattern GetEntityPattern(Entity ent, LineTypeKeyedCollection lineTypes, string parentTypeName, LayerKeyedCollection layers)
		{
			if (!(ent is ICurve))
				return null;

			// The layer's line type is the default, and is kept for byEntity when the entity's own
			// name is empty.
			string text = layers[ent.LayerName].LineTypeName;
			switch (ent.LineTypeMethod)
			{
				case colorMethodType.byEntity:
					if (!String.IsNullOrEmpty(ent.LineTypeName))
						text = ent.LineTypeName;
					break;

				// byParent takes parentTypeName as is, so a null or empty parent name yields null
				// below rather than the layer pattern.
				case colorMethodType.byParent:
					text = parentTypeName;
					break;

				default:
					break;
			}

			// No line type name means no pattern; otherwise the name is resolved through the
			// collection's indexer.
			if (String.IsNullOrEmpty(text))
				return null;
			return lineTypes[text];
		}
	}
}

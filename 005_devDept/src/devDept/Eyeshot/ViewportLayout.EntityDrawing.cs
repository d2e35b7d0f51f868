/*
 * Runs the per-entity draw passes of the viewport for vertices, normals, wireframe, flat, shaded,
 * rendered and hidden-line modes. Each pass walks an entity list in order, skips entities that are
 * hidden or outside the frustum, and stops the whole loop once ShouldSimplifyFrame asks for a
 * simpler frame. Block references go through helpers that get the pass method itself as a
 * callback. Entities that cannot be drawn in the opaque pass set transparencyFound, and a later
 * pass such as DrawFlatSelection, DrawZBufferEntities or DrawFastTransparentRendered draws only
 * the non-opaque ones. Render state for each entity is set before its Draw call, and each wire,
 * flat, shaded and rendered pass ends by flushing buffered lines.
 */
using System;
using System.Drawing;
using devDept.Graphics;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot
{
	public partial class ViewportLayout : ViewportLayoutBase
	{
		#region Shaded Rendering routines

		/// <summary>Draws the vertices of the entities in the viewport.</summary>
		/// <param name="myParams"></param>
		protected virtual void DrawVertices(DrawEntitiesParams myParams)
		{
			// Any selection status other than None sends the whole list through the
			// selected-vertex pass, so no entity is drawn by the plain loop below.
			if (myParams.GfxParams.SelectionStatus != selectionStatusType.None)
			{
				DrawSelectedVertices2(myParams);
				return;
			}

			// Snapshot of the attributes as they stood when the pass began; the helper gets it for
			// each entity, while colors are read from the live GfxParams.Attributes afterwards.
			GfxAttributes a = (GfxAttributes)myParams.GfxParams.Attributes.Clone();

			for (int i = 0; i < myParams.entList.Count; i++)
			{
				var ent = myParams.entList[i];

				if (ent.IsVisibleAndInFrustum(myParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					// A break, not a continue: every remaining entity in the list is left undrawn
					// this frame.
					if (ShouldSimplifyFrame(myParams.simplify)) break;

					// This pass method is handed over as the callback, so a block reference's
					// contents can come back through the same loop.
					if (ApplyAttributesOrDrawBlock(myParams, ent, a, DrawVertices))
					{
						// Color is applied before DrawVertices, because the entity draws with
						// whatever color is current.
						ApplyWireframeColor(myParams.GfxParams, myParams.GfxParams.Attributes.GetColor(myParams.GfxParams.ForceGray, this, ent), myParams.GfxParams.SelectionColor, ShouldDrawEntityInPass(myParams.GfxParams.ParentSelected, myParams.GfxParams, ent));
						ent.DrawVertices(myParams.GfxParams);
					}
				}
			}
		}
		
		/// <summary>
		/// Same loop as DrawVertices, but it calls DrawSelectedVertices on each entity and passes
		/// itself as the block callback, so nested entities stay in the selected-vertex pass.
		/// </summary>
		private void DrawSelectedVertices2(DrawEntitiesParams a)
		{
			GfxAttributes b = (GfxAttributes)a.GfxParams.Attributes.Clone();

			for (int i = 0; i < a.entList.Count; i++)
			{
				var ent = a.entList[i];

				// Drawing operations are limited to visible entities only
				if (ent.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(a.simplify)) break;

					if (ApplyAttributesOrDrawBlock(a, ent, b, DrawSelectedVertices2))
					{
						ApplyWireframeColor(a.GfxParams, a.GfxParams.Attributes.GetColor(a.GfxParams.ForceGray, this, ent), a.GfxParams.SelectionColor, ShouldDrawEntityInPass(a.GfxParams.ParentSelected, a.GfxParams, ent));
						ent.DrawSelectedVertices(a.GfxParams);
					}
				}
			}
		}
		
		/// <summary>
		/// Has no attribute, color or simplification handling. A block reference first draws its
		/// contents through this same pass, and then DrawNormals is still called on the block
		/// reference itself.
		/// </summary>
		private void DrawNormalsPass(DrawEntitiesParams a)
		{
			for (int i = 0; i < a.entList.Count; i++)
			{
				var ent = a.entList[i];

				// Drawing operations are limited to visible entities only
				if (ent.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ent is BlockReference)
						((BlockReference)ent).Draw(a, DrawNormalsPass);

					ent.DrawNormals(a.GfxParams);
				}
			}
		}

		/// <summary>
		/// True for the WireFrame, Polygon and RichPolygon natures only.
		/// </summary>
		private bool IsPolygonal(Entity entity)
		{
			return entity.entityNature == entityNatureType.WireFrame ||
				   entity.entityNature == entityNatureType.Polygon ||
				   entity.entityNature == entityNatureType.RichPolygon;
		}
	
		#endregion

		#region DrawForSelection routines

		/// <summary>
		/// Each of these five static methods forwards one entity to the matching selection-draw
		/// routine on Entity. All share the (entity, params) signature.
		/// </summary>
		internal static void SelectEntity(Entity entity, GfxDrawForSelectionParams myParams)
		{
			entity.DrawForSelection(myParams);			
		}	

		internal static void SelectFaces(Entity entity, GfxDrawForSelectionParams myParams)
		{
			entity.DrawForSelectionFaces(myParams);
		}

		internal static void SelectEdges(Entity entity, GfxDrawForSelectionParams myParams)
		{
			entity.DrawForSelectionEdges(myParams);
		}

		internal static void SelectVertices(Entity entity, GfxDrawForSelectionParams myParams)
		{
			entity.DrawForSelectionVertices(myParams);
		}

		internal static void SelectWireframe(Entity entity, GfxDrawForSelectionParams myParams)
		{
			entity.DrawForSelectionWireframe(myParams);
		}

		#endregion

		#region DrawWires routines

		/// <summary>
		/// Wireframe pass. With AccurateTransparency off, entities whose color alpha is below 255
		/// are only flagged through transparencyFound and are not drawn here.
		/// </summary>
		private void DrawWireEntities(WireDrawParams a)
		{
			int i;
			Entity entity;

			GfxAttributesWire a2 = (GfxAttributesWire)a.GfxParams.Attributes.Clone();
			int a3 = a.entList.Count;
			// Selection flag written by TryPrepareWireDraw for each entity and read by
			// DrawWireframeEntity.
			bool a4 = false;

			for (i = 0; i < a3; i++)
			{
				entity = a.entList[i];

				// Drawing operations are limited to visible entities only
				if (entity.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(a.simplify)) break;

					if (TryPrepareWireDraw(a, a2, ref entity, ref a4, DrawWireEntities))
					{
						Color a5 = a.GfxParams.Attributes.GetColor(a.GfxParams.ForceGray, this, entity);

						// With AccurateTransparency on, semi-transparent entities are drawn in
						// this pass together with the opaque ones.
						if (a5.A != 255 && !AccurateTransparency)
						{
							a.transparencyFound = true;
						}
						else
						{
							DrawWireframeEntity(a, a4, entity, a5);
						}
					}
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// Opaque flat pass. PrepareFlatEntity is called with opaqueOnly true, so transparent
		/// entities are flagged and skipped unless AccurateTransparency is on and ifx() is false.
		/// </summary>
		private void DrawFlatEntities(FlatWireDrawParams a)
		{
			int i;
			Entity entity;

			GfxAttributesWire gfxAttributes = (GfxAttributesWire)a.GfxParams.Attributes.Clone();
			int count = a.entList.Count;
			bool ent_Selected = false;

			for (i = 0; i < count; i++)
			{
				entity = a.entList[i];

				if (entity.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(a.simplify)) break;

					// The && short-circuits, so PrepareFlatEntity runs only after
					// TryPrepareWireDraw has set the selection flag it takes as input.
					if (TryPrepareWireDraw(a, gfxAttributes, ref entity, ref ent_Selected, DrawFlatEntities) && PrepareFlatEntity(a, ent_Selected, entity, true))
					{
						// ForceGray uses the selected-style draw even for entities that are not
						// selected.
						if (ent_Selected || a.GfxParams.ForceGray)
							entity.DrawFlatSelected(a.GfxParams);
						else
							entity.DrawFlat(a.GfxParams);
					}
				}
			}

			FinishBufferedLines();
		}
		
		/// <summary>
		/// Counterpart of DrawFlatEntities that keeps only the entities PrepareFlatEntity finds
		/// transparent. It then draws each one through the ThirdStyle delegate.
		/// </summary>
		private void DrawFlatSelection(FlatWireDrawParams a)
		{
			int i;
			Entity entity;

			GfxAttributesWire gfxAttributes = (GfxAttributesWire)a.GfxParams.Attributes.Clone();
			int count = a.entList.Count;
			bool ent_Selected = false;

			for (i = 0; i < count; i++)
			{
				entity = a.entList[i];
				if (entity.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(a.simplify)) break;

					if (TryPrepareWireDraw(a, gfxAttributes, ref entity, ref ent_Selected, DrawFlatSelection) && PrepareFlatEntity(a, ent_Selected, entity, false))
					{
						a.ThirdStyle(a.GfxParams, entity, (GfxAttributesWire)a.GfxParams.Attributes);
					}
				}
			}

			FinishBufferedLines();
		}

		/// <returns>False if the entity is transparent and <b>opaqueOnly</b> is true or if the entity is opaque and <b>opaqueOnly</b> is false</returns>
		private bool PrepareFlatEntity(FlatWireDrawParams a, bool ent_Selected, Entity entity, bool opaqueOnly)
		{
			// An entity counts as transparent when its color alpha is not 255, or when it names a
			// material that reports IsTransparent. The && binds first, so the Materials lookup
			// happens only when the name is non-empty.
			Color col = a.GfxParams.Attributes.GetColor(a.GfxParams.ForceGray, this, entity);

			string mat_name = a.GfxParams.Attributes.MaterialName;

			bool transparent = col.A != 255 || !string.IsNullOrEmpty(mat_name) && Materials[a.GfxParams.Attributes.MaterialName].IsTransparent();

			if (opaqueOnly)
			{
				// For example, with alpha 128 and AccurateTransparency on, the entity stays in the
				// opaque pass unless ifx() is true.
				if (transparent && (AccurateTransparency == false || entity.ifx()))
				{
					a.transparencyFound = true;

					return false;
				}
			}
			else if (transparent == false)
				return false;

			// The selection result goes both to GfxParams.Selected and to the local flag that
			// drives the wire color and the callback.
			a.GfxParams.Selected = ent_Selected = ShouldDrawEntityInPass(a.GfxParams.ParentSelected, a.GfxParams, entity);

			// SelectionColor only when the entity is selected and ifx() is true. Otherwise
			// WireSelectionColor is used.
			Color wireCol = ent_Selected && entity.ifx() ? a.GfxParams.SelectionColor : a.GfxParams.WireSelectionColor;

			shaderPrimitiveType primitiveType = entity.__nb4ce92b399e46a69a16beef0();

			// ShaderParams.PrimitiveType is written only when shaders are supported. The callback
			// gets the primitive type either way.
			if (renderContext.ShadersSupported)
				a.GfxParams.ShaderParams.PrimitiveType = primitiveType;

			// The Callback delegate of the params decides which render-state routine runs, for
			// example one of the Apply*State methods below, which all share this parameter list.
			a.Callback(primitiveType, a.GfxParams, col, mat_name, wireCol, ent_Selected, entity.SelectedInternal());
		
			return true;
		}

		#region ApplyPrimitiveState

		/// <summary>
		/// Polygons get the rasterizer state and an unlit material shader. Lines and points get
		/// thick-primitive mode. The plain wireframe color is applied after the switch in every
		/// case, including any other primitive type.
		/// </summary>
		private void ApplyPrimitiveState(shaderPrimitiveType primitiveType, DrawParams a, Color col, string matName, Color wireCol, bool ent_Selected, bool internalSelected)
		{
			switch (primitiveType)
			{
				case shaderPrimitiveType.Polygon:

					renderContext.SetState(RasterizerState);
					ApplyMaterialShader(matName, false, ent_Selected);
					break;

				case shaderPrimitiveType.Line:

					renderContext.EnableThickLines();
					break;

				case shaderPrimitiveType.Point:

					renderContext.EnableThickPoints();
					break;
			}

			ApplyWireframeColor(a, col, wireCol, ent_Selected);
		}

		/// <summary>
		/// Same as ApplyPrimitiveState except for the last step, which applies the color through
		/// ApplyWireframeColorAlpha.
		/// </summary>
		private void ApplyPrimitiveStateFaces(shaderPrimitiveType primitiveType, DrawParams a, Color col, string matName, Color wireCol, bool ent_Selected, bool internalSelected)
		{
			switch (primitiveType)
			{
				case shaderPrimitiveType.Polygon:

					renderContext.SetState(RasterizerState);
					ApplyMaterialShader(matName, false, ent_Selected);
					break;

				case shaderPrimitiveType.Line:

					renderContext.EnableThickLines();
					break;

				case shaderPrimitiveType.Point:

					renderContext.EnableThickPoints();
					break;
			}

			ApplyWireframeColorAlpha(a, col, wireCol, ent_Selected);
		}

		/// <summary>
		/// Shader choice: when the entity is selected or has no material name, the plain Lighting
		/// or UniformColor shader is used. A material with a texture binds it and uses the alpha
		/// variant if it has an alpha map. A material without a texture falls back to the plain
		/// shader.
		/// </summary>
		void ApplyMaterialShader(string matName, bool lighting, bool ent_Selected)
		{
			if (!string.IsNullOrEmpty(matName) && !ent_Selected)
			{
				// Only reached with a non-empty name. The indexer result is used without a null
				// check.
				Material mat = Materials[matName];

				if (mat.TextureImage != null)
				{
					mat.SetTexture(renderContext);

					if (mat.AlphaMapImage != null)
						renderContext.SetShader(lighting ? shaderType.TexturedLightingAlpha : shaderType.TexturedAlpha, (ShaderParameters)null, false);
					else
						renderContext.SetShader(lighting ? shaderType.TexturedLighting : shaderType.TexturedUniformColor, (ShaderParameters)null, false);
				}
				else 
				{
					renderContext.SetShader(lighting ? shaderType.Lighting : shaderType.UniformColor, (ShaderParameters)null, false);
				}
			}
			else
			{
				renderContext.SetShader(lighting ? shaderType.Lighting : shaderType.UniformColor, (ShaderParameters)null, false);
			}
		}

		/// <summary>
		/// Lines and points are drawn unlit with the wireframe color.
		/// </summary>
		private void ApplyLightingState(shaderPrimitiveType primitiveType, DrawParams a, Color col, string matName, Color wireCol, bool ent_Selected, bool internalSelected)
		{
			switch (primitiveType)
			{
				case shaderPrimitiveType.Line:
					
					renderContext.SetLighting(false);
					renderContext.EnableThickLines();

					ApplyWireframeColor(a, col, wireCol, ent_Selected);
					break;
				case shaderPrimitiveType.Point:
				
					renderContext.SetLighting(false);
					renderContext.EnableThickPoints();

					ApplyWireframeColor(a, col, wireCol, ent_Selected);
					break;
				case shaderPrimitiveType.Polygon:

					// Polygons selected by the user (ent_Selected without the internal selection
					// flag) are drawn unlit with the uniform-color shader, so the selection color
					// shows without shading. Internally selected ones fall through to lit drawing.
					if (ent_Selected && !internalSelected)
					{
						renderContext.SetLighting(false);
						renderContext.SetShader(shaderType.UniformColor, (ShaderParameters)null, false);

						ApplyWireframeColor(a, col, wireCol, ent_Selected);

						break;
					}

					renderContext.SetLighting(true);

					// Front ambient color is set before the material shader is chosen.
					ApplyFrontAmbientColor(a, col, wireCol, ent_Selected);
					ApplyMaterialShader(matName, true, ent_Selected);

					break;
			}
		}

		/// <summary>
		/// Mirrors ApplyLightingState but uses the alpha color variants. For lit polygons it also
		/// sets the back-face diffuse color to col.
		/// </summary>
		private void ApplyLightingStateBackface(shaderPrimitiveType primitiveType, DrawParams a, Color col, string matName, Color wireCol, bool ent_Selected, bool internalSelected)
		{
			switch (primitiveType)
			{
				case shaderPrimitiveType.Line:

					renderContext.SetLighting(false);
					renderContext.EnableThickLines();

					ApplyWireframeColorAlpha(a, col, wireCol, ent_Selected);
					break;
				case shaderPrimitiveType.Point:

					renderContext.SetLighting(false);
					renderContext.EnableThickPoints();

					ApplyWireframeColorAlpha(a, col, wireCol, ent_Selected);
					break;
				case shaderPrimitiveType.Polygon:

					if (ent_Selected && !internalSelected)
					{
						renderContext.SetLighting(false);
						renderContext.SetShader(shaderType.UniformColor, (ShaderParameters)null, false);

						ApplyWireframeColorAlpha(a, col, wireCol, ent_Selected);

						break;
					}

					renderContext.SetLighting(true);
					
					ApplyFrontAmbientDiffuseColor(a, col, wireCol, ent_Selected);
					ApplyMaterialShader(matName, true, ent_Selected);
					// Runs after ApplyMaterialShader, so the back diffuse color is set once the
					// shader is in place.
					renderContext.SetMaterialBackDiffuse(col, false);

					break;
			}
		}

		#endregion

		/// <summary>
		/// attr is not read. Only the selection flag picks DrawSelected or Draw.
		/// </summary>
		private void DrawEntityState(DrawParams a, Entity ent, bool ent_Selected, GfxAttributesWire attr)
		{
			if (ent_Selected)
				ent.DrawSelected(a);
			else
				ent.Draw(a);
		}
		
		/// <summary>
		/// Inverse filter of DrawWireEntities: only entities whose color alpha is below 255 are
		/// drawn, whatever AccurateTransparency is set to.
		/// </summary>
		private void DrawWireEntitiesNoSelection(WireDrawParams a)
		{
			int i;
			Entity entity;

			GfxAttributesWire gfxAttributes = (GfxAttributesWire)a.GfxParams.Attributes.Clone();
			int count = a.entList.Count;
			bool ent_Selected = false;

			for (i = 0; i < count; i++)
			{
				entity = a.entList[i];

				// Drawing operations are limited to visible entities only
				if (entity.IsVisibleAndInFrustum(a.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(a.simplify)) break;

					if (TryPrepareWireDraw(a, gfxAttributes, ref entity, ref ent_Selected, DrawWireEntitiesNoSelection))
					{
						Color col = a.GfxParams.Attributes.GetColor(a.GfxParams.ForceGray,this,entity);

						if (col.A != 255)
						{
							DrawWireframeEntity(a, ent_Selected, entity, col);
						}
					}
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// Ends buffered line drawing on the render context. Each wire, flat, shaded and rendered
		/// pass calls it after its loop.
		/// </summary>
		private void FinishBufferedLines()
		{
			renderContext.EndDrawBufferedLines();
		}

		/// <summary>
		/// Order: pick the wire color, apply the color, set the shader state for the primitive
		/// type, then draw. Shader state is touched only when shaders are supported.
		/// </summary>
		private void DrawWireframeEntity(WireDrawParams a, bool ent_Selected, Entity entity, Color color)
		{
			Color wireCol = a.GfxParams.WireSelectionColor;

			if (ent_Selected && entity.ifx())
				wireCol = a.GfxParams.SelectionColor;

			ApplyWireframeColor(a.GfxParams, color, wireCol, ent_Selected);

			if (renderContext.ShadersSupported)
			{
				a.GfxParams.ShaderParams.PrimitiveType = entity.__n76aed0aa0f19313214de9f6d();

				switch (a.GfxParams.ShaderParams.PrimitiveType)
				{
					case shaderPrimitiveType.Polygon:

						// Polygons seen as wireframe get the uniform-color shader and the Solid
						// rasterizer state.
						renderContext.SetShader(shaderType.UniformColor, (ShaderParameters)null, false);
						renderContext.SetState(rasterizerStateType.Solid);
						break;

					case shaderPrimitiveType.Line:

						renderContext.EnableThickLinesInPolygonLineMode();
						break;

					case shaderPrimitiveType.Point:

						renderContext.EnableThickPointsInPolygonLineMode();
						break;
				}
			}

			if (ent_Selected || a.GfxParams.ForceGray)
				entity.DrawWireframeSelected(a.GfxParams);
			else
				entity.DrawWireframe(a.GfxParams);
		}

		/// <summary>
		/// Returns false, with nothing else done, when ApplyBlockAttributes refuses the entity.
		/// Otherwise it sets the selection flag in both GfxParams and the caller's variable and
		/// sets the entity's line weight.
		/// </summary>
		private bool TryPrepareWireDraw<T>(T a, GfxAttributesWire attr, ref Entity entity, ref bool ent_Selected, drawCallback<T> callbackFct) where T : WireDrawParams
		{
			if (ApplyBlockAttributes(a, entity, attr, callbackFct) == false)
				return false;

			DrawParams shpars = a.GfxParams;

			shpars.Selected = ent_Selected = ShouldDrawEntityInPass(shpars.ParentSelected, shpars, entity);

			GfxAttributesWire gfxAttr = (GfxAttributesWire)shpars.Attributes;

			// Weight is LineWeight times LineWeightFactor, also times
			// SelectionLineWeightScaleFactor when selected. For example, weight 2, factor 1.5 and
			// scale 2 give 6 when selected and 3 when not.
			entity.SetLineWeight(renderContext, ((ent_Selected) ? SelectionLineWeightScaleFactor * gfxAttr.LineWeight : gfxAttr.LineWeight) * shpars.LineWeightFactor);

			return true;
		}
		
		/// <summary>Computes the color for entities that are not the current entity.</summary>
		/// <param name="entity">Entity parameter.</param>
		/// <param name="color">Color parameter.</param>
		/// <returns></returns>
		protected internal virtual Color ComputeNonCurrentEntityColor(Entity entity, Color color)
		{
			// Converts to HSL first
			Utility.RGBtoHSL(color, out double[] HSL);

			// Multiplies luma times 1.8
			HSL[2] = Math.Min(255.0, HSL[2] * 1.8);

			// Converts back to RGB
			Color newCol = Color.FromArgb(color.A / 4, Utility.HSLtoRGB(HSL));

			// Lightness is multiplied by 1.8 and capped at 255, so 100 becomes 180 and 200 becomes
			// 255. Alpha is divided by 4 in integer math, so 255 becomes 63.
			return newCol;
		}

		#endregion

		#region Shaded entities routines

		/// <summary>
		/// Opaque shaded pass. Transparency is judged by color alpha only. A semi-transparent
		/// entity is flagged and skipped unless AccurateTransparency is on and ifx() is false.
		/// </summary>
		private void DrawShadedEntities(ShadedDrawParams myParams)
		{
			GfxAttributesWire gfxAttributes = (GfxAttributesWire)myParams.GfxParams.Attributes.Clone();
			int count = myParams.entList.Count;

			for (int i = 0; i < count; i++)
			{
				Entity entity = myParams.entList[i];

				// Drawing operations are limited to visible entities only
				if (entity.IsVisibleAndInFrustum(myParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(myParams.simplify)) break;

					if (ApplyWireAttributesOrDrawBlock<ShadedDrawParams>(myParams, entity, gfxAttributes, DrawShadedEntities))
					{
						Color color = myParams.GfxParams.Attributes.GetColor(myParams.GfxParams.ForceGray,this,entity);

						if (color.A != 255)
						{
							if (AccurateTransparency == false || entity.ifx())
							{
								myParams.transparencyFound = true;

								continue;
							}
						}

						// PrepareShadedEntity always returns true, so this branch always draws.
						if (PrepareShadedEntity(myParams, ref entity, out var ent_Selected2))
						{
							if (ent_Selected2 || myParams.GfxParams.ForceGray)
								entity.DrawSelected(myParams.GfxParams);
							else
								entity.Draw(myParams.GfxParams);
						}
					}
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// Sets the selection flag and line weight, chooses lighting and primitive type when
		/// shaders are supported, then applies the color. Block-like entities are always lit
		/// polygons. Other entities are unlit and use the primitive type the entity reports.
		/// </summary>
		private bool PrepareShadedEntity(ShadedDrawParams pars, ref Entity entity, out bool ent_Selected)
		{
			DrawParams shpars = pars.GfxParams;

			GfxAttributesWire gfxAttr = (GfxAttributesWire)shpars.Attributes;

			shpars.Selected = ent_Selected = ShouldDrawEntityInPass(shpars.ParentSelected, shpars, entity);

			entity.SetLineWeight(renderContext, ((ent_Selected) ? SelectionLineWeightScaleFactor * gfxAttr.LineWeight : gfxAttr.LineWeight) * shpars.LineWeightFactor);

			Color col = gfxAttr.GetColor(shpars.ForceGray,this,entity);

			if (renderContext.ShadersSupported)
			{
				if (UtilityEx.IsBlockLike(entity))
				{
					shpars.ShaderParams.Lighting = true;
					shpars.ShaderParams.PrimitiveType = shaderPrimitiveType.Polygon;
				}
				else
				{
					shpars.ShaderParams.Lighting = false;
					shpars.ShaderParams.PrimitiveType = entity.__n76aed0aa0f19313214de9f6d();
				}
			}
			
			// Without AccurateTransparency the color is applied without any material. Otherwise
			// ApplyShadedColor gets null shader parameters and a null material, together with the
			// internal selection flag.
			if (AccurateTransparency == false)
				ApplyShadedColorNoMaterial(
					shpars,
					entity.entityNature,
					col,
					ent_Selected,
					pars.GfxParams.SelectionColor);
			else
				ApplyShadedColor(
					(ShaderParameters)null,
					shpars,
					entity.entityNature,
					col,
					(Material)null,
					ent_Selected,
					pars.GfxParams.SelectionColor,
					entity.SelectedInternal());

			// Call SetShader to set the uniforms
			if (renderContext.ShadersSupported)
				entity.SetShader(shpars);

			return true;
		}

		/// <summary>
		/// Handles only entities whose color alpha is below 255. In z-buffer-only mode it calls
		/// DrawSelected on them; otherwise it prepares them as shaded and draws through the
		/// WireStyle delegate.
		/// </summary>
		private void DrawZBufferEntities(ShadedDrawParams pars)
		{
			GfxAttributesWire gfxAttributes = (GfxAttributesWire)pars.GfxParams.Attributes.Clone();
			int count = pars.entList.Count;

			for (int i = 0; i < count; i++)
			{
				Entity entity = pars.entList[i];

				// Drawing operations are limited to visible entities only
				if (entity.IsVisibleAndInFrustum(pars.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(pars.simplify)) break;

					if (ApplyWireAttributesOrDrawBlock(pars, entity, gfxAttributes, DrawZBufferEntities))
					{
						if (pars.GfxParams.Attributes.GetColor(pars.GfxParams.ForceGray, this, entity).A != 255)
						{
							if (pars.drawZBufferOnly)
							{
								entity.DrawSelected(pars.GfxParams);
							}
							else if (PrepareShadedEntity(pars, ref entity, out var ent_Selected))
							{
								pars.WireStyle(pars.GfxParams, entity, (GfxAttributesWire)pars.GfxParams.Attributes);
							}
						}
					}
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// These four wrappers ignore attr and call a single entity draw routine each.
		/// </summary>
		private void DrawFastEntity(DrawParams myParams, Entity entity, GfxAttributesWire attr)
		{
			entity.DrawFast(myParams);
		}

		private void DrawFlatFastEntity(DrawParams myParams, Entity entity, GfxAttributesWire attr)
		{
			entity.DrawFlatFast(myParams);
		}

		private void DrawFlatEntity(DrawParams myParams, Entity entity, GfxAttributesWire attr)
		{
			entity.DrawFlat(myParams);
		}

		private void DrawEntity(DrawParams myParams, Entity entity, GfxAttributesWire attr)
		{
			entity.Draw(myParams);
		}

		#endregion

		#region DrawRendered routines

		/// <summary>
		/// Rendered pass. TryCullRenderedEntity does all the filtering and state setup, and the
		/// loop only chooses between DrawSelected (selected or ForceGray) and Render.
		/// </summary>
		private void DrawRenderedEntities(DrawEntitiesRenderedParams myParams)
		{
			int i;
			Entity entity;

			GfxAttributesRendered gfxAttributes = (GfxAttributesRendered)myParams.GfxParams.Attributes.Clone();
			int count = myParams.entList.Count;
			bool ent_Selected = false;
			bool toBreak = false;

			for (i = 0; i < count; i++)
			{
				entity = myParams.entList[i];

				// A true result skips the entity. toBreak is set true only on the simplification
				// path, so the loop ends there and nowhere else.
				if (TryCullRenderedEntity(myParams, gfxAttributes, DrawRenderedEntities, ref entity, ref ent_Selected, ref toBreak))
				{
					if (toBreak) break; else continue;
				}

				// Draw operations start here
				if (ent_Selected || myParams.GfxParams.ForceGray)
					entity.DrawSelected(myParams.GfxParams);
				else
				{
					entity.Render((RenderParams)myParams.GfxParams);
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// Same as DrawRenderedEntities, but an entity that passes culling is drawn only when ifx()
		/// is true.
		/// </summary>
		private void DrawRenderedEntitiesFast(DrawEntitiesRenderedParams myParams)
		{
			int i;
			Entity entity;

			GfxAttributesRendered gfxAttributes = (GfxAttributesRendered)myParams.GfxParams.Attributes.Clone();
			int count = myParams.entList.Count;
			bool ent_Selected = false;
			bool toBreak = false;

			for (i = 0; i < count; i++)
			{
				entity = myParams.entList[i];

				if (TryCullRenderedEntity(myParams, gfxAttributes, DrawRenderedEntitiesFast, ref entity, ref ent_Selected, ref toBreak))
				{
					if (toBreak) break; else continue;
				}

				if (entity.ifx())
				{
					// Draw operations start here			
					if (ent_Selected || myParams.GfxParams.ForceGray)
						entity.DrawSelected(myParams.GfxParams);
					else
					{
						entity.Render((RenderParams)myParams.GfxParams);
					}
				}
			}

			FinishBufferedLines();
		}

		/// <returns>True to skip the current entity.</returns>
		private bool TryCullRenderedEntity(DrawEntitiesRenderedParams myParams, GfxAttributesRendered gfxAttributes, drawCallback<DrawEntitiesRenderedParams> DrawRendered, ref Entity entity, ref bool ent_Selected, ref bool toBreak)
		{
			// Checks run in a fixed order: visibility, simplification, classification, the
			// transparency deferral, and finally state preparation. The shader is set only when
			// every check passes.
			if (entity.IsVisibleAndInFrustum(myParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode) == false)
			{
				toBreak = false;

				return true;
			}

			if (ShouldSimplifyFrame(myParams.simplify))
			{
				toBreak = true;

				return true;
			}

			if (TryClassifyRenderedEntity(myParams, gfxAttributes, entity, DrawRendered, out var isMesh, out var transparent) == false)
				return true;

			if (transparent)
			{
				// A transparent entity is deferred by setting transparencyFound. It stays in this
				// pass only when AccurateTransparency is on and ifx() is false.
				if (AccurateTransparency == false || entity.ifx())
				{
					myParams.transparencyFound = true;

					return true;
				}
			}

			if (PrepareRenderedEntity(myParams, isMesh, out ent_Selected, ref entity) == false)
				return true;

			// Set shader
			if (myParams.GfxParams.RenderContext.ShadersSupported)
				entity.SetShader(myParams.GfxParams);

			return false;
		}
	
		/// <summary>
		/// Returns false to skip the entity: when skipNonSolidEntities is set and the entity is
		/// neither ifx() nor a BlockReference, or when the block-aware attribute step refuses it.
		/// </summary>
		private bool TryClassifyRenderedEntity(DrawEntitiesRenderedParams myParams, GfxAttributesRendered gfxAttributes, Entity entity, drawCallback<DrawEntitiesRenderedParams> callbackFct, out bool isMesh, out bool transparent)
		{
			isMesh = false;
			transparent = false;

			if (skipNonSolidEntities && !entity.ifx() && !(entity is BlockReference))
				return false;

			if (ApplyWireAttributesOrDrawBlock(myParams, entity, (GfxAttributesWire)gfxAttributes, callbackFct) == false)
				return false;

			// Block-like entities are judged by material transparency. All other entities are
			// judged by color alpha.
			isMesh = UtilityEx.IsBlockLike(entity);

			GfxAttributesRendered attributes = (GfxAttributesRendered)myParams.GfxParams.Attributes;

			if (isMesh)
				transparent = attributes.IsMaterialTransparent(materialCollection, DefaultMaterial, myParams.GfxParams.ForceGray, this, entity);
			else
				transparent = attributes.IsColorTransparent(myParams.GfxParams.ForceGray, this, entity);

			return true;
		}

		/// <summary>
		/// Always returns true. Block-like entities get a material from FindMaterialFor and are
		/// colored from entity.Color. Other entities are prepared as wireframe and colored from the
		/// attribute color.
		/// </summary>
		private bool PrepareRenderedEntity(DrawEntitiesRenderedParams myParams, bool isMesh, out bool ent_Selected, ref Entity entity)
		{
			DrawParams dparams = myParams.GfxParams;

			dparams.Selected = ent_Selected = ShouldDrawEntityInPass(dparams.ParentSelected, dparams, entity);

			GfxAttributesRendered gfxAttributes = (GfxAttributesRendered)dparams.Attributes;

			entity.SetLineWeight(renderContext, ((ent_Selected) ? SelectionLineWeightScaleFactor * gfxAttributes.LineWeight : gfxAttributes.LineWeight) * dparams.LineWeightFactor);

			if (isMesh)
			{
				// The null check lets this run without shader parameters. The non-mesh branch only
				// touches ShaderParams when shaders are supported.
				if (dparams.ShaderParams != null)
					dparams.ShaderParams.PrimitiveType = shaderPrimitiveType.Polygon;

				RenderParams rparams = (RenderParams)dparams;
				rparams.hqrData.Material = gfxAttributes.FindMaterialFor(Materials, DefaultMaterial, dparams.ForceGray, this, entity);

				if (AccurateTransparency)
					ApplyRenderedMaterial(rparams, entity.entityNature, entity.Color, ent_Selected, entity.SelectedInternal());
				else
					ApplyRenderedColor(rparams, entity.entityNature, entity.Color, ent_Selected, entity.SelectedInternal());
			}
			else
			{
				if (renderContext.ShadersSupported)
				{
					dparams.ShaderParams.PrepareForWireframe();
					dparams.ShaderParams.PrimitiveType = entity.__n76aed0aa0f19313214de9f6d();
				}

				ApplyShadedColor(
					(ShaderParameters)null,
					dparams,
					entity.entityNature,
					gfxAttributes.GetColor(dparams.ForceGray, this, entity),
					(Material)null,
					ent_Selected,
					myParams.GfxParams.SelectionColor,
					entity.SelectedInternal());
			}
			return true;
		}

		/// <summary>
		/// Transparent rendered pass. TryCullRenderedEntityFast lets only transparent entities
		/// through, and each one is drawn by drawFastTransparencyEntityCallBack.
		/// </summary>
		private void DrawFastTransparentRendered(DrawEntitiesRenderedParams myParams)
		{
			GfxAttributesRendered gfxAttributes = (GfxAttributesRendered)myParams.GfxParams.Attributes.Clone();
			int count = myParams.entList.Count;
			bool toBreak = false;

			for (int i = 0; i < count; i++)
			{
				Entity entity = myParams.entList[i];

				if (TryCullRenderedEntityFast(myParams, gfxAttributes, DrawFastTransparentRendered, ref entity, ref toBreak))
				{
					if (toBreak) break; else continue;
				}
				
				myParams.drawFastTransparencyEntityCallBack((RenderParams)myParams.GfxParams, entity, (GfxAttributesRendered)myParams.GfxParams.Attributes);
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// Each of the four methods below draws only when ifx() is true, or picks Draw or DrawFast
		/// instead of Render or RenderFast when ForceGray is set.
		/// </summary>
		private void RenderFastIfTransparent(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (entity.ifx())
				RenderFastEntity(myParams, entity, attr);
		}

		private void RenderFastEntity(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (myParams.ForceGray)
				entity.DrawFast(myParams);
			else
				entity.RenderFast(myParams);
		}

		private void RenderIfTransparent(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (entity.ifx())
				RenderEntity(myParams, entity, attr);
		}

		private void RenderEntity(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (myParams.ForceGray)
				entity.Draw(myParams);
			else
				entity.Render(myParams);
		}

		/// <returns>True to skip the current entity.</returns>
		private bool TryCullRenderedEntityFast(DrawEntitiesRenderedParams myParams, GfxAttributesRendered gfxAttributes, drawCallback<DrawEntitiesRenderedParams> callbackFct, ref Entity entity, ref bool toBreak)
		{
			if (entity.IsVisibleAndInFrustum(myParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode) == false)
			{
				toBreak = false;

				return true;
			}

			if (ShouldSimplifyFrame(myParams.simplify))
			{
				toBreak = true;

				return true;
			}

			// Reached only after the call above has returned false.
			if (ShouldSimplifyFrame(myParams.simplify))
				return true;

			if (TryClassifyRenderedEntity(myParams, gfxAttributes, entity, callbackFct, out var isMesh, out var transparent) == false)
				return true;

			// The inverse of TryCullRenderedEntity: opaque entities are skipped here.
			if (transparent == false)
				return true;

			// In z-buffer-only mode the entity is drawn with DrawSelected and then reported as
			// skipped, so no render state is prepared and the callback does not run.
			if (myParams.drawZBufferOnly)
			{
				entity.DrawSelected(myParams.GfxParams);

				return true;
			}

			if (PrepareRenderedEntity(myParams, isMesh, out var ent_Selected, ref entity) == false)
				return true;

			if (myParams.GfxParams.RenderContext.ShadersSupported)
				entity.SetShader(myParams.GfxParams);

			return false;
		}

		#endregion
		
		/// <summary>
		/// The camera argument is not used. The block moves itself using the draw params.
		/// </summary>
		internal void MoveBlockReference(CameraBase camera, BlockReference selectedBlock, DrawParams myParams)
		{
			selectedBlock.MoveTo(myParams);
		}

		#region Hidden lines routines

		/// <summary>
		/// Hidden-line pass. Entities go through the block-aware attribute step and then
		/// TransparentHandler with false. The &amp;&amp; means the handler runs only for entities
		/// that pass the first step.
		/// </summary>
		private void DrawHiddenLinesEntities(HiddenLinesDrawParams myParams)
		{
			ColoredWireAttributes gfxAttributes = (ColoredWireAttributes)myParams.GfxParams.Attributes.Clone();
			int count = myParams.entList.Count;

			for (int i = 0; i < count; i++)
			{
				Entity entity = myParams.entList[i];

				// Drawing operations are limited to visible entities only
				if (entity.IsVisibleAndInFrustum(myParams.GfxParams.Parents, Layers, AttributeReferenceVisibilityMode))
				{
					if (ShouldSimplifyFrame(myParams.simplify)) break;

					bool ent_Selected;

					if (ApplyWireAttributesOrDrawBlock(myParams, entity, (GfxAttributesWire)gfxAttributes, DrawHiddenLinesEntities) && myParams.TransparentHandler(myParams, out ent_Selected, ref entity, false))
					{
						// In z-buffer-only mode DrawSelected runs first, and
						// DrawTransparentCallback still runs after it.
						if (myParams.drawZBufferOnly)
							entity.DrawSelected(myParams.GfxParams);

						myParams.DrawTransparentCallback((RenderParams)myParams.GfxParams, entity, (GfxAttributesWire)myParams.GfxParams.Attributes);
					}
				}
			}

			FinishBufferedLines();
		}

		/// <summary>
		/// The material-based hidden-line routine is used only when HiddenLines2.ColorMethod is
		/// EntityMaterial and ForceGray is off.
		/// </summary>
		private void DrawHiddenLinesFastEntity(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (HiddenLines2.ColorMethod == hiddenLinesColorMethodType.EntityMaterial && myParams.ForceGray == false)
				entity.DrawHiddenLinesMaterialFast(myParams);
			else
				entity.DrawHiddenLinesFast(myParams);
		}

		/// <summary>
		/// Full-quality counterpart of DrawHiddenLinesFastEntity, using the same rule to choose the
		/// material variant.
		/// </summary>
		private void DrawHiddenLinesEntity(RenderParams myParams, Entity entity, GfxAttributesWire attr)
		{
			if (HiddenLines2.ColorMethod == hiddenLinesColorMethodType.EntityMaterial && myParams.ForceGray == false)
				entity.DrawHiddenLinesMaterial(myParams);
			else
				entity.DrawHiddenLines(myParams);
		}

		#endregion
	}
}

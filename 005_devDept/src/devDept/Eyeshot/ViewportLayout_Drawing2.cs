/*
 * Draws a viewport layout's scene in the rendered and hidden-lines display modes, then its
 * overlays: selection vertices, contrast outlines and wires of unselected entities, and FEM
 * restraint, load and joint glyphs. Each scene method first sets render state (rasterizer, shader,
 * lighting, depth, line and point size). It then builds a params object holding the viewport, the
 * entities returned by SelectEntities, graphics attributes and pass callbacks, and hands it to the
 * drawing routines. Transparent entities get a later pass through DrawEntitiesWithTransparency,
 * with a callback chosen by hardware acceleration, backface method and planar reflections. The
 * frustum helpers write each entity's pointInFrustum flag, first testing the batch bounding box so
 * a fully enclosed batch skips per-entity frustum tests. The methods share the renderContext, the
 * wireShader and shadedShader fields and RasterizerState, and set ForceGray only for one pass,
 * restoring it afterwards.
 */
using devDept.Graphics;

namespace devDept.Eyeshot
{
    #region ViewportLayout

    public partial class ViewportLayout : ViewportLayoutBase
    {
        /// <summary>
        /// Draws the rendered display mode in up to two passes. The opaque pass and grid run unless
        /// renderingMode is DrawTransparentOnly. The transparent pass runs only when not drawing
        /// for depth. The render context environment is closed after the opaque pass and again at
        /// the end.
        /// </summary>
        private void RenderRenderedScene(DrawSceneParams sceneParams, bool drawEdges, DisplayModeSettings edgesSettings,
                                  System.Collections.Generic.IList<Entities.Entity> entList,
                                  RenderPassType renderingMode, bool skipGrid)
        {
            // Must come before the params are built: it resets the cached colors, sets the
            // rasterizer state and, when shaders are supported, enables the shader and uploads the
            // per-frame constants.
            PrepareRenderState(sceneParams, edgesSettings, drawEdges);

            // Built from the render context, the blocks and the Rendered environment-mapping
            // setting, then attached to the render params below so the entity draws can read it.
            var hqrData = new HqrData(renderContext, blocks, Rendered.EnvironmentMapping);

            // The rendered pass keeps the scene's line weight factor and uses the current entity
            // transformation, falling back to identity when CurrentTransformation is null.
            var entitiesParams = new DrawEntitiesRenderedParams(this, sceneParams.Viewport, sceneParams.LineWeightFactor,
                                                        SelectionLineWeightScaleFactor,
                                                   SelectEntities(sceneParams.Simplify, entList),
                                                   CreateGfxAttributes<GfxAttributesRendered>(), false, sceneParams.Simplify,
                                                   sceneParams.ShaderParams, false,
                                                   Entities.CurrentTransformation ?? new Geometry.Identity(),
                                                   sceneParams.SelectionStatus, sceneParams.PlanarReflections);
            // The two casts below require this params object's GfxParams to be a RenderParams;
            // otherwise they throw InvalidCastException. The hqrData and materials set here are
            // read by the draw calls that follow.
            entitiesParams.GfxParams.ColorMode = colorType.Rendered;
            ((RenderParams)entitiesParams.GfxParams).hqrData = hqrData;
            ((RenderParams)entitiesParams.GfxParams).materials = this.Materials;

            // Skipping the opaque work here lets a caller draw only transparent entities over a
            // frame whose opaque geometry is already drawn.
            if (renderingMode != RenderPassType.DrawTransparentOnly)
            {
                // With planar reflections the fast variant draws the opaque entities; otherwise
                // the regular one does.
                if (sceneParams.PlanarReflections)
                    DrawRenderedEntitiesFast(entitiesParams);
                else
                    DrawRenderedEntities(entitiesParams);
                // The environment is closed right after the opaque entities, so when this branch
                // runs CloseEnvironment is called twice per frame.
                sceneParams.RenderContext.CloseEnvironment();

                // The grid and marker come after the opaque entities, using the planar-reflection
                // grid mode and the height from GetHeight.
                if (!skipGrid)
                    sceneParams.Viewport.DrawXYPlaneGridAndMarker(Grid.GridRenderMode.PlanarReflectionsGrid, sceneParams.PlanarReflections,
                                                                  GetHeight());
            }

            // No transparency work is done while drawing for depth; only the final
            // CloseEnvironment runs.
            if (!renderContext.IsDrawingForDepth)
            {
                // Runs when transparency is forced by DrawTransparentOnly, or in Default mode when
                // ShouldDrawTransparentEntities agrees. Other rendering modes never reach the
                // transparent pass. Example: Default mode, AccurateTransparency false,
                // transparencyFound true, so the pass runs.
                if (renderingMode == RenderPassType.DrawTransparentOnly ||
                    (renderingMode == RenderPassType.Default &&
                     ShouldDrawTransparentEntities(entitiesParams)))
                {
                    // Four callbacks are possible. Hardware acceleration with a non-Cull backface
                    // picks a fast variant; every other case picks a plain one. Within each pair,
                    // planar reflections select the "IfTransparent" form. The first else binds to
                    // the inner planar-reflections test, the second to the outer test.
                    if (controlData.isHardwareAccelerated && Backface.ColorMethod != backfaceColorMethodType.Cull)
                        if (sceneParams.PlanarReflections)
                            entitiesParams.drawFastTransparencyEntityCallBack = RenderFastIfTransparent;
                        else
                            entitiesParams.drawFastTransparencyEntityCallBack = RenderFastEntity;
                    else
                    {
                        if (sceneParams.PlanarReflections)
                            entitiesParams.drawFastTransparencyEntityCallBack = RenderIfTransparent;
                        else
                            entitiesParams.drawFastTransparencyEntityCallBack = RenderEntity;
                    }

                    // ForceGray is saved so the gray mode forced for this pass does not remain on
                    // entitiesParams after the pass.
                    bool oldForceGray = entitiesParams.GfxParams.ForceGray;
                    // Gray is forced only when FastZPR is on and a visible-entity cache exists;
                    // the same condition guards the restore below.
                    if (FastZPR && visibleEntityCache != null)
                        entitiesParams.GfxParams.ForceGray = true;

                    // DrawFastTransparentRendered is the routine run for the transparency pass;
                    // the per-entity callback chosen above travels in entitiesParams.
                    DrawEntitiesWithTransparency<DrawEntitiesRenderedParams>(entitiesParams,
                                                                              DrawFastTransparentRendered);

                    if (FastZPR && visibleEntityCache != null)
                        entitiesParams.GfxParams.ForceGray = oldForceGray;
                }
            }

            // Closes the environment even when only the transparent pass ran.
            sceneParams.RenderContext.CloseEnvironment();
        }

        /// <summary>
        /// True only when the scan found transparency and either accurate transparency is off or
        /// drawing is inside a block reference. Example: AccurateTransparency true and no current
        /// block reference gives false even with transparent entities present.
        /// </summary>
        private bool ShouldDrawTransparentEntities(DrawEntitiesParams entitiesParams)
        {
            return (!AccurateTransparency || Entities.CurrentBlockReference != null) &&
                   entitiesParams.transparencyFound;
        }

        /// <summary>
        /// Draws the hidden-lines display mode. It picks graphics attributes from the polygon and
        /// wire color methods, and three color-pass callbacks plus shaders from the lighting and
        /// backface settings. Then it draws the hidden-line geometry and the grid. Unless drawing
        /// for depth, it adds the transparent pass, the accurate-transparency top layer and the
        /// dashed hidden-line edges.
        /// </summary>
        private void DrawHiddenLinesScene(DrawSceneParams sceneParams, DisplayModeSettings edgesSettings,
                                     System.Collections.Generic.IList<Entities.Entity> entList, bool skipGrid)
        {
            // All three callbacks and gfxAttrs stay null unless a case or branch below assigns
            // them; gfxAttrs stays null if ColorMethod matches no case.
            ColoredWireAttributes gfxAttrs = null;
            ColorPassCallback opaquePass = null;
            ColorPassCallback transparentPass = null;
            ColorPassCallback overlayPass = null;
            // The polygon color method and the wire color method together pick one of six
            // attribute objects. The wire color is passed in only when wires do not follow entity
            // color.
            switch (HiddenLines2.ColorMethod)
            {
                case hiddenLinesColorMethodType.EntityColor:
                    if (HiddenLines2.WireColorMethod == edgeColorMethodType.EntityColor)
                    {
                        // Wires follow entity color here, so only the default color and layers are
                        // given.
                        gfxAttrs = CreateGfxAttributes<ByLayerWireAttributes>();
                        gfxAttrs.Init(DefaultColor, Layers);
                    }
                    else
                    {
                        gfxAttrs = CreateGfxAttributes<ColoredWireAttributes>();
                        gfxAttrs.Initialize(DefaultColor, HiddenLines.WireColor, Layers);
                    }
                    break;
                case hiddenLinesColorMethodType.EntityMaterial:
                    // With entity-colored wires the color-only attributes need no initialization.
                    if (HiddenLines2.WireColorMethod == edgeColorMethodType.EntityColor)
                        gfxAttrs = CreateGfxAttributes<ColorOnlyAttributes>();
                    else
                    {
                        gfxAttrs = CreateGfxAttributes<ColorLayerAttributesBase>();
                        gfxAttrs.Initialize(DefaultColor, HiddenLines.WireColor, Layers);
                    }
                    break;
                case hiddenLinesColorMethodType.SingleColor:
                    if (HiddenLines2.WireColorMethod == edgeColorMethodType.EntityColor)
                    {
                        // Polygons use the single PolygonColor while wires keep the entity color,
                        // with DefaultColor and layers as fallbacks.
                        gfxAttrs = CreateGfxAttributes<ColorMethodAttributes>();
                        gfxAttrs.Initialize(HiddenLines2.PolygonColor, DefaultColor, Layers);
                    }
                    else
                    {
                        // The single case built with a constructor rather than
                        // CreateGfxAttributes; it takes both fixed colors at once.
                        gfxAttrs = new HiddenLinesSingleColorWireAttributes(HiddenLines2.PolygonColor,
                                                                            HiddenLines.WireColor, Layers);
                    }
                    break;
            }

            // Defaults to the unlit shader; only the single-color-backface branch below and the
            // transparent pass switch wireShader to the rendering shader.
            wireShader = shaderType.unLightingShader;
            // PrepareEntitySelection is the default transparent handler; only the unlit
            // single-color-backface branch swaps it.
            HiddenLinesDrawParams.HiddenLinesDrawCallback selectionHandler = PrepareEntitySelection;

            // Three branches: lighting on; lighting off with single-color backfaces; lighting off
            // otherwise. Each assigns the opaque, transparent and overlay passes.
            if (HiddenLines2.Lighting)
            {
                // If ColorMethod matches neither case, the opaque and overlay passes stay null and
                // so does the transparent pass copied from overlay.
                switch (HiddenLines.ColorMethod)
                {
                    case hiddenLinesColorMethodType.SingleColor:
                    case hiddenLinesColorMethodType.EntityMaterial:
                        opaquePass = ApplyPolygonMaterial;
                        overlayPass = ApplyShadedColor;
                        break;
                    case hiddenLinesColorMethodType.EntityColor:
                        opaquePass = ApplyShadedColor;
                        overlayPass = ApplyShadedColor;
                        break;
                }
                transparentPass = overlayPass;
            }
            else if (Backface.ColorMethod == backfaceColorMethodType.SingleColor)
            {
                // Transparent entities reuse the opaque callback here, while the overlay draws the
                // wireframe selection through the rendering shader.
                if (HiddenLines.ColorMethod == hiddenLinesColorMethodType.EntityMaterial)
                    opaquePass = ApplyTexturedColor;
                else
                    opaquePass = ApplyFrontAmbientSelection;
                transparentPass = opaquePass;
                wireShader = shaderType.RenderingShader;
                overlayPass = ApplyWireframeSelection;
                selectionHandler = DrawEntityWithSelection;
            }
            else
            {
                // Without lighting or single-color backfaces, the opaque pass is wireframe-based
                // and the overlay and transparent passes use shaded color.
                if (HiddenLines.ColorMethod == hiddenLinesColorMethodType.EntityMaterial)
                    opaquePass = ApplyTexturedWireframe;
                else
                    opaquePass = ApplyWireframeSelection;
                overlayPass = ApplyShadedColor;
                transparentPass = overlayPass;
            }

            // The flag tells the render context whether all polygons share one color when it
            // resets its remembered colors.
            renderContext.InitializePreviousColorsHiddenLines(HiddenLines2.ColorMethod == hiddenLinesColorMethodType.SingleColor);
            renderContext.SetState(depthStencilStateType.NormalZBuffer);
            renderContext.SetLighting(HiddenLines2.Lighting);
            // Same condition as the two lit branches above: the shaded shader and
            // ShaderParams.Lighting are lit when lighting is on or backfaces use a single color. A
            // null ShaderParams is skipped.
            if (HiddenLines2.Lighting || Backface.ColorMethod == backfaceColorMethodType.SingleColor)
            {
                shadedShader = shaderType.RenderingShader;
                if (sceneParams.ShaderParams != null)
                    sceneParams.ShaderParams.Lighting = true;
            }
            else
            {
                shadedShader = shaderType.unLightingShader;
                if (sceneParams.ShaderParams != null)
                    sceneParams.ShaderParams.Lighting = false;
            }

            // With drawEdges true the edge condition in ApplyRasterizerState is always met, so the
            // state is CullCounterClockwiseFace when backfaces are culled and
            // CullCounterClockwiseFaceSolid otherwise.
            ApplyRasterizerState(edgesSettings, true);
            // Example: WireThickness 2 and LineWeightFactor 1.5 give 3 for both point and line
            // size.
            float wireThickness = HiddenLines2.WireThickness * sceneParams.LineWeightFactor;
            sceneParams.RenderContext.SetPointSize(wireThickness, false, false);
            sceneParams.RenderContext.SetLineSize(wireThickness, false, false);

            // Unlike the rendered pass, these params use line weight factor 1 and an identity
            // transform; the dashed pass later writes the scene line weights back. ShowTransparent
            // is on only for entity-material coloring.
            var entitiesParams = new HiddenLinesDrawParams(this, sceneParams.Viewport, 1f, SelectionLineWeightScaleFactor,
                                                        SelectEntities(sceneParams.Simplify, entList),
                                                        gfxAttrs, false, sceneParams.Simplify,
                                                        sceneParams.ShaderParams, false, new Geometry.Identity(),
                                                        sceneParams.SelectionStatus, sceneParams.PlanarReflections)
                                   {
                                       OpaquePass = opaquePass,
                                       TransparentPass = transparentPass,
                                       OverlayPass = overlayPass,
                                       ShaderParams2 = sceneParams.ShaderParams,
                                       TransparentHandler = selectionHandler,
                                       ShowTransparent = (HiddenLines.ColorMethod == hiddenLinesColorMethodType.EntityMaterial)
                                   };
            ((RenderParams)entitiesParams.GfxParams).materials = this.Materials;

            // Lights are saved and disabled only for unlit single-color backfaces. The restore at
            // the end runs only when savedLights is non-null.
            bool[] savedLights = null;
            if (Backface.ColorMethod == backfaceColorMethodType.SingleColor && !HiddenLines2.Lighting)
                SaveAndDisableLights(sceneParams.ShaderParams, ref savedLights);

            // Draws the hidden-line geometry before the grid and before any transparent or dashed
            // pass, which run on top of it.
            DrawHiddenLines(entitiesParams);

            if (!skipGrid)
                sceneParams.Viewport.DrawXYPlaneGridAndMarker(Grid.GridRenderMode.PlanarReflectionsGrid, sceneParams.PlanarReflections,
                                                              GetHeight());

            // Depth-only drawing stops here, but the light restore and rasterizer reset below
            // still run.
            if (!renderContext.IsDrawingForDepth)
            {
                if (ShouldDrawTransparentEntities(entitiesParams))
                {
                    // Same rule as the rendered pass: the fast variant needs hardware acceleration
                    // and backfaces that are not culled.
                    entitiesParams.DrawTransparentCallback = controlData.isHardwareAccelerated &&
                                                             Backface.ColorMethod != backfaceColorMethodType.Cull
                                                                 ? (DrawTransparentEntityRenderedDelegate)
                                                                   DrawHiddenLinesFastEntity
                                                                 : DrawHiddenLinesEntity;

                    // For unlit single-color backfaces, lighting is turned on just for
                    // transparency and the passes change to ambient/diffuse variants. These local
                    // values also feed the dashed z-buffer pass below.
                    if (Backface.ColorMethod == backfaceColorMethodType.SingleColor && !HiddenLines2.Lighting)
                    {
                        renderContext.SetLighting(true);
                        if (HiddenLines.ColorMethod == hiddenLinesColorMethodType.EntityMaterial)
                            opaquePass = ApplyTexturedFrontAmbientDiffuse;
                        else
                            opaquePass = ApplyAmbientDiffuseSelection;
                        wireShader = shaderType.RenderingShader;
                        overlayPass = ApplyAmbientDiffuseSelection;
                    }

                    // Written back whether or not the branch above changed them.
                    entitiesParams.OpaquePass = opaquePass;
                    entitiesParams.OverlayPass = overlayPass;

                    // Here ForceGray depends only on FastZPR, with no visible-entity cache check
                    // as in the rendered path; the previous value is restored after the pass.
                    bool oldForceGray = entitiesParams.GfxParams.ForceGray;
                    if (FastZPR)
                        entitiesParams.GfxParams.ForceGray = true;

                    DrawEntitiesWithTransparency<HiddenLinesDrawParams>(entitiesParams, DrawHiddenLinesEntities);

                    if (FastZPR)
                        entitiesParams.GfxParams.ForceGray = oldForceGray;
                }

                // The accurate-transparency top layer is skipped for single-color polygons.
                // Lighting is turned on first when the scene is lit.
                if (AccurateTransparency && HiddenLines2.ColorMethod != hiddenLinesColorMethodType.SingleColor)
                {
                    if (HiddenLines2.Lighting || Backface.ColorMethod == backfaceColorMethodType.SingleColor)
                        renderContext.SetLighting(true);
                    DrawHiddenLinesSurfaceTransparencyTopLayer(sceneParams, entitiesParams.GfxParams.SelectionColor);
                }

                // Dashed hidden lines. Without accurate transparency, entities are first redrawn
                // into the depth buffer only, with color writes off. Edges, and silhouettes when
                // enabled, are then drawn stippled with depth writes off. Last they are drawn
                // solid with depth writing on.
                if (HiddenLines2.DashedHiddenLines)
                {
                    if (!AccurateTransparency)
                    {
                        renderContext.SetState(blendStateType.NoColorWrite);
                        entitiesParams.DrawTransparentCallback = DrawHiddenLinesEntity;
                        
                        // The params were built with line weight factor 1, so the scene factors
                        // are written back before reuse.
                        entitiesParams.GfxParams.LineWeightFactor = sceneParams.LineWeightFactor;
                        entitiesParams.GfxParams.SelectionLineWeightScaleFactor =
                            SelectionLineWeightScaleFactor;
                        // Marks this pass as depth-only for the hidden-line drawing routine.
                        entitiesParams.drawZBufferOnly = true;
                        entitiesParams.OpaquePass = opaquePass;
                        entitiesParams.OverlayPass = overlayPass;
                        DrawHiddenLinesEntities(entitiesParams);
                        renderContext.SetState(blendStateType.ColorWriteAll);
                    }

                    renderContext.SetLighting(false);
                    renderContext.SetState(depthStencilStateType.DoNotWriteToZBufferAlwaysPassWrite);
                    // Evaluated once so the stippled and solid passes agree on whether silhouettes
                    // are drawn.
                    bool hasShadedHiddenLines =
                        ShouldDrawSilhouettes(edgesSettings, sceneParams.Simplify);
                    // Stipple factor 3 with the configured dash pattern; the camera is passed
                    // along with them.
                    renderContext.SetLineStipple(3, HiddenLines2.DashedHiddenLinesPattern,
                                                 sceneParams.Viewport.Camera);
                    renderContext.EnableLineStipple(true);
                    // The true flag selects the dashed hidden-line thickness and color in the edge
                    // and silhouette routines.
                    DrawEdges4(sceneParams, edgesSettings, true);
                    if (hasShadedHiddenLines)
                        DrawSilhouettes2(sceneParams, edgesSettings, true);

                    // Stippling is disabled and depth writing is enabled before the solid pass.
                    renderContext.EnableLineStipple(false);
                    renderContext.SetState(depthStencilStateType.WriteToZBuffer);

                    // Solid pass with the settings' own edge thickness and color.
                    DrawEdges4(sceneParams, edgesSettings, false);
                    if (hasShadedHiddenLines)
                    {
                        // Silhouettes in the solid pass need the Solid rasterizer state rather
                        // than the culling state set earlier.
                        renderContext.SetState(rasterizerStateType.Solid);
                        DrawSilhouettes2(sceneParams, edgesSettings, false);
                    }

                    renderContext.EnableLineStipple(false);
                    // Leaves the depth state as normal for later drawing.
                    renderContext.SetState(depthStencilStateType.NormalZBuffer);
                }
            }
            // Restores the lights saved when single-color backfaces were drawn without lighting.
            if (savedLights != null)
                RestoreLights(sceneParams.ShaderParams, savedLights);

            // The rasterizer is reset to Solid whichever branches ran, including when drawing for
            // depth.
            renderContext.SetState(rasterizerStateType.Solid);     
        }

        /// <summary>
        /// Never returns false; without simplification any other mode returns true; with
        /// simplification only Always returns true. Example: simplify true and a mode other than
        /// Never or Always gives false.
        /// </summary>
        private bool ShouldDrawSilhouettes(DisplayModeSettings edgesSettings, bool simplify)
        {
            return edgesSettings.SilhouettesDrawingMode != silhouettesDrawingType.Never &&
                   (!simplify || edgesSettings.SilhouettesDrawingMode == silhouettesDrawingType.Always);
        }

        /// <summary>
        /// Computes the frustum of the viewport indexed by entitiesParams.EntityCount, wraps it in
        /// a new FrustumParams and marks the batch. Clearing Frustum during the bounds test changes
        /// only this new object.
        /// </summary>
        internal void CullEntitiesInFrustum<T>(EntityBatch<T> entitiesParams, bool zBufferOnly)
            where T : Entities.Entity
        {
            FrustumParams frusumParamsClone =
                new FrustumParams(Viewports[entitiesParams.EntityCount].ComputeFrustum(zBufferOnly), this);
            MarkEntitiesInFrustum<T>(entitiesParams, frusumParamsClone);
        }

        /// <summary>
        /// Sets pointInFrustum on every entity in Entities2, unless the bounds test returns false,
        /// in which case no flags change. Selected batches, or batches whose bounds fully fit the
        /// frustum, need only per-viewport visibility. Otherwise an entity needs both visibility
        /// and a frustum hit.
        /// </summary>
        internal void MarkEntitiesInFrustum<T>(EntityBatch<T> entitiesParams,
            FrustumParams frusumParamsClone) where T : Entities.Entity
        {
            if (!TestBoundsAgainstFrustum(entitiesParams, frusumParamsClone)) return;
            int cnt = entitiesParams.Entities2.Count;
            // A null Frustum here means the bounds test found all eight corners inside, or the
            // batch is selected, so every entity counts as inside.
            bool allVisible = entitiesParams.Selected || frusumParamsClone.Frustum == null;
            if (allVisible)
            {
                for (int i = 0; i < cnt; i++)
                {
                    Entities.Entity ent = entitiesParams.Entities2[i];
                    ent.pointInFrustum =
                        ent.IsVisibleInViewport(entitiesParams.EntityCount, layerCollection);
                }
                return;
            }
            for (int i = 0; i < cnt; i++)
            {
                Entities.Entity ent = entitiesParams.Entities2[i];
                // Short-circuit evaluation skips the frustum test for entities not visible in this
                // viewport.
                ent.pointInFrustum = ent.IsVisibleInViewport(entitiesParams.EntityCount, layerCollection) &&
                                     ent.IsInFrustum(frusumParamsClone);
            }
        }

        /// <summary>
        /// Same as CullEntitiesInFrustum, but marks through MarkVisibleEntitiesInFrustum, which
        /// tests layer visibility rather than per-viewport visibility.
        /// </summary>
        internal void CullVisibleEntities<T>(EntityBatch<T> entitiesParams, bool zBufferOnly)
            where T : Entities.Entity
        {
            FrustumParams frusumParamsClone =
                new FrustumParams(Viewports[entitiesParams.EntityCount].ComputeFrustum(zBufferOnly), this);
            MarkVisibleEntitiesInFrustum<T>(entitiesParams, frusumParamsClone);
        }

        /// <summary>
        /// Same pattern as MarkEntitiesInFrustum, but visibility comes from the layers and the
        /// attribute-reference visibility mode instead of the viewport index.
        /// </summary>
        internal void MarkVisibleEntitiesInFrustum<T>(EntityBatch<T> entitiesParams,
            FrustumParams frusumParamsClone) where T : Entities.Entity
        {
            if (!TestBoundsAgainstFrustum(entitiesParams, frusumParamsClone)) return;
            int cnt = entitiesParams.Entities2.Count;
            if (entitiesParams.Selected || frusumParamsClone.Frustum == null)
            {
                for (int i = 0; i < cnt; i++)
                {
                    Entities.Entity ent = entitiesParams.Entities2[i];
                    ent.pointInFrustum = ent.IsVisible(Layers, AttributeReferenceVisibilityMode);
                }
                return;
            }

            for (int i = 0; i < cnt; i++)
            {
                Entities.Entity ent = entitiesParams.Entities2[i];
                ent.pointInFrustum = ent.IsVisible(Layers, AttributeReferenceVisibilityMode) &&
                                     ent.IsInFrustum(frusumParamsClone);
            }
        }

        /// <summary>
        /// Returns false only for an unselected batch with no frustum. For an unselected batch it
        /// tests the eight corners of the scene-extents override, or else of the batch bounds. If
        /// all eight are inside it sets Frustum to null, telling callers to skip per-entity tests.
        /// Selected batches return true untested.
        /// </summary>
        private bool TestBoundsAgainstFrustum<T>(EntityBatch<T> entitiesParams, FrustumParams frusumParamsClone)
            where T : Entities.Entity
        {
            if (!entitiesParams.Selected)
            {
                if (frusumParamsClone.Frustum == null)
                    return false;
                Geometry.Point3D[] corners;
                // When the scene extents are overridden, those extents are tested instead of the
                // batch's own min and max points.
                if (sceneBounds.OverrideSceneExtents)
                {
                    corners = Geometry.Utility.GetBoundingBoxCorners(sceneBounds.Min,
                                                                     sceneBounds.Max);
                }
                else
                {
                    corners = Geometry.Utility.GetBoundingBoxCorners(entitiesParams.MinPoint,
                                                                     entitiesParams.MaxPoint);
                }

                // Zero tolerance. Example: corner 3 outside breaks at j = 3 and keeps the frustum;
                // only reaching j = 7 with every corner inside clears it.
                for (int j = 0; j < 8; j++)
                {
                    if (!Geometry.Utility.IsInFrustum(frusumParamsClone.Frustum,
                                                      corners[j], 0d))
                        break;
                    if (j == 7)
                        frusumParamsClone.Frustum = null;
                }
            }
            return true;
        }

        /// <summary>
        /// Linear search of the viewport collection with ==; returns the first matching index, or
        /// -1 when none matches.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        internal int FindViewportIndex(Viewport viewport)
        {
            for (int i = 0; i < viewportCollection.Count; i++)
            {
                if (viewportCollection[i] == viewport)
                    return i;
            }
            return -1;
        }

        /// <summary>
        /// Vertex selection is drawn only in vertex filter mode and only outside z-buffer-only
        /// drawing. It also needs either an active visible selection, or selection in progress with
        /// a box or pick action; &amp;&amp; binds tighter than ||.
        /// </summary>
        private bool ShouldDrawVertexSelection(DrawSceneParams sceneParams)
        {
            if (SelectionFilterMode == selectionFilterType.Vertex)
            {
                if (IsVisibleSelectionActive() || IsSelecting() && IsVisibleBoxOrPickAction(currentAction))
                    return !sceneParams.ZBufferOnly;
            }
            return false;
        }

        /// <summary>
        /// Draws the overlays in two phases. Vertices, contrast outlines and wires use the unlit
        /// shader and black wireframe color. FEM restraints, loads and joints then use the lit
        /// rendering shader with normalized normals, which are turned off again at the end.
        /// </summary>
        private void DrawSceneOverlays(DrawSceneParams sceneParams)
        {
            Viewport viewport = sceneParams.Viewport;
            bool simplify = sceneParams.Simplify;
            renderContext.SetLighting(false);
            renderContext.SetShader(shaderType.unLightingShader, null, false);
            renderContext.SetState(depthStencilStateType.NormalZBuffer);
            renderContext.SetColorWireframe(System.Drawing.Color.Black, false);

            // Vertices are drawn when the viewport's wireframe silhouette cache is valid or vertex
            // selection is active; the status passed is always Permanent.
            bool vertexMode = ShouldDrawVertexSelection(sceneParams);
            if (viewport.wireframeSilhouettesCacheIsValid || vertexMode)
            {
                DrawSelectionVertices(viewport, Entities, vertexMode, selectionStatusType.Permanent);
            }
            if (showingNotSelectedEntitiesSilhouettes)
            {
                // Outlines of unselected entities use a color that contrasts with the background
                // and a 1-unit line.
                System.Drawing.Color entColor = Background.GetContrastColor();
                renderContext.SetLineSize(1f);
                renderContext.SetColorWireframe(entColor);
                var wireEntitiesParams = new DrawEntitiesParams(this, viewport, 1f, 1f, Entities,
                           new DrawParams(),
                           new GfxAttributes(entColor), false, false, null, false, new Geometry.Identity(),
                           sceneParams.SelectionStatus,
                           false);
                DrawNormalsPass(wireEntitiesParams);
            }

            if (showingNotSelectedEntitiesWires)
            {
                GfxAttributes gfxAttrs;

                // Hidden-lines mode with single-color polygons gives wires the fixed wire color;
                // every other case uses per-entity color with DefaultColor and layer fallbacks.
                if ((viewport.DisplayMode == displayType.HiddenLines) &&
                    (HiddenLines.ColorMethod == hiddenLinesColorMethodType.SingleColor))
                    gfxAttrs = new GfxAttributes(HiddenLines.WireColor);
                else
                    gfxAttrs = new GfxAttributesColor(DefaultColor, Layers);

                var wiresParams = new DirectionEntitiesParams(this, viewport, 1f, SelectionLineWeightScaleFactor, Entities,
                                                                      gfxAttrs, false, simplify,
                                                                      sceneParams.ShaderParams, false, new Geometry.Identity(), sceneParams.SelectionStatus,
                                                                      false);
                // The cast requires DirectionEntitiesParams to hold DrawDirectionParams. Viewport
                // and Height are filled in here for the direction drawing.
                var directionParams = (DrawDirectionParams)wiresParams.GfxParams;
                directionParams.Viewport = viewport;
                directionParams.Height = GetHeight();
                directionParams.Blocks = wiresParams.GfxParams.Blocks;
                directionParams.Layers = wiresParams.GfxParams.Layers;
                directionParams.FontDefs = wiresParams.GfxParams.FontDefs;
                directionParams.TextStyles = wiresParams.GfxParams.TextStyles;

                renderContext.SetShader(shaderType.unLightingShader, null, false);
                // The flag is on only while DrawDirectionEntities runs and is cleared right after.
                inWireframeHiddenOrFlatPhase = true;
                DrawDirectionEntities(wiresParams);
                inWireframeHiddenOrFlatPhase = false;
            }
            renderContext.SetLighting(true);

            // After the unlit overlays, lighting and the rendering shader come back on; per-frame
            // constants are uploaded only when a shader technique is active.
            renderContext.SetShader(shaderType.RenderingShader, sceneParams.ShaderParams, false);
            if (renderContext.CurrentShaderTechnique != null)
                renderContext.UpdateConstantBufferPerFrame(sceneParams.ShaderParams);

            renderContext.SetState(rasterizerStateType.CullCounterClockwiseFace);
            // A near-black material with a dark gray (25, 25, 25) third color is the baseline
            // before the FEM glyphs; each glyph group below sets its own material.
            renderContext.SetMaterial(System.Drawing.Color.Black, System.Drawing.Color.Black,
                                      System.Drawing.Color.FromArgb(25, 25, 25),
                                      System.Drawing.Color.Black, 0f, false);
            renderContext.NormalizeNormals(true);

            // Restraints are drawn only for FemMesh entities that are unselected, visible and on a
            // visible layer; the layer is looked up by name.
            if (showForcesAndEmphasisWhenProcessingResults)
            {
                renderContext.SetMaterial(ConstraintSolveColor, ConstraintSolveColor, System.Drawing.Color.Black,
                                          System.Drawing.Color.White, 1f, false);
                for (int i = 0; i < entityList.baseList.Count; i++)
                {
                    Entities.Entity ent = entityList.baseList[i];
                    if (ent is Entities.FemMesh && !ent.Selected &&
                        layerCollection[ent.LayerName].Visible && ent.Visible)
                        ((Entities.FemMesh)ent).DrawRestraints(renderContext, restraintMeshSizeX, restraintMeshSizeY,
                                                               restraintMeshSizeZ);
                }
            }
            // Results display draws three glyph groups, each with its own material: loads, surface
            // pressure loads, and point forces for beam or 2D beam studies only.
            if (showForcesAndEmphasisWhenDisplayingResults)
            {
                renderContext.SetMaterial(ForceColor, ForceColor, System.Drawing.Color.Black,
                                          System.Drawing.Color.White, 1f, false);
                for (int i = 0; i < entityList.baseList.Count; i++)
                {
                    Entities.Entity ent = entityList.baseList[i];
                    if (ent is Entities.FemMesh && !ent.Selected &&
                        layerCollection[ent.LayerName].Visible && ent.Visible)
                        ((Entities.FemMesh)ent).DrawLoads(renderContext, forceHeadSize, forceLength);
                }
                renderContext.SetMaterial(PressSurfaceLoadColor, PressSurfaceLoadColor, System.Drawing.Color.Black,
                                          System.Drawing.Color.White, 1f, false);
                for (int i = 0; i < entityList.baseList.Count; i++)
                {
                    Entities.Entity ent = entityList.baseList[i];
                    if (ent is Entities.FemMesh && !ent.Selected &&
                        layerCollection[ent.LayerName].Visible && ent.Visible)
                        ((Entities.FemMesh)ent).DrawLoadsPress(renderContext, forceHeadSize);
                }
                renderContext.SetMaterial(BeamLoadColor, BeamLoadColor, System.Drawing.Color.Black,
                                          System.Drawing.Color.White, 1f, false);
                for (int i = 0; i < entityList.baseList.Count; i++)
                {
                    Entities.Entity ent = entityList.baseList[i];
                    if (ent is Entities.FemMesh && !ent.Selected &&
                        layerCollection[ent.LayerName].Visible && ent.Visible)
                    {
                        var mesh = (Entities.FemMesh)ent;
                        // Point forces are drawn only for beam and 2D beam studies.
                        if (mesh.IsBeamStudy || mesh.IsBeam2DStudy)
                            mesh.DrawPunctualForce(renderContext, forceHeadSize);
                    }
                }
            } 
            // Truss joints use the same entity filter with a fixed DeepSkyBlue material.
            if (showForcesAndEmphasisWhenDisplayingResultsForTrusses)
            {
                renderContext.SetMaterial(System.Drawing.Color.DeepSkyBlue, System.Drawing.Color.DeepSkyBlue,
                                          System.Drawing.Color.Black, System.Drawing.Color.White, 1f, false);
                for (int i = 0; i < entityList.baseList.Count; i++)
                {
                    Entities.Entity ent = entityList.baseList[i];
                    if (ent is Entities.FemMesh && !ent.Selected &&
                        layerCollection[ent.LayerName].Visible && ent.Visible)
                        ((Entities.FemMesh)ent).DrawJoints(renderContext, jointSize, loadArrowMaxLength);
                }
            }
            renderContext.NormalizeNormals(false);
        }

        /// <summary>
        /// Draws entity vertices as square points in the background-contrast color. The given
        /// status is used only in vertex mode, otherwise Permanent. Temporary status selects the
        /// dynamic selection color. The unlit shader is set back afterwards.
        /// </summary>
        private void DrawSelectionVertices(Viewport viewport,
                                           System.Collections.Generic.IList<Entities.Entity> entList,
                                           bool vertexMode, selectionStatusType selectionStatus)
        {
            SetupVertexPoints(viewport);
            var gfxAttributes = new GfxAttributes(Background.GetContrastColor());
            var wireEntitiesParams = new DrawEntitiesParams(this, viewport, 1f, 1f, entList,
                                           new DrawParams(),
                                           gfxAttributes, false, false,
                                           null, false, new Geometry.Identity(),
                                           vertexMode ? selectionStatus : selectionStatusType.Permanent, false);
            wireEntitiesParams.GfxParams.ColorMode = colorType.Wireframe;
            // Both the inside and the normal selection color get the same value.
            wireEntitiesParams.GfxParams.InsideSelectionColor = wireEntitiesParams.GfxParams.SelectionColor =
                                                                selectionStatus == selectionStatusType.Temporary
                                                                    ? SelectionColorDynamic
                                                                    : SelectionColor;
            DrawVertices(wireEntitiesParams);
            renderContext.SetShader(shaderType.unLightingShader, null, false);
        }

        /// <summary>
        /// Square-point shader. Point size is the viewport's silhouette thickness times the
        /// vertical scaling level; example: thickness 3 and scaling 1.5 give 4.5. Clockwise faces
        /// are culled.
        /// </summary>
        private void SetupVertexPoints(Viewport vp)
        {
            renderContext.SetShader(shaderType.pointSquaredShader, null, false);
            renderContext.SetPointSize((vp.WireframeSilhouettesAndNotSelectedEntitiesThickness) *
                                       Geometry.Utility.GetScalingLevel().Height, false, false);
            renderContext.SetState(rasterizerStateType.CullClockwiseFace);
        }

        /// <summary>
        /// Same sizing and culling as SetupVertexPoints, but with the round-point shader.
        /// </summary>
        private void SetupSelectedVertexPoints(Viewport vp)
        {
            renderContext.SetShader(shaderType.pointRoundShader, null, false);
            renderContext.SetPointSize((vp.WireframeSilhouettesAndNotSelectedEntitiesThickness) *
                                       Geometry.Utility.GetScalingLevel().Height, false, false);
            renderContext.SetState(rasterizerStateType.CullClockwiseFace);
        }

        /// <summary>
        /// Draws direction glyphs with lighting off. Entities that are invisible or outside the
        /// frustum are skipped. The whole loop stops when ShouldSimplifyFrame reports true. Block
        /// references recurse through ApplyAttributesOrDrawBlock, with this method passed as the
        /// callback.
        /// </summary>
        private void DrawDirectionEntities(DirectionEntitiesParams entitiesParams)
        {
            DrawParams drawParams = entitiesParams.GfxParams;
            // The attributes are cloned once before the loop and passed to
            // ApplyAttributesOrDrawBlock along with each entity.
            var originalGfxAttrs = (GfxAttributes)drawParams.Attributes.Clone();
            renderContext.SetLighting(false);
            for (int i = 0; i < entitiesParams.entList.Count; i++)
            {
                var entity = entitiesParams.entList[i];
                if (!entity.IsVisibleAndInFrustum(drawParams.Parents, Layers,
                                                  AttributeReferenceVisibilityMode))
                    continue;
                // break rather than continue: once simplification triggers, no further entities
                // are drawn in this call.
                if (ShouldSimplifyFrame(entitiesParams.simplify))
                    break;
                if (ApplyAttributesOrDrawBlock<DirectionEntitiesParams>(entitiesParams, entity, originalGfxAttrs,
                                                                        DrawDirectionEntities))
                {
                    // The wire color comes from the current attributes; the selection color
                    // applies only when ShouldDrawEntityInPass is true.
                    ApplyWireSelectionColor(drawParams, drawParams.Attributes.GetColor(),
                                            ShouldDrawEntityInPass<DrawParams>(drawParams.ParentSelected, drawParams, entity));
                    drawParams.RenderContext = renderContext;
                    entity.DrawDirection((DrawDirectionParams)drawParams);
                }
            }
        }

        /// <summary>
        /// Always false when ForceGray is set. Otherwise true when the parent is selected, or when
        /// the entity reports a selected parent or attribute reference for the params' selection
        /// status.
        /// </summary>
        internal bool ShouldDrawEntityInPass<T>(bool parentSelected, T entitiesListParams, Entities.Entity entity)
            where T : DrawParams
        {
            return !entitiesListParams.ForceGray &&
                   (parentSelected ||
                    entity.IsSomeParentSelectedOrAttributeReferenceSelected(
                        entitiesListParams.Parents, entitiesListParams.SelectionStatus));
        }

        /// <summary>
        /// Resets the cached colors and sets the rasterizer state. Without shader support it sets
        /// the rendering shader with no parameters and returns; otherwise it enables the shader and
        /// uploads the per-frame constants.
        /// </summary>
        private void PrepareRenderState(DrawSceneParams sceneParams,
                                        DisplayModeSettings edgesSettings,
                                        bool drawEdges)
        {
            renderContext.InitializePreviousColors();
            ApplyRasterizerState(edgesSettings, drawEdges);

            if (!renderContext.ShadersSupported)
            {
                renderContext.SetShader(shaderType.RenderingShader, null, false);
                return;
            }

            renderContext.GetShaderAndEnable(sceneParams.ShaderParams);
            renderContext.UpdateConstantBufferPerFrame(sceneParams.ShaderParams);
        }

        /// <summary>
        /// Four outcomes. With culled backfaces: CullCounterClockwiseFace when edges, internal
        /// wires or drawEdges apply, else SolidCCW. Otherwise: CullCounterClockwiseFaceSolid or
        /// Solid. Example: Cull, no edges, no internal wires, drawEdges false gives SolidCCW. The
        /// result is kept in RasterizerState before being applied.
        /// </summary>
        private void ApplyRasterizerState(DisplayModeSettings edgesSettings, bool drawEdges)
        {
            if (backfaceStyle.ColorMethod == backfaceColorMethodType.Cull)
            {
                if ((edgesSettings.ShowEdges || edgesSettings != null && edgesSettings.ShowInternalWires) || drawEdges)
                {
                    RasterizerState = rasterizerStateType.CullCounterClockwiseFace;
                }
                else
                {
                    RasterizerState = rasterizerStateType.SolidCCW;
                }
            }
            else if ((edgesSettings.ShowEdges || (edgesSettings != null && edgesSettings.ShowInternalWires)) ||
                     drawEdges)
            {
                RasterizerState = rasterizerStateType.CullCounterClockwiseFaceSolid;
            }
            else
            {
                RasterizerState = rasterizerStateType.Solid;
            }
            renderContext.SetState(RasterizerState);
        }

        /// <summary>
        /// Draws visible edges when ShowEdges is on. drawEdges true takes the dashed hidden-line
        /// thickness and color; otherwise the settings' edge thickness and color apply. Line size
        /// is set even when nothing is drawn.
        /// </summary>
        private void DrawEdges2(DrawSceneParams sceneParams, DisplayModeSettings edgesSettings, bool drawEdges)
        {
            float thickness;
            System.Drawing.Color edgesColor = System.Drawing.Color.Empty;
            if (drawEdges)
            {
                thickness = HiddenLines2.DashedHiddenLinesThickness;
                edgesColor = HiddenLines2.DashedHiddenLinesColor;
            }
            else
            {
                thickness = edgesSettings.EdgeThickness;
            }
            renderContext.SetLineSize(thickness*sceneParams.LineWeightFactor, false, false);
            renderContext.EnableThickLinesInPolygonLineMode();
            if (edgesSettings.ShowEdges)
            {
                var entListTemp = sceneParams.Entities;

                // With entity-colored edges, Flat mode returns without drawing. Rendered mode uses
                // color-plus-material attributes; other modes use color attributes.
                if (edgesSettings.EdgeColorMethod == edgeColorMethodType.EntityColor)
                {
                    if (sceneParams.Viewport.DisplayMode == displayType.Flat)
                        return;

                    GfxAttributes entitiesColoringMethodAttributes;
                    if (sceneParams.Viewport.DisplayMode == displayType.Rendered)
                        entitiesColoringMethodAttributes = CreateGfxAttributes<GfxAttributesColorMaterial>();
                    else
                        entitiesColoringMethodAttributes = CreateGfxAttributes<GfxAttributesColor>();

                    var entitiesParams = new EdgeDrawParams(this, sceneParams.Viewport,
                                                                                          thickness,
                                                                                          sceneParams.LineWeightFactor,
                                                                                          SelectionLineWeightScaleFactor,
                                                                                          sceneParams.Entities,
                                                                                          entitiesColoringMethodAttributes,
                                                                                          false,
                                                                                          sceneParams.Simplify,
                                                                                          sceneParams.ShaderParams,
                                                                                          false,
                                                                                          new Geometry.Identity(),
                                                                                          sceneParams.SelectionStatus,
                                                                                          sceneParams.PlanarReflections);
                    // With FastZPR and a block-entity list, those entities are drawn directly,
                    // each in its own color. The list then becomes the whole entity collection
                    // when block references exist, and empty otherwise, before DrawEdges3 runs.
                    if (FastZPR && entitiesBelongingToBlocks != null)
                    {
                        sceneParams.RenderContext.SetPointSize(((DrawEdgesParams)entitiesParams.GfxParams).Thickness, true, false);
                        foreach (var e in entitiesBelongingToBlocks)
                        {
                            sceneParams.RenderContext.SetColorWireframe(e.Color, false);
                            e.Draw(entitiesParams.GfxParams);
                        }
                        if (Entities.CurrentBlockReferencesData.Count > 0)
                            entitiesParams.entList = Entities;
                        else entitiesParams.entList = new System.Collections.Generic.List<Entities.Entity>();
                    }
                    DrawEdges3(entitiesParams);
                }
                else
                {
                    var entitiesColoringMethodAttributes = new GfxAttributes(drawEdges ? edgesColor : edgesSettings.EdgeColor);
                    var entitiesParams = new EdgeDrawParams(this, sceneParams.Viewport,
                                                                                          thickness,
                                                                                          sceneParams.LineWeightFactor,
                                                                                          SelectionLineWeightScaleFactor,
                                                                                          sceneParams.Entities,
                                                                                          entitiesColoringMethodAttributes,
                                                                                          false,
                                                                                          sceneParams.Simplify,
                                                                                          sceneParams.ShaderParams,
                                                                                          false,
                                                                                          new Geometry.Identity(),
                                                                                          sceneParams.SelectionStatus,
                                                                                          sceneParams.PlanarReflections);
                    // Same FastZPR handling, but every block entity gets the one fixed edge color,
                    // taken from the attributes with the ForceGray setting.
                    if (FastZPR && entitiesBelongingToBlocks != null)
                    {
                        sceneParams.RenderContext.SetPointSize(((DrawEdgesParams)entitiesParams.GfxParams).Thickness, true, false);
                        sceneParams.RenderContext.SetColorWireframe(entitiesParams.GfxParams.Attributes.GetColor(
                            entitiesParams.GfxParams.ForceGray, this, (Entities.Entity)null), false);
                        foreach (var e in entitiesBelongingToBlocks)
                            e.Draw(entitiesParams.GfxParams);
                        if (Entities.CurrentBlockReferencesData.Count > 0)
                            entitiesParams.entList = Entities;
                        else entitiesParams.entList = new System.Collections.Generic.List<Entities.Entity>();
                    }
                    DrawVisibleEdges(entitiesParams);
                }
                sceneParams.Entities = entListTemp;
            }
        }

        /// <summary>
        /// Returns at once while an animation runs. drawEdges true uses the dashed thickness and
        /// color for both silhouettes and edges. Otherwise the settings' silhouette and edge
        /// thicknesses apply and the depth state is set to WriteToZBufferAlwaysPass. The depth
        /// state is always reset to normal at the end.
        /// </summary>
        private void DrawSilhouettes2(DrawSceneParams sceneParams, DisplayModeSettings edgesSettings, bool drawEdges)
        {
            if (IsAnimationRunning)
                return;
            float silhouetteOrDashedHiddenLinesThickness;
            float edgesThickness;
            GfxAttributes silhouetteAttributesToUse;
            System.Drawing.Color edgesColor;
            bool isHidden = edgesSettings is HiddenLinesSettings;
            edgesColor = System.Drawing.Color.Empty;
            if (drawEdges)
            {
                silhouetteOrDashedHiddenLinesThickness = HiddenLines2.DashedHiddenLinesThickness;
                edgesColor = HiddenLines2.DashedHiddenLinesColor;
                edgesThickness = silhouetteOrDashedHiddenLinesThickness;
            }
            else
            {
                silhouetteOrDashedHiddenLinesThickness = edgesSettings.SilhouetteThickness;
                edgesThickness = edgesSettings.EdgeThickness;
                sceneParams.RenderContext.SetState(depthStencilStateType.WriteToZBufferAlwaysPass);
            }
            // Example: EdgeThickness 1 and LineWeightFactor 2 give edges 2; the silhouette line
            // size is scaled the same way.
            edgesThickness *= sceneParams.LineWeightFactor;
            renderContext.SetLineSize(silhouetteOrDashedHiddenLinesThickness*sceneParams.LineWeightFactor, false, false);
            renderContext.EnableThickLinesInPolygonLineMode();

            // Per-entity color is used only outside Flat mode with entity-colored edges. Otherwise
            // one fixed color: the dashed color when drawEdges, the hidden-lines silhouette color
            // for HiddenLinesSettings, else the edge color.
            if ((sceneParams.Viewport.DisplayMode != displayType.Flat) &&
                (edgesSettings.EdgeColorMethod == edgeColorMethodType.EntityColor))
            {
                if (sceneParams.Viewport.DisplayMode == displayType.Rendered)
                    silhouetteAttributesToUse = CreateGfxAttributes<GfxAttributesColorMaterial>();
                else
                    silhouetteAttributesToUse = CreateGfxAttributes<GfxAttributesColor>();
            }
            else
                silhouetteAttributesToUse = new GfxAttributes(drawEdges ? edgesColor : (isHidden ? HiddenLines.SilhouetteColor : edgesSettings.EdgeColor));

            var entitiesParams = new SilhouetteDrawParams(this, sceneParams.Viewport, 
                SelectionLineWeightScaleFactor,
                                                      sceneParams.Entities,
                                                      silhouetteAttributesToUse,
                                                      false,
                                                      sceneParams.Simplify,
                                                      sceneParams.ShaderParams,
                                                      Entities.CurrentTransformation,
                                                      sceneParams.Viewport.Camera.GetModelViewProjectionMatrix(false),
                                                      sceneParams.Viewport.GetViewFrame(),
                                                      sceneParams.SelectionStatus,sceneParams.PlanarReflections,
												      silhouetteOrDashedHiddenLinesThickness,
                                                      edgesThickness);
            // Inside a block reference, the block's own attributes, layer and materials are
            // applied to the silhouette attributes before drawing.
            if (Entities.CurrentBlockReference != null)
                entitiesParams.GfxParams.Attributes.ApplyEntityAttributes(Entities.CurrentBlockReference,
                                                                   layerCollection[Entities.CurrentBlockReference.LayerName],
                                                                   materialCollection);
            DrawSilhouettes3(entitiesParams);

            sceneParams.RenderContext.SetState(depthStencilStateType.NormalZBuffer);
        }

        /// <summary>
        /// Maps a display type to its settings object. HiddenLines returns HiddenLines2, and any
        /// unlisted value falls back to the Shaded settings.
        /// </summary>
        internal DisplayModeSettings GetDisplayModeSettings(displayType displayType)
        {
            switch (displayType)
            {
                case displayType.Wireframe:
                    return this.Wireframe;
                case displayType.Flat:
                    return this.Flat;
                case displayType.Shaded:
                    return this.Shaded;
                case displayType.Rendered:
                    return this.Rendered;
                case displayType.HiddenLines:
                    return this.HiddenLines2;
                default:
                    return this.Shaded;
            }
        }
    }

    #endregion
}

/*
 * Draws one viewport of the layout in two phases, 3D and then 2D. Draw3D sets up the camera,
 * shaders, clipping and lights, then draws shadows, entities, accurate transparency, grids and the
 * bounding box. DrawScene then draws the 2D layer on top: origin symbol, object manipulator, view
 * cube, license message, rotation axis, selection box, counters, toolbars, legends, labels and the
 * magnifying glass. Helpers resolve line weights and materials, place lights, and turn text into
 * short-lived textures. Everything goes through the shared renderContext, whose Push/Pop pairs
 * must stay balanced. Several textures are built on first use and cached in fields.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using devDept.Diagnostic;
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Collections.Generic;
using static devDept.Diagnostic.Logger;

namespace devDept.Eyeshot
{
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Render Support

        /// <summary>
        /// Starts from the weight of the entity's layer, which is looked up first even when it gets
        /// overridden, so the layer name must resolve in layers. byEntity replaces it with the
        /// entity's own weight. byParent recurses into the parent with a null parent, so a parent
        /// that is itself byParent falls back to its own layer's weight. Any other method, or
        /// byParent with a null parent, keeps the layer value. Example: layer weight 0.5, entity
        /// byParent, parent byEntity with 2 gives 2.
        /// </summary>
        protected static float GetEntityLineWeight(Entity ent, Entity parent, LayerKeyedCollection layers)
        {
            float ew = layers[ent.LayerName].LineWeight;
            switch (ent.LineWeightMethod)
            {
                case colorMethodType.byEntity:
                    ew = ent.LineWeight;
                    break;
                case colorMethodType.byParent:
                    if (parent != null)
                    {
                        ew = ViewportLayout.GetEntityLineWeight(parent, null, layers);
                    }
                    break;
            }
            return ew;
        }

        /// <summary>
        /// Only Polygon and RichPolygon natures turn lighting on and bind the material; every other
        /// nature leaves the context untouched.
        /// </summary>
        public static void SetColorRendered(RenderContextBase context, entityNatureType nature, Material material, bool selected, RenderParams data)
        {
            if (nature == entityNatureType.Polygon || nature == entityNatureType.RichPolygon)
            {
                context.SetLighting(true);
                SetMaterialWithParams(context, material, selected, data);
            }
        }

        /// <summary>
        /// The material is bound first, so the texture flag it returns can be copied into the
        /// shader parameters. Environment mapping runs last so that it sees those updated
        /// parameters. When ShaderParams is null, only the material binding and environment mapping
        /// happen.
        /// </summary>
        internal static void SetMaterialWithParams(RenderContextBase context, Material material, bool selected, RenderParams data)
        {
            bool hasTexture = SetMaterialForDraw(context, material, selected, (DrawParams)data);

            if (data.ShaderParams != null)
            {
                data.ShaderParams.Lighting = true;
                data.ShaderParams.Texture2D = hasTexture;
                // Set whenever the material carries an alpha map, whether or not a diffuse texture
                // was bound.
                data.ShaderParams.AlphaMap = material.AlphaMap != null;
                data.ShaderParams.TextureOverExposure = material.TextureImageOverExposure;
            }

            ApplyEnvironmentMapping(material, data);
        }

        internal static void ApplyEnvironmentMapping(Material material, RenderParams data)
        {
            // Does nothing unless the high-quality render data has environment mapping enabled.
            if (data.hqrData.EnvironmentMapping)
                data.RenderContext.SetEnvironment(data.hqrData.EnvironmentMap, material, data.ShaderParams);
        }

        internal static bool SetMaterialForDraw(RenderContextBase context, Material material, bool selected, DrawParams data)
        {
            // The back-face color comes from the material's diffuse color, the viewport's
            // back-face display settings and the selection state. The returned flag tells
            // SetMaterialWithParams whether a texture is in use.
            bool hasTexture = context.SetMaterial(material, GetBackfaceColor(material.Diffuse, data.Viewport.displaySettings.Backface, selected), selected);
            return hasTexture;
        }

        /// <summary>
        /// Draws the 2D user-interface layer of one viewport and returns at once when no viewport
        /// is set. The matrices are set up again before each group of elements because the elements
        /// drawn before them can change them.
        /// </summary>
        internal void DrawScene(DrawSceneParams myParams)
        {
            #region Checks for null.
            Viewport activeVp = myParams.Viewport;
            if (activeVp == null) return;
            #endregion

            // Shader parameters are only created when shaders are supported; otherwise they stay
            // null and the calls below receive null.
            if (myParams.ShaderParams == null && renderContext.ShadersSupported) myParams.ShaderParams = _createShaderParamsFonts(myParams);

            bool active = myParams.IsCurrentViewport();

            activeVp._setupGLMatrices(true, active, 0f, 0.001f);

            myParams.RenderContext.SetLineSize(1f, false, false);
            myParams.RenderContext.SetState(rasterizerStateType.CullFadeScissorFillSolidRect);

            // A non-empty ZoomRect means only a zoomed sub-region is drawn. In that case the
            // manipulator and view cube are skipped unless DrawAllUIElements is set.
            bool zoomDrawMode = !myParams.ZoomRect.IsEmpty;
            // True when the origin symbol is visible, the manipulator is visible, or the selection
            // has added items. In the last case only the camera setup and update operation run
            // below, because neither the symbol nor the manipulator draws.
            bool drawUIs = (activeVp.OriginSymbol != null && activeVp.OriginSymbol.Visible) || (ObjectManipulator.Visible || selectionState.AddedItems.Count > 0);

            if (drawUIs)
            {
                SetupViewportCamera(activeVp, false, myParams.ZoomRect, CameraEyePosType.Center, true);

                _runUpdateOperation(activeVp);

                // Icons
                if (activeVp.OriginSymbol != null && activeVp.OriginSymbol.Visible)
                {
                    // The eye position is forced to Center for the symbol and stays Center on
                    // myParams after this call.
                    myParams.CameraEyePos = CameraEyePosType.Center;
                    activeVp.OriginSymbol.DrawInternal(myParams);
                }

                // Object Manipulator
                if (ObjectManipulator.Visible && (!zoomDrawMode || myParams.DrawAllUIElements))
                    if (ObjectManipulator._isTransformationActive(active, hasFocus))
                    {
                        // Shader parameters are rebuilt just before the manipulator preview draws
                        // with them.
                        myParams.ShaderParams = _createShaderParamsFonts(myParams);
                        DrawPreview(new DrawWithPreviewCallback(ObjectManipulator.DrawWithPreview), myParams);
                    }
            }

            // ViewCubeIcon
            if (activeVp.ViewCubeIcon != null && activeVp.ViewCubeIcon.Visible && (!zoomDrawMode || myParams.DrawAllUIElements))
                if (activeVp.ViewCubeIcon._isTransformationActive(active, hasFocus))
                {
                    // granular update of matrices
                    activeVp._setupGLMatrices(true, active, 0f, 0.001f);

                    // draws the ViewCubeIcon
                    activeVp.ViewCubeIcon.DrawInternal(myParams);
                }

            // LicenseMessage
            if (activeVp.LicenseMessage != null && activeVp.LicenseMessage.Visible)
            {
                // granular update of matrices
                activeVp._setupGLMatrices(true, active, 0f, 0.001f);

                // draws the LicenseMessage
                activeVp.LicenseMessage.DrawInternal(myParams);
            }

            // granular update of matrices
            activeVp._setupGLMatrices(GetLayoutHeight(), myParams.ZoomRect);

            // The unit-axis texture appears only while a rotate action is moving in the layout's
            // active viewport. It is created on first use and then reused.
            if (activeVp == Viewports[ActiveViewport] && currentAction == actionType.Rotate && Moving)
            {
                if (unitAxisTexture == null) CreateLogoTexture();

                activeVp._drawUnitAxisTexture(renderContext, myParams.ShaderParams, unitAxisTexture);
            }

            // Lighting, shader and depth state are reset so the selection box draws unlit with the
            // normal shader.
            renderContext.SetLighting(false);
            renderContext.SetShader(shaderType.Normal, null, false);
            renderContext.SetState(depthStencilStateType.Default);

            // The selection box is drawn only while a selection drag is in progress and only in
            // the active viewport.
            if (selectionActive && active)
                activeVp._drawSelectionBox(renderContext, activeVp, SelectionBoxColors, activeVp.Size.Height, currentAction, selectionEnd, selectionStart);

            renderContext.SetState(depthStencilStateType.Default);
            renderContext.SetShader(shaderType.Fonts2D, null, false);
            // Counters are drawn only on regen frames in the active viewport. The diagnostic
            // overlay takes precedence over the FPS counter when the logger displays diagnostic
            // info and either tracing or backbuffer capture is on.
            if (myParams.hasRegen)
            {
                if (active)
                {
                    if (Logger.Instance.DisplayDiagnosticInfo && ((Logger.Instance.TraceLevel != LogLevel.None)
                                                               || Logger.Instance.CaptureBackbufferImages))
                    {
                        DrawDebugOverlay(myParams);
                    }
                    else if (DisplayFPS)
                        DrawFpsOverlay(myParams);
                }
            }

            // Order matters: toolbars and built-in overlays come first, then the viewport's own
            // overlay, and the magnifying glass is drawn last so it sits on top.
            DrawUIOverlays(myParams, active);

            activeVp.DrawOverlay(myParams.DrawScale, myParams.ZoomRect, active);

            MagnifyingGlass.DrawMagnifyingGlass(this, myParams);

            // With stencil-based multiple viewports, the depth state is left as DepthOnlyLess, the
            // same state DrawStencilQuad leaves behind.
            if (HasStencilForMultipleViewports())
                renderContext.SetState(depthStencilStateType.DepthOnlyLess);
        }

        void CreateLogoTexture()
        {
            // Builds the texture once and caches it in unitAxisTexture for later rotate frames.
            unitAxisTexture = renderContext.CreateTexture2D(ImageResources.unitAxisImage(), textureFilteringFunctionType.Linear, textureFilteringFunctionType.Linear, true, false, true, true);
        }

        /// <summary>
        /// Draws the frame rate as a row of cells from the fpsCharTexture mosaic. Cell 0 comes
        /// first, then each value returned by TesselateInt for the truncated fps shifted by 2, then
        /// cell 1. Example: if TesselateInt(57) yields {5, 7}, the list is {0, 7, 9, 1}.
        /// </summary>
        void DrawFpsOverlay(DrawSceneParams data)
        {
            // A missing texture logs a warning and skips the counter instead of throwing.
            if (fpsCharTexture == null)
            {
                Logger.Instance.Warn(InstanceId, nameof(fpsCharTexture) + " is null.", null);
                return;
            }

            float xOffset = 10;
            Size vpSize = data.Viewport.Size;

            // Starts at (10, Height - 10). _GetImagePosition then converts this with TopLeft
            // alignment, using the size of the mosaic's first image.
            var pos = new PointF(xOffset, vpSize.Height - 10);
            _GetImagePosition(renderContext, pos.X, pos.Y, (int)fpsCharTexture.imagesSize[0].Width, (int)fpsCharTexture.imagesSize[0].Height,
                              ContentAlignment.TopLeft, out float posx, out float posy);
            pos = new PointF(posx, posy);

            // XOR texturing is switched on only for this draw and switched off again at the end;
            // the two calls must stay paired.
            renderContext.EnableXORForTexture(true, data.ShaderParams);
            List<int> texturesToDraw = new List<int>(12);
            texturesToDraw.Add(0);
            const int offset = 2;
            // The cast truncates the fractional part of fps.
            int[] fpsArray = Entity.TesselateInt((int)fps);
            for (int i = 0; i < fpsArray.Length; i++)
                fpsArray[i] += offset;
            texturesToDraw.AddRange(fpsArray);
            // offset - 1 is 1, which puts cell 1 after the digits.
            texturesToDraw.Add(offset - 1);
            fpsCharTexture.Draw(renderContext, texturesToDraw.ToArray(), ref pos, false);
            renderContext.EnableXORForTexture(false, data.ShaderParams);
        }

        /// <summary>
        /// Lays out like the FPS counter, but with fixed cells 0, 1 and 2 followed by values
        /// derived from ActiveViewport shifted by 3. It also updates the per-frame constant buffer
        /// before drawing, which the FPS counter does not do.
        /// </summary>
        void DrawDebugOverlay(DrawSceneParams data)
        {
            if (backBufferCharTexture == null)
            {
                Logger.Instance.Warn(InstanceId, nameof(backBufferCharTexture) + " is null.", null);
                return;
            }

            float xOffset = 10;
            Size vpSize = data.Viewport.Size;

            var pos = new PointF(xOffset, vpSize.Height - 10);
            _GetImagePosition(renderContext, pos.X, pos.Y, (int)backBufferCharTexture.imagesSize[0].Width, (int)backBufferCharTexture.imagesSize[0].Height,
                              ContentAlignment.TopLeft, out float posx, out float posy);
            pos = new PointF(posx, posy);

            renderContext.EnableXORForTexture(true, data.ShaderParams);

            renderContext.UpdateConstantBufferPerFrame(data.ShaderParams);

            // The capacity is only an initial size; the list grows as cells are added.
            List<int> texturesToDraw = new List<int>(2);
            texturesToDraw.Add(0);
            texturesToDraw.Add(1);
            texturesToDraw.Add(2);
            const int offset = 3;
            // Example: if TesselateInt(1) yields {1}, the final list is {0, 1, 2, 4}.
            int[] backbufferArray = Entity.TesselateInt(ActiveViewport);
            for (int i = 0; i < backbufferArray.Length; i++)
                backbufferArray[i] += offset;
            texturesToDraw.AddRange(backbufferArray);
            backBufferCharTexture.Draw(renderContext, texturesToDraw.ToArray(), ref pos, false);
            renderContext.EnableXORForTexture(false, data.ShaderParams);
        }

        /// <summary>
        /// True for a null element, for any Viewport, and for the element that currently has focus;
        /// false for every other element.
        /// </summary>
        internal bool CanDrawElement(IUserInterfaceElement uiElem, object focusedView)
        {
            return uiElem == null || uiElem is Viewport || focusedView == uiElem;
        }

        /// <summary>
        /// Method invoked immediately prior to the 3D canvas for the regular drawing of USER INTERFACE ITEMS.
        /// Override if the scene requires extra user interface elements to be drawn.
        /// </summary>
        protected virtual void DrawOverlay(DrawSceneParams data) { }

        /// <summary>
        /// Writes the active rectangle into the stencil under the default depth state. It then
        /// switches to DepthOnlyLess and turns on stencil compare, so later draws are tested
        /// against that rectangle.
        /// </summary>
        void DrawStencilQuad(Rectangle active)
        {
            renderContext.PrepareStencilForDrawing();
            renderContext.SetState(depthStencilStateType.Default);
            renderContext.DrawQuad(active);
            renderContext.SetState(depthStencilStateType.DepthOnlyLess);
            renderContext.EnableStencilCompare();
        }

        /// <summary>
        /// Navigation icons and corner markers are drawn only when the runtime license is not
        /// unlocked, or in design mode when design time is not unlocked. Blend and depth states are
        /// pushed and then popped in reverse order around them.
        /// </summary>
        void DrawWithBlendState(DrawParams myParams, int width, int height)
        {
            if ((!designMode && !licenseUnlocked) || (designMode && !IsUnlockedAtDesignTime))
            {
                renderContext.PushBlendState();
                renderContext.PushDepthStencilState();
                renderContext.SetState(blendStateType.SrcAlphaInvSrcAlpha);
                renderContext.SetState(depthStencilStateType.Default);


                DrawNavigationIcons(myParams, width, height);
                DrawCornerMarkers(width, height);

                renderContext.PopDepthStencilState();
                renderContext.PopBlendState();
            }
        }

        /// <summary>
        /// Unproject settings are changed only for the bounding box draw and are reset from
        /// ViewFrame right after it. Labels are drawn with multisampling off whenever FSAA is
        /// available and anti-aliasing is on, and multisampling is turned back on afterwards.
        /// </summary>
        void DrawViewportOverlays(ViewportLayout.DrawSceneParams myParams, bool active)
        {
            Viewport activeVp = myParams.Viewport;

            activeVp._setGluUnProject(0f, 0.001f);

            // the bounding box for the selected entities is drawn separately
            BoundingBox.Draw(renderContext, activeVp.Camera.GetModelViewProjectionMatrix(false), myParams.ViewFrame);

            activeVp._resetGluUnProject(myParams.ViewFrame);

            if (BoundingBox.Visible)
                BoundingBox.DrawLabel(myParams);

            if (controlData.isFsaaAvailable && AntiAliasing)
                renderContext.EnableMultisample(false);

            renderContext.SetLineSize(1f, false, false);

            activeVp.DrawLabels(renderContext);

            if (controlData.isFsaaAvailable && AntiAliasing)
                renderContext.EnableMultisample(true);

            // A legend is drawn only when its transformation is active for this viewport and focus
            // state and it is visible.
            foreach (Legend leg in activeVp.Legends)
            {
                if (leg._isTransformationActive(active, hasFocus))
                {
                    if (leg.Visible)
                        leg.Draw(this, activeVp);
                }
            }

            // used for indices drawing debugging.
            if (activeVp.DrawIndices)
            {
                // DrawVertexIndices iterates mySceneParams.Entities, so the layout's entities must
                // be assigned first.
                myParams.Entities = Entities;
                DrawVertexIndices(myParams);
            }
        }

        /// <summary>
        /// Method invoked the extra user interface elements of the scene associated with the canvas have been drawn.
        /// Used for vertex indices drawing. Override to amend.
        /// </summary>
        /// <param name="mySceneParams"></param>
        protected virtual void DrawVertexIndices(ViewportLayout.DrawSceneParams mySceneParams)
        {
            // The digit mosaic is built on first use. In Wireframe mode every visible entity draws
            // its indices without depth data. Otherwise the depth buffer is read once and indices
            // are limited to the view frame inset by half the bounding box width, rounded up.
            // Example: a width of 9 gives an inset of 5, so with viewFrame[2] = 800 and
            // viewFrame[3] = 600, x runs from 5 to 795 and y from 5 to 595.
            if (nums == null)
                CreateVertexIndexMosaic();

            renderContext.SetShader(shaderType.Fonts2D, null, false);
            renderContext.EnableXORForTexture(true, mySceneParams.ShaderParams);

            // The caller's depth state is pushed here and popped at the end. In between,
            // LessOrEqual is used so indices on visible surfaces pass the depth test.
            renderContext.PushDepthStencilState();
            renderContext.SetState(depthStencilStateType.DepthLessOrEqual);

            var viewFrame = mySceneParams.ViewFrame;

            if (mySceneParams.Viewport.displayMode == displayType.Wireframe)
            {
                // Full screen first
                var dosp = new DrawOnScreenParams(renderContext, mySceneParams.Viewport.Camera, null, 0, viewFrame, nums, 0, 0, 0, 0);
                for (int i = 0; i < mySceneParams.Entities.Count; i++)
                {
                    Entity ent = mySceneParams.Entities[i];
                    if (ent.visible)
                        ent.DrawOnScreenWireframe(dosp);
                }
            }
            else
            {
                // Bounding box
                int boundingWidth  = (int)System.Math.Ceiling((double)Viewport.drawIndicesBoundingBoxWidth / 2);
                int boundingHeight = boundingWidth;

                int rMinX = boundingWidth;
                int rMaxX = viewFrame[2] - boundingWidth;
                int rMinY = boundingHeight;
                int rMaxY = viewFrame[3] - boundingHeight;

                // depthBits comes back with the values and is passed to every entity so it can
                // read them.
                short[] depthValues = renderContext.ReadDepthValues(viewFrame, out int depthBits);

                var dosp = new DrawOnScreenParams(renderContext, mySceneParams.Viewport.Camera, depthValues, depthBits, viewFrame, nums, rMinX, rMaxX, rMinY, rMaxY);

                for (int i = 0; i < mySceneParams.Entities.Count; i++)
                {
                    Entity ent = mySceneParams.Entities[i];
                    if (ent.visible)
                        ent.DrawOnScreen(dosp);
                }
            }

            // Called while DepthLessOrEqual and XOR texturing are still active, before both are
            // undone.
            renderContext.DrawCurrentBuffer();
            renderContext.PopDepthStencilState();
            renderContext.EnableXORForTexture(false, mySceneParams.ShaderParams);
        }

        /// <summary>
        /// Renders the digits 0 to 9 as white bitmaps flipped with Rotate180FlipX, clears each
        /// background to transparent black, and packs them into the nums mosaic with arguments 2
        /// and 5. The font is released by the using block, and the bitmaps are disposed right after
        /// the mosaic is built.
        /// </summary>
        void CreateVertexIndexMosaic()
        {
            // creates bitmaps containing the digit
            Bitmap[] digits = new Bitmap[10];
            using (var numFont = new Font("Consolas", 8.25f))
            {
                for (int t = 0; t < 10; t++)
                {
                    digits[t] = _getTextImage(t.ToString(), numFont,
                                              Color.White, Color.Empty, IntPtr.Zero,
                                              RotateFlipType.Rotate180FlipX, true, false, Color.Empty);
                    _clearBackgroundColor(ref digits[t], Color.FromArgb(0, Color.Black));
                }
            }

            // Creates the Digits MosaicTexture
            nums = new TextureMosaic(renderContext, 2, 5, digits);

            // Disposes Bitmaps
            for (int t = 0; t < 10; t++)
                digits[t].Dispose();
        }

        void DrawUIOverlays(DrawSceneParams data, bool active)
        {
            // Alpha blending stays on for every overlay drawn here and is switched back to
            // NormalBlend on exit.
            renderContext.SetState(blendStateType.SrcAlphaInvSrcAlpha);

            Viewport activeVp = data.Viewport;

            // Viewport overlays, origin-symbol trails and labels, and coordinate-system icon
            // labels are drawn only when no zoom region is set.
            if (data.ZoomRect.IsEmpty)
            {
                DrawViewportOverlays(data, active);

                renderContext.SetShader(shaderType.Fonts2D, null, false); // Restores fonts2d shader needed by GDI text bitmaps.
                if (activeVp.OriginSymbol != null && activeVp.OriginSymbol.Visible)
                {
                    activeVp.OriginSymbol._drawTrails(data);
                    activeVp.OriginSymbol._drawLabels(data.RenderContext);
                }

                if (activeVp.CoordinateSystemIcon != null && activeVp.CoordinateSystemIcon.Visible)
                {
                    activeVp.CoordinateSystemIcon._drawTrails(data);
                    activeVp.CoordinateSystemIcon.DrawLabels(data);
                }
            }

            // The progress bar and toolbars are drawn only on regen frames, on the fast path, or
            // when all UI elements are requested.
            if (data.hasRegen || data.useFastPath || data.DrawAllUIElements)
            {
                // The progress bar is drawn only when it reports priority.
                if (progressBar.hasPriority())
                    progressBar.Draw(data);
                foreach (ToolBar toolBar in activeVp.ToolBars)
                {
                    if (toolBar.Visible && toolBar._isTransformationActive(active, hasFocus))
                    {
                        toolBar.Draw(data);
                    }
                }
            }

            renderContext.SetState(blendStateType.NormalBlend);
        }

        /// <summary>
        /// Draws the borders of the viewport.
        /// </summary>
        private void DrawBorder(System.Drawing.Graphics g)
        {
            // The radius is read before the Dock check, but nothing at all is drawn when docked to
            // Fill. The rectangle uses width - 1 and height - 1 so its right and bottom edges land
            // on the last pixel row and column. With a radius above zero, four images go to (0,0),
            // (W-r,0), (W-r,H-r) and (0,H-r). Example: 400x300 with r = 8 gives (392,0), (392,292)
            // and (0,292).
            int cornerRadius = frameBorder.CornerRadius;
            if (Dock == DockStyle.Fill)
                return;
            if (frameBorder.Visible)
                using (var pen = new System.Drawing.Pen(RenderContextUtility.ConvertColor(ViewportBorder.Color)))
                    g.DrawRectangle(pen, 0, 0, GetLayoutWidth() - 1, GetLayoutHeight() - 1);
            if (cornerRadius > 0)
            {
                if (borderImageRight != null)
                    g.DrawImage(borderImageRight, 0, 0);
                if (borderImageBottom != null)
                    g.DrawImage(borderImageBottom, GetLayoutWidth() - cornerRadius, 0);
                if (borderImageLeft != null)
                    g.DrawImage(borderImageLeft, GetLayoutWidth() - cornerRadius, GetLayoutHeight() - cornerRadius);
                if (borderImageCenter != null)
                    g.DrawImage(borderImageCenter, 0, GetLayoutHeight() - cornerRadius);
            }
        }

        void DrawNavigationIcons(DrawParams myParams, int width, int height)
        {
            // Culling is turned off and scissoring kept for the icon quads and lines below.
            renderContext.PushRasterizerState();
            renderContext.SetState(rasterizerStateType.CullNoneFillSolidRectScissor);

            renderContext.EnableXORForTexture(true, myParams.ShaderParams);

            // Offsets are scaled by the display scaling level. width / 2 and height / 2 are
            // integer divisions. Example at scale 1, 800x600: x = 400 - 102 = 298 and y = 300 - 8
            // + 8 = 300.
            SizeF scalingLevel = Utility.GetScalingLevel();
            float topXposition = width / 2 - 204 * scalingLevel.Width / 2;
            float topYposition = height / 2 - 16 * scalingLevel.Height / 2 + 8 * scalingLevel.Height;

            // The Fonts2D shader and its per-frame buffer are set up again only when shader
            // parameters exist.
            ShaderParameters theShaderPms = myParams.ShaderParams;
            if (theShaderPms != null)
            {
                // fonts2d shader must be re-setup here.
                renderContext.SetShader(shaderType.Fonts2D, null, false);
                renderContext.UpdateConstantBufferPerFrame(theShaderPms);
            }

            _GetImagePosition(renderContext, packedBgPlusTextures[0], (int)topXposition, (int)topYposition,
                              ContentAlignment.BottomLeft, false, false, out Rectangle bounds);

            // A trial license draws the third packed texture and any other license draws the
            // second, each placed 20 scaled units below the first texture.
            if (license.IsTrial())
            {
                topXposition = width / 2 - 265 * scalingLevel.Width / 2;
                topYposition = height / 2 - 16 * scalingLevel.Height / 2 - 20 * scalingLevel.Height;
                _GetImagePosition(renderContext, packedBgPlusTextures[2], (int)topXposition, (int)topYposition,
                                        ContentAlignment.BottomLeft, false, false, out bounds);
            }
            else
            {
                topXposition = width / 2 - 140 * scalingLevel.Width / 2;
                topYposition = height / 2 - 16 * scalingLevel.Height / 2 - 20 * scalingLevel.Height;
                _GetImagePosition(renderContext, packedBgPlusTextures[1], (int)topXposition, (int)topYposition,
                                        ContentAlignment.BottomLeft, false, false, out bounds);
            }
            renderContext.EnableXORForTexture(false, myParams.ShaderParams);

            // XOR lines are drawn with the normal shader, after XOR texturing has been switched
            // off.
            renderContext.EnableXOR(true);
            renderContext.SetShader(shaderType.Normal, null, false);
            renderContext.SetLineSize(1f, true, false);
            // The horizontal points lie on height / 2 and the vertical ones on width / 2. They run
            // in from one twelfth of each side and leave a central gap of ±280 * scale.Width / 2
            // horizontally and ±30 * scale.Width vertically; the vertical gap also uses the width
            // scale.
            float[] lines = new float[]
            {   width / 12                          , height / 2               , 0,
                width / 2 - 280 * scalingLevel.Width/2   , height / 2               , 0,
                width / 2 + 280 * scalingLevel.Width/2   , height / 2               , 0,
                width - width / 12                  , height / 2               , 0,
                width / 2                           , height / 12              , 0,
                width / 2                           , height / 2 - 30 * scalingLevel.Width, 0,
                width / 2                           , height / 2 + 30 * scalingLevel.Width, 0,
                width / 2                           , height - height / 12     , 0
            };

            renderContext.DrawLines(lines);
            renderContext.EnableXOR(false);
        }

        /// <summary>
        /// Places eight points near the corners, at one tenth and one twelfth of the width and
        /// height, using integer division. Example: 1200x600 gives x values 120 and 100 and y
        /// values 50 and 60. XOR stays on only while they are drawn.
        /// </summary>
        void DrawCornerMarkers(int width, int height)
        {
            renderContext.EnableXOR(true);
            renderContext.SetLineSize(1f, true, false);
            float[] lines = { width / 10        , height / 12           ,0 ,
                              width / 10        , height - height / 12  ,0 ,
                              width - width / 10, height / 12           ,0 ,
                              width - width / 10, height - height / 12  ,0 ,
                              width / 12        , height / 10           ,0 ,
                              width - width / 12, height / 10           ,0 ,
                              width / 12        , height - height / 10  ,0 ,
                              width - width / 12, height - height / 10  ,0
                            };
            renderContext.DrawLines(lines);
            renderContext.EnableXOR(false);
        }

        /// <summary>Draws the scene on the 3D viewport.</summary>
        protected void Draw3D(ViewportLayout.DrawSceneParams myParams)
        {
            // Clears the per-frame update flag of every shader so each one is updated again during
            // this frame.
            if (myParams.RenderContext.Shaders != null)
                foreach (KeyValuePair<shaderType, IShaderTechnique> shader in myParams.RenderContext.Shaders)
                    shader.Value.UpdatedInFrame = false;

            Viewport activeVp = myParams.Viewport;

            // The camera must be set up before shader parameters are built and before clipping and
            // frustum tests.
            SetupViewportCamera(activeVp, myParams.PlanarReflections, myParams.ZoomRect, myParams.CameraEyePos, false);

            if (renderContext.ShadersSupported)
            {
                // The planar-reflection pass uses reflection shader parameters and updates the
                // per-frame buffer itself. The normal pass uses font shader parameters and
                // prepares them for rendering only in Rendered mode. In both cases the environment
                // map is passed only when Rendered.EnvironmentMapping is set.
                if (myParams.PlanarReflections)
                {
                    myParams.ShaderParams = CreateReflectionShaderParameters(myParams);
                    myParams.ShaderParams.PrepareForRender(renderContext, Rendered.EnvironmentMapping ? environmentMap : null);
                    renderContext.GetShaderAndEnable(myParams.ShaderParams);
                    renderContext.UpdateConstantBufferPerFrame(myParams.ShaderParams);
                }
                else
                {
                    myParams.ShaderParams = _createShaderParamsFonts(myParams);
                    if (activeVp.displayMode == displayType.Rendered)
                        myParams.ShaderParams.PrepareForRender(myParams.RenderContext, Rendered.EnvironmentMapping ? environmentMap : null);
                    myParams.RenderContext.GetShaderAndEnable(myParams.ShaderParams);
                }
                renderContext.UpdateShaders(myParams.ShaderParams);
            }

            activeVp._setClipping();

            Camera camera = activeVp.Camera;

            // used for SSAA/FSAAA
            if (controlData.isFsaaAvailable) renderContext.EnableMultisample(controlData.AntiAliasing);

            camera._precalculateModelViewMatrices(Camera.CameraUpdateMode.Default);

            // Camera pre-setup receives the entity bounds and entity count along with the layout
            // height.
            activeVp._preSetupCamera(myParams.RenderContext, myParams.PlanarReflections, entityList.boxMin, entityList.boxMax, entityList.Count, GetLayoutHeight(), myParams.CameraEyePos);

            renderContext.ProcessClippingPlanes(clippingPlanes, false);

            // The innermost entities feed both the shadow condition and frustum marking below.
            IList<Entity> _ents = Entities.GetInnermostEntities();
            activeVp.Camera.SetupModelView(true, myParams.PlanarReflections, myParams.CameraEyePos, false);

            // Draws shadows before other entities
            if (!myParams.PlanarReflections && !myParams.ZBufferOnly && GetDisplayModeSettings(activeVp.DisplayMode).hatchingShadow == shadowType.Enabled && _ents.Count > 0 &&
                HasRenderedViewport() && IsShadowAngleAllowed())
            {
                bool[] tmpClipping = UtilityEx.DisableClippingPlanesExcept(clippingPlanes, myParams.RenderContext, -1);
                reflectionPlaneCalculator.DrawReflectionShadow(myParams.RenderContext, orientation, PlanarShadowOpacity,
                    GetPlanarReflectionsPlane(), null, Entities.boxMin, Entities.boxMax);
                UtilityEx.SetClippingPlanesActive(clippingPlanes, myParams.RenderContext, tmpClipping);
            }

            activeVp.Camera.PopDoubleModelView();

            // Equivalent to skipping frustum marking only when the entity cache is enabled and
            // Simplify is set.
            if (!entityCacheEnabled || (entityCacheEnabled && !myParams.Simplify))
                MarkEntitiesInFrustum<Entity>(CreateSelectionDrawContext<Entity>(FindViewportIndex(activeVp), _ents), new FrustumParams(activeVp._getViewFrustum(myParams.PlanarReflections), this));

            // This push is matched by the PopModelView near the end of the method.
            renderContext.PushModelView();

            if (!myParams.PlanarReflections)
                activeVp._glViewport(myParams.ViewFrame);

            // The depth buffer is cleared only if ClearDepthBuffer is set.
            renderContext.ClearDepthStencil(myParams.ClearDepthBuffer, false, 0);

            DrawDisplayMode(myParams);

            // With DoShadows set, the shadow renderer draws the entities; otherwise lights are
            // processed and a default entity pass is drawn.
            if (myParams.DoShadows)
                _DrawSceneRenderedShadow(myParams);
            else
            {
                renderContext.ProcessLightAttributes(false, myParams.PlanarReflections);
                DrawEntitiesPass(myParams, myParams.ZBufferOnly, RenderPassType.Default, false);
            }

            renderContext.CloseTexture(true);

            // Selected entities are redrawn with small triangles only in Rendered, Shaded or Flat
            // mode and never while drawing for depth. Rasterizer state and shader are pushed and
            // popped around that redraw, and Flat mode turns lighting off first.
            if (AccurateTransparency)
            {
                if (activeVp.displayMode == displayType.Rendered ||
                    activeVp.displayMode == displayType.Shaded   ||
                    activeVp.displayMode == displayType.Flat)
                {
                    if (!renderContext.IsDrawingForDepth)
                    {
                        var props = GetDisplayModeSettings(activeVp.displayMode);

                        renderContext.PushRasterizerState();
                        ApplyRasterizerState(props, false);

                        if (activeVp.displayMode == displayType.Flat)
                            renderContext.SetLighting(false);

                        renderContext.PushShader();
                        DrawSelectedWithSmallTriangles(myParams, SelectionColor);
                        renderContext.PopShader();

                        renderContext.PopRasterizerState();
                    }
                }
            }

            // Scene overlays are drawn here only without the entity cache and outside a reflection
            // pass.
            if (!entityCacheEnabled && !myParams.PlanarReflections)
                DrawSceneOverlays(myParams);

            activeVp._drawGrids(Grid.GridRenderMode.Default, myParams.PlanarReflections, GetLayoutHeight());

            if (!myParams.PlanarReflections)
                renderContext.DisableClipPlanes();

            if (!myParams.PlanarReflections)
            {
                // The box is drawn from the origin after translating to boxMin, with size max -
                // min. Example: min (1,2,3) and max (4,6,3) give size (3,4,0).
                if (BoundingBox.Visible)
                {
                    renderContext.PushModelView();

                    Point3D min = entityList.boxMin;
                    Point3D max = entityList.boxMax;
                    renderContext.SetMatrices(activeVp.Camera.ProjectionMatrix, activeVp.Camera.ModelViewMatrix);
                    renderContext.TranslateMatrixModelView(min.X, min.Y, min.Z);
                    BoundingBox.Draw(activeVp, myParams.RenderContext, myParams.DrawScale, Point3D.Origin,
                                    new Point3D(max.X - min.X, max.Y - min.Y, max.Z - min.Z));
                    renderContext.PopModelView();
                }
            }

            renderContext.PopModelView();

            // Multisampling is turned off before leaving, whenever anti-aliasing is enabled.
            if (controlData.IsAntiAliasingEnabled())
                renderContext.EnableMultisample(false);

            renderContext.SetLighting(false);
        }

        /// <summary>
        /// Returns true at the first light that is active and yields shadow, and false for an empty
        /// array.
        /// </summary>
        bool AnyLightYieldsShadow()
        {
            for (int i = 0; i < lights.Length; i++)
                if (lights[i].Active && lights[i].YieldShadow)
                    return true;
            return false;
        }

        /// <summary>
        /// Sorts a copy, so the input list is not changed. Shaded mode uses ShadedDepthComparer,
        /// and every other mode, Rendered included, uses WireframeDepthComparer. List.Sort is not
        /// stable, so entities that compare equal can swap places.
        /// </summary>
        protected IList<Entity> SortEntitiesForTransparency(Viewport viewport, IList<Entity> ents)
        {
            TransparencyDepthComparer entitiesComparer;

            if (viewport.DisplayMode == displayType.Shaded)
                entitiesComparer = new ShadedDepthComparer(viewport.Camera.Location, Layers, Materials);
            else
                entitiesComparer = new WireframeDepthComparer(viewport.Camera.Location, Layers, Materials);

            List<Entity> entitiesOrdered = new List<Entity>(ents);
            entitiesOrdered.Sort(entitiesComparer);
            return entitiesOrdered;
        }

        void SetupViewportCamera(Viewport vp, bool planarReflections, RectangleF zoomRect, CameraEyePosType cameraEyePos, bool forceRotationPoint)
        {
            // Clears any previous matrices before the new camera matrices are set.
            renderContext.SetMatrices(null, null);

            // Lights fixed in eye coordinates are placed before the model-view-projection is set.
            // The second call after it handles the rest, following the rules in
            // TryGetLightDirection.
            if (!planarReflections)
                SetLightPositions(true, false);

            vp.Camera.SetupModelViewProjection(zoomRect, true, false, planarReflections, cameraEyePos, false);

            SetLightPositions(false, planarReflections);
            vp.Camera.SetupModelView(true, planarReflections, cameraEyePos, forceRotationPoint);

            renderContext.SetSceneAmbient(Utility.ColorToFloatArray(sceneAmbientColor));
            renderContext.ProcessMaterial();
            // Normals are normalized only while a block reference is being edited.
            renderContext.NormalizeNormals(this.Entities.CurrentBlockReference != null);
        }

        internal bool HasRenderedViewport()
        {
            for (int i = 0; i < Viewports.Count; i++)
                if (Viewports[i].displayMode != displayType.Wireframe)
                    return true;
            return false;
        }

        /// <summary>
        /// Measures the extent along Y for UpAxisZ and along Z for UpAxisY; any other orientation
        /// leaves 0. That extent is divided by the largest box size and compared with boundsMinX.
        /// Example: an extent of 2 and a largest size of 10 compare 0.2. An all-zero box gives 0/0,
        /// which is NaN and so false.
        /// </summary>
        internal bool IsShadowAngleAllowed()
        {
            double blockSize = 0;
            switch (orientation)
            {
                case orientationType.UpAxisZ: blockSize = entityList.boxMax.Y - entityList.boxMin.Y; break;
                case orientationType.UpAxisY: blockSize = entityList.boxMax.Z - entityList.boxMin.Z; break;
            }
            return blockSize / entityList.BoxSize.Max > boundsMinX;
        }

        bool TryGetLightDirection(LightSettings lmBase, bool eyeCoords, bool viewCoordsOnly, out float[] pos, out float[] dir)
        {
            // Stationary lights are positioned when exactly one of eyeCoords and viewCoordsOnly is
            // true; moving lights only when eyeCoords is false. Example: SetupViewportCamera's
            // first call (true, false) places stationary lights; its second call (false,
            // planarReflections) places moving lights, plus stationary ones only when
            // planarReflections is true.
            if ((lmBase.Stationary && ((eyeCoords && !viewCoordsOnly) || (!eyeCoords && viewCoordsOnly))) ||
               (!lmBase.Stationary && !eyeCoords))
            {
                // The saved camera's model-view matrix is passed only when viewCoordsOnly is true;
                // otherwise null is passed.
                lmBase.GetLightDirection(viewCoordsOnly ? savedCamera.ModelViewMatrix : null, out pos, out dir);
                return true;
            }

            pos = null;
            dir = null;

            return false;
        }

        internal void SetLightPositions(bool eyeCoords, bool viewCoordsOnly)
        {
            LightSettings[] lightSet = renderContext.ActiveLights;
            // The light's index in ActiveLights is also its slot in SetLightPosition. Inactive
            // lights and lights that TryGetLightDirection skips are left unchanged.
            for (int i = 0; i < lightSet.Length; i++)
            {
                LightSettings lm = lightSet[i];
                if (lm.Active)
                {
                    if (TryGetLightDirection(lm, eyeCoords, viewCoordsOnly, out float[] pos, out float[] dir))
                        renderContext.SetLightPosition(i, lm.Type, pos, dir);
                }
            }
        }

        protected virtual void DrawShadow(float drawScale) { }

        /// <summary>
        /// Draws a text.
        /// </summary>
        /// <param name="x">X coordinate of the text position.</param>
        /// <param name="y">Y coordinate of the text position.</param>
        /// <param name="text">The text string to draw</param>
        /// <param name="textFont">The text font.</param>
        /// <param name="textColor">The text color.</param>
        protected internal Size DrawText(int x, int y, string text, Font textFont, Color textColor, ContentAlignment textAlign)
        {
            // Uses no fill color and the Rotate180FlipX flip.
            return DrawText(x, y, text, textFont, textColor, Color.Empty, textAlign, RotateFlipType.Rotate180FlipX);
        }

        /// <summary>
        /// Draws a text.
        /// </summary>
        /// <param name="x">X coordinate of the text position.</param>
        /// <param name="y">Y coordinate of the text position.</param>
        /// <param name="text">The text string to draw</param>
        /// <param name="textFont">The text font.</param>
        /// <param name="textColor">The text color.</param>
        protected internal Size DrawText(int x, int y, string text, Font textFont, Color textColor, Color fillColor, ContentAlignment textAlign)
        {
            // Uses the Rotate180FlipX flip.
            return DrawText(x, y, text, textFont, textColor, fillColor, textAlign, RotateFlipType.Rotate180FlipX);
        }

        protected internal Size DrawText(int x, int y, string text, Font textFont, Color textColor, Color fillColor, ContentAlignment textAlign, RotateFlipType rotateFlip)
        {
            // Only the size of the drawn extents is returned; the position is dropped.
            RenderTextBounds(x, y, text, textFont, textColor, fillColor, textAlign, rotateFlip, out Rectangle textExtents);
            return textExtents.Size;
        }

        internal void RenderTextBounds(int x, int y, string text, Font textFont, Color textColor, Color fillColor, ContentAlignment textAlign, RotateFlipType rotateFlip, out Rectangle textExtents)
        {
            // A new bitmap is created for each call and disposed as soon as it has been drawn.
            Bitmap bmp = GetTextImage(text, textFont, textColor, fillColor, textAlign, rotateFlip, true);
            DrawTextureAt(bmp, x, y, textAlign, out textExtents);
            bmp.Dispose();
        }

        void DrawTextureAt(Bitmap bmp, int x, int y, ContentAlignment textAlign, out Rectangle textExtents)
        {
            // A short-lived texture is created for each call and disposed after drawing. Shader
            // and blend state are pushed and popped around the draw so the caller's state is kept.
            TextureBase image = renderContext.CreateTexture2D(bmp, textureFilteringFunctionType.Linear, textureFilteringFunctionType.Linear, false, true, true, true);

            renderContext.PushShader();
            renderContext.PushBlendState();

            _GetImagePosition(renderContext, image, x, y, textAlign, false, true, out textExtents);

            renderContext.PopBlendState();
            renderContext.PopShader();
            image.Dispose();
        }

        protected Bitmap GetTextImage(string text, Font font, Color color, Color fillColor, ContentAlignment textAlign, RotateFlipType rotateFlip, bool antialias = true)
        {
            // Text and fill colors are compared by ARGB value; identical values throw.
            if (color.ToArgb() == fillColor.ToArgb())
            {
                throw new EyeshotException("Text Color and Fill Color must be different.");
            }
            var textBmp = _getTextImage(text, font, color, fillColor, GetDeviceContext(), rotateFlip, antialias, false, Color.Empty);

            // The fill color is made transparent when it has any alpha, or when the alignment is
            // not one of the three left alignments. Example: a fill with zero alpha and TopLeft
            // alignment stays as is, while TopCenter makes it transparent. The caller owns and
            // must dispose the returned bitmap.
            if (fillColor.A > 0 || (textAlign != ContentAlignment.BottomLeft && textAlign != ContentAlignment.MiddleLeft && textAlign != ContentAlignment.TopLeft))
                _makeColorTransparent(ref textBmp, fillColor);

            return textBmp;
        }
        #endregion
    }
}

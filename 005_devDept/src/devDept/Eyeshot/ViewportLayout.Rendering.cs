/*
 * Draws one frame of the control and its viewports. RenderScene prepares the context, lights and
 * shaders, and clears the background. It then draws either every viewport, with the active one
 * last, or only the viewport named in the parameters. FinishFrame adds an optional pixel-space
 * overlay pass and ends the frame. Planar reflections mirror the viewport camera across a plane
 * built from the entity bounds, draw the scene mirrored, then restore the camera and draw a floor.
 * Entity drawing branches on the viewport's actual display mode, and the pushed render-context
 * states must be popped in reverse order.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;

using devDept.Geometry;
using devDept.Graphics;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Environments;
using devDept.Eyeshot.Shaders;

namespace devDept.Eyeshot
{
    public partial class ViewportLayout : ViewportLayoutBase
    {
        /// <summary>
        /// The argument must be a DrawSceneParams, since any other type makes the cast throw
        /// InvalidCastException.
        /// </summary>
        internal void RenderScene(object drawSceneParams)
        {
            if (IsErrorInPaint())
                return;

            DrawSceneParams p = (DrawSceneParams)drawSceneParams;

            renderContext.MakeCurrent();

            // A second check, so that a paint error raised after the first check, including during
            // MakeCurrent, stops the frame before lights or drawing are touched.
            if (IsErrorInPaint())
                return;

            SetupLights();

            renderContext.UpdateActiveLights(lights);

            // This only asks for simplification. ShouldSimplifyFrame grants it later, and only
            // once the frame has run longer than the threshold.
            p.Simplify = Moving || forceSimplify;

            // A fresh stopwatch is created stopped. Each branch below resets and starts it before
            // drawing, so the elapsed time covers only this frame's viewport drawing.
            if (!p.isRendering && !p.ZBufferOnly)
                frameTimer = new Stopwatch();

            if(UseShaders && renderContext.ShadersSupported)
            {
                p.RenderContext.CheckShadersAndLights(StandardShaders, Rendered.RealisticShadowQuality, Background);
            }

            // The whole control is cleared only when no single viewport was requested. A
            // single-viewport redraw keeps the other viewports' pixels.
            if (p.Viewport == null)
                DrawBackground();


            if (Viewports.Count > 0)
            {
                // The whole layout is redrawn when no viewport was requested, or when planar
                // reflections are on and the scene was regenerated. Otherwise only p.Viewport is
                // drawn.
                if (p.Viewport == null || planarReflectionsEnabled && p.hasRegen)
                {
                    if (p.useFastPath)
                        DrawAllViewports(p);
                    else
                    {
                        frameTimer.Stop();
                        frameTimer.Reset();
                        frameTimer.Start();

                        Viewport previousViewport = p.Viewport;
                        // Non-active viewports are drawn first and the active one last. For
                        // example, with 3 viewports and ActiveViewport 1 the order is 0, 2, 1. The
                        // caller's p.Viewport is put back afterwards.
                        for (int viewportIndex = 0; viewportIndex < Viewports.Count; viewportIndex++)
                        {
                            if (viewportIndex != ActiveViewport)
                            {
                                p.Viewport = Viewports[viewportIndex];
                                DrawViewport(p);
                            }
                        }
                        p.Viewport = Viewports[ActiveViewport];
                        DrawViewport(p);
                        p.Viewport = previousViewport;
                    }
                }
                //we are drawing only one viewport
                else
                {
                    // The active-viewport border is drawn only with more than one viewport,
                    // outside offline rendering, and on a regenerated frame.
                    if (Viewports.Count > 1 && !p.isRendering && p.hasRegen)
                        DrawActiveViewportBorder();

                    frameTimer.Reset();
                    frameTimer.Start();
                    DrawViewport(p);
                }
            }

            // Runs even when no viewport exists, so the overlay and EndDraw still happen.
            FinishFrame(p);
        }

        protected internal virtual void DrawBackground()
        {
            Color bkColorUpper = ParentBackColor();

            renderContext.ClearColor(bkColorUpper);
        }

        /// <summary>
        /// Skips both the overlay and EndDraw if a paint error is flagged. Otherwise EndDraw is
        /// always called, with the regen flag passed through.
        /// </summary>
        void FinishFrame(DrawSceneParams p)
        {
            if (IsErrorInPaint())
                return;

            if (p.DrawOverlay)
            {
                DrawOverlayPass(p);
            }

            renderContext.EndDraw(p.hasRegen);
        }

        /// <summary>
        /// Does nothing for a zero-sized control, or in design mode with no viewports. Otherwise
        /// drawingOverlay is set for the whole pass and cleared at its end.
        /// </summary>
        private void DrawOverlayPass(DrawSceneParams p)
        {
            if (GetWidth() < 1 || GetHeight() < 1 || (IsDesignMode() && Viewports.Count == 0))
                return;

            drawingOverlay = true;

            // Depth testing and culling are off, and the default shader is on, so 2D overlay
            // primitives land on top regardless of winding or depth.
            renderContext.SetState(depthStencilStateType.DepthStencilZDisabled);

            renderContext.SetState(rasterizerStateType.SolidLineRenderingStateNoCullingDebug); 

            renderContext.SetShader(shaderType.ShDefault, null, false);

            this.SetViewportMatrices(p.ZoomRect, new int[] { 0, 0, Size.Width, Size.Height }, Size, p.Viewport);
            DrawOverlay(p);

            // Multisampling is turned on only for the scene part of the overlay and turned off
            // again below, so the two calls must stay paired.
            if (controlData.isFsaaAvailable && AntiAliasing)
                renderContext.EnableMultisample(true);

            // On a regen, or when no viewport was requested, DrawScene runs once per viewport. On
            // the fast path, each non-active viewport also gets a backdrop unless the view is
            // zoomed.
            if (p.hasRegen || p.Viewport == null)
            {
                for (int i = 0; i < viewportCollection.Count; i++)
                {
                    p.Viewport = viewportCollection[i];

                    DrawScene(p);

                    if (p.useFastPath)
                    {
                        if (i != ActiveViewport && !p.isZoomed)
                            DrawViewportBackdrop(Viewports[i]);
                    }
                }
            }
            else
                DrawScene(p);

            // Restores because Active viewport might have been set in the loop.
            this.SetViewportMatrices(p.ZoomRect, new int[] { 0, 0, Size.Width, Size.Height }, Size, p.Viewport);

            // Skipped while zoomed. The size defaults to the control size, and a non-empty view
            // frame rectangle replaces it, truncated, so a width of 640.7 becomes 640.
            if (!p.isZoomed)
            {
                int width = GetWidth();
                int height = GetHeight();

                if(!p.viewFrameRect.IsEmpty)
                {
                    width = (int)p.viewFrameRect.Width;
                    height = (int)p.viewFrameRect.Height;
                }

                DrawWithBlendState(new DrawParams(this, p.Viewport), width, height);
            }

            // Previews leave the per-frame shader flags and the border untouched. Otherwise every
            // shader is marked not updated for the next frame.
            if (!p.isPreviewing)
            {
                if (p.RenderContext.Shaders != null)
                {
                    foreach (KeyValuePair<shaderType, IShaderTechnique> pair in p.RenderContext.Shaders)
                        pair.Value.UpdatedInFrame = false; // reset for new frame
                }

                // Border
                if (frameBorder != null && p.ZoomRect.IsEmpty)
                {
                    // The border images are rebuilt only when the border reports that they need
                    // it. Then every viewport draws its border with them, and only when no zoom
                    // rectangle is set.
                    if (frameBorder.NeedsRegen())
                        RegenBorderImages();

                    for (int i = 0; i < viewportCollection.Count; i++)
                        Viewports[i].DrawBorder(frameBorder.CornerRadius, frameBorder.Visible, borderImageTop, borderImageRight, borderImageBottom, borderImageCenter, borderImageLeft);
                }
            }

            if (controlData.isFsaaAvailable && AntiAliasing)
                renderContext.EnableMultisample(false);

            // This restores depth testing and the full-control viewport with depth range 0.001 to
            // 1, the complement of the 0 to 0.001 range that SetViewportMatrices gives the
            // overlay.
            renderContext.SetState(depthStencilStateType.DepthStencilZEnabled);

            renderContext.SetViewport(new int[] { 0, 0, GetWidth(), GetHeight() }, 0.001f, 1f);

            drawingOverlay = false;

            // Selection state gathered during the frame is discarded at the end of every overlay
            // pass.
            selectionState.Clear();
        }

        private bool HasStencilForMultipleViewports()
        {
            // True only with at least two viewports and a render context that has a stencil
            // buffer.
            return viewportCollection.Count > 1 && renderContext.HasStencil();
        }

        /// <summary>
        /// Sets a pixel-space orthographic projection over size, with z from -1 to 1, in a depth
        /// slice of 0 to 0.001. With a non-empty zoom rectangle and a viewport, a pick matrix for
        /// that viewport's size is multiplied in front, so only the zoomed area fills the output.
        /// </summary>
        internal void SetViewportMatrices(System.Drawing.RectangleF zoomRect, int[] viewportRect, System.Drawing.Size size, Viewport p)
        {
            renderContext.SetViewport(viewportRect, 0.0f, 0.001f);

            double[] projection = CameraBase.myOrtho(renderContext, 0, size.Width, 0, size.Height, -1, 1);

            if (!zoomRect.IsEmpty && p != null)
            {
                projection = Camera.MultiplyMatrices(
                    renderContext.ComputePickMatrix(zoomRect,
                    new System.Drawing.Size(p.Size.Width, p.Size.Height),
                    new int[] { 0, 0, p.Size.Width, p.Size.Height }
                    ),
                    projection);
            }

            renderContext.SetMatrices(projection, null);
        }

        /// <summary>
        /// Clamps an out-of-range active index to the last viewport, so 2 viewports with
        /// ActiveViewport 3 gives 1. The pass is forced to full detail with colour output.
        /// </summary>
        private void DrawAllViewports(DrawSceneParams p)
        {
            if (Viewports.Count == 0)
                return;

            if (ActiveViewport >= Viewports.Count)
                ActiveViewport = Viewports.Count - 1;

            DrawBackground();

            p.ZBufferOnly = false;
            p.Simplify = false;

            Viewport previousViewport = p.Viewport;

            for (int viewportIndex = 0; viewportIndex < Viewports.Count; viewportIndex++)
            {
                // Each viewport applies its rectangle. The depth buffer is cleared before each one
                // is drawn, so depth written by one viewport cannot hide geometry in the next.
                Viewports[viewportIndex].ApplyViewport(GetHeight(), renderContext, true);

                if (viewportIndex != ActiveViewport)
                {
                    renderContext.ClearDepthStencil(true, false, 0);
                    p.Viewport = Viewports[viewportIndex];
                    DrawViewport(p);
                }
            }

            renderContext.ClearDepthStencil(true, false, 0);
            p.Viewport = Viewports[ActiveViewport];
            DrawViewport(p);

            p.Viewport = previousViewport;
        }

        /// <summary>
        /// Covers the viewport with a quad in the parent back colour at alpha 127, blended over
        /// what is already drawn, with lighting and depth testing off.
        /// </summary>
        private void DrawViewportBackdrop(Viewport viewport)
        {
            viewport.ApplyViewport(GetHeight());

            RenderContextBase context = viewport.owner.renderContext;

            context.SetLighting(false);
            context.SetState(depthStencilStateType.DepthStencilZDisabled);
            context.SetColorWireframe(System.Drawing.Color.FromArgb(127, ParentBackColor()), false);

            Size size = viewport.Size;

            renderContext.SetState(blendStateType.BlendTransparency);
            context.DrawQuad(new System.Drawing.RectangleF(0, size.Height, size.Width, size.Height));
            renderContext.SetState(blendStateType.BlendOff);
        }

        /// <summary>
        /// Gets the plane mirror.
        /// </summary>
        /// <returns>Plane.</returns>
        public Plane GetPlanarReflectionsPlane()
        {
            // The XY plane is the fallback, returned when the calculator yields NaN.
            Plane reflectionPlane = Plane.XY;
            double b = reflectionPlaneCalculator.ComputePlaneDistance(orientation, null, Entities.BoundingBoxMin, Entities.BoundingBoxMax, GroundPlaneDistance);

            if (double.IsNaN(b))
                return reflectionPlane;

            // The coefficient arrays are plane equations. With ZUp the plane is z = b, otherwise y
            // = b, so b = 2.5 with ZUp gives the plane z = 2.5.
            if (orientation == orientationType.ZUp)
                reflectionPlane = new Plane(new double[] { 0, 0, 1, -b });
            else
                reflectionPlane = new Plane(new double[] { 0, 1, 0, -b });

            return reflectionPlane;
        }

        /// <summary>
        /// Draws the scene mirrored through the reflection plane into the current viewport, then
        /// restores the camera and clears depth. The floor over the mirrored image is drawn only on
        /// the paths below.
        /// </summary>
        void DrawPlanarReflections(DrawSceneParams p)
        {
            Camera viewportCamera = p.Viewport.Camera;

            p.PlanarReflectionsPlane = GetPlanarReflectionsPlane();

            // If we're in perspective projection, check camera location is in front of the plane.
            if (viewportCamera.ProjectionMode == projectionType.Perspective)
            {
                // A camera located behind the plane, at negative signed distance, sees no
                // reflection, so nothing is drawn.
                if (p.PlanarReflectionsPlane.DistanceTo(viewportCamera.Location) < 0)
                    return;
            }
            // If we're in parallel projection, check the view normal is on the front side of the plane.
            else
            {
                // In parallel projection, a negative dot product between the plane normal and the
                // view normal means the view faces the back of the plane, so no reflection is
                // drawn.
                double cos = Vector3D.Dot(p.PlanarReflectionsPlane.AxisZ, viewportCamera.ViewNormal);
                if (cos < 0.0)
                    return;
            }

            viewportCamera.UpdateMatrices();

            // A copy of the unmirrored camera is kept in savedCamera while the mirrored pass runs.
            savedCamera = (Camera)viewportCamera.Clone();

            viewportCamera.Mirror(p.PlanarReflectionsPlane);

            // A reflection reverses triangle winding, so front faces are taken as clockwise during
            // the mirrored draw and reset to counter-clockwise afterwards.
            renderContext.FrontFaceCW = true;
            p.ShaderParams = null;

            bool customShaderPass = false;
            if (renderContext.ShadersSupported)
            {
                // Each viewport's shader stash is created lazily on first use, and the mirrored
                // pass draws with it instead of StandardShaders.
                if (p.Viewport.GetStandardShadersStash() == null)
                    p.Viewport.InitializeStandardShadersStash();

                if (UseShaders)
                    renderContext.CheckShadersAndLights(p.Viewport.GetStandardShadersStash(), Rendered.RealisticShadowQuality, Background);

                customShaderPass = true;
                // Paired with the PopShader below. Before the pop, StandardShaders are reinstated
                // with the ShaderParams left by Draw3D.
                renderContext.PushShader();
                renderContext.SetShaders(p.Viewport.GetStandardShadersStash(), true, null);
            }

            p.PlanarReflections = true;
            Draw3D(p);
            p.PlanarReflections = false;

            if (renderContext.ShadersSupported)
            {
                renderContext.SetShaders(StandardShaders, false, p.ShaderParams);
                renderContext.PopShader();
            }

            renderContext.FrontFaceCW = false;

            // Mirroring twice across the same plane returns the camera to its original pose, so no
            // copy has to be put back.
            viewportCamera.Mirror(p.PlanarReflectionsPlane);
            viewportCamera.UpdateMatrices();

            // The depth written by the mirrored scene is cleared, so the real scene drawn later is
            // not hidden behind reflected geometry.
            renderContext.ClearDepthStencil(true, false, 0);

            // For a simplified frame, the floor is drawn with the reflection flag off and
            // intensity 0, and the reflections are marked as simplified.
            if (ShouldSimplifyFrame(p.Simplify))
            {
                p.Viewport.DrawReflectionFloor(renderContext, GetHeight(), p.ZoomRect, false, 0.0f, ParentBackColor(), false);
                SetSimplifiedReflections(true);
            }
            else
            {
                // Only without a shader pass is the floor blended at PlanarReflectionsIntensity.
                // Passing -1, an index no plane has, disables the clipping planes, and their
                // previous states are restored afterwards.
                if (!customShaderPass)
                {
                    renderContext.SetState(blendStateType.BlendTransparency);

                    bool[] _oldActiveList = UtilityEx.DisableClippingPlanesExcept(clippingPlanes, renderContext, -1);

                    p.Viewport.DrawReflectionFloor(renderContext, GetHeight(), p.ZoomRect, true, Rendered.PlanarReflectionsIntensity, ParentBackColor(), false);

                    UtilityEx.SetClippingPlanesActive(clippingPlanes, renderContext, _oldActiveList);

                    renderContext.SetState(blendStateType.BlendOff);
                }
            }
        }

        /// <summary>
        /// The distance from the reflection plane to the maximum corner of the entity box is passed
        /// on. The scale is DrawScale divided by ViewportScaleRatio, and the transformation falls
        /// back to Identity when none is set.
        /// </summary>
        ShaderParameters CreateReflectionShaderParameters(DrawSceneParams p)
        {
            Point3D entitiesMin = Entities.BoundingBoxMin;
            Point3D entitiesMax = Entities.BoundingBoxMax;

            Utility.GetBoundingBoxTransformed(null, entitiesMin, entitiesMax, out entitiesMin, out entitiesMax);
            float _reflectedPlaneDistance = (float)p.PlanarReflectionsPlane.DistanceTo(entitiesMax);

            return new ReflectionShaderParameters(renderContext, p.ViewFrame, p.Viewport.Camera, Rendered.ShadowMode, Rendered.RealisticShadowQuality, p.Viewport.backBuf, Backface, Rendered.EnvironmentMapping, 
                p.DrawScale / p.ViewportScaleRatio, p.ZoomRect, ParentBackColor(), Rendered.PlanarReflectionsIntensity, p.PlanarReflectionsPlane, _reflectedPlaneDistance, Entities.CurrentTransformation ?? new Identity());
        }

        /// <summary>
        /// Unprojects the control centre and the pixel just below it onto the near plane, giving
        /// the world direction of one screen step. That direction is reflected by the plane, and
        /// the reflected point is projected back to screen space.
        /// </summary>
        double ComputeReflectionAngle(Viewport av, Camera c, Plane p)
        {
            double angle;

            int width = GetWidth() / 2;
            int height = GetHeight() / 2;

            Plane near = c.NearPlane;
            int[] frame = av.GetViewFrame();

            c.ScreenToPlane(new System.Drawing.Point(width, height + 1), near.Equation, GetHeight(), frame, out Point3D nearPointPlus);
            c.ScreenToPlane(new System.Drawing.Point(width, height), near.Equation, GetHeight(), frame, out Point3D nearPoint);

            Vector3D nline = Vector3D.Subtract(nearPoint, nearPointPlus);
            nline.Normalize();

            Vector3D ray = p.Reflect(nline);

            Point3D pr = nearPoint + ray;
            Point2D pr2 = c.WorldToScreen(pr.X, pr.Y, pr.Z, frame);

            System.Drawing.Point pr3 = av.AdjustScreenPoint(new System.Drawing.Point((int)pr2.X, (int)pr2.Y));
            // The on-screen direction of the reflected step from the centre. Integer halving makes
            // an 801-pixel width give a centre x of 400.
            Vector3D screenVector = new Vector3D(pr3.X - width, pr3.Y - height, 0); //vector on screen
            screenVector.Normalize();

            double x1 = screenVector.X;
            double y1 = screenVector.Y;

            angle = 0;
            // A horizontal vector, y1 = 0, yields 0. Otherwise (0,1) gives 180 - 0 - 180 = 0 and
            // (0,-1) gives 180. For (0.707,0.707), atan is 45°, so 135 - 180 = -45.
            if (y1 != 0)
            {
                angle = 180 - Utility.RadToDeg(Math.Atan(x1 / y1));

                if (y1 > 0)
                    angle -= 180;
            }
            return angle;
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool AccurateTransparency
        {
            // When true, the transparent pass draws the scene block reference or the
            // visible-entity cache instead of the given list, and wireframe mode skips its blended
            // pass.
            get { return accurateTransparencyFlag; }
            set { accurateTransparencyFlag = value; }
        }
        
        /// <summary>
        /// Grants simplification only when it was requested and the frame timer has passed
        /// simplifyThresholdMs. Every call records the result, so a false answer also clears the
        /// simplified state.
        /// </summary>
        bool ShouldSimplifyFrame(bool simplify)
        {
            bool ret = simplify && (frameTimer.ElapsedMilliseconds > simplifyThresholdMs);
            SetSimplified(ret);
            return ret;
        }

        #region Draw3D
        /// <summary>
        /// Draws edges and isocurves, then silhouettes inside a shader push and pop. It skips both
        /// in HiddenLines mode with dashed hidden lines, and always finishes with solid, unculled
        /// rasterizing.
        /// </summary>
        internal void DrawDisplayMode(DrawSceneParams p)
        {
            renderContext.UpdateConstantBufferPerFrame(p.ShaderParams);

            DisplayModeSettings cur = GetDisplayModeSettings(p.Viewport.ActualDisplayMode);

            if (p.Viewport.ActualDisplayMode != displayType.HiddenLines || !HiddenLines.DashedHiddenLines)
            {
                renderContext.SetState(depthStencilStateType.DepthStencilZEnabled);
                DrawEdges4(p, cur, false);
                if (ShouldDrawEdges(p.Viewport, p.PlanarReflections, p.Simplify, cur))
                {
                    renderContext.PushShader();
                    DrawSilhouettes2(p, cur, false);
                    renderContext.PopShader();
                }
            }

            renderContext.SetState(rasterizerStateType.FillSolidCounterClockwiseCullNone);
        }

        /// <summary>
        /// True only outside reflections when silhouettes apply, edges are shown or the mode is
        /// HiddenLines, and the DisplayMode is not Flat unless edges use a single colour.
        /// </summary>
        bool ShouldDrawEdges(Viewport av, bool planarReflections, bool sim, DisplayModeSettings cur)
        {
            if (!planarReflections && ShouldDrawSilhouettes(cur, sim))
            {
                if (cur.ShowEdges || av.ActualDisplayMode == displayType.HiddenLines) // HiddenLines always draws border
                {
                    if (av.DisplayMode != displayType.Flat || cur.EdgeColorMethod == edgeColorMethodType.SingleColor)
                        return true;
                }
            }

            return false;
        }

        internal void DrawEntitiesPass(DrawSceneParams p, bool planarReflections, RenderPassType cb, bool drawTwice)
        {
            DrawEntitiesWithMode(p, planarReflections, cb, drawTwice, GetDisplayModeSettings(p.Viewport.DisplayMode));
        }

        /// <summary>
        /// Clipping-plane caps are drawn first with the stencil buffer, except during reflections
        /// and manipulator previews. The entities are then drawn by the viewport's actual display
        /// mode.
        /// </summary>
        void DrawEntitiesWithMode(DrawSceneParams p, bool planarReflections, RenderPassType cb, bool drawTwice, DisplayModeSettings cur)
        {
            if (!p.PlanarReflections && !p.ObjectManipulatorDrawPreview)
            {
                bool[] oldActiveList = UtilityEx.GetClippingPlanesActive(clippingPlanes, p.RenderContext);

                renderContext.PushRasterizerState();
                renderContext.PushDepthStencilState();
                renderContext.PushShader();

                renderContext.SetShader(shaderType.ShDefault, null, false);

                for (int i = 0; i < clippingPlanes.Length; i++)
                {
                    ClippingPlane ci = (ClippingPlane)clippingPlanes[i];

                    // Each active capping plane with a mesh starts from a cleared stencil, with
                    // only that plane enabled.
                    if (ci.Active && ci.Capping && ci.clippingPlaneMesh != null)
                    {
                        renderContext.ClearDepthStencil(false, true, 0);
                        // activate only relative plane
                        UtilityEx.DisableClippingPlanesExcept(clippingPlanes, p.RenderContext, i);

                        var opt = new RenderParams(this, Viewports[ActiveViewport]);

                        //pass 1, set stencil
                        renderContext.SetColorMask(colorMaskFlags.None);
                        // Entity geometry is drawn with colour writes off, once culling back faces
                        // and once culling front faces, with a different stencil operation for
                        // each winding. The stencil marks where the cut exposes the inside of
                        // solids.
                        renderContext.SetRasterizerState(rasterizerPolygonDrawingType.Fill, rasterizerCullFaceType.Back);
                        renderContext.SetState(depthStencilStateType.DepthTestOffStencilTestCounterClockwiseType2);

                        foreach (Entity item in Entities)
                            item.DrawForShadow(opt);

                        renderContext.SetRasterizerState(rasterizerPolygonDrawingType.Fill, rasterizerCullFaceType.Front);
                        renderContext.SetState(depthStencilStateType.DepthTestOffStencilTestClockwiseType2);

                        foreach (Entity item in Entities)
                            item.DrawForShadow(opt);


                        renderContext.SetColorMask(colorMaskFlags.All);

                        //pass 2, render clip plane quad, only when stencil is equal 1
                        renderContext.SetState(depthStencilStateType.DepthTestOffStencilTestEqual1);

                        // The cap takes the plane's CappingColor, unlit.
                        renderContext.SetLighting(false);
                        renderContext.SetColorWireframe(ci.CappingColor, false);

                        // Toggles every capping plane that was active on entry. With only plane i
                        // enabled above, this turns plane i off so its own cap is not clipped
                        // away, and turns the other capping planes back on so they still trim the
                        // cap.
                        for (int l = 0; l < clippingPlanes.Length; l++)
                        {
                            if (oldActiveList[l] && ((ClippingPlane)clippingPlanes[l]).Capping)
                                clippingPlanes[l].Active = !clippingPlanes[l].Active;
                        }
                        renderContext.ProcessClippingPlanesVisibility(clippingPlanes, false);

                        renderContext.SetRasterizerState(rasterizerPolygonDrawingType.Fill, rasterizerCullFaceType.Disabled);

                        // transforms the XY plane onto the clipping plane
                        Align3D align = new Align3D(Plane.XY, ci.Plane);

                        renderContext.PushModelView();
                        // The mesh is drawn in XY coordinates, moved onto the clipping plane by
                        // the alignment matrix inside a model-view push and pop.
                        renderContext.MultMatrixModelView(align.MatrixAsVectorByColumn);
                        ci.clippingPlaneMesh.DrawForShadow(opt);
                        renderContext.PopModelView();

                        // we revert back to old state
                        UtilityEx.SetClippingPlanesActive(clippingPlanes, p.RenderContext, oldActiveList);
                    }
                }

                // Pops mirror the pushes above in reverse order.
                renderContext.PopShader();
                renderContext.PopDepthStencilState();
                renderContext.PopRasterizerState();
            }

            // Points are four times the line weight, so a factor of 1.5 gives 6-pixel points and
            // 1.5-pixel lines.
            renderContext.SetPointSize(4f * p.LineWeightFactor, false, false);
            renderContext.SetLineSize(p.LineWeightFactor, false, false);

            renderContext.InitializeCurrentWireColor();

            renderContext.SetState(depthStencilStateType.DepthStencilZEnabled); // do some z checking
            renderContext.PushRasterizerState();

            switch (p.Viewport.ActualDisplayMode)
            {
                case displayType.Wireframe:
                    this.DrawWireframeEntities(p, drawTwice, CreateGfxAttributes<GfxAttributesWire>());
                    break;
                case displayType.Flat:
                    // Flat single-colour drawing uses wire attributes. Other flat colour methods
                    // use flat material attributes. Unknown modes draw nothing.
                    if (Flat.ColorMethod == flatColorMethodType.SingleColor)
                        this.DrawMulticolorEntities(p, cur, planarReflections, drawTwice, CreateGfxAttributes<GfxAttributesWire>());
                    else
                        this.DrawMulticolorEntities(p, cur, planarReflections, drawTwice, CreateGfxAttributes<GfxAttributesMaterialFlat>());
                    break;
                case displayType.Shaded:
                    this.DrawShadedEntities(p, cur, planarReflections, drawTwice, CreateGfxAttributes<GfxAttributesWire>());
                    break;
                case displayType.Rendered:
                    RenderRenderedScene(p, planarReflections, cur, p.Entities, cb, drawTwice);
                    break;
                case displayType.HiddenLines:
                    DrawHiddenLinesScene(p, cur, p.Entities, drawTwice);
                    break;
                default:
                    break;
            }

            renderContext.PopRasterizerState();
        }

        T CreateGfxAttributes<T>() where T : GfxAttributes, new()
        {
            // Attributes come from the current block reference's accumulated parent attributes
            // when one is set, otherwise from DefaultColor and Layers.
            T gfxAttr = new T();

            // We've to init the silhouettesColor here to get the correct color, when the blockReference is selected.
            if (Entities.CurrentBlockReference != null) // it's a block reference
                gfxAttr.Init(Entities.CurrentBlockReference.AccumulatedParentsAttributes);
            else
                gfxAttr.Init(DefaultColor, Layers);

            return gfxAttr;
        }

        /// <summary>
        /// Draws opaque shaded entities, then the grid over 2D lines unless drawTwice is set, then
        /// a blended transparent pass that is skipped while drawing depth only.
        /// </summary>
        void DrawShadedEntities(DrawSceneParams p, DisplayModeSettings cur, bool planarReflections, bool drawTwice, GfxAttributesWire gfxAttr)
        {
            PrepareRenderState(p, cur, planarReflections);
            
            ShadedDrawParams dcp = new ShadedDrawParams(this, p.Viewport, p.LineWeightFactor, SelectionLineWeightScaleFactor,
                SelectEntities(p.Simplify, p.Entities), gfxAttr, false, p.Simplify, p.ShaderParams, false,
                new Identity(), p.SelectionStatus, p.PlanarReflections);

            dcp.GfxParams.ColorMode = colorType.Shaded;

            DrawShadedEntities(dcp);
            if (!drawTwice)
                p.Viewport.DrawGrid(Grid.GridRenderMode.Over2DLines, p.PlanarReflections, GetHeight());

            if (!renderContext.IsDrawingForDepth && ShouldDrawTransparentEntities(dcp))
            {
                if (controlData.isHardwareAccelerated && Backface.ColorMethod != backfaceColorMethodType.NoHighlight)
                    dcp.WireStyle = ApplyFrontAmbientColor;
                else
                    dcp.WireStyle = ApplyWireframeColorAlpha;

                // Under FastZPR, transparent entities are forced grey for this pass only, and the
                // previous flag is restored afterwards.
                bool oldForceGray = dcp.GfxParams.ForceGray;
                if (FastZPR)
                    dcp.GfxParams.ForceGray = true;

                DrawEntitiesWithTransparency(dcp, DrawZBufferEntities);

                if (FastZPR)
                    dcp.GfxParams.ForceGray = oldForceGray;
            }
        }

        private IList<Entity> SelectEntities(bool forceSimplify, IList<Entity> allDrawables)
        {
            // The cached visible list replaces the full list only when simplifying, the cache is
            // enabled and present, and no block reference is being drawn.
            if (forceSimplify && entityCacheEnabled && (Entities.CurrentBlockReferencesData.Count == 0) && visibleEntityCache != null)
                return visibleEntityCache;
            else
                return allDrawables;
        }

        void DrawWireframeEntities(DrawSceneParams p, bool drawTwice, GfxAttributesWire gfxAttr)
        {

            WireDrawParams dcp = new WireDrawParams(this, p.Viewport, p.LineWeightFactor, SelectionLineWeightScaleFactor, 
                SelectEntities(p.Simplify, p.Entities), gfxAttr, false, p.Simplify, p.ShaderParams, false, new Identity(), 
                p.SelectionStatus, p.PlanarReflections);

            dcp.GfxParams.ColorMode = colorType.Wireframe;

            // Wireframe is unlit. A second blended pass, with depth testing only, redraws without
            // selection when transparency was found and AccurateTransparency is off.
            renderContext.SetLighting(false);
            DrawWireEntities(dcp);

            if (!AccurateTransparency && dcp.transparencyFound)
            {
                renderContext.SetState(depthStencilStateType.DepthTestOnly);
                renderContext.SetState(blendStateType.BlendTransparency);

                DrawWireEntitiesNoSelection(dcp);

                renderContext.SetState(blendStateType.BlendOff);

                renderContext.SetState(depthStencilStateType.DepthStencilZEnabled);
            }

            if (!drawTwice)
                p.Viewport.DrawGrid(Grid.GridRenderMode.Over2DLines, p.PlanarReflections, GetHeight());
        }

        void DrawMulticolorEntities<T>(DrawSceneParams p, DisplayModeSettings cur, bool planarReflections, bool drawTwice, T gfxAttr) where T : GfxAttributesWire
        {
            renderContext.InitializePreviousColors();

            // Entities are drawn flat, then a transparent pass is optionally added. When back
            // faces use the backface material, lights are saved and switched off, and they are
            // restored at the end only in that case.
            ApplyRasterizerState(cur, planarReflections);

            FlatWireDrawParams dcp = new FlatWireDrawParams(this, p.Viewport, p.LineWeightFactor, SelectionLineWeightScaleFactor, 
                SelectEntities(p.Simplify, p.Entities), gfxAttr, false, p.Simplify, p.ShaderParams, null, false, new Identity(), 
                p.SelectionStatus, p.PlanarReflections);

            bool[] backList = null;

            if (Backface.ColorMethod == backfaceColorMethodType.UseBackfaceMaterial)
            {
                SaveAndDisableLights(p.ShaderParams, ref backList);

                dcp.Callback = DrawFlatEntity;
            }
            else
            {
                renderContext.SetLighting(false);
                dcp.Callback = DrawFastEntity;

                if (renderContext.ShadersSupported)
                    dcp.GfxParams.ShaderParams.Lighting = false;
            }

            DrawFlatEntities(dcp);
            if (!renderContext.IsDrawingForDepth && ShouldDrawTransparentEntities(dcp))
            {
                if (controlData.isHardwareAccelerated && Backface.ColorMethod != backfaceColorMethodType.NoHighlight)
                    dcp.ThirdStyle = ApplyFrontAmbientDiffuseColor;
                else
                    dcp.ThirdStyle = ApplyWireframeColor;

                if (Backface.ColorMethod == backfaceColorMethodType.UseBackfaceMaterial)
                    dcp.Callback = DrawEntity;
                else
                {
                    // The transparent pass disables culling here, so both faces of flat
                    // transparent entities are drawn.
                    this.RasterizerState = rasterizerStateType.FillSolidCounterClockwiseCullNone;

                    dcp.Callback = DrawFlatFastEntity;
                }

                bool oldForceGray = dcp.GfxParams.ForceGray;
                if (FastZPR)
                    dcp.GfxParams.ForceGray = true;

                DrawEntitiesWithTransparency(dcp, DrawFlatSelection);

                if (FastZPR)
                    dcp.GfxParams.ForceGray = oldForceGray;
            }

            if (!drawTwice)
                p.Viewport.DrawGrid(Grid.GridRenderMode.Over2DLines, p.PlanarReflections, GetHeight());

            if (backList != null)
                RestoreLights(p.ShaderParams, backList);
        }

        void RestoreLights(ShaderParameters param, bool[] backList)
        {
            // Must follow SaveAndDisableLights. backList is read for each current active light, so
            // the active light count must not change between the two calls.
            renderContext.SetSceneAmbient(Utility.ColorToFloatArray(sceneAmbientColor));

            renderContext.EndDrawMulticolorWithAmbientAndDiffuse(param);

            for (int l = 0; l < renderContext.ActiveLights.Length; l++)
            {
                renderContext.ActiveLights[l].Active = backList[l];
                renderContext.SetLightStatus(l, backList[l]);
            }
        }

        void SaveAndDisableLights(ShaderParameters param, ref bool[] backList)
        {
            renderContext.SetLighting(true);

            // Records each light's active flag, then disables all lights. Full ambient light with
            // the backface ambient material makes back faces show Backface.Color.
            backList = new bool[renderContext.ActiveLights.Length];

            for (int l = 0; l < renderContext.ActiveLights.Length; l++)
            {
                backList[l] = renderContext.ActiveLights[l].Active;
                renderContext.ActiveLights[l].Active = false;
                renderContext.SetLightStatus(l, false);
            }

            renderContext.SetSceneAmbient(new float[] { 1f, 1f, 1f, 1f }); //set max ambient
            renderContext.SetMaterialBackAmbient(Backface.Color, false);

            renderContext.BeginDrawMulticolorWithAmbientAndDiffuse(param);

            // With shader parameters, lighting is turned on in them and pushed to each compiled
            // flat-polygon shader and to the per-frame buffer.
            if (param != null)
            {
                param.Lighting = true;

                if (StandardShaders[shaderType.ShFlatPolygons].IsCompiled)
                    StandardShaders[shaderType.ShFlatPolygons].SetParameters(param);

                if (StandardShaders[shaderType.ShFlatPolygonsInterlaced].IsCompiled)
                    StandardShaders[shaderType.ShFlatPolygonsInterlaced].SetParameters(param);

                renderContext.GetShaderAndEnable(param);
                renderContext.UpdateConstantBufferPerFrame((devDept.Graphics.ShaderParameters)param);
            }
        }

        internal Color DarkenColor(Color c)
        {
            // Each RGB channel is scaled by 0.8 and truncated, keeping alpha, so (200,100,50)
            // becomes (160,80,40).
            return System.Drawing.Color.FromArgb(c.A, (int)(c.R * 0.8), (int)(c.G * 0.8), (int)(c.B * 0.8));
        }

        void DrawEdges4(DrawSceneParams p, DisplayModeSettings cur, bool drawTwice)
        {
            p.RenderContext.SetLighting(false);
            renderContext.InitializeCurrentWireColor();

            // Reflection passes draw no edges or isocurves. The polygon-offset rasterizer state
            // keeps edges from losing the depth test against faces they lie on.
            if (!p.PlanarReflections)
            {
                renderContext.SetState(rasterizerStateType.FillSolidCounterClockwiseCullNonePolygonOffset);

                if (cur.ShowEdges)
                    DrawEdges2(p, cur, drawTwice);

                renderContext.SetLineSize(p.LineWeightFactor, false, false);
                renderContext.EnableThickLinesInPolygonLineMode();

                if (cur.ShowInternalWires && !p.PlanarReflections)
                {
                    // Isocurves in entity colours are skipped in Flat mode. A single edge colour
                    // uses the Flat-specific drawer in Flat mode and the general one otherwise.
                    if (cur.EdgeColorMethod == edgeColorMethodType.EntityColor)
                    {
                        if (p.Viewport.ActualDisplayMode != displayType.Flat)
                        {
                            DrawIsocurves2(
                                new AttributedEntitiesParams<GfxAttributesColor>(this, p.Viewport, 1, 1, p.Entities, CreateGfxAttributes<GfxAttributesColor>(), false, p.Simplify, p.ShaderParams, false, new Identity(), p.SelectionStatus, p.PlanarReflections)
                                );
                        }
                    }
                    else
                    {
                        GfxAttributes gfxAttr = new GfxAttributes(cur.EdgeColor);
                        if (p.Viewport.ActualDisplayMode == displayType.Flat)
                            DrawIsocurvesForFlat(new DefaultDrawEntitiesParams(this, p.Viewport, 1, 1, p.Entities, gfxAttr, false, p.Simplify, p.ShaderParams, false, new Identity(), p.SelectionStatus, p.PlanarReflections));
                        else
                            DrawIsocurves2(
                                new AttributedEntitiesParams<GfxAttributes>(this, p.Viewport, 1, 1, p.Entities, gfxAttr, false, p.Simplify, p.ShaderParams, false, new Identity(), p.SelectionStatus, p.PlanarReflections)
                                );
                    }
                }
            }
        }

        internal void DrawEntitiesWithTransparency<T>(T dcp, drawCallback<T> drawCallback) where T : DrawEntitiesParams
        {
            // Transparent entities are tested against depth and blended. Culling is off with
            // hardware acceleration or with no backface highlight, and back faces are culled
            // otherwise.
            renderContext.PushDepthStencilState();
            renderContext.SetState(depthStencilStateType.DepthTestOnly);

            renderContext.PushBlendState();
            renderContext.SetState(blendStateType.BlendTransparency);

            renderContext.ProcessClippingPlanesVisibility(clippingPlanes, true);

            if (controlData.isHardwareAccelerated || backfaceStyle.ColorMethod == backfaceColorMethodType.NoHighlight)
                renderContext.SetState(rasterizerStateType.FillSolidCounterClockwiseCullNone);
            else
                renderContext.SetState(rasterizerStateType.FillSolidCounterClockwiseCullBack);

            IList<Entity> entListCopy = null;

            // With AccurateTransparency, only the scene block reference at the top of
            // CurrentBlockReferencesData is drawn, or the visible cache under FastZPR. FastZPR
            // alone uses the cache. The original list is put back after drawing.
            if (AccurateTransparency)
            {
                entListCopy = dcp.entList;
                if (!FastZPR || visibleEntityCache == null)
                    dcp.entList = new Entity[] { Entities.CurrentBlockReferencesData.Peek().ParentSceneBlockReference };
                else
                    dcp.entList = visibleEntityCache;
            }
            else if (FastZPR)
            {
                entListCopy = dcp.entList;
                dcp.entList = visibleEntityCache;
            }

            renderContext.UpdateConstantBufferPerFrame(null);
            drawCallback(dcp);

            if (AccurateTransparency || FastZPR)
                dcp.entList = entListCopy;

            // Back-face culling is set before the blend and depth states are popped in reverse
            // push order.
            renderContext.SetState(rasterizerStateType.FillSolidCounterClockwiseCullBack);
            renderContext.PopBlendState();

            renderContext.PopDepthStencilState();

            // When enabled, the entities are drawn again with colour writes off and the depth-only
            // flag set, so the transparent surfaces enter the depth buffer.
            if (WriteDepthForTransparents)
            {
                renderContext.SetColorMask(colorMaskFlags.None);

                dcp.drawZBufferOnly = true;
                drawCallback(dcp);

                renderContext.SetColorMask(colorMaskFlags.All);
            }
        }

        /// <summary>
        /// If set to true, will enforce depth buffer writes after drawing transparencies. 
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool WriteDepthForTransparents
        {
            get { return depthForTransparentsFlag; }
            set { depthForTransparentsFlag = value; }
        }

        #endregion
    }
}

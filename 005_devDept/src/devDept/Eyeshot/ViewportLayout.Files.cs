/*
 * Renders the scene into an off-screen bitmap, handles resize, focus and mouse-leave for the
 * control, saves and loads the scene, extrudes text into solids or meshes, and switches shaders on
 * or off. For a capture, CaptureBitmap updates entities and viewports, locks a 24-bit bitmap and
 * hands it to RenderSceneToBitmap, which draws through the render context with ApplyPolygonOffset
 * as the draw callback. SaveFile and OpenFile wrap private stream methods that set ActionMode to
 * None and show a wait cursor, then put both back in finally blocks. The obsolete SaveScene and
 * LoadScene write and read seven collections with BinaryFormatter in one fixed order, and the two
 * lists must stay in step. The UseShaders setter calls InitShaders or ReleaseShaders and then
 * refreshes realistic lighting.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Forms;
using devDept.Geometry;
using devDept.Graphics;
using devDept.Eyeshot.Entities;
using System.Linq;
using devDept.Serialization;
using System.IO;
using devDept.Eyeshot.Translators;
using System.Resources;
using System.Xml.Serialization;
using System.Runtime.InteropServices;
using System.Diagnostics;
using devDept.Diagnostic;
using System.IO.Compression;

namespace devDept.Eyeshot
{
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Render

        /// <summary>
        /// Returns false in design mode, when there is no render context, or when the image has
        /// zero width or height. Otherwise it redraws every viewport into a fresh
        /// guiBackBufferImage and returns true.
        /// </summary>
        internal bool CaptureBitmap()
        {
            if (isDesignMode || renderContext == null)
                return false;

            //// Update entities
            Entities.UpdateEntitiesGraph(Viewports.Count);
            // The context is made current before the viewport updates below, which take
            // renderContext as an argument.
            renderContext.MakeCurrent();

            // Set when any viewport render target or the object manipulator reports a change; user
            // interface elements are recompiled only in that case.
            bool updated = false;

            Viewport viewport;
            for (int viewportIndex = 0; viewportIndex < Viewports.Count; viewportIndex++)
            {
                viewport = Viewports[viewportIndex];

                viewport.Update(GetImageHeight(), renderContext, true);

                // Uses |= rather than ||, so UpdateRenderTarget still runs for every viewport
                // after an earlier one has returned true.
                updated |= viewport.UpdateRenderTarget();
            }
            // The manipulator update is also combined with |=, so it runs whether or not any
            // viewport reported a change.
            updated |= ObjectManipulator.UpdateAfterNTurns();

            //update gui.update toolbars
            if (updated)
                CompileUserInterfaceElements();

            // The entity bounding box is refreshed only when at least one viewport exists.
            if (Viewports.Count > 0)
                entityList.UpdateBoundingBox();


            int imageWidth = GetImageWidth();
            int imageHeight = GetImageHeight();

            // This size check comes after the updates above, so a control collapsed to zero size
            // still updates its entities and viewports but produces no bitmap.
            if (imageHeight == 0 || imageWidth == 0)
                return false;

            // The previous capture is disposed before it is replaced, which frees its GDI+ bitmap.
            if (guiBackBufferImage != null)
                guiBackBufferImage.Dispose();

            // Format24bppRgb stores three bytes per pixel, which matches Bpp = 3 in the draw
            // parameters below. RenderSceneToBitmap divides the stride by that value.
            guiBackBufferImage = new Bitmap(imageWidth, imageHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb);

            System.Drawing.Rectangle rectToLock = new System.Drawing.Rectangle(0, 0, imageWidth, imageHeight);
            // hasFocus is set to true for the capture and is not reset afterwards.
            hasFocus = true;
            // The write-only lock exposes the raw pixel buffer that the render context fills. The
            // bitmap must be unlocked, as done below, before it is drawn or flipped.
            System.Drawing.Imaging.BitmapData data = guiBackBufferImage.LockBits(rectToLock, System.Drawing.Imaging.ImageLockMode.WriteOnly, guiBackBufferImage.PixelFormat);

            // Draws at scale 1 with overlays, the fast path and no regeneration.
            // ApplyPolygonOffset is passed as the drawScene delegate, and true asks for the
            // viewport size and location to be restored.
            RenderSceneToBitmap(
                new DrawSceneParams
                {
                    DrawScale = 1f,
                    LineWeightFactor = 1,
                    DrawOverlay = true,
                    useFastPath = true,
                    hasRegen = false,
                    Entities = entityList,
                    RenderContext = renderContext,
                    Bpp = 3
                },
                0, 0, imageWidth, imageHeight, data, null, true, ApplyPolygonOffset);

            guiBackBufferImage.UnlockBits(data);
            // Rotate180FlipX amounts to a vertical mirror, so it reverses the row order of what
            // the render context wrote into the buffer.
            guiBackBufferImage.RotateFlip(RotateFlipType.Rotate180FlipX);

            return true;
        }



        /// <summary>
        /// Draws into destTexture when one is given, and otherwise into destBitmapData, which must
        /// then be non-null. For a bitmap, destStride is the stride in pixels. For example, a
        /// 24-bit row 101 pixels wide needs 303 bytes, GDI+ pads it to 304, and 304 / 3 gives 101
        /// in integer division.
        /// </summary>
        internal void RenderSceneToBitmap(DrawSceneParams renderParams, int x, int y, int width, int height, BitmapData destBitmapData, TextureBase destTexture, bool shouldRestoreViewportSizeAndLocation, RenderContextBase.drawSceneFuncDelegate drawScene)
        {
            Viewport drawOnViewport = renderParams.Viewport;

            int destStride = 0;
            TextureBase destTextureInternal = null;
            if (destTexture == null)
                destStride = destBitmapData.Stride / renderParams.Bpp;
            else
                destTextureInternal = destTexture;

            System.Drawing.Point activeViewportLocation = new System.Drawing.Point();

            // When the parameters name a viewport, it is moved for the draw to (0, imageHeight -
            // viewportHeight) and moved back afterwards. With an image 600 high and a viewport 200
            // high, it goes to (0, 400). UpdateViewFrame then rebuilds the frame for the new
            // location.
            if (drawOnViewport != null)
            {
                activeViewportLocation = drawOnViewport.Location;

                drawOnViewport.Location = new System.Drawing.Point(0, GetImageHeight() - drawOnViewport.Size.Height);
                renderParams.UpdateViewFrame();
            }

            renderContext.DrawOnTextureOrBitmap(destTextureInternal, null, destBitmapData, destStride,
                IsAntiAliasingAvailable, AskForAntiAliasing, controlData.RealAntialiasingSamples, width, height, drawScene,
                renderParams, shouldRestoreViewportSizeAndLocation, renderParams.Bpp, false);

            // Puts back the location saved above.
            if (drawOnViewport != null)
                drawOnViewport.Location = activeViewportLocation;
        }


        /// <summary>
        /// Scales the image by the larger of the two axis ratios, so it covers the whole area with
        /// the overflow cropped, and centres it. For an area of 800x600 and a 400x400 image, scaleX
        /// is 2 and scaleY is 1.5. Scale 2 draws it 800x800 at (0, -100).
        /// </summary>
        internal void DrawImageFitted(int width, int height, Graphics graph, System.Drawing.Image overlayImage)
        {
            float scale;

            float imgWidth = overlayImage.Width;
            float imgHeight = overlayImage.Height;

            int endXaxis = width / 2;
            int endYaxis = height / 2;

            float scaleX = (width / imgWidth);
            float scaleY = (height / imgHeight);
            scale = Math.Max(scaleX, scaleY);
            graph.DrawImage(overlayImage, endXaxis - (imgWidth / 2 * scale), endYaxis - (imgHeight / 2 * scale), imgWidth * scale, imgHeight * scale);
        }

        /// <summary>
        /// Redraws the back buffer and then resizes the capture surfaces; does nothing when there
        /// is no render context.
        /// </summary>
        private void RefreshRenderSurfaces()
        {
            if (renderContext == null)
                return;

            DrawOpenGlBackBuffer();
            ResizeCaptureSurfaces();
        }

        /// <summary>
        /// Picks one of four factor and unit pairs: transparent or opaque for the first pass, and
        /// the Reflections variants for any later pass. The pair is sent to OpenGL only when
        /// UsePolygonOffset returns true.
        /// </summary>
        private void ApplyPolygonOffset(bool drawTransparent, bool firstPass)
        {
            float offsetFactor;
            float offsetUnits;
            if (firstPass)
            {
                if (drawTransparent)
                {
                    offsetFactor = transparentPolygonOffsetFactor;
                    offsetUnits = transparentPolygonOffsetUnits;
                }
                else
                {
                    offsetFactor = opaquePolygonOffsetFactor;
                    offsetUnits = opaquePolygonOffsetUnits;
                }
            }
            else
            {
                if (drawTransparent)
                {
                    offsetFactor = transparentPolygonOffsetFactorReflections;
                    offsetUnits = transparentPolygonOffsetUnitsReflections;
                }
                else
                {
                    offsetFactor = opaquePolygonOffsetFactorReflections;
                    offsetUnits = opaquePolygonOffsetUnitsReflections;
                }
            }

            // The pair is chosen before this check, but it has no effect when polygon offset is
            // off.
            if (UsePolygonOffset())
                OpenGL.gl.PolygonOffset(offsetFactor, offsetUnits);
        }

        #endregion

        #region Protected Methods

        /// <summary>
        /// Builds the three view cube label textures in fixed slots: 0 holds the north label in a
        /// 20-point font, and 1 and 2 hold the west and east labels in a 10-point font. Each text
        /// image is flipped with Rotate180FlipX before upload. Requires a non-null renderContext.
        /// </summary>
        private void CreateLabelTextures()
        {
            Logger.Instance.Trace(InstanceId, "   ViewportLayout.InitViewCubeIconTextTextures()", new object[0]);
            // The textures belong to this context, so it is made current first.
            renderContext.MakeCurrent();

            viewCubeIconTextTextures = new TextureBase[3];
            Font tFont = new Font("Arial", 20);
            Font tFont2 = new Font("Arial", 10);

            System.Drawing.Image tImg;
            tImg = GetTextImage(northLabel, tFont, Color.White, Color.Transparent, ContentAlignment.BottomLeft, RotateFlipType.Rotate180FlipX, true);
            // The using block disposes each intermediate text image once the texture has been
            // created from it; the fonts are disposed after all three.
            using (tImg) viewCubeIconTextTextures[0] = renderContext.CreateTexture2D(tImg, textureFilteringFunctionType.Linear, textureFilteringFunctionType.LinearMipMapLinear, true, true, true, true);

            tImg = GetTextImage(westLabel, tFont2, Color.White, Color.Transparent, ContentAlignment.BottomLeft, RotateFlipType.Rotate180FlipX, true);
            using (tImg) viewCubeIconTextTextures[1] = renderContext.CreateTexture2D(tImg, textureFilteringFunctionType.Linear, textureFilteringFunctionType.LinearMipMapLinear, true, true, true, true);

            tImg = GetTextImage(eastLabel, tFont2, Color.White, Color.Transparent, ContentAlignment.BottomLeft, RotateFlipType.Rotate180FlipX, true);
            using (tImg) viewCubeIconTextTextures[2] = renderContext.CreateTexture2D(tImg, textureFilteringFunctionType.Linear, textureFilteringFunctionType.LinearMipMapLinear, true, true, true, true);

            tFont.Dispose();
            tFont2.Dispose();

            Logger.Instance.Trace(InstanceId, "   ViewportLayout.InitViewCubeIconTextTextures()     finished", new object[0]);
        }



        /// <summary>
        /// Returns at once while a render is pending. The order matters: the context is resized
        /// first, then ResizeViewports rescales zoom using the old lastSize, then the layout and
        /// each viewport are updated, and only then is lastSize set to the new Size.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            if (IsRenderPending())
                return;

            if (renderContext != null)
            {
                renderContext.MakeCurrent();
                renderContext.Resize(Size);
            }

            // This must run before lastSize is updated below, because it divides the new image
            // height by lastSize.Height.
            ResizeViewports();

            if (Viewports != null && Viewports.Count > 0)
            {
                UpdateViewportsSizeAndLocation();
            }

            int imageWidth = GetImageWidth();
            int imageHeight = GetImageHeight();

            // Sizes of two pixels or less on either axis skip the viewport update, and lastSize
            // keeps its old value in that case.
            if (imageHeight > 2 && imageWidth > 2 && viewportCollection != null)
            {
                foreach (Viewport viewport in Viewports)
                {
                    viewport.Update(GetImageHeight(), renderContext, false);

                    // update background bitmap
                    if (renderContext != null)
                        viewport.CompileBackground();
                }

                RefreshRenderSurfaces();

                lastSize = Size;
            }


            // In design mode or on the first run, the design-time scene is redrawn. Otherwise the
            // scene buffer image is rebuilt and isSceneChanged marks the scene for the next paint.
            if (IsDesignMode() || isFirstRun)
            {
                if (renderContext != null)
                {
                    UpdateDesignModeScene();
                }
            }
            else
            {
                if (renderContext != null)
                {
                    SetSceneBufferImage();
                    isSceneChanged = true;
                }
            }
            base.OnResize(e);
        }

        /// <summary>
        /// Skipped when there is no context or the image has no positive size. Passes the control
        /// Size together with the current antialiasing state.
        /// </summary>
        private void ResizeCaptureSurfaces()
        {
            if (renderContext == null)
                return;

            if (GetImageWidth() <= 0 || GetImageHeight() <= 0)
                return;

            renderContext.ResizeSurfacesForCapture(Size, controlData.IsAntiAliasingEnabled());
        }

        /// <summary>
        /// Gap between <see cref="Viewport"/>s in pixels.
        /// </summary>
        [Category("ViewportLayout - Viewports")]
        [Description("Gap between Viewports in pixels.")]
        public int ViewportsGap
        {
            get { return gapBetweenViewports; }

            set
            {
                // The value is always stored, but the layout is recomputed only when there are two
                // or more viewports.
                gapBetweenViewports = value;

                if (Viewports.Count > 1)
                {
                    UpdateViewportsSizeAndLocation();
                    UpdateViewportLayout();
                }
            }
        }

        /// <summary>
        /// Follows the designer ShouldSerialize and Reset convention: the gap is written only when
        /// it differs from 4, and Reset sets it back to 4.
        /// </summary>
        private bool ShouldSerializeViewportsGap()
        {
            return ViewportsGap != 4;
        }

        private void ResetViewportsGap()
        {
            ViewportsGap = 4;
        }

        /// <summary>
        ///   Resizes viewports.
        /// </summary>
        protected void ResizeViewports()
        {
            // Scales every camera ZoomFactor by the ratio of new height to old height, so only
            // height changes affect zoom. A height going from 600 to 900 gives a ratio of 1.5.
            // Viewports with a side of two pixels or less are left unchanged.
            if (Math.Min(GetImageWidth(), GetImageHeight()) <= 2 || viewportCollection == null)
                return;

            float ratio;
            ratio = (float)GetImageHeight() / (float)lastSize.Height;
            foreach (Viewport viewport in Viewports)
                if (Math.Min(viewport.Size.Width, viewport.Size.Height) > 2)
                    viewport.Camera.ZoomFactor *= ratio;
        }


        /// <summary>
        /// A null viewport updates the toolbars of all viewports; does nothing when the collection
        /// is empty.
        /// </summary>
        private void UpdateToolBars(Viewport viewport)
        {
            if (viewportCollection.Count == 0)
                return;

            if (viewport == null)
            {
                // All the viewports
                foreach (Viewport vp in Viewports)
                    UpdateViewportToolBars(vp);
            }
            else
            {
                UpdateViewportToolBars(viewport);
            }
        }

        /// <summary>
        /// The progress bar is updated only when this viewport is the one at
        /// progressBar.ViewportIndex.
        /// </summary>
        private void UpdateViewportToolBars(Viewport viewport)
        {
            foreach (ToolBar tb in viewport.ToolBars)
                tb.UpdateVisibleItems(this, viewport);

            if (Viewports[progressBar.ViewportIndex] == viewport)
                progressBar.UpdateVisibleItems(this, viewport);
        }


        /// <summary>
        ///   Fires the GotFocus event.
        ///   Ensures we repaint.
        /// </summary>
        /// <param name="e">
        ///   An EventArgs that contains the event data.
        /// </param>
        protected override void OnGotFocus(EventArgs e)
        {
            // Marks the control as focused and asks for a repaint so the focused state is drawn.
            hasFocus = true;
            RequestRepaint();

            base.OnGotFocus(e);
        }

        /// <summary>
        ///   Fires the LostFocus event.
        ///   Ensures we repaint.
        /// </summary>
        /// <param name="e">
        ///   An EventArgs that contains the event data.
        /// </param>
        protected override void OnLostFocus(EventArgs e)
        {
            // Mouse captures for the view cube and toolbars are released unless
            // preventReleaseMouseCapture is set. The flag is then cleared, so it protects a single
            // focus loss only.
            hasFocus = false;
            Invalidate();

            if (!preventReleaseMouseCapture)
            {
                viewCubeMouseCapture.Release();
                toolBarMouseCapture.Release();
            }

            preventReleaseMouseCapture = false;

            base.OnLostFocus(e);
        }


        /// <summary>
        ///   Fires the MouseEnter event.
        /// </summary>
        /// <param name="e">
        ///   An EventArgs that contains the event data.
        /// </param>
        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
        }

        /// <summary>
        ///   Fires the MouseLeave event.
        /// </summary>
        /// <param name="e">
        ///   An EventArgs that contains the event data.
        /// </param>
        protected override void OnMouseLeave(EventArgs e)
        {
            // Clears every hover highlight the mouse could leave behind. The view cube picked
            // entity becomes null, toolbar buttons in the Over state return to Normal, and the
            // progress bar cancel button does the same. It also hides the magnifying glass, and
            // repaints only if one of these actually changed.
            base.OnMouseLeave(e);

            // Gets a value indicating whether to repaint
            bool repaint = false;

            // Highlights are cleared only when at least one viewport exists.
            if (Viewports.Count > 0)
            {
                // Viewcube highlight
                ViewCubeIcon viewCubeIcon = this.ViewCubeIcon;
                if (viewCubeIcon != null)
                    if (viewCubeIcon.Visible)
                    {
                        if (viewCubeIcon.PickedEntity != null)
                        {
                            viewCubeIcon.PickedEntity = null;
                            repaint = true;
                        }
                    }

                // ToolBar highlight
                foreach (ToolBar tb in ToolBars)
                {
                    if (tb.Visible)
                    {
                        foreach (ToolBarButton ri in tb.Buttons)
                        {
                            if (ri.GetHotState() == ToolBarButton.ButtonState.Over)
                            {
                                ri.SetHotState(ToolBarButton.ButtonState.Normal);
                                repaint = true;
                            }
                        }
                    }
                }

                // progress bar hot state
                if (ProgressBar != null && ProgressBar.IsBusy() && ProgressBar.CancelButton.Visible && progressBar.CancelButton.GetHotState() == ToolBarButton.ButtonState.Over)
                {
                    progressBar.CancelButton.SetHotState(ToolBarButton.ButtonState.Normal);
                    repaint = true;
                }
            }

            // The magnifying glass is hidden whether or not viewports exist.
            if (ActionMode == actionType.MagnifyingGlass)
            {
                MagnifyingGlass.SetHidden(true);
                repaint = true;
            }

            // Paints the back buffer and swaps it straight away rather than invalidating. This is
            // skipped while planar reflections are enabled.
            if (repaint && !planarReflectionsEnabled)
            {
                PaintBackBuffer();
                SwapBuffers();
            }
        }

        /// <summary>
        /// Rearranges two corners so p1 holds the minimum X and Y and p2 the maximum. (10,50) and
        /// (30,20) become (10,20) and (30,50).
        /// </summary>
        internal static void OrderPointBounds(ref System.Drawing.Point p1, ref System.Drawing.Point p2)
        {
            int x_low = Math.Min(p1.X, p2.X);
            int y_low = Math.Min(p1.Y, p2.Y);
            int x_high = Math.Max(p1.X, p2.X);
            int y_high = Math.Max(p1.Y, p2.Y);
            p1.X = x_low; p1.Y = y_low; p2.X = x_high; p2.Y = y_high;
        }


        /// <summary>
        /// Triggers the ProgressChanged event
        /// </summary>
        protected void FireProgressChanged(ProgressChangedEventArgs e)
        {
            // Raises the event only when there is at least one subscriber.
            if (progressChangedHandler != null)
                progressChangedHandler(this, e);
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// FileInfo.Create creates the file or overwrites an existing one. Any failure is rethrown
        /// as an EyeshotException whose message has the original exception's text appended, and the
        /// file stream is closed in every case.
        /// </summary>
        public virtual void SaveFile(string fileName)
        {
            Stream fs = null;
            try
            {
                FileInfo file = new FileInfo(fileName);
                fs = file.Create();
                WriteToStream(fs);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to save data on file." + ex);
            }
            finally
            {
                if (fs != null)
                    fs.Close();
            }
        }

        /// <summary>
        /// The caller owns the stream; it is written to but not closed here.
        /// </summary>
        public virtual void SaveFile(Stream stream)
        {
            try
            {
                WriteToStream(stream);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to save data on file." + ex);
            }
        }

        /// <summary>
        /// The current block reference and the action mode are cleared for the write and restored
        /// in the finally block, so they are back even when the write throws. Content is geometry
        /// with tessellation, serialized with BinaryFormatter.
        /// </summary>
        private void WriteToStream(Stream stream)
        {
            BlockReference cb = Entities.CurrentBlockReference;
            if (cb != null) { Entities.SetCurrent(null, true); } //prevents write the current blockreference

            actionType saveActionMode = ActionMode;
            ActionMode = actionType.None;

            var cursorContainer = ChangeCursor(cursorType.Wait);

            try
            {
                WriteFile wr = new WriteFile(new WriteFileParams(this, contentType.GeometryAndTessellation, serializationType.BinaryFormatter, false), stream, (FileSerializer)null);
                wr.DoWork();
            }
            finally
            {
                RestoreCursor(cursorContainer);
                ActionMode = saveActionMode;

                if (cb != null) { Entities.SetCurrent(cb, true); }//reset current blockreference
            }
        }

        /// <summary>
        /// Opens the file read-only and wraps any failure in an EyeshotException. The stream is
        /// closed in every case.
        /// </summary>
        public virtual void OpenFile(string fileName)
        {
            Stream fs = null;
            try
            {
                FileInfo file = new FileInfo(fileName);
                fs = file.OpenRead();
                ReadFromStream(fs);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to load data from file." + ex);
            }
            finally
            {
                if (fs != null)
                    fs.Close();
            }
        }

        /// <summary>
        /// The caller owns the stream; it is read but not closed here.
        /// </summary>
        public virtual void OpenFile(Stream stream)
        {
            try
            {
                ReadFromStream(stream);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to load data from file." + ex);
            }
        }

        /// <summary>
        /// Clear runs before reading, so a read that fails leaves the scene empty. Only ActionMode
        /// and the cursor are restored afterwards.
        /// </summary>
        private void ReadFromStream(Stream stream)
        {
            actionType loadActionMode = ActionMode;
            ActionMode = actionType.None;

            Clear();

            var cursorContainer = ChangeCursor(cursorType.Wait);

            try
            {
                ReadFile rf = new ReadFile(stream, contentType.GeometryAndTessellation);
                rf.DoWork();
                // Adds the loaded content to this layout with null regeneration options and null
                // as the last argument.
                rf.AddToScene(this, (RegenOptions)null, false, (string)null);
            }
            finally
            {
                RestoreCursor(cursorContainer);
                ActionMode = loadActionMode;
            }
        }

        [Obsolete("This method is deprecated, use SaveFile instead.")]
        public virtual void SaveScene(string fileName)
        {
            // Creates or overwrites the file, writes the scene in the obsolete layout, and wraps
            // failures in an EyeshotException.
            Stream fs = null;
            try
            {
                FileInfo file = new FileInfo(fileName);
                fs = file.Create();
                SaveSceneToStream(fs);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to save data on file." + ex);
            }
            finally
            {
                if (fs != null)
                    fs.Close();
            }
        }

        [Obsolete("This method is deprecated, use SaveFile instead.")]
        public virtual void SaveScene(Stream stream)
        {
            // Writes to a caller-owned stream, which stays open.
            try
            {
                SaveSceneToStream(stream);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to save data on file." + ex);
            }
        }

        /// <summary>
        /// Writes seven objects in a fixed order: blocks, materials, entities, layers, groups, text
        /// styles, then line types. LoadSceneFromStream reads them back in the same order, so
        /// changing either list means changing both. Unlike WriteToStream, the current block
        /// reference and ActionMode are not restored afterwards.
        /// </summary>
        private void SaveSceneToStream(Stream stream)
        {
            Entities.SetCurrent(null, true); //prevents write the current blockreference
            ActionMode = actionType.None;

            var cursorContainer = ChangeCursor(cursorType.Wait);

            try
            {
                BinaryFormatter bf = new BinaryFormatter();
                bf.Serialize(stream, blockCollection);
                bf.Serialize(stream, materialCollection);
                bf.Serialize(stream, entityList);
                bf.Serialize(stream, layerCollection);
                bf.Serialize(stream, groupList);
                bf.Serialize(stream, textStyleCollection);
                bf.Serialize(stream, lineTypeCollection);
            }
            finally
            {
                RestoreCursor(cursorContainer);
            }
        }

        [Obsolete("This method is deprecated, use OpenFile instead.")]
        public virtual void LoadScene(string fileName)
        {
            // Opens the file read-only and loads it with the obsolete reader, wrapping failures in
            // an EyeshotException.
            Stream fs = null;
            try
            {
                FileInfo file = new FileInfo(fileName);
                fs = file.OpenRead();
                LoadSceneFromStream(fs);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to load data from file." + ex);
            }
            finally
            {
                if (fs != null)
                    fs.Close();
            }
        }

        [Obsolete("This method is deprecated, use OpenFile instead.")]
        public virtual void LoadScene(Stream stream)
        {
            // Reads from a caller-owned stream, which stays open.
            try
            {
                LoadSceneFromStream(stream);
            }
            catch (Exception ex)
            {
                throw new EyeshotException("Unable to load data from file." + ex);
            }
        }

        /// <summary>
        /// Empties blocks, materials and entities before reading the seven objects in the order
        /// SaveSceneToStream wrote them. Entities and materials then get their AfterDeserialization
        /// pass, entities are regenerated and flagged for regeneration, and the entity graph is
        /// rebuilt for the current viewport count.
        /// </summary>
        private void LoadSceneFromStream(Stream stream)
        {
            ActionMode = actionType.None;

            blockCollection.Clear();
            materialCollection.Clear();

            entityList.Clear();

            var cursorContainer = ChangeCursor(cursorType.Wait);

            try
            {
                BinaryFormatter bf = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                Blocks = (BlockKeyedCollection)bf.Deserialize(stream);
                Materials = (MaterialKeyedCollection)bf.Deserialize(stream);
                // Entities replace the backing field directly, while the other collections are
                // assigned through their properties.
                entityList = (EntityList)bf.Deserialize(stream);
                Layers = (LayerKeyedCollection)bf.Deserialize(stream);
                groupList = (List<List<int>>)bf.Deserialize(stream);
                TextStyles = (TextStyleKeyedCollection)bf.Deserialize(stream);
                LineTypes = (LineTypeKeyedCollection)bf.Deserialize(stream);

                entityList.AfterDeserialization(this);
                materialCollection.AfterDeserialization(this);
                entityList.Regen(null);
                entityList.needsRequestToRegen = true;
                Entities.UpdateEntitiesGraph(Viewports.Count);
            }
            finally
            {
                RestoreCursor(cursorContainer);
            }
        }

        /// <summary>
        /// Calculates the global min/max bonding box points on a list of entities.
        /// </summary>
        public static void EvaluateBoundingBox(ICollection<devDept.Eyeshot.Entities.Entity> entList, out devDept.Geometry.Point3D globalMin, out devDept.Geometry.Point3D globalMax)
        {
            // The box starts inverted, so the first entity sets every bound. An empty collection
            // leaves globalMin at MaxValue and globalMax at MinValue, so min is greater than max.
            globalMin = Point3D.MaxValue;
            globalMax = Point3D.MinValue;

            foreach (devDept.Eyeshot.Entities.Entity ent in entList)
            {
                if (ent.Min.X < globalMin.X) globalMin.X = ent.Min.X;
                if (ent.Max.X > globalMax.X) globalMax.X = ent.Max.X;
                if (ent.Min.Y < globalMin.Y) globalMin.Y = ent.Min.Y;
                if (ent.Max.Y > globalMax.Y) globalMax.Y = ent.Max.Y;
                if (ent.Min.Z < globalMin.Z) globalMin.Z = ent.Min.Z;
                if (ent.Max.Z > globalMax.Z) globalMax.Z = ent.Max.Z;
            }
        }

        #endregion

        #region ISupportInitialize Members

        /// <summary>
        /// See the .NET Framework help for details.
        /// </summary>
        public override void BeginInit()
        {
            // While isDesignMode is true, CaptureBitmap returns false.
            isDesignMode = true;
        }

        /// <summary>
        /// See the .NET Framework help for details.
        /// </summary>
        public override void EndInit()
        {
            // Leaves design mode and redraws the design-time scene once initialisation is over.
            isDesignMode = false;
            UpdateDesignModeScene();
        }
        #endregion


        #region ExtrudeText

        /// <summary>
        /// Works on a clone so that regenerating never touches the caller's Text. Regeneration runs
        /// only when RegenMode is not None, and the clone is disposed once its outer and inner
        /// profiles have been extracted.
        /// </summary>
        private void TextToCurves(Text txt, double tolerance, out ICurve[] outerProfile, out ICurve[][] innerProfile)
        {
            renderContext.MakeCurrent();

            Text clonedText = (Text)txt.Clone();

            RegenParams paramsReg = new RegenParams(tolerance, this);
            if (clonedText.RegenMode != regenType.None)
                clonedText.Regen(paramsReg);

            clonedText.EvaluateText(tolerance, null, true, false, this, out outerProfile, out innerProfile);

            clonedText.Dispose();
        }

        /// <summary>
        /// Extrudes the text as Solid
        /// </summary>
        /// <param name="text">The text you wish to extrude.</param>
        /// <param name="tolerance">The tolerance used to extrude text.</param>
        /// <param name="amount">The distance along the text normal to extrude.</param>
        /// <param name="endCaps">If true, caps the solid extrusion.</param>
        public Solid[] ExtrudeText(Text text, double tolerance, double amount, bool endCaps)
        {
            // Turns a distance into a vector along the text plane normal; an amount of 5 extrudes
            // by 5 * AxisZ.
            return ExtrudeText(text, tolerance, amount * text.Plane.AxisZ, endCaps);
        }

        /// <summary>
        /// Extrudes the text as Solid
        /// </summary>
        /// <param name="text">The text you wish to extrude.</param>
        /// <param name="tolerance">The tolerance used to extrude text.</param>
        /// <param name="amount">The direction in which to extrude the text.</param>
        /// <param name="endCaps">If true, caps the solid extrusion.</param>
        public Solid[] ExtrudeText(Text text, double tolerance, Vector3D amount, bool endCaps)
        {
            // Produces one solid per outer profile, with innerProfile[i] holding the inner loops
            // that go with outerProfile[i].
            TextToCurves(text, tolerance, out ICurve[] outerProfile, out ICurve[][] innerProfile);

            List<Solid> solids = new List<Solid>();
            for (int i = 0; i < outerProfile.Length; i++)
            {
                // With end caps, the outer and inner loops form a Region on the text plane, which
                // is extruded. Without them, Solid.Extrude is given the loops directly with
                // endCaps false.
                if (endCaps)
                {
                    List<ICurve> profile = new List<ICurve>() { outerProfile[i] };
                    profile.AddRange(innerProfile[i]);
                    devDept.Eyeshot.Entities.Region region = new devDept.Eyeshot.Entities.Region(profile, text.Plane, false);
                    solids.Add(region.ExtrudeAsSolid(amount, tolerance));
                }
                else
                {
                    solids.Add(Solid.Extrude(outerProfile[i], innerProfile[i], tolerance, amount, endCaps));
                }
            }

            return solids.ToArray();
        }

        /// <summary>
        /// Extrudes the text as Mesh (surfaces can be shaded in OpenGL this way)
        /// </summary>
        /// <param name="text">The text you wish to extrude.</param>
        /// <param name="tolerance">The tolerance used to extrude text.</param>
        /// <param name="amount">The distance along the text normal to extrude.</param>
        /// <param name="endCaps">If true, caps the mesh extrusion.</param>
        /// <param name="meshNature">The nature of the mesh.</param>
        public Mesh[] ExtrudeText(Text text, double tolerance, double amount, bool endCaps, Mesh.natureType meshNature)
        {
            // Converts the distance into a vector along the text plane normal, as in the Solid
            // overload.
            return ExtrudeText(text, tolerance, amount * text.Plane.AxisZ, endCaps, meshNature);
        }

        /// <summary>
        /// Extrudes the text as Mesh (surfaces can be shaded in OpenGL this way)
        /// </summary>
        /// <param name="text">The text you wish to extrude.</param>
        /// <param name="tolerance">The tolerance used to extrude text.</param>
        /// <param name="amount">The direction along in which to extrude the text.</param>
        /// <param name="endCaps">If true, caps the mesh extrusion.</param>
        /// <param name="meshNature">The nature of the mesh.</param>
        public Mesh[] ExtrudeText(Text text, double tolerance, Vector3D amount, bool endCaps, Mesh.natureType meshNature)
        {
            // Produces one mesh per outer profile and pairs each with its inner loops, as in the
            // Solid version.
            TextToCurves(text, tolerance, out ICurve[] outerProfile, out ICurve[][] innerProfile);

            List<Mesh> meshes = new List<Mesh>();
            for (int i = 0; i < outerProfile.Length; i++)
            {
                // With end caps, the mesh comes from a capped Region extrusion; otherwise
                // Mesh.CreateFromCurves builds it with endCaps false.
                if (endCaps)
                {
                    List<ICurve> profile = new List<ICurve>() { outerProfile[i] };
                    profile.AddRange(innerProfile[i]);
                    devDept.Eyeshot.Entities.Region region = new devDept.Eyeshot.Entities.Region(profile, text.Plane, false);
                    meshes.Add(region.ExtrudeAsMesh(amount, tolerance, meshNature));
                }
                else
                {
                    meshes.Add(Mesh.CreateFromCurves(outerProfile[i], innerProfile[i], tolerance, amount, endCaps, meshNature));
                }
            }

            return meshes.ToArray();
        }
        #endregion

        /// <summary>
        /// Detaching before attaching means each handler is subscribed at most once however often
        /// this runs, since removing a handler that is not attached has no effect. Handlers are
        /// re-attached only while the control is Enabled.
        /// </summary>
        internal void RefreshMouse3DHandlers()
        {
            this.Mouse3DMove -= OnMouse3DMove;
            this.Mouse3DButtonDown -= OnMouse3DButtonDown;
            this.Mouse3DButtonUp -= OnMouse3DButtonUp;

            if (Enabled)
            {
                this.Mouse3DMove += OnMouse3DMove;
                this.Mouse3DButtonDown += OnMouse3DButtonDown;
                this.Mouse3DButtonUp += OnMouse3DButtonUp;
            }
        }
        /// <summary>
        /// Returns a fresh instance on each call. ShouldSerialize compares against it, and Reset
        /// assigns it.
        /// </summary>
        private static SelectionBoxColorsSettings CreateDefaultSelectionBoxColors()
        {
            return new SelectionBoxColorsSettings();
        }

        /// <summary>
        /// The colors used to draw the selection box and polygon.
        /// </summary>
        [Description("The colors used to draw the selection box and polygon.")]
        [Category("ViewportLayout - Selection")]
        public SelectionBoxColorsSettings SelectionBoxColors
        {
            get { return selectionBoxColors; }
            set { selectionBoxColors = value; }
        }

        private bool ShouldSerializeSelectionBoxColors()
        {
            return SelectionBoxColors.DiffersFrom(CreateDefaultSelectionBoxColors());
        }

        private void ResetSelectionBoxColors()
        {
            SelectionBoxColors = CreateDefaultSelectionBoxColors();
        }

        /// <summary>
        /// Gets or sets the angle used to detect connected surfaces when a face is selected in BoxSelection, PolygonSelection or ToolBarVisibility.FaceSelectionMode. Default value is 0.5 radians.
        /// </summary>
        public double FaceSelectionAngle
        {
            get { return faceSelectionAngle; }
            // Only a changed value has an effect. It clears the Faces of every Solid and Mesh
            // found directly in the root entities and in each block's entities.
            set
            {
                if (value != faceSelectionAngle)
                {
                    faceSelectionAngle = value;

                    ClearFaceSelections(Entities.GetRootEntities());

                    foreach (Block blk in GetAllBlocks())
                        ClearFaceSelections(blk.Entities);
                }
            }
        }

        /// <summary>
        /// Looks only at the top level of the given list. Entities other than Solid or Mesh, and
        /// null Faces collections, are skipped.
        /// </summary>
        private static void ClearFaceSelections(IList<Entity> ent)
        {
            for (int i = 0; i < ent.Count; i++)
            {
                Entity entity = ent[i];
                if (entity is Solid)
                {
                    if (((Solid)entity).Faces != null)
                        ((Solid)entity).Faces.Clear();
                }
                else if (entity is Mesh)
                {
                    if (((Mesh)entity).Faces != null)
                        ((Mesh)entity).Faces.Clear();
                }
            }
        }


        /// <summary>
        /// The angle is written by the designer only when it differs from the 0.5 default, which
        /// Reset restores.
        /// </summary>
        private bool ShouldSerializeFaceSelectionAngle()
        {
            return FaceSelectionAngle != 0.5;
        }

        private void ResetFaceSelectionAngle()
        {
            FaceSelectionAngle = 0.5;
        }


        /// <summary>
        /// Returns a fresh default instance used for the designer serialization check and for
        /// Reset.
        /// </summary>
        private static MagnifyingGlassSettings CreateDefaultMagnifyingGlass()
        {
            return new MagnifyingGlassSettings();
        }

        /// <summary>
        /// The magnifying glass settings.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("The colors used to draw the selection box and polygon.")]
        public MagnifyingGlassSettings MagnifyingGlass
        {
            get { return magnifyingGlass; }
            set { magnifyingGlass = value; }
        }

        private bool ShouldSerializeMagnifyingGlass()
        {
            return MagnifyingGlass.DiffersFrom(CreateDefaultMagnifyingGlass());
        }

        private void ResetMagnifyingGlass()
        {
            MagnifyingGlass = CreateDefaultMagnifyingGlass();
        }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool UseFrameBufferObject
        {
            // Reads the flag stored in controlData.
            get { return controlData.useFrameBufferObject; }
            // The flag is always stored. With a live context, shadow maps are cleared, capture
            // surfaces are resized and the back buffer is redrawn.
            set
            {
                controlData.useFrameBufferObject = value;
                if (renderContext != null)
                {
                    renderContext.MakeCurrent();
                    renderContext.ClearShadowMaps();
                    ResizeCaptureSurfaces();
                    DrawOpenGlBackBuffer();
                }
            }
        }


        /// <summary>
        /// Gets or sets whether to use shaders. In Direct3D this property is always true.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool UseShaders
        {
            // On Direct3D this reports true whatever value has been stored.
            get
            {
                if (renderContext != null && renderContext.IsDirect3D)
                    return true;

                return controlData.UseShaders;
            }
            set
            {
                // On Direct3D the setter returns at once and stores nothing.
                if (renderContext != null && renderContext.IsDirect3D)
                    return;

                bool newUseShaders = value;
                bool oldUseShaders = controlData.UseShaders;

                controlData.UseShaders = value;

                // Without a context, only the flag is stored. With one, shadow maps are cleared
                // only on an actual change, and turning shaders on initialises them only if they
                // were off and are supported. Turning them off always releases them, and lighting
                // is refreshed either way.
                if (renderContext != null)
                {
                    if (oldUseShaders != newUseShaders)
                    {
                        renderContext.ClearShadowMaps();
                    }

                    if (value)
                    {
                        if (!oldUseShaders)
                            if (renderContext.ShadersSupported)
                                InitShaders(true);
                    }
                    else
                    {
                        ReleaseShaders();
                    }

                    UpdateRealisticLighting();
                }
            }
        }

        /// <summary>
        /// Where shaders are supported, viewport shaders are prepared first when planar reflections
        /// are on, then the standard and blur shaders are built. A GraphicsException turns off
        /// ShadersHqrMainSwitch and releases shaders. A standard shader is then set if none is
        /// current.
        /// </summary>
        internal void InitShaders(bool updateRealisticLighting)
        {
            if (renderContext.ShadersSupported)
            {
                try
                {
                    if (Rendered.PlanarReflections)
                        PrepareViewportShaders();

                    renderContext.InitStandardShaders(Rendered.RealisticShadowQuality, ref StandardShaders, renderContext.ActiveLights);
                    renderContext.InitBlurShader();
                }
                catch (GraphicsException)
                {

                    controlData.ShadersHqrMainSwitch = false;
                    ReleaseShaders();
                }

                if (renderContext.CurrentShaderTechnique == null)
                    renderContext.SetShader(shaderType.Standard, null, false);
            }

            // Callers that will refresh lighting themselves pass false to skip this step.
            if (updateRealisticLighting)
                UpdateRealisticLighting();

        }
        /// <summary>
        /// Makes the context current and cleans up materials in every viewport; does nothing
        /// without a context.
        /// </summary>
        internal void PrepareViewportShaders()
        {
            if (renderContext == null)
                return;

            renderContext.MakeCurrent();

            for (int i = 0; i < Viewports.Count; i++)
                Viewports[i].CleanUpMaterials();
        }

        /// <summary>
        /// Unlike PrepareViewportShaders, this also returns early when shaders are not supported,
        /// and it handles one viewport only.
        /// </summary>
        internal void PrepareShadersForViewport(Viewport itemViewport)
        {
            if (renderContext == null)
                return;

            if (renderContext.ShadersSupported == false)
                return;

            renderContext.MakeCurrent();
            itemViewport.CleanUpMaterials();
        }

        /// <summary>
        /// Each viewport drops its shaders and reinitialises its materials. On Direct3D, the first
        /// viewport's standard shaders are also cleaned up, followed by the layout's own
        /// StandardShaders. The shader is then set to None, and renderContext is dereferenced, so
        /// it must be non-null.
        /// </summary>
        private void ReleaseShaders()
        {
            if (viewportCollection == null)
                return;

            for (int i = 0; i < Viewports.Count; i++)
                Viewports[i].CleanUpShadersAndInitMaterials();

            if (renderContext.IsDirect3D)
                if (Viewports.Count > 0)
                {
                    var shaders = Viewports[0].GetStandardShaders();
                    renderContext.CleanUpShaders(ref shaders);
                }

            renderContext.CleanUpShaders(ref StandardShaders);

            renderContext.SetShader(shaderType.None, null, false);
            renderContext.SetShaders(null, false, null);
        }
        /// <summary>
        /// Returns a <see cref="System.Drawing.Bitmap"/> of current ActiveViewport.
        /// </summary>
        /// <param name="viewType">Rotation applied to the viewport.</param>
        public Bitmap CreateReferenceImage(viewType viewType = viewType.Trimetric)
        {
            // Delegates to the viewport at ActiveViewport, which must be a valid index.
            return Viewports[ActiveViewport].CreateReferenceImage(viewType);
        }
        /// <summary>
        /// Returns the difference between two images as a percentage and an images of actual image and the difference.
        /// </summary>
        /// <param name="viewType">Rotation applied to the viewport.</param>
        public double CompareWithReferenceImage(Bitmap expectedImage, out Bitmap actualImage, out Bitmap diffImage, viewType viewType = viewType.Trimetric, double pixelTransparency = 0.3)
        {
            // Uses fuchsia as the error pixel colour.
            return CompareWithReferenceImage(expectedImage, out actualImage, out diffImage, viewType, pixelTransparency, Color.Fuchsia);
        }
        /// <summary>
        /// Returns the difference between two images as a percentage and an images of the difference.
        /// </summary>
        public double CompareWithReferenceImage(Bitmap expectedImage, Bitmap actualImage, out Bitmap diffImage, double pixelTransparency = 0.3)
        {
            // Compares two existing images, using fuchsia for error pixels.
            return CompareWithReferenceImage(expectedImage, actualImage, out diffImage, pixelTransparency, Color.Fuchsia);
        }
        /// <summary>
        /// Returns the difference between two images as a percentage and an images of actual image and the difference.
        /// </summary>
        /// <param name="viewType">Rotation applied to the viewport.</param>
        public double CompareWithReferenceImage(Bitmap expectedImage, out Bitmap actualImage, out Bitmap diffImage, viewType viewType, double pixelTransparency, Color errorPixelColor)
        {
            // Renders and compares through the active viewport.
            return Viewports[ActiveViewport].CompareWithReferenceImage(expectedImage, out actualImage, out diffImage, viewType, pixelTransparency, errorPixelColor);
        }
        /// <summary>
        /// Returns the difference between two images as a percentage and an images of the difference.
        /// </summary>
        public double CompareWithReferenceImage(Bitmap expectedImage, Bitmap actualImage, out Bitmap diffImage, double pixelTransparency, Color errorPixelColor)
        {
            // Compares two given images through the active viewport without rendering a new one.
            return Viewports[ActiveViewport].CompareWithReferenceImage(expectedImage, actualImage, out diffImage, pixelTransparency, errorPixelColor);
        }
    } // Viewportlayout
} // devDept.Eyeshot

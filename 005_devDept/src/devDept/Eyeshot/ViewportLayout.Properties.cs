using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot
{
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Properties

        /// <summary>
        /// Serialized only when the plane differs from what ResetClippingPlane4 creates: inactive,
        /// normal along Z, distance 0. The two must keep the same default.
        /// </summary>
        private bool ShouldSerializeClippingPlane4()
        {
            return ((ClippingPlane)this.clippingPlanes[3]).Active ||
                   ((ClippingPlane)this.clippingPlanes[3]).Normal != Vector3D.AxisZ ||
                   ((ClippingPlane)this.clippingPlanes[3]).Distance != 0;
        }

        internal void ResetClippingPlane4()
        {
            this.ClippingPlane4 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }

        [System.ComponentModel.Category("ViewportLayout - Clipping planes")]
        [System.ComponentModel.Description("Clipping plane 5 attributes.")]
        /// <summary>
        /// Gets or sets clipping plane five properties.
        /// </summary>
        /// <remarks>
        /// Clipping planes are shared by every viewport and configurable in viewportLayout.
        /// </remarks>
        public ClippingPlane ClippingPlane5
        {
            // Planes are kept in a shared list by zero-based index, so plane 5 is slot 4 and plane
            // 6 is slot 5.
            get { return (ClippingPlane)this.clippingPlanes[4]; }
            set {
                // The plane is stored and the layout updated first; the plane receives its link to
                // this layout last.
                this.clippingPlanes[4] = value;
                UpdateViewportLayout();
                ((ClippingPlane)this.clippingPlanes[4]).viewportLayout = this;
            }
        }

        private bool ShouldSerializeClippingPlane5()
        {
            return ((ClippingPlane)this.clippingPlanes[4]).Active ||
                   ((ClippingPlane)this.clippingPlanes[4]).Normal != Vector3D.AxisZ ||
                   ((ClippingPlane)this.clippingPlanes[4]).Distance != 0;
        }

        internal void ResetClippingPlane5()
        {
            this.ClippingPlane5 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }

        [System.ComponentModel.Category("ViewportLayout - Clipping planes")]
        [System.ComponentModel.Description("Clipping plane 6 attributes.")]
        /// <summary>
        /// Gets or sets clipping plane six properties.
        /// </summary>
        /// <remarks>
        /// Clipping planes are shared by every viewport and configurable in viewportLayout.
        /// </remarks>
        public ClippingPlane ClippingPlane6
        {
            get { return (ClippingPlane)this.clippingPlanes[5]; }
            set {
                this.clippingPlanes[5] = value;
                UpdateViewportLayout();
                ((ClippingPlane)this.clippingPlanes[5]).viewportLayout = this;
            }
        }

        private bool ShouldSerializeClippingPlane6()
        {
            return ((ClippingPlane)this.clippingPlanes[5]).Active ||
                   ((ClippingPlane)this.clippingPlanes[5]).Normal != Vector3D.AxisZ ||
                   ((ClippingPlane)this.clippingPlanes[5]).Distance != 0;
        }

        internal void ResetClippingPlane6()
        {
            this.ClippingPlane6 = new ClippingPlane(Vector3D.AxisZ, 0, false);
        }

        /// <summary>
        /// True if any viewport's display mode has a shadow mode other than None. Returns false
        /// when there are no viewports.
        /// </summary>
        internal bool HasShadows()
        {
            for (int i = 0; i < this.Viewports.Count; i++)
            {
                if (GetDisplayModeSettings(Viewports[i].displayMode).ShadowMode != devDept.Graphics.shadowType.None)
                    return true;
            }

            return false;
        }

        /// <summary>
        /// Each kind of processing runs once for the whole entity list when any viewport needs it,
        /// not once per viewport.
        /// </summary>
        internal void PrepareTransparencyAndSilhouettes()
        {
            if (mustProcessSemiTransparent())
                this.Entities.ProcessSemiTransparent();

            if (mustProcessSilhouettes())
                HiddenLinesView.DoPreProcess(this.Entities.baseList, new PreProcessSilhouettesParams() { Parents = null, Blocks = this.blockCollection });
        }

        /// <summary>
        /// Prepares entities for a mode about to be applied, and does nothing while entityList is
        /// null. Each step runs here only when no viewport already needs it; when one does,
        /// PrepareTransparencyAndSilhouettes covers that step.
        /// </summary>
        internal void ApplyDisplayMode(displayType mode)
        {
            if (this.entityList == null)
                return;

            if (!mustProcessSemiTransparent())
            {
                // Semi-transparent processing needs AccurateTransparency on and a mode that
                // requires it.
                if (AccurateTransparency && requiresSemitransparencyPreprocesssing(mode))
                    this.Entities.ProcessSemiTransparent();
            }

            if (!mustProcessSilhouettes())
            {
                if (mode == displayType.HiddenLines)
                    HiddenLinesView.DoPreProcess(this.Entities, new PreProcessSilhouettesParams() { Parents = null, Blocks = this.blockCollection });
            }
        }

        /// <summary>
        /// Wireframe never needs semi-transparent preprocessing. HiddenLines needs it only when its
        /// colour method is not SingleColor, and every other mode always needs it.
        /// </summary>
        private bool requiresSemitransparencyPreprocesssing(displayType mode)
        {
            return mode != displayType.Wireframe && (mode != displayType.HiddenLines || this.HiddenLines2.ColorMethod != hiddenLinesColorMethodType.SingleColor);
        }

        /// <summary>
        /// True when at least one viewport is in HiddenLines mode, and false for an empty viewport
        /// list.
        /// </summary>
        private bool mustProcessSilhouettes()
        {
            foreach (Viewport vp in Viewports)
            {
                if (vp.displayMode == displayType.HiddenLines)
                    return true;
            }

            return false;
        }

        /// <summary>
        /// Always false while AccurateTransparency is off, whatever the viewport modes. With it on,
        /// the result is true as soon as one viewport's mode needs preprocessing.
        /// </summary>
        private bool mustProcessSemiTransparent()
        {
            if (AccurateTransparency)
            {
                foreach (Viewport vp in Viewports)
                {
                    if (requiresSemitransparencyPreprocesssing(vp.DisplayMode))
                        return true;
                }
            }

            return false;
        }


        [System.ComponentModel.Category("ViewportLayout")]
        [System.ComponentModel.Description("Border settings.")]
        /// <summary>
        /// Gets or sets the border settings.
        /// </summary>
        /// <remarks>
        /// These settings are shared by every viewport.
        /// </remarks>
        public BorderSettings ViewportBorder
        {
            get { return llo; }
            set
            {
                llo = value;

                // Areas tied to the border are refreshed before the layout update, so the update
                // sees the new border.
                refreshAreasAssociatedToBorder();

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeViewportBorder()
        {
            return llo.HasNonDefaultValues();
        }

        internal void ResetViewportBorder()
        {
            llo = new BorderSettings();

            refreshAreasAssociatedToBorder();

            UpdateViewportLayout();
        }

        [System.ComponentModel.Category("ViewportLayout")]
        [System.ComponentModel.Description("Backface color, shared by all viewports.")]
        /// <summary>
        /// Gets or sets Backface color.
        /// </summary>
        public devDept.Graphics.BackfaceSettings Backface
        {
            get { return backfaceStyle; }
            set
            {
                backfaceStyle = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeBackface()
        {
            // The default is SingleColor with LightGreen, as ResetBackface sets it; a change to
            // either one causes serialization.
            return backfaceStyle.ColorMethod != devDept.Graphics.backfaceColorMethodType.SingleColor || backfaceStyle.Color!=System.Drawing.Color.LightGreen;
        }

        internal void ResetBackface()
        {
            backfaceStyle = new devDept.Graphics.BackfaceSettings(devDept.Graphics.backfaceColorMethodType.SingleColor, System.Drawing.Color.LightGreen);
            UpdateViewportLayout();
        }

        [System.ComponentModel.Description("Color of selected entities, shared by all viewports.")]
        [System.ComponentModel.Category("ViewportLayout - Selection")]
        /// <summary>
        /// Gets or sets the color of selected entities.
        /// </summary>
        /// <remarks>
        /// This setting is shared by all viewports.
        /// </remarks>
        public Color SelectionColor
        {
            get { return selectionColor; }
            set
            {
                // Only fully opaque colours pass; any alpha below 255 throws EyeshotException.
                if (value.A < 255)
                    throw new EyeshotException("SelectionColor cannot have an alpha lower than 255 (opaque)");

                this.selectionColor = value;
            }
        }

        private bool ShouldSerializeSelectionColor()
        {
            return selectionColor != Color.Gold;
        }

        internal void ResetSelectionColor()
        {
            selectionColor = Color.Gold;
        }

        private static System.Drawing.Color defaultSelectionColorDynamic()
        {
            return System.Drawing.Color.OrangeRed;
        }

        [System.ComponentModel.Description("Color of dynamic selection, shared by all viewports.")]
        [System.ComponentModel.Category("ViewportLayout - Selection")]
        /// <summary>
        /// Gets or sets the color of dynamic selection.
        /// </summary>
        /// <remarks>
        /// This setting is shared by all viewports.
        /// </remarks>
        public Color SelectionColorDynamic
        {
            get { return this.lls; }
            set
            {
                // Same rule as SelectionColor: any alpha below 255 throws EyeshotException.
                if (value.A < 255)
                    throw new EyeshotException("SelectionColorDynamic cannot have an alpha lower than 255 (opaque)");

                this.lls = value;
            }
        }

        private bool ShouldSerializeSelectionColorDynamic()
        {
            return this.lls != defaultSelectionColorDynamic();
        }

        internal void ResetSelectionColorDynamic()
        {
            this.lls = defaultSelectionColorDynamic();
        }

        [System.ComponentModel.Description("Line weight scale factor for selected entities, shared by all viewports.")]
        [System.ComponentModel.Category("ViewportLayout - Selection")]
        /// <summary>
        /// Gets or sets the line weight scale factor for selected entities.
        /// </summary>
        /// <remarks>
        /// This setting is shared by all viewports.
        /// </remarks>
        public float SelectionLineWeightScaleFactor
        {
            get { return this.llt; }
            set
            {
                // A factor of zero or below throws EyeshotException.
                if (value <= 0)
                    throw new EyeshotException("SelectionLineWeightScaleFactor canno't be zero or negative");

                this.llt = value;
            }
        }

        private bool ShouldSerializeSelectionLineWeightScaleFactor()
        {
            return SelectionLineWeightScaleFactor != 1;
        }

        internal void ResetSelectionLineWeightScaleFactor()
        {
            // Goes through the property, so the value 1 also passes the positive check.
            this.SelectionLineWeightScaleFactor = 1;
        }

        public Color ForceSymbolColor
        {
            get { return llu; }
            set { llu = value; }
        }

        private bool ShouldSerializeForceSymbolColor()
        {
            return llu != Color.Magenta;
        }

        internal void ResetForceSymbolColor()
        {
            llu = Color.Magenta;
        }

        public Color PressureSymbolColor
        {
            get { return llv; }
            set { llv = value; }
        }

        private bool ShouldSerializePressureSymbolColor()
        {
            return llv != Color.Cyan;
        }

        internal void ResetPressureSymbolColor()
        {
            llv = Color.Cyan;
        }

        public Color PunctualForceSymbolColor
        {
            get { return llw; }
            set { llw = value; }
        }

        private bool ShouldSerializePunctualForceSymbolColor()
        {
            return llw != Color.CornflowerBlue;
        }

        internal void ResetPunctualForceSymbolColor()
        {
            llw = Color.CornflowerBlue;
        }

        public Color RestraintSymbolColor
        {
            get { return llx; }
            set { llx = value; }
        }

        private bool ShouldSerializeRestraintSymbolColor()
        {
            return llx != Color.Green;
        }

        internal void ResetRestraintSymbolColor()
        {
            llx = Color.Green;
        }

        [System.ComponentModel.Category("ViewportLayout - Display Settings")]
        [System.ComponentModel.Description("Display Settings for Wireframe mode, shared by all viewports.")]
        /// <summary>
        /// Gets or sets drawing-display properties for wireframe mode.
        /// </summary>
        /// <remarks>
        /// These settings are shared by all viewports regardless of the current rendering mode.
        /// </remarks>
        public DisplayModeSettings Wireframe
        {
            get { return wireframeSettings; }
            set
            {
                wireframeSettings = value;
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeWireframe()
        {
            // Compared against a fresh default instance, the same kind ResetWireframe assigns.
            return Wireframe.ShouldSerialize(defaultWireFrame());
        }

        internal void ResetWireframe()
        {
            Wireframe = defaultWireFrame();
            UpdateViewportLayout();
        }

        private static DisplayModeSettings defaultWireFrame ()
        {
            return new DisplayModeSettings();
        }

        private static DisplayModeSettingsShaded defaultShaded()
        {
            return new DisplayModeSettingsShaded();
        }

        private static DisplayModeSettingsFlat defaultFlat()
        {
            return new DisplayModeSettingsFlat();
        }

        [System.ComponentModel.Category("ViewportLayout - Display Settings")]
        [System.ComponentModel.Description("Display Settings for Shaded mode, shared by all viewports.")]
        /// <summary>
        /// Gets or sets drawing-display properties for shaded mode.
        /// </summary>
        /// <remarks>
        /// These settings are shared by all viewports regardless of the current rendering mode.
        /// </remarks>
        public DisplayModeSettingsShaded Shaded
        {
            get { return shadedSettings; }
            set
            {
                shadedSettings = value;

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeShaded()
        {
            // Compared against a fresh default, as ResetShaded assigns.
            return Shaded.ShouldSerialize(defaultShaded());
        }

        internal void ResetShaded()
        {
            Shaded = defaultShaded();

            UpdateViewportLayout();
        }

        [System.ComponentModel.Category("ViewportLayout - Display Settings")]
        [System.ComponentModel.Description("Display Settings for Flat mode, shared by all viewports.")]
        /// <summary>
        /// Gets or sets drawing-display properties for flat mode.
        /// </summary>
        /// <remarks>
        /// These settings are shared by all viewports regardless of the current rendering mode.
        /// </remarks>
        public DisplayModeSettingsFlat Flat
        {
            get { return flatSettings; }
            set
            {
                flatSettings = value;

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeFlat()
        {
            // Compared against a fresh default, as ResetFlat assigns.
            return Flat.ShouldSerialize(defaultFlat());
        }

        internal void ResetFlat()
        {
            Flat = defaultFlat();

            UpdateViewportLayout();
        }

        private static DisplayModeSettingsRendered defaultRendered()
        {
            return new DisplayModeSettingsRendered();
        }

        [System.ComponentModel.Category("ViewportLayout - Display Settings")]
        [System.ComponentModel.Description("Display Settings for Rendered mode, shared by all viewports.")]
        /// <summary>
        /// Gets or sets drawing-display properties for rendered mode.
        /// </summary>
        /// <remarks>
        /// These settings are shared by all viewports regardless of the current rendering mode.
        /// OpenGl only: The rendered mode is not available with Direct3D engine.
        /// </remarks>
        public DisplayModeSettingsRendered Rendered
        {
            get { return renderedSettings; }
            set
            {
                renderedSettings = value;

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeRendered()
        {
            // Compared against a fresh default, as ResetRendered assigns.
            return Rendered.ShouldSerialize(defaultRendered());
        }

        internal void ResetRendered()
        {
            Rendered = defaultRendered();

            UpdateViewportLayout();
        }

        [System.ComponentModel.Category("ViewportLayout")]
        [System.ComponentModel.Description("Coordinate system orientation mode.")]
        /// <summary>
        /// Gets or sets the orientation of world axes.
        /// </summary>
        public devDept.Graphics.orientationType OrientationMode
        {
            get { return orientation; }
            set
            {
                // Captured before the field is overwritten. Only a real change triggers the
                // recompile of viewport data below.
                bool orientationChanged = !(orientation == value);

                orientation = value;

                // With no viewports the new value is kept, but shaders, cameras, grids and
                // compiled data are left as they are.
                if (Viewports.Count == 0)
                    return;

                if (renderContext != null)
                {
                    if (renderContext.ShadersSupported)
                        PrepareViewportShaders();
                }

                if (IsDesignMode() && orientationChanged)
                {
                    devDept.Geometry.Quaternion rot;
                    // At design time each camera turns with the new up axis: +90° about X for
                    // UpAxisY and -90° for any other value. The rotation is multiplied on the
                    // left, so it is applied on top of the camera's current rotation.
                    switch (orientation)
                    {
                        case devDept.Graphics.orientationType.UpAxisY:
                            rot = new devDept.Geometry.Quaternion(Vector3D.AxisX, 90);
                            break;
                        default:
                            rot = new devDept.Geometry.Quaternion(Vector3D.AxisX, -90);
                            break;
                    }
                    foreach (Viewport vp in Viewports)
                        vp.Camera.Rotation = rot * vp.Camera.Rotation;
                   }

                recreateGridsAndAxes();

                foreach (Viewport vp in Viewports)
                {
                    // Recompiles only when a render context exists, the viewport has compiled
                    // data, and the orientation actually changed.
                    if (vp.viewportData != null && (renderContext != null && orientationChanged))
                    {
                        vp.viewportData.DoCompile(vp, new CompileParams(this), new RegenParams(entityList), OrientationMode);
                    }
                }

                if (IsDesignMode())
                    UpdateViewportLayout();

            }
        }

        private bool ShouldSerializeOrientationMode()
        {
            return orientation != devDept.Graphics.orientationType.UpAxisZ;
        }

        internal void ResetOrientationMode()
        {
            // Writes the field directly. Unlike the setter, no shaders are prepared, no camera is
            // rotated and no viewport data is recompiled; only grids, axes and the layout are
            // refreshed.
            orientation = devDept.Graphics.orientationType.UpAxisZ;

            recreateGridsAndAxes();

            UpdateViewportLayout();
        }

        [System.ComponentModel.Category("ViewportLayout")]
        [System.ComponentModel.Description("Frame per second rate text visibility status.")]
        /// <summary>
        /// Gets or sets a value indicating whether the frame per second text is shown.
        /// </summary>
        public bool ShowFps
        {
            get { return showFps; }
            set
            {
                showFps = value;

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeShowFps()
        {
            // False is the default, so only true is serialized.
            return showFps;
        }

        internal void ResetShowFps()
        {
            showFps = false;

            UpdateViewportLayout();
        }

        public devDept.Geometry.linearUnitsType Units
        {
            get { return lme; }
            set
            {
                // FakeValue is never kept: it is stored as NoMeasure, so the getter cannot return
                // it.
                lme = value;

                //handle fake unitType            
                if (lme == devDept.Geometry.linearUnitsType.FakeValue)
                    lme = devDept.Geometry.linearUnitsType.NoMeasure;
            }
        }

        private bool ShouldSerializeUnits()
        {
            return lme != devDept.Geometry.linearUnitsType.Millimeters;
        }

        internal void ResetUnits()
        {
            lme = devDept.Geometry.linearUnitsType.Millimeters;
        }

        [System.ComponentModel.Description("Wait cursor mode. Controls if and when the wait cursor is displayed.")]
        [System.ComponentModel.Category("ViewportLayout")]
        /// <summary>
        /// Gets or sets a value that controls if and when the wait cursor is displayed.
        /// </summary>
        /// <remarks>
        /// Set this value to None to not display any wait cursor.
        /// Set this value to the default value (WaitCursorType.RegenAndBoundingBox)
        /// to show the wait cursor during loading operations and all bounding box operations.
        /// You may also set this value to show the wait cursor for special operations:
        /// Regeneration operations (WaitCursorType.Regen),
        /// Bounding box computations (WaitCursorType.BoundingBox),
        /// or Paint methods (WaitCursorType.Paint).
        /// </remarks>
        public waitCursorType WaitCursorMode
        {
            get { return waitCursorMode; }
            set
            {
                waitCursorMode = value;
            }
        }

        private bool ShouldSerializeWaitCursorMode()
        {
            // RegenAndBoundingBox is the default that ResetWaitCursorMode restores.
            return waitCursorMode != waitCursorType.RegenAndBoundingBox;
        }

        internal void ResetWaitCursorMode()
        {
            waitCursorMode = waitCursorType.RegenAndBoundingBox;
        }

        [System.ComponentModel.Description("If true, OpenGL accelerated hardware modes are requested during viewport initialization. Set to false if the OpenGL hardware acceleration causes display problems.")]
        [System.ComponentModel.Category("ViewportLayout - Initialization")]
        /// <summary>
        /// Gets or sets if OpenGL accelerated hardware modes are requested during viewport initialization.
        /// </summary>
        /// <remarks>
        /// If true, OpenGL accelerated hardware modes are requested during  ViewportLayout initialization. Set to false if the OpenGL hardware acceleration causes display problems.
        /// When ever this value is false, Full Screen Anti-aliasing and Backface normal sign display are not supported.
        /// </remarks>
        public bool AskForHardwareAcceleration
        {
            get { return lhd.askForHwAcc; }
            set
            {
                lhd.askForHwAcc = value;
            }
        }

        private bool ShouldSerializeAskForHardwareAcceleration()
        {
            return lhd.askForHwAcc != defaultAskForHardwareAcceleration();
        }

        internal void ResetAskForHardwareAcceleration()
        {
            lhd.askForHwAcc = defaultAskForHardwareAcceleration();
        }

        private static bool defaultAskForHardwareAcceleration()
        {
            // The default is off on a virtual machine and on elsewhere. Whether the value is
            // serialized therefore depends on the machine that runs the designer.
            return !devDept.Graphics.ControlData.IsVirtualMachine();
        }

        [System.ComponentModel.Description("Asks for the Direct3D feature level 9_3.")]
        [System.ComponentModel.Category("ViewportLayout - Initialization")]
        /// <summary>
        /// Gets or sets if the Direct3D mode requested during viewport initialization is the 9.3 cuompatibility mode.
        /// </summary>
        /// <remarks>
        /// This property works only in Direct3D
        /// If not set to true, level 10.0 is requested.
        /// It was introduced to by-pass possible problems with Intel HD Graphics driver which claimed
        /// supporting Direct3D level 10.0, while actually didn't.
        /// </remarks>
        public bool AskForDirect3DLevel9_3
        {
            get { return lhd.askForLevel9_3; }
            set
            {
                lhd.askForLevel9_3 = value;
            }
        }

        private bool ShouldSerializeAskForDirect3DLevel9_3()
        {
            return lhd.askForLevel9_3;
        }

        internal void ResetAskForDirect3DLevel9_3()
        {
            lhd.askForLevel9_3 = false;
        }

        [System.ComponentModel.Category("ViewportLayout - Initialization")]
        [System.ComponentModel.Description("If true, Full Screen Anti-Aliasing modes are requested during viewport initialization. The number of samples can be set with the AntiAliasingSamples property.")]
        /// <summary>
        /// Gets or sets if Full Screen Anti-aliasing modes are requested during ViewportLayout initialization.
        /// </summary>
        /// <remarks>
        /// The number of requested samples can be defined with the AntiAliasingSamples property.
        /// Direct3D only: If >=1, multi-sampled antialiasing (MSAA) is used to render higher quality images.
        /// Direct3D only: The backbuffer render target used in the Direct3D pipeline is actually a multi-sampled
        /// texture, which is resolved to a regular texture before being presented as the final image.
        /// This only affects rendering of sharp polygon edges; Higher values provide better antialiasing
        /// by adding more samples - at a performance penalty.
        /// </remarks>
        public bool AskForAntiAliasing
        {
            get { return lhd.askForAntiAliasing; }
            set
            {
                lhd.askForAntiAliasing = value;
            }
        }

        private bool ShouldSerializeAskForAntiAliasing()
        {
            return lhd.askForAntiAliasing;
        }

        internal void ResetAskForAntiAliasing()
        {
            lhd.askForAntiAliasing = false;
        }

        [System.ComponentModel.Category("ViewportLayout")]
        [System.ComponentModel.Description("Gets or sets a value indicating if full screen anti-aliasing is enabled. Available only if AskForAntiAliasing property is set to true in the constructor.")]

        /// <summary>
        /// Gets or sets whether anti aliasing is enabled.
        /// </summary>
        /// <remarks>
        /// Full Screen Anti-Aliasing modes are requested during viewport initialization.
        /// To set the status of this flag, two steps are required:
        /// 1. During viewport initialization, Full Screen Anti-Aliasing modes must be
        /// requested by setting to true the AskForAntiAliasing property in ViewportLayout constructor.
        /// This does not imply that the current hardware supports Full Screen Anti-Aliasing.
        /// 2. If step 1. is successful, anti-aliasing status may be set by using ViewportLayout.AntiAliasing property.
        /// Drawing is then performed at 4x the display resolution (two samples per pixel in each of the x and y axes).
        /// The scene is then scaled down to the size of the available screen area, antialiasing it in the process.
        /// </remarks>
        public bool AntiAliasing
        {
            get { return lhd.AntiAliasing; }
            set
            {
                lhd.AntiAliasing = value;

                // Without a render context the value is only stored and the layout updated.
                if (renderContext != null)
                    renderContext.UpdateAntialiasing();

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeAntiAliasing()
        {
            return AntiAliasing;
        }

        internal void ResetAntiAliasing()
        {
            AntiAliasing = false;

            UpdateViewportLayout();
        }


        [System.ComponentModel.Description("Gets or sets the number of desired samples for Full Screen Anti-Aliasing. The Full Screen Anti-alasing can be set with the AskForAntiAliasing property.")]
        [System.ComponentModel.Category("ViewportLayout - Initialization")]

        /// <summary>
        /// Gets or sets the level of Anti-Aliasing.
        /// </summary>
        public devDept.Graphics.antialiasingSamplesNumberType AntiAliasingSamples
        {
            get { return lhd.antialiasingSamples; }
            set
            {
                lhd.antialiasingSamples = value;
            }
        }

        private bool ShouldSerializeAntiAliasingSamples()
        {
            // Four samples is the default; any other value is serialized.
            return AntiAliasingSamples != devDept.Graphics.antialiasingSamplesNumberType.Four;
        }

        private void ResetAntiAliasingSamples()
        {
            AntiAliasingSamples = devDept.Graphics.antialiasingSamplesNumberType.Four;
        }

        [System.ComponentModel.Category("ViewportLayout - OpenGL")]
        [System.ComponentModel.Description("The company responsible for this GL implementation. This name does not change from release to release.")]
        /// <summary>
        /// Gets the company responsible for this GL implementation. This name does not change from release to release.
        /// </summary>
        public string RendererVendor
        {
            get
            {
                // Only an OpenGL context reports a vendor; with Direct3D the result is an empty
                // string.
                if (!renderContext.IsDirect3D)
                    return ((devDept.Graphics.OglRenderContext)renderContext).OpenglVendor;
                return string.Empty;

            }
        }

        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(false)]
        /// <summary>
        /// Gets a version or release number for the shading language.
        /// </summary>
        public System.Version ShadingLanguageVersion
        {
            get
            {
                if (!renderContext.IsDirect3D)
                    return ((devDept.Graphics.OglRenderContext)renderContext).ShadingLanguageVersion;
                // With Direct3D this returns a Version of 0.0.
                return new System.Version();
            }
        }

        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(false)]
        /// <summary>
        /// Gets strings describing extensions to the minimum functionality required by the GL specification.
        /// </summary>
        public string OpenglExtensions
        {
            get
            {
                // Direct3D has no extension string, so it gets an empty one.
                if (renderContext.IsDirect3D)
                    return string.Empty;
                return ((devDept.Graphics.OglRenderContext)renderContext).OpenglExtensions;
            }
        }

        [System.ComponentModel.Category("ViewportLayout - Graphics")]
        [System.ComponentModel.Description("The maximum texture size allowed on current OpenGL implementation (in pixel).")]
        /// <summary>
        /// Gets the maximum texture size allowed on current OpenGL or Direct3D implementation (in pixel).
        /// </summary>
        public int MaxTextureSize
        {
            get
            {
                return renderContext.MaxTextureSize();
            }
        }

        [System.ComponentModel.Category("ViewportLayout - Graphics")]
        [System.ComponentModel.Description("Name of the renderer. This name is typically specific to a particular configuration of a hardware platform. It does not change from release to release.")]
        /// <summary>
        /// Gets the name of the renderer, identifying the OpenGL or Direct3D implementation in current hardware platform.
        /// </summary>
        /// <remarks>
        /// Direct3D cards reports the name of the card instead of the device itself.
        /// Software Direct3D rasterizer reports "Software".
        /// Reference Direct3D rasterizer reports "Reference".
        /// </remarks>
        public string RendererName
        {
            get
            {
                // Trailing NUL characters in the renderer string are removed; a name without any
                // is returned unchanged.
                return renderContext.RendererName.TrimEnd(new char[] { '\0' });
            }
        }

        [System.ComponentModel.Category("ViewportLayout - Graphics")]
        [System.ComponentModel.Description("Renderer version.")]
        /// <summary>
        /// Gets the current version number of OpenGL or Direct3D implementation.
        /// </summary>
        public System.Version RendererVersion
        {
            get
            {
                return renderContext.RendererVersion;
            }
        }

        [System.ComponentModel.Category("ViewportLayout - Performance")]
        [System.ComponentModel.Description("If true, entities with a size on screen less than SmallSize are not drawn.")]
        /// <summary>
        /// Gets or sets a value indicating if entities with a size on screen less than SmallSize are not drawn.
        /// </summary>
        /// <remarks>
        /// Entities with a size on screen less than SmallSize (in pixels) are not drawn in an effort to improve
        /// the navigation (Rotate/Pan/Zoom) performance.
        /// </remarks>
        public bool HideSmall
        {
            get { return this.hideSmall; }
            set { this.hideSmall = value; }
        }

        private bool ShouldSerializeHideSmall()
        {
            return this.hideSmall;
        }

        internal void ResetHideSmall()
        {
            this.hideSmall = false;
        }

        [System.ComponentModel.Category("ViewportLayout - Performance")] 
        [System.ComponentModel.Description("The minium acceptable framerate for dynamic movements.")]
        /// <summary>
        /// Gets or sets the minimum frames per second acceptable for screen update on dynamic movements (rotate/pan/zoom/action pick...).
        /// </summary>
        public int MinimumFramerate
        {
            get { return lmh; }
            set
            {
                // The budget is recomputed on every assignment, and ResetMinimumFramerate goes
                // through this setter for that reason.
                this.lmh = value;
                CalculateMinimumFrameTicks();
            }
        }

        private void CalculateMinimumFrameTicks()
        {
            // Frame-time budget in milliseconds: 10 fps gives 100 ms and 25 fps gives 40 ms. A
            // framerate of zero is stored as double.MaxValue, so the division by zero is avoided.
            this.lmv = (this.lmh != 0) ? 1000d / MinimumFramerate : double.MaxValue;
        }

        private bool ShouldSerializeMinimumFramerate()
        {
            return MinimumFramerate != DefaultMinimumFramerate();
        }

        internal void ResetMinimumFramerate()
        {
            MinimumFramerate = DefaultMinimumFramerate();
        }

        private static int DefaultMinimumFramerate()
        {
            return 10;
        }

        [System.ComponentModel.Description("Gets or sets the maximum number of pattern repetitions allowed between two vertices of a curve.")]
        [System.ComponentModel.Category("ViewportLayout - Performance")] 
        /// <summary>
        /// Gets or sets the maximum number of pattern repetitions allowed between two vertices of a curve.
        /// </summary>
        public int MaxPatternRepetitions
        {
            get { return lmi; }
            set { lmi = value; }
        }

        private bool ShouldSerializeMaxPatternRepetitions()
        {
            return MaxPatternRepetitions != DefaultMaxPatternRepetitions();
        }

        internal void ResetMaxPatternRepetitions()
        {
            MaxPatternRepetitions = DefaultMaxPatternRepetitions();
        }

        private static int DefaultMaxPatternRepetitions()
        {
            return 1000;
        }

        [System.ComponentModel.Category("ViewportLayout - Performance")]
        [System.ComponentModel.Description("Gets or sets the size (in pixel) of small entities.")]
        /// <summary>
        /// Gets or sets the minimum size acceptable for small entity.
        /// </summary>
        /// <remarks>
        /// HideSmall property is taken into account
        /// If an entity is smaller then SmallSize on the screen it's not drawn.
        /// </remarks>
        public int SmallSize
        {
            get { return lmj; }
            set { lmj = value; }
        }

        private bool ShouldSerializeSmallSize()
        {
            // The default small size is 10 pixels.
            return lmj != 10;
        }

        internal void ResetSmallSize()
        {
            lmj = 10;
        }

        [System.ComponentModel.Description("Gets or sets the modality used by IsInFrustum() method.")]
        [System.ComponentModel.Category("ViewportLayout - Performance")]
        /// <summary>
        /// Gets or sets the modality used by IsInFrustum() method.
        /// </summary>
        public Camera.perspectiveFitType IsInFrustumMode
        {
            get { return lmk; }
            set { lmk = value; }
        }

        internal void ResetIsInFrustumMode()
        {
            // Quick is the default mode, matching ShouldSerializeIsInFrustumMode.
            lmk = Camera.perspectiveFitType.Quick;
        }

        private bool ShouldSerializeIsInFrustumMode()
        {
            return lmk != Camera.perspectiveFitType.Quick;
        }
        [System.ComponentModel.Description("Default color for top entities with ByParent ColorMethod.")]
        [System.ComponentModel.Category("ViewportLayout - Display Settings")] 
        /// <summary>
        /// Gets or sets the default color used when parentColorMethodType.byParent is not determined by blocks. Color is black by default.
        /// </summary>
        public Color DefaultColor
        {
            get { return lml; }
            set { lml = value; }
        }

        private bool ShouldSerializeDefaultColor()
        {
            // Compared through ToArgb because Color equality also compares whether the colour is
            // named. With ==, Color.FromArgb(255, 0, 0, 0) would not equal Color.Black.
            return lml.ToArgb() != Color.Black.ToArgb();
        }

        internal void ResetDefaultColor()
        {
            lml = Color.Black;
        }

        [System.ComponentModel.Category("ViewportLayout - Display Settings")]
        [System.ComponentModel.Description("Hidden Lines settings.")]
        /// <summary>
        /// Gets or sets special properties for the hidden line display mode.
        /// </summary>
        public HiddenLinesSettings HiddenLines
        {
            get { return HiddenLines2; }
            set
            {
                HiddenLines2 = value;

                // User interface elements are recompiled only when a render context exists.
                if (renderContext != null)
                    CompileUserInterfaceElements();

                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeHiddenLines()
        {
            // Compared against a fresh default, as ResetHiddenLines assigns.
            return this.HiddenLines2.ShouldSerialize(DefaultHiddenLines());
        }

        internal void ResetHiddenLines()
        {
            this.HiddenLines2 = DefaultHiddenLines();

            CompileUserInterfaceElements();

            UpdateViewportLayout();
        }

        private static HiddenLinesSettings DefaultHiddenLines()
        {
            return new HiddenLinesSettings();
        }

        /// <summary>
        /// Handles toolbar clicks. isHandlingToolBarClick stays true for the whole call, including
        /// the ActionMode change, ZoomFit and SetView. Zoom, Pan and Rotate buttons do nothing
        /// while their feature is disabled.
        /// </summary>
        internal void OnToolBarButtonClick(object sender, EventArgs e)
        {
            isHandlingToolBarClick = true;

            bool toolChanged = false;
            actionType action = actionType.None;

            ToolBarButton tmpButton = ((ToolBarButton)sender);

            if (tmpButton is ZoomWindowToolBarButton)
            {
                if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                    action = actionType.ZoomWindow;

                toolChanged = true;
            }
            else if (tmpButton is MagnifyingGlassToolBarButton)
            {
                if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                    action = actionType.MagnifyingGlass;

                toolChanged = true;
            }
            else if (tmpButton is ZoomToolBarButton)
            {
                if (this.Zoom.Enabled)
                {
                    if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                        action = actionType.Zoom;

                    toolChanged = true;
                }
            }
            else if (tmpButton is PanToolBarButton)
            {
                if (this.Pan.Enabled)
                {
                    if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                        action = actionType.Pan;

                    toolChanged = true;
                }
            }
            else if (tmpButton is RotateToolBarButton)
            {
                if (this.Rotate.Enabled)
                {
                    if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                        action = actionType.Rotate;

                    toolChanged = true;
                }
            }
            else if (tmpButton is ZoomFitToolBarButton)
            {
                // ZoomFit and Home act only on press and never change ActionMode.
                if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                {
                    this.ZoomFit();
                    tmpButton.form.updateStatus(this);
                }
            }
            else if (tmpButton is HomeToolBarButton)
            {
                if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                {
                    // Home returns the active viewport to its InitialView, animated when
                    // AnimateCamera is set.
                    this.SetView(this.Viewports[this.ActiveViewport].InitialView, true, AnimateCamera);
                    tmpButton.form.updateStatus(this);
                }
            }

            // For mode buttons, a pressed state sets ActionMode to the chosen action. A released
            // state leaves ActionMode unchanged and only refreshes the toolbar status.
            if (toolChanged)
            {
                if (tmpButton.GetStatus() == ToolBarButton.ButtonState.Pressed)
                {
                    ActionMode = action;
                }
                else
                {
                    tmpButton.form.updateStatus(this);
                }
            }

            isHandlingToolBarClick = false;
        }

        [System.ComponentModel.Description("Progress bar settings.")]
        [System.ComponentModel.Category("ViewportLayout - User Interface")]
        /// <summary>
        /// Gets or sets the properties of the progress bar used to show the loading progress.
        /// </summary>
        public ProgressBar ProgressBar
        {
            get { return lmo; }
            set
            {
                // The parent link is assigned before compile is called, then the layout is
                // redrawn. ResetProgressBar assigns the parent but does not compile.
                this.lmo = value;
                this.lmo.ParentViewportLayout = this;
                lmo.compile(this, (Viewport)null);
                UpdateViewportLayout();
            }
        }

        private bool ShouldSerializeProgressBar()
        {
            return this.lmo.ShouldSerialize();
        }

        internal void ResetProgressBar()
        {
            this.lmo = new ProgressBar();
            this.lmo.ParentViewportLayout = this;
            UpdateViewportLayout();
        }

        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(false)]
        /// <summary>
        /// NOT USED, SET ShowNormals proprerties of a Mesh.
        /// </summary>
        public bool ShowNormals
        {
            get { return showNormals; }
            set { showNormals = value; }
        }

        #endregion

        [System.ComponentModel.Browsable(false)]
        /// <summary>
        /// Gets the instantaneous framerate count.
        /// </summary>
        /// <remarks>
        /// Value is greater than 0 only when ShowFps property is true.
        /// </remarks>
        public float FramesPerSecond
        {
            get { return fps; }
        }

        /// <summary>
        /// Marks everything for a full repaint, then clears and redraws all viewports at once.
        /// </summary>
        internal void RefreshView()
        {
            Invalidate();

            ClearAndPaintScene();
        }

        /// <summary>
        /// Invalidates the entire client area and immediately redraws all viewports.
        /// </summary>
        public void Invalidate()
        {
            // This hides Control.Invalidate instead of overriding it. A call made through a
            // Control or base-class reference skips these two resets and only invalidates.
            // Resetting the flag here makes the next PaintViewport draw the other viewports into
            // the buffer again before it paints.
            planarReflectionsEnabled = true;
            lastPaintedViewport = -1;

            base.Invalidate();
        }

        internal void PaintActiveViewport()
        {
            PaintViewport(ActiveViewport);
        }

        /// <summary>
        /// Repaints a single viewport. After a full Invalidate the flag is set, so the other
        /// viewports are drawn and captured once here. Later calls reuse that capture until the
        /// next Invalidate sets the flag again.
        /// </summary>
        internal void PaintViewport(int doOnPaintLoopViewportIndex)
        {
            if (planarReflectionsEnabled)
                buildViewports(doOnPaintLoopViewportIndex);

            lastPaintedViewport = doOnPaintLoopViewportIndex;
            this.planarReflectionsEnabled = false;

            base.Invalidate();
        }

        /// <summary>
        /// Draws every viewport except the one at the given index, then reads the surface so their
        /// result is captured. Nothing happens when lla is empty or there is no render context.
        /// </summary>
        private void buildViewports(int doOnPaintLoopViewportIndex)
        {
            if (lla.Count == 0 || renderContext == null)
                return;

            renderContext.MakeCurrent();

            initBuffer();

            if (!IsErrorInPaint())
            {
                for (int i = 0; i < Viewports.Count; i++)
                {
                    if (i != doOnPaintLoopViewportIndex)
                    {
                        Viewports[i].Camera.InvalidateZRange(true);
                        DrawViewport(Viewports[i], 1, 1, new RectangleF(), false, false, false, true, false, null);
                    }
                }
            }

            // The surface is read after the other viewports are drawn, so their image is captured
            // for later repaints.
            readSurface(true);
            this.planarReflectionsEnabled = false;
        }

        internal void ClearAndPaintScene()
        {
            if (lla.Count == 0 || renderContext == null)
                return;

            renderContext.MakeCurrent();
            // The whole surface is cleared to white before all viewports are drawn.
            renderContext.ClearColor(Color.White);

            // -1 draws every viewport.
            doOnPaintImpl(-1);
            this.planarReflectionsEnabled = false;
        }

        internal void RenderViewport(int doOnPaintViewportIndex)
        {
            // With several viewports and a single target, the back buffer is painted first so the
            // other viewports stay on screen. With one viewport, or with index -1, everything is
            // redrawn anyway.
            if (doOnPaintViewportIndex != -1 && Viewports.Count > 1)
                PaintBackBuffer();

            this.planarReflectionsEnabled = false;
            doOnPaintImpl(doOnPaintViewportIndex);

            lastPaintedViewport = -1;
        }

        /// <summary>
        /// Both sides must be at least 2 pixels: 2x2 is valid, while 1x300 and 300x0 are not.
        /// </summary>
        internal static bool IsValidSize(Size size)
        {
            if (size.Width < 2 || size.Height < 2)
                return false;
            return true;
        }

        /// <summary>
        /// Index -1 redraws every viewport; any other value redraws only that one. A client area
        /// under 2 pixels on either side returns at once, so the depth pass below is skipped as
        /// well.
        /// </summary>
        private void doOnPaintImpl(int doOnPaintViewportIndex)
        {
            if (!IsValidSize(Size))
                return;

            initBuffer();

            // With -1 every camera's depth range is invalidated; otherwise only the target
            // viewport's.
            if (doOnPaintViewportIndex == -1)
            {
                for (int i = 0; i < Viewports.Count; i++)
                    Viewports[i].Camera.InvalidateZRange(true);
            }
            else
            {
                Viewport doOnPaintViewport = Viewports[doOnPaintViewportIndex];
                // A null entry ends the paint without drawing.
                if (doOnPaintViewport == null)
                    return;
                doOnPaintViewport.Camera.InvalidateZRange(true);
            }

            if (!IsErrorInPaint())
                DrawViewport(doOnPaintViewportIndex == -1 ? null : Viewports[doOnPaintViewportIndex], 1, 1, new RectangleF(), false, false, false, true, false, null);


            readSurface(true);

            // The depth pass always uses the active viewport, whatever index was painted above.
            // The selected-projection flag is off only during this ZBufferOnly draw and is set
            // back to true afterwards, so later normal draws keep using it.
            if (renderContext.NeedsToCaptureDepth())
            {
                renderContext.BeginDrawForDepth();
                Viewport vp = Viewports[ActiveViewport];
                vp.Camera.useProjectionMatrixForSelected = false;
                DrawViewport(vp, 1, 1, new RectangleF(), false, false, false, true, true, null);
                vp.Camera.useProjectionMatrixForSelected = true;
                renderContext.EndDrawForDepth();
            }
        }

        private void readSurface(bool force)
        {
            // Reading is skipped when the rendering area or the active viewport has zero or
            // negative size. The active viewport is checked even when another one was drawn.
            if (GetRenderingHeight() <= 0 || GetRenderingWidth() <= 0)
                return;

            Size vpSize = Viewports[ActiveViewport].Size;
            if (vpSize.Width <= 0 || vpSize.Height <= 0)
                return;

            renderContext.ReadSurface(Size, force, lhd.IsAntiAliasingEnabled());
            
        }

        internal void DrawViewportEntities(Viewport viewport, IList<Entity> entities)
        {
            if (renderContext != null)
                renderContext.MakeCurrent();

            // Blend state is forced to Opaque and locked so nothing drawn inside can change it.
            // Afterwards it is unlocked and set to Blend, which is the state left behind whatever
            // it was before the call.
            renderContext.SetState(devDept.Graphics.blendStateType.Opaque);
            renderContext.LockBlendState(true);
            // ZBufferOnly is passed as true, and the given list is drawn instead of the layout's
            // entities.
            DrawViewport(viewport, 1, 1, RectangleF.Empty, false, false, false, false, true, entities);
            renderContext.LockBlendState(false);

            renderContext.SetState(devDept.Graphics.blendStateType.Blend);
        }

        internal void PaintBackBuffer()
        {
            if (GetRenderingHeight() <= 0 || GetRenderingWidth() <= 0 || IsErrorInPaint())
                return;

            renderContext.SetState(devDept.Graphics.blendStateType.Blend);
            // The anti-aliasing state is passed here as it is in readSurface, so the buffer is
            // painted with the same setting it was read with.
            renderContext.PaintBackBuffer(Size, this.Camera, lhd.IsAntiAliasingEnabled());
        }

        /// <summary>
        /// Performs the displaying of the entities in a specific viewport.
        /// </summary>
        /// <param name="viewport">Viewport to use for drawing.</param>
        /// <param name="drawScale">Foreshortening when pasting raster image in vctor space.</param>
        /// <param name="lineWeightFactor">Lines scaling factor.</param>
        /// <param name="zoomRect">Zoom window rectangle.</param>
        /// <param name="drawOverlay">True if overlay layer has to be drawn.</param>
        /// <param name="designTime">True if drawing occurs at design time.</param>
        /// <param name="swapBuffer">True if buffer swapping must be performed.</param>
        protected void DrawScene(Viewport viewport, float drawScale, float lineWeightFactor, RectangleF zoomRect, bool drawOverlay, bool swapBuffer, bool designTime)
        {
            DrawViewport(viewport, drawScale, lineWeightFactor, zoomRect, drawOverlay, swapBuffer, designTime, false, false, null);
        }

        internal void DrawViewport(Viewport viewport, float drawScale, float lineWeightFactor, RectangleF zoomRect, bool drawOverlay, bool swapBuffer, bool designTime,
            bool isRenderingTransparentColors, bool ZBufferOnly, IList<Entity> entities)
        {
            IList<Entity> ents = entities;
            // Blocks always come from the whole layout. A null entity list falls back to every
            // entity of the layout.
            BlockKeyedCollection blocks = GetAllBlocks();

            if (entities == null)
                ents = this.Entities.GetAllEntities();

            ViewportLayout.DrawSceneParams myDrawSceneParams = new ViewportLayout.DrawSceneParams();
            myDrawSceneParams.Viewport = viewport;
            myDrawSceneParams.DrawScale = drawScale;
            myDrawSceneParams.LineWeightFactor = lineWeightFactor;
            myDrawSceneParams.DrawOverlay = drawOverlay;
            // The flags are renamed on the way in: designTime becomes useFastPath, swapBuffer
            // becomes hasRegen, and isRenderingTransparentColors becomes isRendering. Callers pass
            // them by position, so DrawScene and the internal calls must keep this order.
            myDrawSceneParams.useFastPath = designTime;
            myDrawSceneParams.hasRegen = swapBuffer;
            myDrawSceneParams.ZoomRect = zoomRect;
            myDrawSceneParams.isRendering = isRenderingTransparentColors;
            myDrawSceneParams.ZBufferOnly = ZBufferOnly;
            myDrawSceneParams.Entities = ents;
            myDrawSceneParams.SetBlocks(blocks);
            myDrawSceneParams.RenderContext = this.renderContext;
            ViewportLayout.DrawSceneParams drawSceneParams = myDrawSceneParams;

            RenderScene(drawSceneParams);
        }
    }
}

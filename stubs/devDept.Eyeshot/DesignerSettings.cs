// Stand-in for the Eyeshot settings types that the forms' Designer code builds (viewports, camera, toolbars, progress
// bar, display modes, navigation): they take the designer's values and keep none the GDI+ drawing does not use;
// and the view's work events (WorkCompleted, WorkFailed) that a drawing of a model file raises when it ends.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using devDept.Geometry;

namespace devDept.Geometry
{
    public class Quaternion { public Quaternion(double x, double y, double z, double w) { } }
}

namespace devDept.Graphics
{
    public enum shadowType { Playback, Realistic }
    public enum realisticShadowQualityType { High }
    public enum colorThemeType { Auto }
    public enum projectionType { Perspective, Orthographic }
    public class BackgroundSettings { public BackgroundSettings(params object[] settings) { } }
}

namespace devDept.Eyeshot
{
    public enum edgeColorMethodType { SingleColor }
    public enum silhouettesDrawingType { Never, LastFrame, Always }
    public enum mouseButtonsZPR { Left, Middle, Right }
    public enum rotationType { Trackball }
    public enum rotationCenterType { CursorLocation }
    public enum zoomStyleType { AtCursorLocation }
    public enum displayType { Rendered, Shaded }
    public enum viewType { Trimetric }
    public enum coordinateSystemPositionType { BottomLeft, TopRight }
    public enum originSymbolStyleType { Ball }
    public enum attributeReferenceVisibilityType { Default }

    public class CancelToolBarButton : ToolBarButton { public CancelToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class ProgressBar { public enum styleType { Circular } public ProgressBar(params object[] settings) { } }
    public class DisplayModeSettingsRendered : DisplayModeSettings { public DisplayModeSettingsRendered(params object[] settings) { } }
    public class DisplayModeSettingsShaded : DisplayModeSettings { public DisplayModeSettingsShaded(params object[] settings) { } }
    public class Camera
    {
        public enum perspectiveFitType { Accurate }
        public enum navigationType { Examine }
        public Camera(params object[] settings) { }
    }
    public class ZoomSettings { public ZoomSettings(params object[] settings) { } }
    public class NavigationSettings { public NavigationSettings(params object[] settings) { } }
    public class Legend { }
    public class BorderSettings { public BorderSettings(Color color, int thickness, bool visible) { } }
    public class Viewport
    {
        public class SavedViewsManager { public SavedViewsManager(int count) { } }
        public Viewport(params object[] settings) { }
        public CoordinateSystemIcon CoordinateSystemIcon { get; set; }
        public OriginSymbol OriginSymbol { get; set; }
        public ViewCubeIcon ViewCubeIcon { get; set; }
        public Legend[] Legends { get; set; }
    }

    public class WorkCompletedEventArgs : EventArgs { }
    public class WorkFailedEventArgs : EventArgs
    {
        public WorkFailedEventArgs(Exception error) { Error = error; }
        public Exception Error { get; }
    }

    public partial class ViewportLayout : ISupportInitialize
    {
        public delegate void WorkCompletedEventHandler(object sender, WorkCompletedEventArgs e);
        public delegate void WorkFailedEventHandler(object sender, WorkFailedEventArgs e);
        public event WorkCompletedEventHandler WorkCompleted;
        public event WorkFailedEventHandler WorkFailed;
        protected void OnWorkCompleted() => WorkCompleted?.Invoke(this, new WorkCompletedEventArgs());
        protected void OnWorkFailed(Exception error) => WorkFailed?.Invoke(this, new WorkFailedEventArgs(error));

        public Color AmbientLight { get; set; }
        public bool AskForAntiAliasing { get; set; }
        public bool AskForHardwareAcceleration { get; set; }
        public attributeReferenceVisibilityType AttributeReferenceVisibilityMode { get; set; }
        public bool FastZPR { get; set; }
        public ProgressBar ProgressBar { get; set; }
        public bool ShowCurveDirection { get; set; }
        public BorderSettings ViewportBorder { get; set; }
        public List<Viewport> Viewports { get; } = new List<Viewport>();
        /// <summary>The first viewport's grid</summary>
        public Grid Grid => Grids[0];
        public void BeginInit() { }
        public void EndInit() { }
    }
}

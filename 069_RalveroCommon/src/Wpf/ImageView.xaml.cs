/*
 * Hosts a Windows Forms image viewer (the UI.ImageView in Control) inside a WPF user control. The
 * constructor docks the viewer in a Forms panel held by ImageViewHost and subscribes to its mouse
 * events, which are then raised again from this control. Background changes and the Loaded handler
 * both call Draw, which copies the WPF brush to the viewer's BackColor. Most remaining members
 * forward directly to the inner viewer, but the AdjustZoom overloads first run a WPF layout pass.
 * After the first Unloaded, disposal of the host and the viewer waits until the dispatcher shuts
 * down.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Forms.Integration;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.Wpf
{
    public partial class ImageView : UserControl
    {
        /// <summary>
        /// The inner Forms viewer: the image, zoom and message members below read and write it, and
        /// Dispose releases it.
        /// </summary>
        private readonly UI.ImageView Control = new UI.ImageView();

        static ImageView()
        {
            // Adds BackgroundChanged to the inherited Background property for this type only, so
            // each Background change reaches the Forms viewer; the static constructor runs once
            // per type.
            BackgroundProperty.OverrideMetadata(typeof(ImageView)
                , new FrameworkPropertyMetadata(new PropertyChangedCallback(BackgroundChanged)));
        }

        public ImageView()
        {
            InitializeComponent();

            {
                var panel = new System.Windows.Forms.Panel();
                ImageViewHost.Child = panel;
                panel.Visible = true;
                panel.Controls.Add(Control);

                Control.Dock = System.Windows.Forms.DockStyle.Fill;
                Control.Visible = true;
                // Before layout, ActualWidth and ActualHeight are 0, so the viewer starts at 0x0
                // and Dock Fill sizes it with the panel afterwards.
                Control.Size = new System.Drawing.Size(ActualWidth.ToInt(), ActualHeight.ToInt());

                Control.ImageMouseMove += Control_ImageMouseMove;
                Control.ImageMouseLeave += Control_ImageMouseLeave;
                Control.ImageMouseClick += Control_ImageMouseClick;
            }

            Unloaded += ImageView_Unloaded;
        }

        void ImageView_Unloaded(object sender, RoutedEventArgs e)
        {
            // Detached first so disposal is scheduled only on the first unload. The view may be
            // loaded again, so disposal waits until the dispatcher shuts down.
            Unloaded -= ImageView_Unloaded;
            Dispatcher.ShutdownStarted += (s, args) => Dispose();
        }

        #region Events

        void Control_ImageMouseClick(object sender, ImageMouseEventArgs e)
        {
            // Raised again with this wrapper as sender, so WPF subscribers never see the inner
            // Forms control.
            ImageMouseClick(this, e);
        }

        void Control_ImageMouseLeave(object sender, EventArgs e)
        {
            ImageMouseLeave(this, e);
        }

        void Control_ImageMouseMove(object sender, ImageMouseEventArgs e)
        {
            ImageMouseMove(this, e);
        }
        /// <summary>
        /// Each event starts with an empty delegate, so the forwarders above can invoke it without
        /// a null check even when nothing has subscribed.
        /// </summary>
        public event EventHandler<ImageMouseEventArgs> ImageMouseMove = delegate { };
        public event EventHandler ImageMouseLeave = delegate { };
        public event EventHandler<ImageMouseEventArgs> ImageMouseClick = delegate { };

        #endregion

        #region DependencyProperty
        //------------------------------------------------------------------------------
        #region Background

        static void BackgroundChanged(DependencyObject obj, DependencyPropertyChangedEventArgs e)
        {
            (obj as ImageView).Draw();
        }

        void Draw()
        {
            // A null Background leaves the previous BackColor in place; otherwise the brush is
            // converted with ToDrawingColor.
            if (Background != null) { Control.BackColor = Background.ToDrawingColor(); }
        }
        #endregion
        //------------------------------------------------------------------------------
        #endregion

        #region IDisposable

        public void Dispose()
        {
            // The forwarding handlers are removed first, then the host and the inner viewer are
            // disposed inside Skin.ExceptionIgnore.
            Skin.ExceptionIgnore(() =>
            {
                Control.ImageMouseMove -= Control_ImageMouseMove;
                Control.ImageMouseLeave -= Control_ImageMouseLeave;
                Control.ImageMouseClick -= Control_ImageMouseClick;
                ImageViewHost.Dispose();
                Control.Dispose();
            });
        }

        #endregion

        /// <summary>
        /// Applies the Background present at load time, in addition to the change callback
        /// registered in the static constructor.
        /// </summary>
        void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
            Draw();
        }

        #region IImageView
        public MovableFrames MovableFrames { get { return Control.MovableFrames; } }

        public System.Drawing.Image Image
        {
            get { return Control.Image; }
            set { Control.Image = value; }
        }
        public System.Drawing.Point MousePointToImagePoint(System.Drawing.Point pt)
        {
            return Control.MousePointToImagePoint(pt);
        }

        /// <summary>
        /// UpdateLayout runs any pending WPF layout first, so the host and the docked viewer have
        /// their current size when the inner AdjustZoom runs.
        /// </summary>
        public void AdjustZoom() { UpdateLayout(); Control.AdjustZoom(); }
        public void AdjustZoom(System.Drawing.Size imageSize) { UpdateLayout(); Control.AdjustZoom(imageSize); }

        public int ZoomMin { get { return Control.ZoomMin; } set { Control.ZoomMin = value; } }
        public int ZoomMax { get { return Control.ZoomMax; } set { Control.ZoomMax = value; } }
        public System.Drawing.Drawing2D.InterpolationMode InterpolationMode { get { return Control.InterpolationMode; } set { Control.InterpolationMode = value; } }

        public int ZoomControlMaxWidth { get { return Control.ZoomControlMaxWidth; } set { Control.ZoomControlMaxWidth = value; } }
        public int ZoomControlMaxHeight { get { return Control.ZoomControlMaxHeight; } set { Control.ZoomControlMaxHeight = value; } }

        public double UiZoomRatio { get { return Control.UiZoomRatio; } set { Control.UiZoomRatio = value; } }

        public string FormatMessage { get { return Control.FormatMessage; } set { Control.FormatMessage = value; } }
        public int MessageControlMaxWidth { get { return Control.MessageControlMaxWidth; } set { Control.MessageControlMaxWidth = value; } }
        public int MessageControlMaxHeight { get { return Control.MessageControlMaxHeight; } set { Control.MessageControlMaxHeight = value; } }
        public System.Drawing.ContentAlignment MessageAlign { get { return Control.MessageAlign; } set { Control.MessageAlign = value; } }

        public void SetMessageConvertFunc(Func<string, System.Drawing.Point, string> func)
        {
            Control.SetMessageConvertFunc(func);
        }

        /// <summary>
        /// Both distances come from MovableFrames, which is itself taken from the inner viewer.
        /// </summary>
        public double MouseLeftDownDistance { get { return MovableFrames.MouseLeftDownDistance; } }
        public double MouseRightDownDistance { get { return MovableFrames.MouseRightDownDistance; } }
        #endregion
    }
}

using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// Base of the loading indicators: a canvas filling the control, rebuilt at the control's size
    /// (the derived class adds its shapes and builds the storyboard), and animated while IsLoading.
    /// </summary>
    public abstract class LoadingRingBase : UserControl
    {
        protected readonly Canvas _canvas = new Canvas();
        protected bool _loading;
        protected Storyboard _animStoryboard;
        /// <summary>Seconds of one turn of the animation.</summary>
        protected double _duration = 1.0;

        protected LoadingRingBase()
        {
            Content = _canvas;
            SizeChanged += (s, e) => Init(e.NewSize.Width, e.NewSize.Height);
        }

        public bool IsLoading
        {
            get { return _loading; }
            set
            {
                if (_loading == value) { return; }
                _loading = value;
                if (_animStoryboard == null) { return; }
                if (value) { _animStoryboard.Begin(); } else { _animStoryboard.Stop(); }
            }
        }

        /// <summary>Clears the canvas, sizes it, lets the derived class add its shapes and animates them.</summary>
        protected void Init(double width, double height)
        {
            _canvas.Children.Clear();
            _canvas.Width = width;
            _canvas.Height = height;
            AddShapes(width, height);
            UpdateAnimation();
        }

        protected abstract void AddShapes(double width, double height);

        protected abstract void UpdateAnimation();
    }
}

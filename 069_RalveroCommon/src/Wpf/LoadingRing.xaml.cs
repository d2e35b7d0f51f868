/*
 * Animates the shapes on a canvas with an opacity gradient that steps from one shape to the next
 * and repeats forever. Count sets the number of gradient steps; changing it rebuilds the shapes
 * through Init and the canvas size. UpdateAnimation builds one discrete keyframe animation per
 * Shape child, shifted by that shape's position, and starts the storyboard only while loading.
 */
using System;
using System.Windows;
using System.Windows.Threading;
using System.Windows.Shapes;
using System.Windows.Media.Effects;
using System.Windows.Media.Animation;

namespace Ralvero.Common.Wpf
{
    public abstract class LoadingSegments : LoadingRingBase
    {
        static readonly DependencyProperty _countProperty =
            DependencyProperty.Register("Count", typeof(int), typeof(LoadingSegments),
            new UIPropertyMetadata(16, (o, e) => { var t = o as LoadingSegments; if (t != null) { t.OnCountChanged((int)e.OldValue, (int)e.NewValue); } }));
        /// <summary>
        /// Mirrors Count for use in the animation math; it starts from the registered default of 16
        /// because the change callback fires only on later changes.
        /// </summary>
        protected int _count = (int)_countProperty.DefaultMetadata.DefaultValue;

        protected LoadingSegments()
        {
        }

        protected void OnCountChanged(int oldValue, int newValue)
        {
            // Setting the same value again does not rebuild the shapes.
            if (oldValue == newValue) { return; }
            _count = newValue;
            Init(_canvas.Width, _canvas.Height);
        }

        public int Count
        {
            get { return (int)GetValue(_countProperty); }
            set { SetValue(_countProperty, value); }
        }

        protected override void UpdateAnimation()
        {
            var count = _canvas.Children.Count; //이렇게 사용하지 않을 경우 처음에 그려지지 않는 문제가 발생해서 이렇게 변경함

            // A running storyboard is stopped before it is replaced, so the old animations do not
            // keep driving the shapes.
            if (_loading && _animStoryboard != null) { _animStoryboard.Stop(); }

            var opacity = new double[_count];
            // With the default count of 16, the step is 1/15.5, so the opacities run from 1 at i=0
            // down to about 0.03 at i=15; Math.Pow with exponent 1.0 leaves the value linear.
            var opacityStep = 1.0 / (opacity.Length - 0.5);
            for (var i = 0; i < opacity.Length; i++) { opacity[i] = 1 - Math.Pow(opacityStep * i, 1.0); } //function representing opacity

            var index = 0;
            _animStoryboard = new Storyboard();
            foreach (var tmpObj in _canvas.Children)
            {
                if (tmpObj is Shape)
                {
                    var obj = (Shape)tmpObj;
                    obj.Opacity = opacity[index % opacity.Length];

                    //forever alpha animation --> rest of the code
                    var opacityAnimation = new DoubleAnimationUsingKeyFrames();
                    opacityAnimation.Duration = new Duration(TimeSpan.FromSeconds(_duration));
                    for (var j = 0; j < opacity.Length; j++)
                    {
                        // Keyframe j of shape index uses opacity[(j + _count - index) % _count] at
                        // j/_count of the duration, so each shape lags the one before by one step.
                        // With 16 steps, a new keyframe starts every 6.25%.
                        opacityAnimation.KeyFrames.Add(new DiscreteDoubleKeyFrame(opacity[(j + (_count - index)) % opacity.Length]
                            , KeyTime.FromPercent(j / (double)opacity.Length)));
                    }
                    Storyboard.SetTarget(opacityAnimation, obj);
                    Storyboard.SetTargetProperty(opacityAnimation, new PropertyPath(Shape.OpacityProperty));
                    _animStoryboard.Children.Add(opacityAnimation);

                    index++;
                }
            }
            _animStoryboard.AutoReverse = false;
            _animStoryboard.RepeatBehavior = RepeatBehavior.Forever;
            // The storyboard is always rebuilt, but it starts only while loading.
            if (_loading) { _animStoryboard.Begin(); }
        }
    }
}

using System;
using System.Drawing;

namespace Ralvero.Common.UI
{
    /// <summary>Class encompassing the parameters for the image controls mouse events</summary>
    public class ImageMouseEventArgs : EventArgs
    {
        /// <summary>
        /// ImagePoint is in image coordinates and ClientPoint in control client coordinates; both
        /// are set by the caller.
        /// </summary>
        public Point ImagePoint { get; set; }
        public Point ClientPoint { get; set; }
        public ImageMouseEventArgs(Point imagePoint, Point clientPoint)
        {
            ImagePoint = imagePoint;
            ClientPoint = clientPoint;
        }
    }
}

/*
 * Extension methods on OpenCV IplImage that call an action for every pixel coordinate, or copy
 * 8-bit pixel data between the image buffer and a managed byte[,,] indexed as [x, y, channel]. The
 * parallel visitor hands rows to Parallel.For, so its action may run concurrently. ToArray
 * allocates the array itself. FromArray reads src[w, h, c] for every pixel, so src must be at
 * least width by height by channels or indexing throws.
 */
using System;
using System.Threading.Tasks;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    public static class IplImageMixIn
    {
        public static void ForEach(this IplImage image, Action<int, int> action)
        {
            // Rows run top to bottom and x runs left to right on the calling thread; a zero width
            // or height means the action is never called.
            int height = image.Height;
            int width = image.Width;
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    action(x, y);
                }
            }
        }

        public static void ParallelForEach(this IplImage image, Action<int, int> action)
        {
            int height = image.Height;
            int width = image.Width;
            // Each row is one Parallel.For iteration, so x order holds within a row, but different
            // rows can run at the same time in any order.
            Parallel.For(0, height, y =>
            {
                for (int x = 0; x < width; x++)
                {
                    action(x, y);
                }
            });
        }

        /// <summary> Converts an OpenCV image to a C# three-dimensional array. </summary>
        public static unsafe void ToArray(this IplImage img, out byte[,,] dest)
        {
            if (img.Depth != BitDepth.U8)
                throw new System.ArgumentException("8bit image only.");
            var height = img.Height;
            var width = img.Width;
            var nChannels = img.NChannels;
            var widthStep = img.WidthStep;

            dest = new byte[width, height, nChannels];
            byte* pData = (byte*)img.ImageData.ToPointer();
            for (int h = 0; h < height; h++)
            {
                // Row starts come from WidthStep, which may exceed width × nChannels when rows are
                // padded; for example, width 3 with 3 channels uses 9 bytes, but a 4-byte-aligned
                // step would be 12.
                byte* wpData = pData + h * widthStep;
                for (int w = 0; w < width; ++w)
                {
                    byte* chData = wpData + w * nChannels;
                    for (int c = 0; c < nChannels; ++c)
                    {
                        dest[w, h, c] = chData[c];
                    }
                }
            }
        }

        /// <summary> Copies a C# three-dimensional array into an OpenCV image. </summary>
        public static unsafe void FromArray(this IplImage img, byte[,,] src)
        {
            if (img.Depth != BitDepth.U8)
                throw new System.ArgumentException("8bit image only.");
            var height = img.Height;
            var width = img.Width;
            var nChannels = img.NChannels;
            var widthStep = img.WidthStep;

            byte* pData = (byte*)img.ImageData.ToPointer();
            for (int h = 0; h < height; h++)
            {
                byte* wpData = pData + h * widthStep;
                for (int w = 0; w < width; ++w)
                {
                    byte* chData = wpData + w * nChannels;
                    for (int c = 0; c < nChannels; ++c)
                    {
                        chData[c] = src[w, h, c];
                    }
                }
            }
        }
    }
}

/*
 * Thins a binary image down to one-pixel-wide lines by repeatedly stripping pixels that match
 * hit-or-miss patterns. The source is thresholded to a 0/1 image. Each pass then walks the eight
 * kernel pairs that the static constructor builds once. A pair matches a foreground pixel when its
 * three white-kernel cells are all foreground and its three black-kernel cells are all background,
 * and every matched pixel is cleared. Passes repeat until one removes nothing; the image is then
 * scaled back to 0/255 and returned with the pass count.
 */
using OpenCvSharp;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
    public class IAThinningTask : IATaskBase
    {
        /// <summary>
        /// Eight 3x3 masks with three ones each, marking cells that must be foreground. Every mask
        /// includes the centre cell (1,1), so a match always lies on a foreground pixel.
        /// </summary>
        static List<CvMat> WhiteKernels { get; set; }
        /// <summary>
        /// Paired by index with WhiteKernels; the three ones in each mark cells that must be
        /// background.
        /// </summary>
        static List<CvMat> BlackKernels { get; set; }
        static IAThinningTask()
        {
            InitKernel();
        }

        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAThinningTaskConfig;
            Skin.Dispose((dis) =>
            {
                var srcImg = GetImage(config.SrcImgKey);

                // img is not registered with dis because it is handed to taskResult at the end.
                var img = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                // Pixels above 128 become 1 and all others 0, so the kernel sums below count
                // matching cells directly.
                srcImg.Threshold(img, 128, 1, ThresholdType.Binary);

                // Scratch images for the white and black match maps, registered with dis.
                var x = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                var y = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                var again = true;
                int iteration = 0;
                while (again)
                {
                    again = false;
                    // Counts every pass, including the final one that removes nothing, so an
                    // already thin source reports 1.
                    iteration++;
                    for (int i = 0; i < WhiteKernels.Count; i++)
                    {
                        img.Copy(x);
                        // y is the complement of img: 1 where img is 0.
                        img.Threshold(y, 0, 1, ThresholdType.BinaryInv);
                        // Each output cell becomes the count of ones under the three marked kernel
                        // cells, from 0 to 3.
                        x.Filter2D(x, WhiteKernels[i]);
                        y.Filter2D(y, BlackKernels[i]);
                        // Only a count of 3 exceeds 2, so x and y keep just the pixels where all
                        // three required cells match.
                        x.Threshold(x, 2, 1, ThresholdType.Binary);
                        y.Threshold(y, 2, 1, ThresholdType.Binary);
                        // x now marks the pixels that match both the foreground and the background
                        // pattern.
                        x.And(y, x);
                        if (!again)
                        {
                            // A nonzero match under any of the eight kernels is enough to schedule
                            // another pass.
                            again = 0 < x.Sum().Val0;
                        }
                        // Every matched pixel is foreground, so XOR clears exactly those pixels;
                        // later kernels in the same pass see the already thinned image.
                        img.Xor(x, img);
                    }
                }
                // Restores 0/255 values. The image is stored under the empty key and the pass
                // count under "Iteration".
                img.Scale(img, 255);
                taskResult.Images.Add("", img);
                taskResult.Objects.Add("Iteration", iteration);
            });
        }

        /// <summary>
        /// Builds the eight white/black kernel pairs by setting (row, column) entries on
        /// zero-filled 8-bit 3x3 matrices.
        /// </summary>
        private static void InitKernel()
        {
            var c_0 = new CvScalar(0);
            var c_1 = new CvScalar(1);
            WhiteKernels = new List<CvMat>();
            BlackKernels = new List<CvMat>();

            for (int i = 0; i < 8; i++)
            {
                var w = Cv.CreateMat(3, 3, MatrixType.U8C1);
                w.Set(c_0);
                WhiteKernels.Add(w);

                var b = Cv.CreateMat(3, 3, MatrixType.U8C1);
                b.Set(c_0);
                BlackKernels.Add(b);
            }

            BlackKernels[0].Set2D(0, 0, c_1);
            BlackKernels[0].Set2D(0, 1, c_1);
            BlackKernels[0].Set2D(1, 0, c_1);

            WhiteKernels[0].Set2D(1, 1, c_1);
            WhiteKernels[0].Set2D(1, 2, c_1);
            WhiteKernels[0].Set2D(2, 1, c_1);

            BlackKernels[1].Set2D(0, 0, c_1);
            BlackKernels[1].Set2D(0, 1, c_1);
            BlackKernels[1].Set2D(0, 2, c_1);

            WhiteKernels[1].Set2D(1, 1, c_1);
            WhiteKernels[1].Set2D(2, 0, c_1);
            WhiteKernels[1].Set2D(2, 1, c_1);

            BlackKernels[2].Set2D(0, 1, c_1);
            BlackKernels[2].Set2D(0, 2, c_1);
            BlackKernels[2].Set2D(1, 2, c_1);

            WhiteKernels[2].Set2D(1, 0, c_1);
            WhiteKernels[2].Set2D(1, 1, c_1);
            WhiteKernels[2].Set2D(2, 1, c_1);

            BlackKernels[3].Set2D(0, 2, c_1);
            BlackKernels[3].Set2D(1, 2, c_1);
            BlackKernels[3].Set2D(2, 2, c_1);

            WhiteKernels[3].Set2D(0, 0, c_1);
            WhiteKernels[3].Set2D(1, 0, c_1);
            WhiteKernels[3].Set2D(1, 1, c_1);

            BlackKernels[4].Set2D(1, 2, c_1);
            BlackKernels[4].Set2D(2, 2, c_1);
            BlackKernels[4].Set2D(2, 1, c_1);

            WhiteKernels[4].Set2D(0, 1, c_1);
            WhiteKernels[4].Set2D(1, 1, c_1);
            WhiteKernels[4].Set2D(1, 0, c_1);

            BlackKernels[5].Set2D(2, 0, c_1);
            BlackKernels[5].Set2D(2, 1, c_1);
            BlackKernels[5].Set2D(2, 2, c_1);

            WhiteKernels[5].Set2D(0, 2, c_1);
            WhiteKernels[5].Set2D(0, 1, c_1);
            WhiteKernels[5].Set2D(1, 1, c_1);

            BlackKernels[6].Set2D(1, 0, c_1);
            BlackKernels[6].Set2D(2, 0, c_1);
            BlackKernels[6].Set2D(2, 1, c_1);

            WhiteKernels[6].Set2D(0, 1, c_1);
            WhiteKernels[6].Set2D(1, 1, c_1);
            WhiteKernels[6].Set2D(1, 2, c_1);

            BlackKernels[7].Set2D(0, 0, c_1);
            BlackKernels[7].Set2D(1, 0, c_1);
            BlackKernels[7].Set2D(2, 0, c_1);

            WhiteKernels[7].Set2D(1, 1, c_1);
            WhiteKernels[7].Set2D(1, 2, c_1);
            WhiteKernels[7].Set2D(2, 2, c_1);
        }
    }
}

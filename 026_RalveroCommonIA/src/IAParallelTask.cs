/*
 * Runs an image operation on horizontal strips of its inputs in parallel and stitches the strip
 * results back into full-size images. Three convenience overloads adapt single-image inputs or
 * outputs to the list-to-list form, taking the first output where one image is expected. The core
 * overload cuts the same row band from every input, gives the operation private copies of those
 * strips, and copies each returned strip into the matching rows of shared output images created by
 * whichever strip gets there first. All inputs are treated as having the first input's size.
 */
using System;
using System.Threading.Tasks;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

using OpenCvSharp;
using OpenCvSharp.CPlusPlus;

namespace Ralvero.Common.IA
{
    static class IAParallelTask
    {
        public static IplImage Action(IplImage srcImage, int parallelCount, Func<IplImage, IplImage> subAction)
        {
            return Action(
                new List<IplImage>() { srcImage }, parallelCount,
                subImages =>
                {
                    return new List<IplImage>() { subAction(subImages.First()) };
                }
            ).First();
        }

        public static IplImage Action(List<IplImage> srcImages, int parallelCount, Func<List<IplImage>, IplImage> subAction)
        {
            return Action(
                srcImages, parallelCount,
                subImages =>
                {
                    return new List<IplImage>() { subAction(subImages) };
                }
            ).First();
        }

        public static List<IplImage> Action(IplImage srcImage, int parallelCount, Func<IplImage, List<IplImage>> subAction)
        {
            return Action(
                new List<IplImage>() { srcImage }, parallelCount,
                subImages =>
                {
                    return subAction(subImages.First());
                }
            );
        }

        public static List<IplImage> Action(List<IplImage> srcImages, int parallelCount, Func<List<IplImage>, List<IplImage>> subAction)
        {
            // With a count of zero, one or less, the operation runs once on the original images,
            // with no splitting or copying.
            if (parallelCount <= 1)
            {
                return subAction(srcImages);
            }

            var srcRect = new CvRect(new CvPoint(), srcImages.First().Size);

            var destImages = new List<IplImage>();

            Parallel.For(0, parallelCount, i =>
            {
                Skin.Dispose(
                    dis =>
                    {
                        // Strip bounds use integer division: height 10 with 3 strips gives rows
                        // 0–2, 3–5 and 6–9, the last strip taking the remainder; height 2 with 3
                        // strips gives two empty strips and a last one of rows 0–1.
                        int y = srcRect.Height / parallelCount * i;
                        int height = srcRect.Height / parallelCount * (i + 1) - y;
                        if (i == parallelCount - 1)
                        {
                            height = srcRect.Height - y;
                        }

                        // Empty strips are skipped and add nothing to the output.
                        if (height <= 0)
                        {
                            return;
                        }

                        var subImages = new List<IplImage>();

                        for (int no = 0; no < srcImages.Count; no++)
                        {
                            var subRect = new CvRect(srcRect.X, y, srcRect.Width, height);
                            // GetSubArr only gives a view; it is wrapped as an image and cloned so
                            // the operation gets a standalone strip it may change without touching
                            // srcImages. The view, the header and the copy all go to dis.
                            CvMat subImagesrcImage; srcImages[no].GetSubArr(out subImagesrcImage, subRect);
                            dis.Add(subImagesrcImage);

                            var dupSubImage = dis.Add(Cv.GetImage(subImagesrcImage));
                            dupSubImage = dis.Add(dupSubImage.Clone());

                            subImages.Add(dupSubImage);
                        }

                        // The returned strips go to dis as well, since their pixels are copied
                        // into destImages below.
                        var destSubImages = subAction(subImages);
                        dis.AddRange(destSubImages);

                        // The lock makes sure the output images are allocated once, by the first
                        // strip to arrive, using that strip's depth and channel count for each
                        // output; every strip passes this lock before it touches destImages.
                        lock (destImages)
                        {
                            if (destImages.Count <= 0)
                            {
                                for (int no = 0; no < destSubImages.Count; no++)
                                {
                                    destImages.Add(Cv.CreateImage(srcRect.Size, destSubImages[no].Depth, destSubImages[no].NChannels));
                                }
                            }
                        }

                        for (int no = 0; no < destSubImages.Count; no++)
                        {
                            var destRect = new CvRect(srcRect.X, y, srcRect.Width, height);
                            // Strips cover disjoint rows, so these copies into the shared outputs
                            // need no lock.
                            CvMat subImageDestImage; destImages[no].GetSubRect(out subImageDestImage, destRect);
                            dis.Add(subImageDestImage);

                            destSubImages[no].Copy(subImageDestImage);
                        }
                    }
                );
            });

            // Parallel.For returns only after every strip has finished, so the outputs are
            // complete; if the operation returned no images, the list is empty.
            return destImages;
        }
    }
}

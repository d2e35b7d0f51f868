/*
 * Rotates one or more images about a centre by an angle, pairing entries from four keyed sources.
 * It merges the keys of the images, the centre coordinates and the angles, and fills any gaps from
 * each source's first entry. It then replaces -1 centres with the image midpoint and warps each
 * image into an output of the same size.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    public class IARotateTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IARotateTaskConfig;
            Skin.Dispose(dis =>
           {
               var imgs = GetImages(config.SrcImgKey);
               var centerXs = GetObjects(config.CenterX);
               var centerYs = GetObjects(config.CenterY);
               var angles = GetObjects(config.Angle);
               var cvColor = config.OutlierColor.ToCvColor();
               var keys = imgs.Keys.ToList();
               keys.AddRange(centerXs.Keys.ToList());
               keys.AddRange(centerYs.Keys.ToList());
               keys.AddRange(angles.Keys.ToList());
               keys = keys.RemoveOverlap();

               // If any of the four sources is empty, the key list is cleared and no image is
               // produced.
               if (imgs.Keys.IsNullOrEmpty()) keys.Clear();
               if (centerXs.Keys.IsNullOrEmpty()) keys.Clear();
               if (centerYs.Keys.IsNullOrEmpty()) keys.Clear();
               if (angles.Keys.IsNullOrEmpty()) keys.Clear();

               // A key missing from one source borrows that source's first entry. For example,
               // with images under keys a and b but an angle only under a, image b is rotated by
               // a's angle.
               foreach (var key in keys)
               {
                   if (!imgs.ContainsKey(key))
                       imgs.Add(key, imgs.First().Value);
                   if (!centerXs.ContainsKey(key))
                       centerXs.Add(key, centerXs.First().Value);
                   if (!centerYs.ContainsKey(key))
                       centerYs.Add(key, centerYs.First().Value);
                   if (!angles.ContainsKey(key))
                       angles.Add(key, angles.First().Value);
               }
               foreach (var key in keys)
               {
                   // -1 stands for the image centre. Integer division puts it at 320 for a width
                   // of 641.
                   if (centerXs[key] == -1)
                       centerXs[key] = imgs[key].Width / 2;
                   if (centerYs[key] == -1)
                       centerYs[key] = imgs[key].Height / 2;
               }

               foreach (var key in keys)
               {
                   CvMat matrix;
                   Cv._2DRotationMatrix(new CvPoint2D32f(centerXs[key], centerYs[key]), angles[key], 1.0, out matrix);
                   dis.Add(matrix);
                   var img = new IplImage(imgs[key].Size, imgs[key].Depth, imgs[key].NChannels);
                   // The output keeps the source size, so corners rotated outside are cut off.
                   // Pixels with no source are filled with OutlierColor through FillOutliers.
                   Cv.WarpAffine(imgs[key], img, matrix, config.Interpolation | Interpolation.FillOutliers, cvColor);
                   // The first rotated image is also stored under the empty key, so that same
                   // object appears under two keys.
                   if (!taskResult.Images.ContainsKey(string.Empty))
                   {
                       taskResult.Images.Add(string.Empty, img);
                   }
                   taskResult.Images.Add(key.ToString(), img);
               }
           });
        }
    }
}

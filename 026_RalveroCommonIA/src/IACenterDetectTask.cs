/*
 * Finds a roughly circular blob near each configured base center and reports a refined center for
 * it. ActionInner walks the base center entries and makes up to RetryCount + 1 attempts for each.
 * Each attempt calls the threshold-level DetectCenter, which runs the image pipeline once per
 * binary threshold and averages the centers it found. The pipeline overload crops a square around
 * the center, then binarizes, opens, dilates and finds contours filtered by roundness and size. It
 * maps the first contour's gravity point back to source coordinates, and results go into
 * taskResult under CenterX, CenterY and Detected.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    public class IACenterDetectTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IACenterDetectTaskConfig;

            var canMultiCenter = config.BaseCenterX.IsMultiKey || config.BaseCenterY.IsMultiKey;
            var canDetect = GetObject<bool>(config.CanDetect);
            var centerXs = GetObjects<int>(config.BaseCenterX);
            var centerYs = GetObjects<int>(config.BaseCenterY);
            var sizes = GetObjects<int>(config.Size);

            foreach (var id in centerXs.Keys)
            {
                // Output keys get the entry key as a suffix only when either center is
                // multi-keyed, so a single center writes plain "CenterX", "CenterY" and
                // "Detected".
                var n = canMultiCenter ? id.ToString() : "";

                var centerX = centerXs[id];
                // Assumes centerYs holds every key that centerXs has, since the loop is driven by
                // centerXs alone.
                var centerY = centerYs[id];

                var detected = false;
                if (canDetect)
                {
                    // Uses <= so RetryCount 2 gives attempts 0, 1 and 2; the attempt index grows
                    // the dilate element in the pipeline overload.
                    for (int i = 0; i <= config.RetryCount; i++)
                    {
                        // Each attempt starts again from the configured base center rather than
                        // from an earlier attempt's output.
                        centerX = centerXs[id];
                        centerY = centerYs[id];

                        // An entry with no size of its own borrows the size of the first size
                        // entry.
                        var size = sizes.ValueOrDefault(id, sizes.FirstOrDefault().Value);

                        DetectCenter(taskResult, n, out detected, ref centerX, ref centerY, size, config, i);

                        if (detected) break;
                    }
                }

                // Covers both a failed detection and detection being switched off, so the reported
                // center is then always the configured one.
                if (detected.Not())
                {
                    centerX = centerXs[id];
                    centerY = centerYs[id];
                }

                taskResult.Objects["CenterX" + n] = centerX;
                taskResult.Objects["CenterY" + n] = centerY;
                taskResult.Objects["Detected" + n] = detected;
            }
        }

        /// <summary>
        /// Runs the pipeline once per binary threshold entry, each time from the same starting
        /// center, and averages the centers of the runs that detected something. Runs that fail are
        /// left out of the average rather than pulling it toward the start point.
        /// </summary>
        private void DetectCenter(IATaskResult taskResult, string suffix, out bool detected, ref int centerX, ref int centerY, int size, IACenterDetectTaskConfig config, int retryCount)
        {
            var binarythresholds = GetObjects<int>(config.BinaryThreshold);
            // With no thresholds there is nothing to run, so the result is "not detected" and the
            // ref center is left as passed in.
            if (binarythresholds.IsNullOrEmpty())
            {
                detected = false;
                return;
            }

            var orgCenterX = centerX;
            var orgCenterY = centerY;

            var centerXs = new List<int>();
            var centerYs = new List<int>();
            detected = false;

            foreach (var id in binarythresholds.Keys)
            {
                var id2 = id.ToString();

                var centerX2 = orgCenterX;
                var centerY2 = orgCenterY;

                IAResult result;
                bool detected2;
                DetectCenter(out result, out detected2, ref centerX2, ref centerY2, size, config, retryCount, binarythresholds[id]);

                if (detected2)
                {
                    detected = true;
                    centerXs.Add(centerX2);
                    centerYs.Add(centerY2);
                }

                if (config.CanCreateImg)
                {
                    // Keys look like "Resize1.0.2" for suffix 1, attempt 0 and threshold key 2, or
                    // "Resize.0.2" with an empty suffix. The images are cloned because result is
                    // disposed right after.
                    taskResult.Images[string.Format("Resize{0}.{1}.{2}", suffix, retryCount, id2)] = result.GetImage("Resize").Clone();
                    taskResult.Images[string.Format("Dilate{0}.{1}.{2}", suffix, retryCount, id2)] = result.GetImage("Dilate").Clone();
                    taskResult.Images[string.Format("Contour{0}.{1}.{2}", suffix, retryCount, id2)] = result.GetImage("Contour").Clone();
                }

                // The pipeline result owns its images, so it is disposed here once per threshold
                // after any needed clones are taken.
                result.Dispose();
            }

            if (detected)
            {
                // Example: hits at (100,50) and (104,54) average to (102,52); the ref values
                // change only when at least one threshold hit.
                centerX = centerXs.Average().Round(0).ToInt();
                centerY = centerYs.Average().Round(0).ToInt();
            }
        }

        /// <summary>
        /// Builds and runs a one-off pipeline of resize, binarize, open, dilate and contour around
        /// the current center. result is handed back to the caller, who must dispose it; centerX
        /// and centerY change only on a hit.
        /// </summary>
        private void DetectCenter(out IAResult result, out bool detected, ref int centerX, ref int centerY, int size, IACenterDetectTaskConfig config, int retryCount, int binaryThreshold)
        {
            var srcIas = new IASeq();
            // result aliases the sequence's own result, so every stage image the caller reads
            // comes from this object.
            result = srcIas.Result;
            detected = false;

            var binaryThreshold2 = GetObject<int>(config.BinaryThreshold2);
            var minRadius = GetObject<int>(config.MinRadius);
            var maxRadius = GetObject<int>(config.MaxRadius);

            var srcImg = GetImage(config.SrcImgKey);
            var softIatResult = new IATaskResult();
            // The source image is cloned into the "soft" entry so the sequence can dispose its
            // result without touching the caller's image.
            softIatResult.Images.Add("", srcImg.Clone());
            srcIas.Result.Add("soft", softIatResult);

            var resizeConfig = new IAResizeTaskConfig();
            resizeConfig.Key = "Resize";
            resizeConfig.SrcImgKey = "soft";
            // Centers the crop on the point: center 200 and size 64 give OrgX 168, covering 168 to
            // 231. An odd size such as 65 still gives 168 because size / 2 uses integer division.
            resizeConfig.OrgX = centerX - size / 2;
            resizeConfig.OrgY = centerY - size / 2;
            resizeConfig.Width = size;
            resizeConfig.Height = size;
            srcIas.Config.Tasks.Add(resizeConfig);

            var binaryConfig = new IABinaryTaskConfig();
            binaryConfig.Key = "Binary";
            binaryConfig.SrcImgKey = "Resize";
            binaryConfig.Threshold = binaryThreshold;
            binaryConfig.Threshold2 = binaryThreshold2;
            binaryConfig.ThresholdType = config.BinaryThresholdType;
            srcIas.Config.Tasks.Add(binaryConfig);

            var openConfig = new IAMorphologyTaskConfig();
            openConfig.Key = "Open";
            openConfig.SrcImgKey = "Binary";
            openConfig.Iteration = 1;
            openConfig.ElementShape = ElementShape.Ellipse;
            openConfig.Operation = MorphologyOperation.Open;
            openConfig.ElementCols = config.OpenSize;
            openConfig.ElementRows = config.OpenSize;
            srcIas.Config.Tasks.Add(openConfig);

            var dilateConfig = new IADilateTaskConfig();
            dilateConfig.Key = "Dilate";
            dilateConfig.SrcImgKey = "Open";
            dilateConfig.Iteration = 1;
            dilateConfig.ElementShape = ElementShape.Ellipse;
            // Each retry widens the dilate element: DilateSize 3, increment 2 and attempt 2 give a
            // 7 by 7 element.
            dilateConfig.ElementCols = config.DilateSize + config.RetryIncrementDilateSize * retryCount;
            dilateConfig.ElementRows = dilateConfig.ElementCols;
            srcIas.Config.Tasks.Add(dilateConfig);

            var contourConfig = new IAContourTaskConfig();
            contourConfig.Key = "Contour";
            contourConfig.SrcImgKey = "Dilate";
            contourConfig.CanCreateImg = config.CanCreateImg;
            contourConfig.LineWidth = 1;
            contourConfig.Retrieval = ContourRetrieval.CComp;
            contourConfig.RoundnessCalc = true;
            contourConfig.RoundnessThresholdMin = config.RoundnessThresholdMin;
            contourConfig.GravityCalc = true;
            // Radius limits become bounding-box limits: a radius of 10 to 20 keeps contours 20 to
            // 40 pixels wide and high.
            contourConfig.WidthThresholdMin = minRadius * 2;
            contourConfig.WidthThresholdMax = maxRadius * 2;
            contourConfig.HeightThresholdMin = minRadius * 2;
            contourConfig.HeightThresholdMax = maxRadius * 2;
            srcIas.Config.Tasks.Add(contourConfig);

            string reason;
            // A configuration the sequence rejects raises an exception instead of being reported
            // as "not detected".
            if (srcIas.Config.Check(out reason, srcIas.Result).Not())
            {
                throw new Exception(reason);
            }

            srcIas.Action();

            // Only contour 0 is used when several pass the filters. Its gravity point is relative
            // to the crop, so the crop origin is added: OrgX 168 plus a gravity X that rounds to
            // 32 gives 200.
            if (srcIas.Result.GetObject<int>("Contour.Count") >= 1)
            {
                detected = true;
                centerX = resizeConfig.OrgX.Value + srcIas.Result.GetObject<float>("Contour.0.Gravity.X").Round(0).ToInt();
                centerY = resizeConfig.OrgY.Value + srcIas.Result.GetObject<float>("Contour.0.Gravity.Y").Round(0).ToInt();
            }

            // Failed keys from the inner sequence are copied into IAResult.FailedKeys so they are
            // not lost with the throwaway sequence.
            IAResult.FailedKeys.AddRange(srcIas.Result.FailedKeys);
        }
    }
}

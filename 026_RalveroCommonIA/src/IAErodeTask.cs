/*
 * Erodes an image with a configurable structuring element. The config stores the source image key,
 * the iteration count, the element shape, and the element size as tags that may be bound to other
 * results. The task resolves the size, builds a kernel anchored at its centre, erodes the source
 * into a new image, and adds that image as the main result. The kernel is released in every case;
 * the output image is released only when a step fails.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAErodeTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }

        public int Iteration { get; set; }

        public ElementShape ElementShape { get; set; }

        public IAIntTag ElementCols { get; set; }

        public IAIntTag ElementRows { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // The defaults give two passes with a 3x3 rectangular element.
            Iteration = ini.GetValue("Iteration", 2);
            ElementShape = ini.GetValue("ElementShape", ElementShape.Rect);
            ElementCols = ini.GetValue("ElementCols", new IAIntTag(3));
            ElementRows = ini.GetValue("ElementRows", new IAIntTag(3));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("Iteration", Iteration);
            ini.SetValue("ElementShape", ElementShape);
            ini.SetValue("ElementCols", ElementCols);
            ini.SetValue("ElementRows", ElementRows);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAErodeTask(); }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                // The element size tags add dependencies only when they are bound to a key; fixed
                // sizes add nothing.
                if (ElementCols.Key.Any()) ret.AddRange(ElementCols.TaskKeys);
                if (ElementRows.Key.Any()) ret.AddRange(ElementRows.TaskKeys);
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                List<string> ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return QuadaTor.Program.ResStr.Get("IAErodeTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAErodeTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            IAErodeTaskConfig config = configBase as IAErodeTaskConfig;
            int cols = GetObject<int>(config.ElementCols);
            int rows = GetObject<int>(config.ElementRows);
            // The anchor is (cols-1)/2 and (rows-1)/2. A 3x3 element is anchored at (1,1) and a
            // 5x3 element at (2,1). For an even size such as 4, integer division gives 1, so the
            // anchor sits just left of or above the middle.
            IplConvKernel element = Cv.CreateStructuringElementEx(cols, rows, (cols - 1) / 2, (rows - 1) / 2, config.ElementShape);
            // dstImg is declared outside the try block so that the catch block can reach it.
            IplImage dstImg = null;
            try
            {
                IplImage srcImg = GetImage(config.SrcImgKey);
                dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                Cv.Erode(srcImg, dstImg, element, config.Iteration);
                // Once this line is reached, the image belongs to the result. The catch below
                // disposes it only if an earlier step, or this one, throws.
                taskResult.Images.Add("", dstImg);
            }
            catch
            {
                // The partly built output is released before rethrowing, and the rethrow keeps the
                // original exception.
                if (dstImg != null) dstImg.Dispose();
                throw;
            }
            finally
            {
                // The element is released whether or not erosion succeeds.
                element.Dispose();
            }
        }
    }
}

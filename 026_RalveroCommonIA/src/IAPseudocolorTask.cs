/*
 * Turns a single-channel 8-bit image into a 3-channel colour image. Each grey level is mapped
 * through a 256-entry table built from the Turbo colour map. The config only names the source
 * image and reports it as its one dependency. The task fetches that image, runs the static Action
 * and stores the result under the empty key.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAPseudoColorTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }




        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAPseudoColorTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                return ret;
            }
        }


        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no) { return Program.ResStr.Get(nameof(IAPseudoColorTask), no); }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAPseudoColorTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAPseudoColorTaskConfig;

            var img = Action(GetImage(config.SrcImgKey));

            taskResult.Images.Add("", img);
        }

        public static IplImage Action(IplImage srcImg)
        {
            // Only one-channel 8-bit input is accepted, since each lookup table has exactly 256
            // entries indexed by pixel value; any other format throws before anything is
            // allocated.
            if (srcImg.NChannels != 1) throw Exceptions.ArgumentInvalid("NChannels != 1");
            if (srcImg.Depth != BitDepth.U8) throw Exceptions.ArgumentInvalid("Depth != U8");

            List<byte> mapR = new List<byte>();
            List<byte> mapG = new List<byte>();
            List<byte> mapB = new List<byte>();
            // The map spans 0 to 255, so table index i samples it at value i: grey 0 takes the
            // map's colour at 0 and grey 255 its colour at 255.
            KeyValueList<double, Color> colorMap = System.Drawing.ColorMixIn.GetColorMapTurbo(0, 255);

            for (int i = 0; i < 256; ++i)
            {
                var color = ColorMixIn.GetColor(colorMap, i);
                mapR.Add(color.R);
                mapG.Add(color.G);
                mapB.Add(color.B);
            }

            // One lookup per channel: each temporary single-channel image receives that colour
            // component for every source pixel.
            var rImg = Cv.CreateImage(srcImg.Size, BitDepth.U8, 1);
            var gImg = Cv.CreateImage(srcImg.Size, BitDepth.U8, 1);
            var bImg = Cv.CreateImage(srcImg.Size, BitDepth.U8, 1);

            srcImg.LUT(rImg, mapR.ToArray());
            srcImg.LUT(gImg, mapG.ToArray());
            srcImg.LUT(bImg, mapB.ToArray());

            var ret = Cv.CreateImage(srcImg.Size, BitDepth.U8, 3);
            // The planes are merged in B, G, R order, the channel order OpenCV images use; the
            // fourth plane is null for a 3-channel result.
            ret.Merge(bImg, gImg, rImg, null);
            // The three temporaries are released here; only ret goes back to the caller.
            rImg.Dispose();
            gImg.Dispose();
            bImg.Dispose();
            return ret;
        }
    }
}

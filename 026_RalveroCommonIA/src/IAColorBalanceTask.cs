/*
 * Scales the red, green and blue channels of a source image by separate factors. The config stores
 * the source image key and three numeric tags, and reports both the image task and any value tasks
 * they read from. The task splits the image into single-channel planes, scales each plane in
 * place, and merges them into a new image of the same size, depth and channel count.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAColorBalanceTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }

        public IADoubleTag KR { get; set; }

        public IADoubleTag KG { get; set; }

        public IADoubleTag KB { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;


            // An empty key is stored as is. Nothing here checks that it names an image.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            KR = ini.GetValue<IADoubleTag>("KR", new IADoubleTag(1));
            KG = ini.GetValue<IADoubleTag>("KG", new IADoubleTag(1));
            KB = ini.GetValue<IADoubleTag>("KB", new IADoubleTag(1));

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;

            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<IADoubleTag>("KR", KR);
            ini.SetValue<IADoubleTag>("KG", KG);
            ini.SetValue<IADoubleTag>("KB", KB);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAColorBalanceTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;

                list.AddRange(UsedImageTaskKeys);

                if (KR.Key.Any())
                {
                    list.AddRange(KR.TaskKeys);
                }
                if (KG.Key.Any())
                {
                    list.AddRange(KG.TaskKeys);
                }
                if (KB.Key.Any())
                {
                    list.AddRange(KB.TaskKeys);
                }

                return list;
            }
        }

        /// <summary>
        /// UsedTaskKeys adds this list too, so the source image task is reported both here and
        /// there.
        /// </summary>
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));

                return list;
            }
        }

        [Browsable(false)]
        public override string Name
        {
            get { return ResStr(1); }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IAColorBalanceTask", no);
        }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageProcess; }
        }
    }

    public class IAColorBalanceTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // Temporary planes are registered through dis.Add. dstImg is not registered, because
            // it is stored in the result.
            Skin.Dispose(dis =>
                {
                    var config = configBase as IAColorBalanceTaskConfig;

                    IplImage srcImg;

                    srcImg = GetImage(config.SrcImgKey);

                    var kr = GetObject<double>(config.KR);
                    var kg = GetObject<double>(config.KG);
                    var kb = GetObject<double>(config.KB);

                    var lut = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, 1));
                    // MulAddS computes plane * k + lut, so a zeroed lut makes it a pure scale.
                    // With kr 1.2, a red value of 100 becomes 120. At U8 depth, 250 saturates to
                    // 255.
                    lut.Zero();
                    var chanR = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, 1));
                    var chanG = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, 1));
                    var chanB = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, 1));

                    // OpenCV stores colour images as BGR, so the planes are passed blue first. The
                    // null fourth argument assumes a three-channel source.
                    Cv.Split(srcImg, chanB, chanG, chanR, null);

                    chanR.MulAddS(new CvScalar(kr), lut, chanR);
                    chanG.MulAddS(new CvScalar(kg), lut, chanG);
                    chanB.MulAddS(new CvScalar(kb), lut, chanB);

                    // The merge uses the same BGR order that Split produced, so each channel
                    // returns to its original slot.
                    var dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                    dstImg.Merge(chanB, chanG, chanR, null);

                    taskResult.Images.Add("", dstImg);
                });
        }
    }
}

/*
 * Shared base for drawing tasks. The config stores one source image key and a GrayToColor switch,
 * and the task base resolves that image before handing it to each subclass. IADrawTaskBase seals
 * the general ActionInner. Subclasses therefore implement only the overload that receives the
 * already fetched, and possibly converted, source image.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public abstract class IADrawTaskConfigBase : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        /// <summary>
        /// グレー画像をカラー画像に変換する
        /// </summary>
        public bool GrayToColor { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            GrayToColor = ini.GetValue("GrayToColor", false);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("GrayToColor", GrayToColor);
            return true;
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return list;
            }
        }
    }
    public abstract class IADrawTaskBase: IATaskBase
    {
        protected abstract void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg);

        protected sealed override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // The work runs inside Skin.Dispose, and the converted copy is passed through dis.Add.
            // Whatever dis.Add returns replaces srcImg for the subclass call.
            Ralvero.Common.Data.Skin.Dispose(dis =>
            {
                var config = configBase as IADrawTaskConfigBase;
                // Conversion to three-channel BGR happens only when GrayToColor is set, the image
                // is not null and it has one channel. A multi-channel image or a null passes
                // through unchanged to the overload.
                var srcImg = GetImage(config.SrcImgKey);
                // グレー画像をカラー画像に変換
                if (config.GrayToColor && srcImg != null && srcImg.NChannels == 1)
                    srcImg = dis.Add(IAConvertColorTask.Action(srcImg, 3, ColorConversion.GrayToBgr));
                ActionInner(config, taskResult, srcImg);
            });
        }

    }
}

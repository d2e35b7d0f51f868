/*
 * Holds the settings of the resize task and creates the IAResizeTask that uses them. It reads and
 * writes the source image key, target width and height, origin, OutlierColor, IsTile and Angle
 * from an ini store. Missing values default to 800×600 at origin (0,0), black, no tiling and an
 * angle of 0. It reports which other tasks it depends on: the tasks named by the source image key
 * and those referenced by its tags.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using OpenCvSharp.Extensions;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAResizeTaskConfig : IATaskConfigBase
    {
        static string ResStr(int no)
        {
            // Resource strings are looked up under the task class's name, so the config shares
            // them with IAResizeTask.
            return Program.ResStr.Get(nameof(IAResizeTask), no);
        }

        [Browsable(false)]
        public override string Name
        {
            get
            {
                return ResStr(1);
            }
        }

        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageProcess;
            }
        }

        /// <summary>
        /// Key of the image to process; UsedImageTaskKeys turns it into the tasks it comes from.
        /// </summary>
        public String SrcImgKey { get; set; }
        public IAIntTag Width { get; set; }
        public IAIntTag Height { get; set; }
        public IAIntTag OrgX { get; set; }
        public IAIntTag OrgY { get; set; }

        public System.Drawing.Color OutlierColor { get; set; }
        public bool IsTile { get; set; }
        public IADoubleTag Angle { get; set; }


        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;

            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // Width, Height, OrgX, OrgY and Angle are tags, so each may be a literal or a
            // reference to another task's value.
            Width = ini.GetValue("Width", new IAIntTag(800));
            Height = ini.GetValue("Height", new IAIntTag(600));
            OrgX = ini.GetValue("OrgX", new IAIntTag(0));
            OrgY = ini.GetValue("OrgY", new IAIntTag(0));

            OutlierColor = ini.GetValue("OutlierColor", Color.Black);
            IsTile = ini.GetValue("IsTile", false);
            Angle = ini.GetValue("Angle", new IADoubleTag(0d));

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;

            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("Width", Width);
            ini.SetValue("Height", Height);
            ini.SetValue("OrgX", OrgX);
            ini.SetValue("OrgY", OrgY);

            ini.SetValue("OutlierColor", OutlierColor);
            ini.SetValue("IsTile", IsTile);
            ini.SetValue("Angle", Angle);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAResizeTask();
        }

        public override List<String> UsedTaskKeys
        {
            get
            {
                var keys = base.UsedTaskKeys;
                // The source image's task keys are included here too, so the full dependency list
                // covers both the image and the tag references.
                keys.AddRange(UsedImageTaskKeys);

                // 참조 문자열
                if (Width.Key.Any()) keys.AddRange(Width.TaskKeys);
                if (Height.Key.Any()) keys.AddRange(Height.TaskKeys);
                if (OrgX.Key.Any()) keys.AddRange(OrgX.TaskKeys);
                if (OrgY.Key.Any()) keys.AddRange(OrgY.TaskKeys);
                if (Angle.Key.Any()) keys.AddRange(Angle.TaskKeys);
                return keys;
            }
        }

        public override List<String> UsedImageTaskKeys
        {
            get
            {
                var keys = base.UsedImageTaskKeys;
                // IAResult.KeyToTaskKeys maps the image key to the task keys it refers to.
                keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));

                return keys;
            }
        }
    }
}

/*
 * Builds a single-channel 8-bit mask image containing one filled rectangle. The config reads and
 * writes the image size, the rectangle's position and size and an Invert flag, falling back to
 * 640×480 with a 100×100 rectangle at (0,0). The task resolves each integer tag, creates a black
 * image of that size and paints the rectangle white. Invert then swaps the two, so the rectangle
 * is 0 and the rest 255. The image is stored under the empty key.
 */
using Ralvero.Common.Data;
using Ralvero.Common.IA;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IARectMaskCreateTaskConfig : IATaskConfigBase
    {
        public IAIntTag Width { get; set; }
        public IAIntTag Height { get; set; }
        public IAIntTag RectX { get; set; }
        public IAIntTag RectY { get; set; }
        public IAIntTag RectWidth { get; set; }
        public IAIntTag RectHeight { get; set; }
        public bool Invert { get; set; }



        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;

            // Each integer value is an IAIntTag, so it may hold a literal number or a reference
            // resolved later through GetObject.
            Width = ini.GetValue("Width", new IAIntTag(640));
            Height = ini.GetValue("Height", new IAIntTag(480));

            RectX = ini.GetValue("RectX", new IAIntTag(0));
            RectY = ini.GetValue("RectY", new IAIntTag(0));
            RectWidth = ini.GetValue("RectWidth", new IAIntTag(100));
            RectHeight = ini.GetValue("RectHeight", new IAIntTag(100));

            Invert = ini.GetValue("Invert", false);

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;

            ini.SetValue("Width", Width);
            ini.SetValue("Height", Height);

            ini.SetValue("RectX", RectX);
            ini.SetValue("RectY", RectY);
            ini.SetValue("RectWidth", RectWidth);
            ini.SetValue("RectHeight", RectHeight);

            ini.SetValue("Invert", Invert);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IARectMaskCreateTask();
        }

        /// <summary>
        /// Only tags whose Key contains characters add their TaskKeys, so literal values add no
        /// dependencies.
        /// </summary>
        public override List<String> UsedTaskKeys
        {
            get
            {
                var keys = base.UsedTaskKeys;

                // 참조 문자열
                if (Width.Key.Any()) keys.AddRange(Width.TaskKeys);
                if (Height.Key.Any()) keys.AddRange(Height.TaskKeys);

                if (RectX.Key.Any()) keys.AddRange(RectX.TaskKeys);
                if (RectY.Key.Any()) keys.AddRange(RectY.TaskKeys);
                if (RectWidth.Key.Any()) keys.AddRange(RectWidth.TaskKeys);
                if (RectHeight.Key.Any()) keys.AddRange(RectHeight.TaskKeys);

                return keys;
            }
        }

        [Browsable(false)]
        public override String Name
        {
            get
            {
                // The display name is resource string 1 looked up under the task class's name.
                return ResStr(1);
            }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(IARectMaskCreateTask), no);
        }

        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageCreate;
            }
        }
    }

    public class IARectMaskCreateTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IARectMaskCreateTaskConfig;

            var size = new Size();
            // GetObject resolves each tag to its final integer before the size and rectangle are
            // built.
            size.Width = GetObject(config.Width);
            size.Height = GetObject(config.Height);

            var rect = new Rectangle();
            rect.X = GetObject(config.RectX);
            rect.Y = GetObject(config.RectY);
            rect.Width = GetObject(config.RectWidth);
            rect.Height = GetObject(config.RectHeight);

            
            var result = IACreateTask.Action(size, BitDepth.U8, 1, Color.Black);
            // A line width of -1 is passed so that the rectangle is filled rather than outlined,
            // making every pixel inside it 255.
            result.DrawRect(rect.ToCvRect(), CvColor.White, -1);


            if (config.Invert)
                result.Not(result);


            taskResult.Images.Add("", result);
        }
    }
}

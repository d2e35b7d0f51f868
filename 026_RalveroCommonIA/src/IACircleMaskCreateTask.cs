/*
 * Builds a single-channel 8-bit mask holding a filled disc or ring by composing other tasks into a
 * private sequence. The steps are: create a blank image, fill the outer circle white, fill the
 * inner circle black, and optionally invert. Each step reads the previous step's output key. The
 * sequence is checked and run, its last image is cloned into this task's result, and the
 * sequence's own images are disposed whether or not the run succeeds.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IACircleMaskCreateTaskConfig : IATaskConfigBase
    {
        public IAIntTag Width { get; set; }

        public IAIntTag Height { get; set; }

        public IAIntTag X { get; set; }

        public IAIntTag Y { get; set; }

        public IAIntTag InnerRadius { get; set; }

        public IAIntTag OuterRadius { get; set; }

        public bool Invert { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;


            Width = ini.GetValue<IAIntTag>("Width", new IAIntTag(640));
            Height = ini.GetValue<IAIntTag>("Height", new IAIntTag(480));
            X = ini.GetValue<IAIntTag>("X", new IAIntTag(0));
            Y = ini.GetValue<IAIntTag>("Y", new IAIntTag(0));
            // -1 means no circle. ActionInner only draws a radius of 1 or more.
            InnerRadius = ini.GetValue<IAIntTag>("InnerRadius", new IAIntTag(-1));
            OuterRadius = ini.GetValue<IAIntTag>("OuterRadius", new IAIntTag(-1));
            Invert = ini.GetValue<bool>("Invert", false);

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;

            ini.SetValue<IAIntTag>("Width", Width);
            ini.SetValue<IAIntTag>("Height", Height);
            ini.SetValue<IAIntTag>("X", X);
            ini.SetValue<IAIntTag>("Y", Y);
            ini.SetValue<IAIntTag>("InnerRadius", InnerRadius);
            ini.SetValue<IAIntTag>("OuterRadius", OuterRadius);
            ini.SetValue<bool>("Invert", Invert);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IACircleMaskCreateTask();
        }

        /// <summary>
        /// Only value tags are reported. The mask is generated from nothing, so there are no image
        /// keys. Invert is a plain bool.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;

                if (Width.Key.Any())
                {
                    list.AddRange(Width.TaskKeys);
                }

                if (Height.Key.Any())
                {
                    list.AddRange(Height.TaskKeys);
                }

                if (X.Key.Any())
                {
                    list.AddRange(X.TaskKeys);
                }

                if (Y.Key.Any())
                {
                    list.AddRange(Y.TaskKeys);
                }

                if (InnerRadius.Key.Any())
                {
                    list.AddRange(InnerRadius.TaskKeys);
                }

                if (OuterRadius.Key.Any())
                {
                    list.AddRange(OuterRadius.TaskKeys);
                }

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
            return Program.ResStr.Get("IACircleMaskCreateTask", no);
        }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageCreate; }
        }
    }

    public class IACircleMaskCreateTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IACircleMaskCreateTaskConfig;
            // The sub-sequence owns every intermediate image. The finally block disposes them even
            // when Check or Action throws.
            var seq = new IASeq();

            try
            {
                var width = GetObject<int>(config.Width);
                var height = GetObject<int>(config.Height);

                var x = GetObject<int>(config.X);
                var y = GetObject<int>(config.Y);
                var innerRadius = GetObject<int>(config.InnerRadius);
                var outerRadius = GetObject<int>(config.OuterRadius);

                var createTask = new IACreateTaskConfig();
                createTask.Key = "Create";
                createTask.Width = width;
                createTask.Height = height;
                createTask.Depth = BitDepth.U8;
                createTask.ChCount = 1;
                // A non-negative outer radius gives a black background for a white disc. A
                // negative one gives white. For example, outer -1 and inner 20 give a white image
                // with a black disc of radius 20. Outer 0 gives black with no outer circle.
                createTask.Color = outerRadius >= 0 ? Color.Black : Color.White;

                seq.Config.Tasks.Add(createTask);

                // srcImgKey moves forward as each step is added, so it always names the most
                // recent output. For outer 50, inner 20 and Invert, the chain is Create,
                // OuterCircle, InnerCircle, Not.
                var srcImgKey = createTask.Key;

                if (outerRadius >= 1)
                {
                    var outerCircleTask = new IACircleDrawTaskConfig();
                    outerCircleTask.Key = "OuterCircle";
                    outerCircleTask.SrcImgKey = srcImgKey;
                    // Assigning an int to an IAIntTag property, and a Color to IAColorTag, relies
                    // on implicit conversions to literal tags.
                    outerCircleTask.X = x;
                    outerCircleTask.Y = y;
                    outerCircleTask.Radius = outerRadius;
                    outerCircleTask.Color = Color.White;
                    outerCircleTask.LineWidth = -1;

                    seq.Config.Tasks.Add(outerCircleTask);

                    srcImgKey = outerCircleTask.Key;
                }

                // The inner circle is drawn after the outer one, so its black fill cuts a hole and
                // leaves a white ring between innerRadius and outerRadius.
                if (innerRadius >= 1)
                {
                    var innerCircleTask = new IACircleDrawTaskConfig();
                    innerCircleTask.Key = "InnerCircle";
                    innerCircleTask.SrcImgKey = srcImgKey;
                    innerCircleTask.X = x;
                    innerCircleTask.Y = y;
                    innerCircleTask.Radius = innerRadius;
                    innerCircleTask.Color = Color.Black;
                    innerCircleTask.LineWidth = -1;

                    seq.Config.Tasks.Add(innerCircleTask);

                    srcImgKey = innerCircleTask.Key;
                }

                // Not swaps black and white, turning a white ring on black into a black ring on
                // white.
                if (config.Invert)
                {
                    var invertTask = new IANotTaskConfig();
                    invertTask.Key = "Not";
                    invertTask.SrcImgKey = srcImgKey;

                    seq.Config.Tasks.Add(invertTask);

                    srcImgKey = invertTask.Key;
                }

                string errStr;

                // Validates the assembled sequence before running it and reports the first problem
                // as an exception.
                if (seq.Config.Check(out errStr, seq.Result).Not())
                    throw new Exception(errStr);

                seq.Action();

                // The clone is needed because the finally block disposes seq.Result. Returning its
                // image directly would hand out a disposed image.
                taskResult.Images.Add("", seq.Result.GetImage(srcImgKey).Clone());

                // Failures inside the private sequence are copied into this task's result so that
                // callers can see them.
                IAResult.FailedKeys.AddRange(seq.Result.FailedKeys);
            }
            finally
            {
                seq.Result.Dispose();
            }
        }
    }
}

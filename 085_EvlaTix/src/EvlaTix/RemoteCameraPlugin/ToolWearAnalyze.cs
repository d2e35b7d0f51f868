/*
 * Runs an image-analysis sequence on a tool-wear photo. The analysis setup is read from
 * Resources\ToolWear.db beside the executable and kept in a static property. Action builds a
 * sequence whose Input result carries the photo, area points and threshold settings, runs it, and
 * copies the masked image, binary image, threshold and pixel count back into the edit sequence.
 */
using Ralvero.Common.Data;
using Ralvero.Common.IA;
using OpenCvSharp;
using Viewer = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.RemoteCameraPlugin
{
    internal static class ToolWearAnalyze
    {
        private static IAConfig Config { get; set; }

        private static void Init()
        {
            var config = new IAConfig();
            var file = Viewer.Viewer.ExePath.ToDir().GetFile(@"Resources\ToolWear.db");
            if (!config.Read(file))
                Viewer.ThrowException(Exceptions.FileRead(file.FullName), "");

            Config = config;
        }

        public static void Action(ToolWearEditSeq editSeq, bool autoThreshold)
        {
            Skin.Log(Current.Method, "", () =>
            {
                // The file is read only while Config is still null, so later calls reuse the
                // loaded setup.
                if (Config is null)
                    Init();

                System.GC.Collect();

                var seq = NewSeq(editSeq, autoThreshold);
                // In developer debug mode, wasted tasks are not disposed, and all result files are
                // written under ImageAnalyzeResult in the temp folder.
                if (Viewer.Viewer.Config.DeveloperDebug)
                    seq.CanDisposeWastedTasks = false;
                seq.Action();
                if (Viewer.Viewer.Config.DeveloperDebug)
                    seq.Result.WriteAllFiles(Viewer.Viewer.TempPath.ToDir().GetDirectory("ImageAnalyzeResult"));

                var result = seq.Result;

                editSeq.BinSrcImage = result.GetImage("Output.MaskedImg").ToBitmap();
                editSeq.BinDestImage = result.GetImage("Output.BinImg").ToBitmap();

                // The threshold the sequence reports replaces the configured one; with
                // autoThreshold set it may differ from the input value.
                editSeq.Config.BinarizationThreshold = result.GetObject<int>("Output.Threshold");
                editSeq.PixelCount = result.GetObject<int>("Output.PixelCount");

                seq.Result.Dispose();

                System.GC.Collect();
            });
        }

        private static IASeq NewSeq(ToolWearEditSeq editSeq, bool autoThreshold)
        {
            var inputTask = new IATaskResult();
            inputTask.Images.Add("Img", editSeq.PhotoImage.ToIplImage());
            inputTask.Objects.AddImageInfo(inputTask.Images["Img"], "Img");

            // Each area point becomes numbered entries; for example, three points give X0, Y0, X1,
            // Y1, X2, Y2.
            foreach ((var pt, var i) in editSeq.Config.AreaPts.AndIndex())
            {
                inputTask.Objects.Add("X" + i, pt.X);
                inputTask.Objects.Add("Y" + i, pt.Y);
            }

            inputTask.Objects.Add("AutoThreshold", autoThreshold);
            inputTask.Objects.Add("Threshold", editSeq.Config.BinarizationThreshold);

            var seq = new IASeq();
            seq.Result.Add("Input", inputTask);

            seq.Config.CopyFrom(Config);
            // Input is disabled because its result is supplied above; Check then validates the
            // config against it and throws its message on failure.
            seq.Config.GetTask<IAResultCreateTaskConfig>("Input").Enabled = false;

            if (!seq.Config.Check(out string message, seq.Result))
                throw new System.Exception(message);

            return seq;
        }
    }
}

/*
 * Runs the chip-detection image analysis for one edit session. It builds an input result from the
 * session's base and test bitmaps and its parameters, runs a sequence seeded from a shared
 * configuration, and writes the output images and counts back into the session. The shared
 * configuration is static and is read lazily on the first Action call. After that, every new
 * sequence copies the same loaded settings.
 */
using System;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.IA;
using EvlaTix.RemoteCameraPlugin.ChipDetections;
using EvlaTix.ViewerPluginBase;
using OpenCvSharp;

namespace EvlaTix.RemoteCameraPlugin {
  internal static class ChipDetectionAnalyze {
    /// <summary>
    /// Set only by Init and then read by NewSeq, which copies it into each new sequence.
    /// </summary>
    private static IAConfig Config {
      get;
      set;
    }

    private static void Init() {
      var o = new IAConfig();
      var f = Program.Viewer.ExePath.ToDir().GetFile("Resources\\ChipDetection.db");
      // When the read fails, the error goes through Program.ThrowException before Config is
      // assigned.
      if(o.Read(f).Not()) {
        Program.ThrowException(Exceptions.FileRead(f.FullName));
      }
      Config = o;
    }
    
    public static void Action(ChipDetectionEditSeq editSeq) {
      Skin.Log(Current.Method, "", () => {
        if(Config == null) {
          Init();
        }
        GC.Collect();
        var seq = NewSeq(editSeq);
        try {
        // In developer debug mode, the sequence keeps task results it would otherwise dispose, so
        // they can be inspected.
        if(Program.Viewer.Config.DeveloperDebug) {
          seq.CanDisposeWastedTasks = false;
        }
        seq.Action();
        var result = seq.Result;

        // The five output images become bitmaps under resource strings 1 to 5, and this order is
        // the order the session holds them in.
        var values = new KeyValueList<string, Bitmap>();
        values.Add(ResStr(1), result.GetImage("Output.ResultImg").ToBitmap());
        values.Add(ResStr(2), result.GetImage("Output.BaseImg").ToBitmap());
        values.Add(ResStr(3), result.GetImage("Output.TestImg").ToBitmap());
        values.Add(ResStr(4), result.GetImage("Output.BaseEdgeImg").ToBitmap());
        values.Add(ResStr(5), result.GetImage("Output.TestEdgeImg").ToBitmap());
        // The old list is swapped out before its bitmaps are disposed, so the session never refers
        // to disposed images.
        var images = editSeq.AnalyzeImages;
        editSeq.AnalyzeImages = values;
        images.ForEach(x => x.Value.Dispose());
        images.Clear();
        editSeq.NgCountPer = result.GetObject<int>("Output.NgCountPer");
        // Every "Output.BaseEdgeCount#" entry is collected into the configuration's list of base
        // edge counts.
        editSeq.Config.BaseEdgeCounts = result.GetObjects<int>("Output.BaseEdgeCount#")
        .ToList(x => x.Value);

        } finally {
          // The sequence result is disposed even when the run or the image conversions throw.
          seq.Result.Dispose();
        }
        GC.Collect();
      });
    }

    /// <summary>
    /// Fills the sequence's "Input" entry: both images with their image info, the thresholds and
    /// division, and the area rectangle split into X, Y, W and H.
    /// </summary>
    private static IASeq NewSeq(ChipDetectionEditSeq editSeq) {
      var input = new IATaskResult();
      input.Images.Add("BaseImg", editSeq.BaseImage.ToIplImage());
      input.Objects.AddImageInfo(input.Images["BaseImg"], "BaseImg");
      input.Images.Add("TestImg", editSeq.TestImage.ToIplImage());
      input.Objects.AddImageInfo(input.Images["TestImg"], "TestImg");
      input.Objects.Add("Division", editSeq.Config.Division);
      input.Objects.Add("Threshold", editSeq.Config.ChipThresholdPer);
      input.Objects.Add("EdgeThreshold1", editSeq.Config.EdgeThreshold1);
      input.Objects.Add("EdgeThreshold2", editSeq.Config.EdgeThreshold2);
      input.Objects.Add("X", editSeq.Config.AreaRect.X);
      input.Objects.Add("Y", editSeq.Config.AreaRect.Y);
      input.Objects.Add("W", editSeq.Config.AreaRect.Width);
      input.Objects.Add("H", editSeq.Config.AreaRect.Height);
      input.Objects.Add("HasBaseEdgeCount", false);


      var seq = new IASeq();
      seq.Result.Add("Input", input);
      seq.Config.CopyFrom(Config);
      // The input task is disabled because the "Input" entry has already been placed in the result
      // above.
      seq.Config.GetTask<IAResultCreateTaskConfig>("Input").Enabled = false;
      // When the check fails, the partly built result is disposed before the check message is
      // thrown.
      if(seq.Config.Check(out var message, seq.Result).Not()) {
        seq.Result.Dispose();
        throw new Exception(message);
      }
      return seq;
    }
    
    private static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get(nameof(ChipDetectionAnalyze), no);
    }
  }
}

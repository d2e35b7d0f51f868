/*
 * Holds the editing state for one chip-detection configuration: the base and test photos, the keys
 * that show whether they are current, and the bitmaps from the last analysis. The refresh methods
 * reload a photo only when its machine and photo id change. Analyze skips rerunning
 * ChipDetectionAnalyze while the photo ids and parameters match the last run. Clear disposes the
 * bitmaps it holds and empties the keys, so the next edit reloads everything.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection.Emit;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLL.Configs;
using EvlaTix.RemoteCameraPlugin.ChipDetections;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin {
  internal class ChipDetectionEditSeq : ConfigEditSeqBase {
    public Bitmap BaseImage {
      get;
      private set;
    }

    public Bitmap TestImage {
      get;
      private set;
    }

    public int NgCountPer {
      get;
      set;
    }


    /// <summary>
    /// Holds the machine id and photo id joined by a comma, as built by RefreshImage; it is empty
    /// while no base image is loaded.
    /// </summary>
    private string BaseImageKey {
      get;
      set;
    } = "";

    private string TestImageKey {
      get;
      set;
    } = "";

    /// <summary>
    /// Holds the comma-joined inputs of the last Analyze run that completed; it is empty until one
    /// does.
    /// </summary>
    private string AnalyzeKey {
      get;
      set;
    } = "";

    /// <summary>
    /// ChipDetectionAnalyze.Action replaces this list and disposes the previous bitmaps.
    /// </summary>
    public KeyValueList<string, Bitmap> AnalyzeImages {
      get;
      set;
    } = new KeyValueList<string, Bitmap>();


    /// <summary>
    /// Gives a typed view of the base Config; it is null if that config is not a
    /// ChipDetectionConfig.
    /// </summary>
    public new ChipDetectionConfig Config {
      get {
        return base.Config as ChipDetectionConfig;
      }
      set {
        base.Config = value;
      }
    }

    protected override IImageJudgeConfig CreateConfig() {
      return new ChipDetectionConfig();
    }

    /// <summary>
    /// There is no tool, so the base class's ToolText yields an empty string.
    /// </summary>
    public override Tool Tool {
      get {
        return null;
      }
    }
    
    protected override void UpdateConfigs(IImageJudgeConfig config) {
      Program.Viewer.Service.UpdateChipDetectionConfigs(
        new UpdateChipDetectionConfigArgs {
          Configs = new List<ChipDetectionConfig> {
            config as ChipDetectionConfig
          }
        });
    }
    

    protected override void Clear() {
      base.Clear();
      // Each image property is set to null inside the callback given to DisposeAfter on the old
      // bitmap, and its key is emptied so the next refresh fetches again.
      BaseImage.DisposeAfter(() => {
        Bitmap v = null;
        BaseImage = null;
        return v;
      });
      BaseImageKey = "";
      TestImage.DisposeAfter(() => {
        Bitmap v = null;
        TestImage = null;
        return v;
      });
      TestImageKey = "";
      AnalyzeKey = "";
      AnalyzeImages.ForEach(x => x.Value.Dispose());
      AnalyzeImages.Clear();
    }

    public override void SelectTool(IWin32Window owner) {
    }

    /// <summary>
    /// Returns the current image whether or not it was reloaded; with no photo id set, it returns
    /// the existing BaseImage unchanged.
    /// </summary>
    public Bitmap RefreshBaseImage() {
      var (refresh, image, key) = RefreshImage(
        Config.BasePhotoId, BaseImage, BaseImageKey);
      if(refresh) {
        // The old bitmap is passed to DisposeAfter while the property takes the newly fetched one.
        BaseImage.DisposeAfter(() => BaseImage = image);
        BaseImageKey = key;
      }
      return image;
    }

    public Bitmap RefreshTestImage() {
      var (refresh, image, key) = RefreshImage(
        Config.TestPhotoId, TestImage, TestImageKey);
      if(refresh) {
        TestImage.DisposeAfter(() => TestImage = image);
        TestImageKey = key;
      }
      return image;
    }

    /// <summary>
    /// The order of this list is the order CreateNextPage steps through the pages.
    /// </summary>
    public override List<(Type page, string name)> GetPages() {
      return new List<(Type page, string name)> {
        (typeof(TargetPage), ResStr(1)),
        (typeof(BaseHistoryPage), ResStr(2)),
        (typeof(TestHistoryPage), ResStr(3)),
        (typeof(AreaRectPage), ResStr(4)),
        (typeof(ChipDetectionPage), ResStr(5)),
        (typeof(ParamPage), ResStr(6))
      };
    }


    public void Analyze() {
      // For photos "b1" and "t1", edge thresholds 50 and 150, division 4 and chip threshold 10,
      // the key is "b1,t1,<rect>,50,150,4,10". Any change to these values forces a new run.
      var key = List.New<object>(Config.BasePhotoId, Config.TestPhotoId, 
        Config.AreaRect.ToString(), 
        Config.EdgeThreshold1, Config.EdgeThreshold2, Config.Division, 
        Config.ChipThresholdPer).JoinStr(",");
      if(key == AnalyzeKey) {
        return;
      }
      RefreshBaseImage();
      RefreshTestImage();

      ChipDetectionAnalyze.Action(this);
      // The key is stored only after Action returns, so a run that throws is attempted again on
      // the next call.
      AnalyzeKey = key;
    }

    private static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get(nameof(ChipDetectionEditSeq), no);
    }
  }
}

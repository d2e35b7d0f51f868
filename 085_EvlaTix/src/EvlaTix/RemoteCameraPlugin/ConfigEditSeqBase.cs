/*
 * Base class for configuration editors. StartEdit clones or creates a config, and IsEditing stays
 * true until Clear sets Config to null. EndEdit validates, saves, clears and raises Changed, while
 * Cancel clears after a confirmation prompt. The class also caches the machine's camera config and
 * a photo search result, each guarded by a key or null check, and fetches single photo files for
 * subclasses through RefreshImage.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLL.Configs;
using EvlaTix.RemoteCameraPlugin.ChipDetections;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Remotes;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using OpenCvSharp;

namespace EvlaTix.RemoteCameraPlugin {
  internal abstract class ConfigEditSeqBase {
    protected abstract IImageJudgeConfig CreateConfig();

    protected abstract void UpdateConfigs(IImageJudgeConfig config);
    public abstract Tool Tool {
      get;
    }

    public abstract List<(Type page, string name)> GetPages();
    public abstract void SelectTool(IWin32Window owner);
    
    public ConfigForm Form {
      get;
      set;
    }

    public IImageJudgeConfig Config {
      get;
      protected set;
    }
    
    /// <summary>
    /// Cached for the selected machine; SelectMc sets it to null so RefreshCameraConfig loads the
    /// new machine's cameras.
    /// </summary>
    protected RemoteCameraConfig CameraConfig {
      get;
      private set;
    }

    
    public List<Photo> Photos {
      get;
      private set;
    }
    /// <summary>
    /// Both events start with empty handlers, so Invoke never runs on a null delegate.
    /// </summary>
    public event EventHandler Changed = (e, i) => {};
    public event EventHandler EditStart = (e, i) => {};

    
    public void Create() {
      StartEdit();
    }

    public void Edit(IImageJudgeConfig config) {
      StartEdit(config);
    }

    private void StartEdit(IImageJudgeConfig config = null) {
      // An existing config is edited through its Clone(); with none, the subclass's CreateConfig
      // supplies a new one.
      Config = config?.Clone() ?? CreateConfig();
      EditStart.Invoke();
    }

    public bool IsEditing {
      get {
        return Config != null;
      }
    }

    public void SelectMc(IWin32Window owner) {
      var mc = Form.Seq.Mcs.SelectItem(owner, SelectedMc).IfNullThenCancel();
      // The machine id changes, so the camera list cached for the previous machine is dropped.
      Config.McId = mc.McId;
      CameraConfig = null;
    }

    public MachineInfo SelectedMc {
      get {
        return Form.Seq.GetMcInfo(Config.McId);
      }
    }

    public void EndEdit() {
      // Steps run in order: validate, save, clear, notify. If validation or saving throws, Clear
      // is never reached and the edit stays open.
      Config.ValidateAll();
      Save();
      Clear();
      Changed.Invoke();
    }


    protected virtual void Save() {
      // UpdateDate is stamped before the config goes to the subclass's UpdateConfigs.
      Config.UpdateDate = DateTimeOffset.Now;
      UpdateConfigs(Config);
      Toast.Show(ResStr(1));
    }

    protected virtual void Clear() {
      Config = null;
      CameraConfig = null;
      Photos = null;
      PhotosKey = "";
    }

    public void Cancel() {
      if(IsEditing.Not()) {
        return;
      }
      // Clear and Changed come after the yes/no confirmation prompt.
      MsgBox.ShowTopMost(ResStr(2), Program.Name, MsgBoxButtons.YesNo).IfNotOkThenCancel();
      Clear();
      Changed.Invoke();
    }

    public string ToolText {
      get {
        return Tool?.ToolNoStrWithToolDia(":") ?? "";
      }
    }

    public UserControl CreateNextPage(UserControl current) {
      var pages = GetPages();
      Type page;
      if(current == null) {
        page = pages.First().page;
      }
      else {
        // If the current page type is not in the list, the index -1 becomes 0 and paging restarts
        // at the first page. If current is pages[1], the next page is pages[2].
        var index = pages.Indexes().FirstOrDefault(i => pages[i].page == current.GetType(), -1) + 1;
        page = pages[index].page;
      }
      var value = page.CreateInstance() as UserControl;
      // The Tag gives the new page access to this edit session.
      value.Tag = this;
      return value;
    }
    
    protected (bool refresh, Bitmap image, string imageKey) RefreshImage(
      string id, Bitmap image, string imageKey) {
      // With no photo id, the caller's image and key come back unchanged and refresh is false.
      if(id.IsNullOrEmpty()) {
        return (false, image, imageKey);
      }
      // The key is "mcId,photoId". A loaded image with the same key is reused, but changing only
      // the machine still forces a fetch.
      var key = List.New(Config.McId, id).JoinStr(",");
      if(image != null && key == imageKey) {
        return (false, image, imageKey);
      }
      var value = Skin.Progress(ResStr(3), () => {
        var args = new GetPhotoFileArgs {
          McId = Config.McId, PhotoId = id, IsDriveRecorder = false,
          IsPreview = false
        };
        var result = Program.Viewer.Service.GetPhotoFile(args);
        // A missing file is reported through Program.ThrowException with resource string 4.
        if(result.Exist.Not()) {
          Program.ThrowException(ResStr(4));
        }
        return ByteMixIn.ToBitmap(result.Bytes);
      });
      return (true, value, key);
    }

    public void SelectCamera(IWin32Window owner) {
      RefreshCameraConfig();
      // Each camera name is paired with its position, which becomes CameraIndex. With no camera
      // config, the dialog gets an empty list.
      var items = CameraConfig?.Items.AndIndex().ToList(x =>
        Nameable.New(x.Item.Name, x.Index));
      var form = new KmSelectForm<int> {
        Items = items ?? new List<Nameable<int>>(), SelectedValue = Config.CameraIndex
      };
      form.ShowDialogAndDispose(owner).IfNotOkThenCancel();
      Config.CameraIndex = form.SelectedValue;
      // The camera name is looked up by the chosen index and falls back to an empty string.
      Config.CameraName = CameraConfig?.Items.ValueOrDefault(Config.CameraIndex)
        ?.Name ?? "";
    }

    private void RefreshCameraConfig() {
      if(CameraConfig != null) {
        return;
      }
      // Without a machine id, nothing is fetched and CameraConfig stays null, so the next call
      // tries again.
      if(Config.McId.IsNullOrEmpty()) {
        return;
      }
      var config = Program.Viewer.Service.GetRemoteConfig(Config.McId);
      // A null remote config becomes an empty camera config, so the service is not asked again for
      // the same machine.
      CameraConfig = config?.CameraConfig ?? new RemoteCameraConfig {};
    }
    

    public void RefreshPhotos(bool force) {
      var condition = new PhotoSearchCondition {
        McIdFilterEnabled = true, SelectedMcIdList = new List<string> {Config.McId},
        CameraNameFilterEnabled = true, SelectedCameraNameList = new List<string> {Config.CameraName},
        TimingFilterEnabled = true,
        WhenMacroChangedEnabled =
          Config.Timing == RemoteCameraTiming.WhenMacroChanged,
        WhenProcessEndEnabled =
          Config.Timing == RemoteCameraTiming.WhenProcessEnd,
        WhenPauseEnabled = Config.Timing == RemoteCameraTiming.WhenPause,
        WhenDataChangedEnabled =
          Config.Timing == RemoteCameraTiming.WhenDataChanged,
        FromDate = Config.SearchBeginDate.LocalDateTime,
        ToDate = Config.SearchEndDate.LocalDateTime + 1.Day()
      };
      // A set tool number turns on the tool-number filter, but the filter-support block below
      // overwrites both tool-number fields when it applies.
      if(Config.ToolNo != ToolHelper.InvalidNo) {
        condition.ToolNoFilterEnabled = true;
        condition.SelectedToolNoList = new List<int> { Config.ToolNo };
      }
      if(Config.ImageJudgeType.FilterSupport()) {
        condition.ToolNameFilterEnabled = Config.Filter.ToolNameEnabled;
        condition.SelectedToolNameList = Config.Filter.ToolNames;
        condition.ToolNoFilterEnabled = Config.Filter.ToolNoEnabled;
        condition.SelectedToolNoList =
          Config.Filter.ToolNos.ToList(x => x.ToInt());
        condition.WorkIdFilterEnabled = Config.Filter.WorkIdEnabled;
        condition.SelectedWorkIdList = Config.Filter.WorkIds;
        condition.WorkPartsNoFilterEnabled = Config.Filter.WorkPartsNoEnabled;
        condition.SelectedWorkPartsNoList = Config.Filter.WorkPartsNos;
        condition.WorkPartsNameFilterEnabled =
          Config.Filter.WorkPartsNameEnabled;
        condition.SelectedWorkPartsNameList = Config.Filter.WorkPartsNames;
        condition.ProcessNameFilterEnabled = Config.Filter.ProcessNameEnabled;
        condition.SelectedProcessNameList = Config.Filter.ProcessNames;
        condition.MainProgramFilterEnabled = Config.Filter.MainPrgEnabled;
        condition.SelectedMainProgramList = Config.Filter.MainPrgs;
      }
      // The condition's config string is the cache key. The search is skipped when photos exist,
      // the key is unchanged and force is false.
      var key = condition.ToConfigString();
      if(Photos != null && force.Not() && key == PhotosKey) {
        return;
      }
      Skin.Progress(ResStr(5), () => {
        var value = Program.Viewer.Service.SearchDwhPhoto(condition,
          int.MaxValue, 0);
        // Movies are dropped, so only still photos are kept.
        Photos = value.ResultList.Where(x => x.IsMovie.Not()).ToList();
        PhotosKey = key;
      });
    }
    
    private static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get(nameof(ConfigEditSeqBase), no);
    }

    /// <summary>
    /// Holds the condition string of the search that filled Photos; Clear empties it.
    /// </summary>
    private string PhotosKey {
      get;
      set;
    } = "";
  }
}

/*
 * Runs the editing of one abnormal chip fragmentation program setting, from start to save, cancel
 * or delete. Create, Edit, EditAbnormalDetect and EditEnable start work on an EditItemInfo.
 * EditSeq then loads the machine's cut result from its trace file, the stored settings and the
 * logger config, and tells the UI through the EditStart and Changed events. Save relies on
 * CurrentMcInfo having been set first, because ToDbInfo stamps that machine onto the record before
 * it goes to the service. EditItemInfo holds the working copy and packs the config and high-speed
 * sampling data into the stored record, or unpacks them from it.
 */
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KML;
using EvlaTix.KMLib.Work;
using System.Collections.Generic;
using EvlaTix.KMVL.Ctrls;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using GalleVio.ServiceArgses;
using GalleVio.ChipFragmentationPrgs;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.AbnormalChipFragPrgPlugin.Menu;
using ProcessSearchConfig = EvlaTix.KMVL.Ctrls.ProcessSearchConfig;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.AbnormalChipFragPrgPlugin.Edit
{
  /// <summary>
  /// A non-null EditItem is the only editing flag, so starting an edit replaces the current item,
  /// and Clear ends the edit.
  /// </summary>
  internal class EditSeq
  {
    public EditItemInfo EditItem { get; private set; }
    public CutResult CurrentCutResult { get; set; }
    private MachineInfo EditItemMcInfoCache;
    /// <summary>
    /// Null while no edit is active; otherwise the machine is fetched again only when the edit
    /// item's McId differs from the cached one.
    /// </summary>
    public MachineInfo EditItemMcInfo
    {
      get
      {
        if (EditItem == null) { return null; }

        if (EditItem.DbInfo.McId != EditItemMcInfoCache?.McId)
        {
          EditItemMcInfoCache = Program.Viewer.GetMachineInfo(EditItem.DbInfo.McId);
        }
        return EditItemMcInfoCache;
      }
    }
    public MachineInfo CurrentMcInfo { get; set; }
    public ChipFragmentSeq ChipFragmentSeq { get; set; }
    public List<AbnormalChipFragPrgInfo> DbSettings { get; set; }
    internal KML.Config LoggerConfig { get; set; } = new KML.Config();
    public MainForm Form { get; set; }
    public bool IsEditing
    {
      get
      {
        return (EditItem != null);
      }
    }
    public MenuSeq MenuSeq { get; set; }
    /// <summary>
    /// Both events start with empty handlers, so raising them with no subscribers does not throw.
    /// </summary>
    public event EventHandler<ChangedResultArgs> Changed = (e, v) => { };
    public event EventHandler<EditType> EditStart = (e, v) => { };

    public EditSeq()
    {

    }
    public void MainFormDraw()
    {
      Form?.Draw();
    }
    public void Init()
    {

    }
    public void Term()
    {

    }
    public void Create()
    {
      StartEdit(EditType.ProcessSelect);
    }
    public void Edit(AbnormalChipFragPrgInfo item)
    {
      StartEdit(EditType.ChipFlagPrg, item);
    }
    public void EditAbnormalDetect(AbnormalChipFragPrgInfo item)
    {
      StartEdit(EditType.AbnormalDetect, item);
    }
    /// <summary>
    /// Loads the target machine's stored settings before showing the switch dialog. Only on OK is
    /// the dialog's item adopted and saved through EndEdit, stamped with the target machine because
    /// CurrentMcInfo was set to it.
    /// </summary>
    public void EditEnable(AbnormalChipFragPrgInfo item, MachineInfo targetMcInfo)
    {
      Skin.Progress(ResStr(1), () =>
      {
        var readInfo = new SearchAbnormalChipFragArgs(targetMcInfo.McId);
        DbSettings = Program.Viewer.Service.SearchAbnormalChipFragPrgInfoDbs(readInfo);
      });
      CurrentMcInfo = targetMcInfo;
      var f = new EnabledSwitchForm();
      f.ItemSrc = item;
      f.Seq = this;
      f.McInfo = targetMcInfo;
      if (f.ShowDialogAndDispose().IsNotOk()) { return; }

      EditItem = f.EditItem;
      EndEdit();
    }
    /// <summary>
    /// Asks for confirmation, deletes by Id and raises Changed with IsCancel false, so listeners
    /// refresh as they do after a save.
    /// </summary>
    public void Delete(AbnormalChipFragPrgInfo item)
    {
      if (MsgBox.ShowTopMost(ResStr(2).FormatStr(item.SettingName), ResStr(3), MsgBoxButtons.OKCancel) !=
        MsgBoxButtons.OK) { return; }

      var req = new DeleteAbnormalChipFragArgs()
      {
        InfoIds = new List<string>() { item.Id }
      };
      Program.Viewer.Service.DeleteAbnormalChipFragPrgInfoDbs(req);
      Toast.Show(Form, ResStr(4));
      RaiseChanged();
    }
    /// <summary>
    /// Every start builds a fresh EditItemInfo, enabled by default, and a fresh ChipFragmentSeq.
    /// The ChipFragmentSeq must exist before SetCutResult, because SetCutResult forwards the result
    /// to it. EditStart is raised inside the progress callback, after the item is ready.
    /// </summary>
    private void StartEdit(EditType type, AbnormalChipFragPrgInfo item = null)
    {
      Skin.Progress(ResStr(5), () =>
      {
        EditItem = new EditItemInfo();
        EditItem.DbInfo.IsEnabled = true;
        ChipFragmentSeq = new ChipFragmentSeq(this);
        if (item != null)
        {
          EditItem.SetFromDbInfo(item);

          var mcInfo = Program.Viewer.GetMachineInfo(item.McId);

          // The result of SetCutResult is not checked; if the trace file cannot be read,
          // CurrentCutResult and CurrentMcInfo stay null.
          SetCutResult(EditItem.ProcessStartTime, mcInfo);
        }
        else
        {
          // A new setting gets a fresh GUID id, which Save then sends as the record's Id.
          EditItem.DbInfo.Id = Guid.NewGuid().ToString();
        }
        RaiseEditStart(type);
      });
    }

    /// <summary>
    /// Save reads EditItem and CurrentMcInfo, so it must run before Clear; Changed is raised last
    /// so listeners see the cleared state.
    /// </summary>
    public void EndEdit()
    {
      Save();
      Clear();
      RaiseChanged();
    }
    public void Save()
    {
      Skin.Progress(ResStr(6), () =>
      {
        var req = new UpdateAbnormalChipFragArgs();
        req.Infos.Add(EditItem.ToDbInfo(CurrentMcInfo));
        Program.Viewer.Service.UpdateAbnormalChipFragPrgInfoDbs(req);
      });
    }
    /// <summary>
    /// Returns true when nothing is being edited or the user confirms; false tells the caller to
    /// keep editing. isClosing only chooses the prompt text.
    /// </summary>
    public bool Cancel(bool isClosing = false)
    {

      if (EditItem == null) { return true; }

      var ret = MsgBox.ShowTopMost(isClosing ? ResStr(7) : ResStr(8),
        ResStr(9), MsgBoxButtons.OKCancel);
      if (ret != MsgBoxButtons.OK) { return false; }

      Clear();
      RaiseChanged(true);
      return true;
    }
    private void Clear()
    {
      EditItem = null;
      CurrentCutResult = null;
      CurrentMcInfo = null;
    }
    private void RaiseChanged(bool isCancel = false)
    {
      Changed(this, new ChangedResultArgs()
      {
        IsCancel = isCancel
      });
    }
    private void RaiseEditStart(EditType type)
    {
      EditStart(this, type);
    }
    /// <summary>
    /// Returns false and leaves the current state untouched if the trace file cannot be read. On
    /// success it stores the machine and result, feeds ChipFragmentSeq, and reloads that machine's
    /// stored settings and logger config.
    /// </summary>
    public bool SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
    {
      // 加工トレースファイルからデータを読む
      using (var reader = new CutResultFileReader(processBeginDate))
      {
        var cutResult = new CutResult(mcInfo);
        if (!reader.ReadAll(cutResult, mcInfo.McId))
        {
          return false;
        }
        CurrentMcInfo = mcInfo;
        CurrentCutResult = cutResult;

        ChipFragmentSeq.SetCutResult(mcInfo, cutResult);

        // The start time is taken from the file that was read, which may differ from the requested
        // processBeginDate.
        EditItem.ProcessStartTime = cutResult.BeginDate;

        var readInfo = new SearchAbnormalChipFragArgs()
        {
          McIds = new List<string>()
          {
            mcInfo.McId
          }
        };
        DbSettings = Program.Viewer.Service.SearchAbnormalChipFragPrgInfoDbs(readInfo);

        ReadLoggerConfig(mcInfo);

        return true;
      }
    }
    /// <summary>
    /// When the read fails the previous LoggerConfig stays; the method returns true in both cases.
    /// </summary>
    public bool ReadLoggerConfig(MachineInfo mcInfo)
    {
      var ret = Program.Viewer.DbManager.ReadLoggerConfig(mcInfo.McId);
      if (ret.Ret)
      {
        LoggerConfig = ret.config;
      }
      return true;
    }
    public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
    {
      // Newest first by StartDate, filtered to the single machine in config and its date range.
      var con = new ProcessStartSearchCondition()
      {
        Acending = false,
        SortColumn = nameof(ProcessStart.StartDate),
        FromDate = config.StartDate,
        ToDate = config.EndDate,
        McIdFilterEnabled = true,
        SelectedMcIdList = new List<string>() { config.McInfo.McId },
      };
      var ret = Program.Viewer.Service.SearchDwhProcessStart(con, int.MaxValue, 0);
      return ret.ResultList;
    }
    /// <summary>
    /// Copies the setting's identity fields into both the sampling setting and its Detail, and
    /// marks the Detail as a chip fragment config.
    /// </summary>
    internal void SetHighSamplingConfig()
    {
      EditItem.DbInfo.GetAbnormalChipFragConfig();
      var config = EditItem.HighSpeedSampling;
      var c = config.Detail;
      EditItem.HighSpeedSampling.Id = c.Id = EditItem.DbInfo.Id;
      c.IsChipFragmentConfig = true;
      config.SettingName = c.Name = EditItem.DbInfo.SettingName;
      config.McId = c.McId = EditItem.DbInfo.McId;
      config.IsEnabled = c.IsEnabled = EditItem.DbInfo.IsEnabled;
      c.IsEnabledMacroValueFeedback = true;
      config.MeasDeviceType = c.MeasDevice = HighSamplingMeasDevice.SignalTap3;
      c.DataSaveSpanMsec = 1;
      c.ProcessStartTime = EditItem.ProcessStartTime;
      config.WorkPartsNo = c.WorkPartsNo = EditItem.DbInfo.WorkPartsNo;
      config.ProcessName = c.ProcessName = EditItem.DbInfo.ProcessName;
      config.MainPrgNo = c.MainPrgNo = EditItem.DbInfo.MainPrgNo;
      config.UpdateTime = DateTime.Now;

      // Rows are numbered from 1 to OutMacroLineCount: a count of 3 gives [1,2,3], and 0 gives
      // empty lists. PrgRowNoList and the verified set each get their own list.
      var outStPrgRowNoList = Enumerable.Range(1, EditItem.OutMacroLineCount).ToList();
      var verPrgRowNos = outStPrgRowNoList.ToList();

      c.ProgramDetails = new List<ProgramDetail>()
      {
        new ProgramDetail()
        {
          ContainsMultiPrg = false,
          IsMainPrg = false,
          PrgName = EditItem.OutMacroPrgName,
          EstimatedTime = EditItem.OutMacroPrgTime.TotalSeconds,
          PrgRowNoList = outStPrgRowNoList.ToList(),
          MainRowEndFlag = false,
          StartIsSub = true,
          StartPrgRowNo = 1,
          VerifiedPrgRowNoSet = new Dictionary<string, List<int>>()
          {
            { EditItem.OutMacroPrgName, verPrgRowNos }
          }
        }
      };

      // Replaces any earlier axis list with a single spindle entry with thresholds disabled.
      c.AxisDetails = new List<AxisDetail>();
      c.AxisDetails.Add(new AxisDetail()
      {
        Axis = AxisType.Spindle,
        DataType = 5,
        IsEnabledThreshold = false,
        MainAxisNo = 1
      });

		}
		/// <summary>
		/// Maps the frequency rate to a recommended group count: X2 gives 3, X4 gives 5, anything
		/// else gives 1, and 0 is returned when no edit is active.
		/// </summary>
		public int GetRecomendPeakGroupNum()
		{
			if (EditItem == null) { return 0; }
			return EditItem.ChipFragSeqConfig.PrgCondition.FreqRate.Switch()
				.Case(FreqRateType.X2, 3)
				.Case(FreqRateType.X4, 5)
				.Default(1);

    }

    /// <summary>
    /// Strings are looked up by class name and number; EditItemInfo also uses nameof(EditSeq), so
    /// both classes share one string table.
    /// </summary>
    static string ResStr(int no)
    {
      return ViewerPlugin.ResStr.Get(nameof(EditSeq), no);
    }
  }
  internal class ChangedResultArgs
  {
    public bool IsCancel { get; set; }
  }
  public class EditItemInfo
  {
    public DateTime ProcessStartTime { get; set; }
    public int OutMacroLineCount { get; set; }
    public AbnormalChipFragPrgInfo DbInfo { get; set; } = new AbnormalChipFragPrgInfo();
    public ChipFragmentConfig ChipFragSeqConfig { get; set; } = new ChipFragmentConfig();
    public AbnormalChipFragDetectCondition DetectCondition { get; set; } = new AbnormalChipFragDetectCondition();
    public HighSpeedSamplingSetting HighSpeedSampling { get; set; } = new HighSpeedSamplingSetting();
    public string OutMacroPrgName { get; set; } = "";
    public TimeSpan OutMacroPrgTime { get; set; } = new TimeSpan(0);
    /// <summary>
    /// Each part is cleared after construction, so a new item starts from its cleared values.
    /// </summary>
    public EditItemInfo()
    {
      DbInfo.Clear();
      ChipFragSeqConfig.Clear();
      DetectCondition.Clear();
      HighSpeedSampling.Clear();
    }
    /// <summary>
    /// Copies the record, then unpacks its stored chip fragmentation and high-speed configs into
    /// the separate editable fields.
    /// </summary>
    public void SetFromDbInfo(AbnormalChipFragPrgInfo dbInfo)
    {
      DbInfo.CopyFrom(dbInfo);
      var cfg = DbInfo.GetAbnormalChipFragConfig();

      ProcessStartTime = cfg.ProcessStartTime;
      OutMacroPrgName = cfg.OutMacroPrgName;
      OutMacroPrgTime = cfg.OutMacroPrgTime;
      OutMacroLineCount = cfg.OutMacroLineCount;
      ChipFragSeqConfig.PrgCondition.CopyFrom(cfg.PrgCondition);
      DetectCondition.CopyFrom(cfg.DetectCondition);

      var hs = DbInfo.GetHighSpeedConfig();
      HighSpeedSampling.CopyFrom(hs);
    }
    /// <summary>
    /// Overwrites the held DbInfo's location fields, McId and UpdateTime, then packs the edited
    /// fields back into it. It returns a new object filled by CopyFrom rather than DbInfo itself.
    /// </summary>
    public AbnormalChipFragPrgInfo ToDbInfo(MachineInfoKey mcInfo)
    {
      DbInfo.Country = mcInfo.Country;
      DbInfo.Company = mcInfo.Company;
      DbInfo.Factory = mcInfo.Factory;
      DbInfo.Building = mcInfo.Building;
      DbInfo.LineName = mcInfo.LineName;
      DbInfo.EquipmentName = mcInfo.Name;
      DbInfo.McId = mcInfo.McId;
      DbInfo.UpdateTime = DateTime.Now;

      var cfg = new AbnormalChipFragConfig();
      cfg.ProcessStartTime = ProcessStartTime;
      cfg.OutMacroPrgName = OutMacroPrgName;
      cfg.OutMacroPrgTime = OutMacroPrgTime;
      cfg.OutMacroLineCount = OutMacroLineCount;
      cfg.PrgCondition.CopyFrom(ChipFragSeqConfig.PrgCondition);
      cfg.DetectCondition.CopyFrom(DetectCondition);
      DbInfo.SetAbnormalChipFragConfig(cfg);

      DbInfo.SetHighSpeedConfig(HighSpeedSampling);

      var clone = new AbnormalChipFragPrgInfo();
      clone.CopyFrom(DbInfo);
      return clone;
    }

    /// <summary>
    /// Passes a message to Program.ThrowException when SettingName is null or empty; no other field
    /// is checked.
    /// </summary>
    public void CheckValidate()
    {
      if (DbInfo.SettingName.IsNullOrEmpty())
      {
        Program.ThrowException(ResStr(10));
      }
    }

    static string ResStr(int no)
    {
      return ViewerPlugin.ResStr.Get(nameof(EditSeq), no);
    }
  }
}

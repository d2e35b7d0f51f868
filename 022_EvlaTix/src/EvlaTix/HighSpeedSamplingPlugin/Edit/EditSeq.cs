using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin.Edit
{
    /// <summary>
    /// The edit of one high-speed sampling setting: the detail being edited, the recorded cut it is chosen on,
    /// and its save to the server. MainForm shows the wizard (EditCtrl) from EditStart until Changed.
    /// </summary>
    internal class EditSeq
    {
        public event EventHandler<ChangedResultArgs> Changed = (e, v) => { };
        public event EventHandler<EditType> EditStart = (e, v) => { };

        public HighSpeedSamplingDetail EditItem { get; private set; }
        public PathSelectSeq PathSelectSeq { get; }
        public CutResult CurrentCutResult { get; set; }
        public MachineInfo CurrentMcInfo { get; set; }
        internal Operations Operations { get; set; }
        /// <summary>The settings stored for the machine of the edit</summary>
        public List<HighSpeedSamplingSetting> DbSettings { get; set; } = new List<HighSpeedSamplingSetting>();
        public MainForm Form { get; set; }
        public bool IsEditing => EditItem != null;

        MachineInfo EditItemMcInfoCache;
        /// <summary>The machine of the edited setting; null while nothing is edited</summary>
        public MachineInfo EditItemMcInfo
        {
            get
            {
                if (EditItem == null) return null;
                if (EditItem.McId != EditItemMcInfoCache?.McId)
                {
                    EditItemMcInfoCache = Program.Viewer.GetMachineInfo(EditItem.McId);
                }
                return EditItemMcInfoCache;
            }
        }

        readonly List<CutResultGraphDisplayItem> _GraphItems = new List<CutResultGraphDisplayItem>();
        /// <summary>The trends of the current cut the path pages draw (a new list of the same items)</summary>
        public List<CutResultGraphDisplayItem> GraphItems => _GraphItems.ToList();

        public EditSeq()
        {
            PathSelectSeq = new PathSelectSeq(this);
        }

        public void MainFormDraw() => Form?.Draw();

        public void Init() { }

        public void Term() { }

        public void Create() => StartEdit(EditType.ProcessSelect);

        public void Edit(HighSpeedSamplingSetting item) => StartEdit(EditType.PathSelect, item);

        /// <summary>Switches the measuring, threshold and feedback of a setting on or off and saves it</summary>
        public void EditEnable(HighSpeedSamplingSetting item, MachineInfo targetMcInfo)
        {
            Skin.Progress(ResStr(1), () =>
                DbSettings = Program.Viewer.Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(new List<string> { targetMcInfo.McId })));
            CurrentMcInfo = targetMcInfo;
            var f = new EnabledSwitchForm { ItemSrc = item, Seq = this, McInfo = targetMcInfo };
            if (f.ShowDialogAndDispose().IsNotOk())
            {
                CurrentMcInfo = null;
                return;
            }
            EditItem = f.EditItem.Detail;
            EndEdit();
        }

        /// <summary>Switches off the measuring of the settings that would measure the same blocks, and saves them</summary>
        public void DisableMeasConfig(List<HighSpeedSamplingSetting> settings)
        {
            foreach (var x in settings)
            {
                x.Detail.IsEnabled = false;
                x.Detail = x.Detail;
                x.IsEnabled = false;
            }
            var args = new UpdateHighSamplingSettingArgs();
            args.HighSpeedSamplingSettings.AddRange(settings);
            Program.Viewer.Service.UpdateHighSpeedSamplingSettings(args);
        }

        void StartEdit(EditType type, HighSpeedSamplingSetting item = null)
        {
            Skin.Progress(ResStr(2), () =>
            {
                // Edits go to a clone of the detail, so the listed setting is untouched until Save
                EditItem = item?.Detail.CloneAndCast<HighSpeedSamplingDetail>() ?? new HighSpeedSamplingDetail();
                if (item != null)
                {
                    SetCutResult(EditItem.ProcessStartTime, Program.Viewer.GetMachineInfo(item.McId));
                }
                else
                {
                    EditItem.Id = Guid.NewGuid().ToString();
                }
                EditStart(this, type);
            });
        }

        /// <summary>Saves the edit, ends it and lets the list read the settings again</summary>
        public void EndEdit()
        {
            Save();
            Clear();
            Changed(this, new ChangedResultArgs());
        }

        public void Save()
        {
            Skin.Progress(ResStr(3), () =>
            {
                var args = new UpdateHighSamplingSettingArgs();
                args.HighSpeedSamplingSettings.Add(HighSpeedSamplingSetting.FromDetail(EditItem, CurrentMcInfo));
                Program.Viewer.Service.UpdateHighSpeedSamplingSettings(args);
            });
        }

        /// <summary>Ends the edit unsaved when the user agrees; false keeps it</summary>
        public bool Cancel(bool isClosing = false)
        {
            if (EditItem == null) return true;
            if (MsgBox.ShowTopMost(ResStr(isClosing ? 4 : 5), ResStr(6), MsgBoxButtons.OKCancel) != MsgBoxButtons.OK) return false;
            Clear();
            Changed(this, new ChangedResultArgs { IsCancel = true });
            return true;
        }

        void Clear()
        {
            EditItem = null;
            CurrentCutResult = null;
            CurrentMcInfo = null;
            Operations = null;
        }

        /// <summary>Reads the recorded cut that begins at processBeginDate; false when it cannot be read</summary>
        public bool SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
        {
            using var reader = new CutResultFileReader(processBeginDate);
            var cr = new CutResult(mcInfo);
            if (reader.ReadAll(cr, mcInfo.McId, false).Not()) return false;

            CurrentMcInfo = mcInfo;
            CurrentCutResult = cr;
            Operations = cr.GetOperations();
            DbSettings = Program.Viewer.Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs(new List<string> { mcInfo.McId }));

            _GraphItems.Clear();
            foreach (var t in cr.TargetPathResult.TrendInfos(cr))
            {
                _GraphItems.Add(new CutResultGraphDisplayItem { TrendInfo = t, IsAutoScale = true, Color = System.Drawing.Color.Blue, OrderNumber = int.MaxValue });
            }
            if (_GraphItems.Any() && _GraphItems.Any(x => x.Visible).Not()) _GraphItems.First().Visible = true;
            return true;
        }

        /// <summary>
        /// A recorded run of the edited machine with its high-speed samples: the values the run recorded of each
        /// trend of its target path, at its sample interval (the noise filter test filters them)
        /// </summary>
        public CutResultSeq ReadCutResult(ProcessStart measInfo)
        {
            var mcInfo = EditItemMcInfo;
            using var reader = new CutResultFileReader(measInfo.StartDate);
            var cr = new CutResult(mcInfo);
            if (reader.ReadAll(cr, mcInfo.McId, false).Not()) Program.ThrowException(ResStr(7));

            var path = cr.TargetPathResult;
            path.HighSamplingResult.Info.TrendInterval = cr.TrendInterval;
            foreach (var t in path.TrendInfos(cr))
            {
                path.HighSamplingResult.Add(t.CloneAndCast<CutResultTrendInfo>(), path.GetTrend(t));
            }
            return new CutResultSeq(cr, cr.TargetPathNo, -1, false);
        }

        public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
        {
            var cond = new ProcessStartSearchCondition
            {
                Acending = false,
                SortColumn = nameof(ProcessStart.StartDate),
                FromDate = config.StartDate,
                ToDate = config.EndDate,
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { config.McInfo.McId },
            };
            return Program.Viewer.Service.SearchDwhProcessStart(cond, int.MaxValue, 0).ResultList;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EditSeq), no);
    }

    internal class ChangedResultArgs
    {
        public bool IsCancel { get; set; }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>
    /// The potential trend's sequence: its settings, the result computed from the server's cycle-time rows in the
    /// background, the drill-down one level at a time and its undo.
    /// </summary>
    internal class TransitionSeq
    {
        public PotentialTransitionConfig Config { get; } = new PotentialTransitionConfig();

        public DataResult Result { get; private set; } = new DataResult();

        /// <summary>True when opened from a share file: its drill-down is kept at the first search</summary>
        public bool FromShortCut { get; }

        public bool IsBusy { get; private set; }

        /// <summary>The settings before each drill-down, the last one on top</summary>
        private Stack<PotentialTransitionConfig> Undos { get; } = new Stack<PotentialTransitionConfig>();

        public bool CanUndoConfig => Undos.Count > 0;

        /// <summary>The group types the drill-downs started from, the first one first</summary>
        public List<TransitionGroupType> StackGroupTypes => Undos.Reverse().Select(x => x.GroupType).ToList();

        private DataForm Form { get; set; }

        private readonly Lazy<List<MachineInfo>> PreMcs = new Lazy<List<MachineInfo>>(() =>
        {
            var mcs = Program.Viewer.EmptyMachineInfos;
            mcs.ProgressEnabled = false;
            mcs.Refresh(isRefresh: false);
            return mcs.ToList();
        });

        public TransitionSeq(PotentialTransitionConfig config = null)
        {
            Config.Clear();
            if (config != null) Config.CopyFrom(config);
            FromShortCut = config != null;
            Config.GroupType = TransitionGroupTypeMixIn.GetAll().ValidateValue(Config.GroupType);
        }

        /// <summary>The machines the user may choose from</summary>
        public List<MachineInfo> Mcs => PreMcs.Value;

        public List<MachineInfo> SelectedMcs
        {
            get => Mcs.Where(x => Config.McIds.Contains(x.McId)).ToList();
            set => Config.McIds = (value ?? new List<MachineInfo>()).Select(x => x.McId).ToList();
        }

        public void Show()
        {
            Form = new DataForm { Seq = this };
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>
        /// Searches again with the settings (doClear: a new search, which forgets the drill-down) and draws the
        /// result once it is there; an error is shown in a message.
        /// </summary>
        public void RefreshAsync(bool doClear)
        {
            if (doClear)
            {
                Undos.Clear();
                Config.DrillDownKey = new DataGrpKey();
                Config.DrillDownPotentialFilter = PotentialValueType.None;
            }
            IsBusy = true;
            Form?.Draw(true);
            var mcs = SelectedMcs;
            Skin.Async(() =>
            {
                Exception error = null;
                try { Result = new DataResult(Config, mcs); }
                catch (Exception ex) { error = ex; }
                IsBusy = false;
                Form?.InvokeIfRequired(() =>
                {
                    if (error != null) Program.ShowErrMsgBox(error);
                    Form.Draw();
                });
            });
        }

        /// <summary>
        /// Shows the clicked group one level down (its machines, and its process from the process level on); on the
        /// potential level a click shows the clicked kind alone.
        /// </summary>
        public void DoDrillDown(PotentialValueType valueType, PotentialResultItem item)
        {
            var levels = TransitionGroupTypeMixIn.GetAll();
            var isPotential = Config.GroupType == TransitionGroupType.DrillDownPotential;
            if (isPotential && (valueType == PotentialValueType.None || Config.DrillDownPotentialFilter == valueType)) return;

            Undos.Push(Config.CloneAndCast<PotentialTransitionConfig>());
            if (isPotential)
            {
                Config.DrillDownPotentialFilter = valueType;
            }
            else
            {
                SelectedMcs = item.McInfos.Distinct().ToList();
                Config.DrillDownKey = item.Key;
                Config.GroupType = levels[levels.IndexOf(Config.GroupType) + 1];
            }
            RefreshAsync(false);
        }

        /// <summary>Goes back to the settings before the last drill-down</summary>
        public void UndoConfig()
        {
            if (CanUndoConfig.Not()) return;
            Config.CopyFrom(Undos.Pop());
            RefreshAsync(false);
        }
    }
}

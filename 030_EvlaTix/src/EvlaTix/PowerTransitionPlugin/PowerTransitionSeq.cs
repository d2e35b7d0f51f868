using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.PowerTransitionPlugin
{
    /// <summary>
    /// The power trend's sequence: its settings, the result computed from the server's aggregates in the background,
    /// the drill-down one level at a time and its undo, and the Excel output.
    /// </summary>
    internal class PowerTransitionSeq
    {
        public PowerTransitionConfig Config { get; } = new PowerTransitionConfig();

        public PowerTransitionResult Result { get; private set; } = new PowerTransitionResult();

        public bool IsBusy { get; private set; }

        /// <summary>The settings before each drill-down, the last one on top</summary>
        private Stack<PowerTransitionConfig> Undos { get; } = new Stack<PowerTransitionConfig>();

        public bool CanUndoConfig => Undos.Count > 0;

        private PowerTransitionForm Form { get; set; }

        private readonly Lazy<List<MachineInfo>> PreMcs = new Lazy<List<MachineInfo>>(() =>
        {
            var mcs = Program.Viewer.EmptyMachineInfos;
            mcs.ProgressEnabled = false;
            mcs.Refresh(isRefresh: false);
            return mcs.ToList();
        });

        /// <summary>config: a share file's settings; none: the CO2 and price settings kept from the last run</summary>
        public PowerTransitionSeq(PowerTransitionConfig config = null)
        {
            if (config != null)
            {
                Config.CopyFrom(config);
            }
            else
            {
                Config.Co2Emission.CopyFrom(ViewerPlugin.Config.Co2Emission);
                Config.ElectricityPrice.CopyFrom(ViewerPlugin.Config.ElectricityPrice);
            }
            Config.Validate();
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
            Form = new PowerTransitionForm(this);
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>Keeps the CO2 and price settings for the next run (the form is closed)</summary>
        public void Term()
        {
            ViewerPlugin.Config.Co2Emission.CopyFrom(Config.Co2Emission);
            ViewerPlugin.Config.ElectricityPrice.CopyFrom(Config.ElectricityPrice);
        }

        public void Validate() => Config.Validate();

        /// <summary>Searches again with the settings (doClear: a new search, which forgets the drill-down) and draws the result; an error is shown in a message.</summary>
        public void RefreshAsync(bool doClear)
        {
            if (doClear) Undos.Clear();
            Validate();
            IsBusy = true;
            Form?.Draw();
            var mcs = SelectedMcs;
            Skin.Async(() =>
            {
                Exception error = null;
                try { Result = new PowerTransitionResult(Config, mcs); }
                catch (Exception ex) { error = ex; }
                IsBusy = false;
                Form?.InvokeIfRequired(() =>
                {
                    if (error != null) Program.ShowErrMsgBox(error);
                    Form.Draw();
                });
            });
        }

        /// <summary>Shows the clicked group's machines one level down (the deepest level, the operation types, has none below)</summary>
        public void DoDrillDown(PowerTransitionResultItem item)
        {
            var child = Config.GroupType.ChildTypes().FirstOrDefault();
            if (Config.GroupType.ChildTypes().Any().Not()) return;
            Undos.Push(Config.CloneAndCast<PowerTransitionConfig>());
            SelectedMcs = item.McInfos;
            Config.GroupType = child;
            RefreshAsync(false);
        }

        /// <summary>Goes back to the settings before the last drill-down</summary>
        public void UndoConfig()
        {
            if (CanUndoConfig.Not()) return;
            Config.CopyFrom(Undos.Pop());
            RefreshAsync(false);
        }

        public void WriteExcel(Form owner, bool isPercentage) => PowerTransitionExcel.WriteExcel(owner, isPercentage, Result);
    }
}

/*
 * Backs a window for configuring links between transfer robots and the machines they serve.
 * ShowForm opens one window at a time, wires it to a new sequence object and starts a timer at
 * load. Every timer tick refreshes robot states and raises RobotStatusUpdate, but only while this
 * window is the active child. Editing runs through an EditSeq: NewConfig or EditConfig enter edit
 * mode and raise EditStart, and EditEnd or EditCancel leave it and raise StateChange. GetMcs must
 * run before RefreshInfoList, because the link search is built from TransferRobotMcs.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.TransferRobotArmLinkPlugin;
using Ralvero.Common.Data;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    public class TransferRobotArmLinkSeq
    {
        /// <summary>
        /// Replaced by RefreshInfoList, and InfoConfigs is rebuilt with one config per entry, keyed
        /// by the entry object.
        /// </summary>
        internal List<TransferLinkInfo> CurrentList { get; set; } = new List<TransferLinkInfo>();
        internal Dictionary<TransferLinkInfo, TransferLinkInfoConfig> InfoConfigs { get; set; } = new Dictionary<TransferLinkInfo, TransferLinkInfoConfig>();
        /// <summary>
        /// Robot states for the robots named in CurrentList, rebuilt by RefreshStateList together
        /// with StateInfoDetails.
        /// </summary>
        internal List<TransferRobotArmStateInfo> StateInfos { get; set; } = new List<TransferRobotArmStateInfo>();
        internal Dictionary<TransferRobotArmStateInfo, TransferRobotArmStateDetail> StateInfoDetails { get; set; } = new Dictionary<TransferRobotArmStateInfo, TransferRobotArmStateDetail>();
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>
        /// Subset of Mcs whose McType is in TransferRobotMcTypes, filled by GetMcs.
        /// </summary>
        public List<MachineInfo> TransferRobotMcs { get; set; } = new List<MachineInfo>();

        public event EventHandler<StateChangeArgs> StateChange = delegate { };
        public event EventHandler RobotStatusUpdate = delegate { };
        internal event EventHandler<EditStartArgs> EditStart = delegate { };

        public bool IsEditMode { get; set; }

        private MainForm Form { get; set; }

        /// <summary>
        /// If a MainForm child already exists it is activated and nothing new is made. Otherwise
        /// the form and sequence reference each other, and Form and MainForm both hold the same
        /// form.
        /// </summary>
        public static void ShowForm()
        {
            if (Program.Viewer.IMainForm.ActivateMdiChild<MainForm>()) return;

            var seq = new TransferRobotArmLinkSeq();
            var form = new MainForm();
            seq.MainForm = form;
            form.Seq = seq;
            form.Load += seq.Form_Load;
            form.FormClosing += seq.Form_FormClosing;
            form.FormClosed += seq.Form_FormClosed;
            seq.Form = form;

            Program.Viewer.AddChildForm(form);
        }

        private void Form_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            // Closing while editing asks EditCancel. If the user keeps unsaved changes, the close
            // is cancelled.
            if (IsEditMode && EditCancel(CurrentEditSeq.IsNew).Not())
            {
                e.Cancel = true;
                return;
            }
        }

        private void Form_FormClosed(object sender, System.Windows.Forms.FormClosedEventArgs e)
        {
            // Unhooks the handlers added in ShowForm and stops the refresh timer, waiting with a
            // limit of 5000.
            Form.Load -= Form_Load;
            Form.FormClosing -= Form_FormClosing;
            Form.FormClosed -= Form_FormClosed;

            TimerWork.CancelAndWait(5000);
        }

        private MainForm MainForm { get; set; }

        private void Form_Load(object sender, System.EventArgs e)
        {
            TimerWork = new TimerWork(0.5.Minute(), DoWork);
        }

        private void DoWork()
        {
            // Inactive windows skip the refresh, so hidden windows make no service calls.
            if (Program.Viewer.MainForm.ActiveMdiChild != Form) return;

            // Runs under Skin.TryLock on this object, the same object RefreshInfoList locks, so a
            // tick and a full reload are kept apart.
            Skin.TryLock(this, () =>
            {
                RefreshStateList();
                OnRobotStatusUpdate();
            });
        }

        private TimerWork TimerWork { get; set; }

        public void RefreshInfoList()
        {
            lock (this)
            {
                CurrentList.Clear();
                InfoConfigs.Clear();

                var args = new SearchTransferLinkInfoArgs
                {
                    McIds = TransferRobotMcs.Select(x => x.McId).ToList()
                };

                CurrentList = Program.Viewer.Service.SearchTransferLinkInfo(args);

                foreach (var info in CurrentList)
                {
                    InfoConfigs.Add(info, info.GetConfig());
                }

                // States are reloaded inside the lock, so they match the new link list.
                RefreshStateList();
            }
        }

        public void RefreshStateList()
        {
            StateInfos.Clear();
            StateInfoDetails.Clear();
            // With no links the state lists stay empty and the service is not called.
            if (CurrentList.Any().Not()) return;

            var args = new SearchTransferStateArgs
            {
                McIds = CurrentList.Select(x => x.TransferRobotId).Distinct().ToList()
            };

            StateInfos = Program.Viewer.Service.SearchTransferState(args);
            foreach (var info in StateInfos)
            {
                StateInfoDetails.Add(info, info.GetDetail());
            }
        }

        public void GetMcs()
        {
            var mcs = Program.Viewer.DbManager.GetMcList(true, true, false, false);
            Mcs = mcs.ToList();
            TransferRobotMcs = mcs.Where(x => KMLib.MachineInfo.TransferRobotMcTypes.Contains(x.McType)).ToList();
        }

        internal void OnRobotStatusUpdate()
        {
            RobotStatusUpdate(this, EventArgs.Empty);
        }

        internal void OnEditStart(EditSeq seq)
        {
            CurrentEditSeq = seq;
            EditStart(this, new EditStartArgs { EditSeq = seq });
        }

        internal EditSeq CurrentEditSeq { get; set; }

        internal void OnStateChange(bool needListUpdate = false)
        {
            StateChange(this, new StateChangeArgs { NeedListUpdate = needListUpdate });
        }

        /// <summary>
        /// With changed settings, the user confirms discarding them, and the text names a new or
        /// existing config. Answering No returns false and edit mode stays on. Otherwise edit mode
        /// ends and StateChange fires without a list reload.
        /// </summary>
        public bool EditCancel(bool isNew)
        {
            if (CurrentEditSeq.ConfigIsChange())
            {
                var isNewStr = isNew ? ResStr(1) : ResStr(2);
                if (MsgBox.Show(ResStr(3).FormatStr(isNewStr), ResStr(4), MsgBoxButtons.YesNo).IsNotOk()) return false;
            }

            IsEditMode = false;
            OnStateChange();
            return true;
        }

        public void NewConfig()
        {
            // Edit mode is set before OnEditStart, which stores CurrentEditSeq for later
            // EditCancel and EditEnd calls.
            IsEditMode = true;
            var seq = new EditSeq(this)
            {
                IsNew = true,
                EditLinkInfoSrc = new TransferLinkInfo(),
                EditLinkInfo = new TransferLinkInfoConfig(),
            };

            OnEditStart(seq);
        }

        /// <summary>
        /// Machines targeted by other links are excluded, while the link with configId keeps its
        /// own targets selectable. For example, if link A targets M1 and link B targets M2, then
        /// for A the result can hold M1 but not M2. Only machines whose MajorType passes
        /// CanCreateProcessModel are kept.
        /// </summary>
        public List<MachineInfo> GetSelectableMcs(string configId)
        {
            var ignoreList = CurrentList.Where(x => x.Id != configId).SelectMany(x => x.TargetMcIds).ToList();
            return Mcs.Where(x => x.MajorType.CanCreateProcessModel() && ignoreList.Contains(x.McId).Not()).ToList();
        }

        public List<MachineInfo> GetSelectableRobots(string configId)
        {
            // Each robot can serve one link, so robots used by other links are left out.
            var ignoreList = CurrentList.Where(x => x.Id != configId).Select(x => x.TransferRobotId).ToList();
            return TransferRobotMcs.Where(x => ignoreList.Contains(x.McId).Not()).ToList();
        }

        public void EditEnd()
        {
            // Saving runs under a progress display, then a toast confirms it. NeedListUpdate true
            // tells listeners to reload the link list.
            Skin.Progress(ResStr(5), () =>
            {
                CurrentEditSeq.SaveConfig();
            });

            Toast.Show(ResStr(6));

            IsEditMode = false;

            OnStateChange(needListUpdate: true);
        }

        public void EditConfig(TransferLinkInfo selectedTransferLinkInfo, bool isMcEdit = false)
        {
            IsEditMode = true;

            // A serialized clone is edited, so the listed item is unchanged until saved.
            var editData = selectedTransferLinkInfo.CloneByDataContractSerializer();

            var linkMcList = Mcs.Where(x => editData.TargetMcIds.Contains(x.McId)).ToList();

            linkMcList.Sort(KMLib.MachineInfo.CompareMachineInfo);

            var seq = new EditSeq(this)
            {
                EditLinkInfoSrc = editData,
                EditLinkInfo = editData.GetConfig(),
                TransferRobot = TransferRobotMcs.FirstOrDefault(x => x.McId == editData.TransferRobotId),
                LinkMachineryList = linkMcList,
                IsMcEdit = isMcEdit
            };

            OnEditStart(seq);
        }

        /// <summary>
        /// Looks up numbered resource strings under this class's name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("TransferRobotArmLinkSeq", no);
        }

    }

    public class StateChangeArgs : EventArgs
    {
        public bool NeedListUpdate { get; set; }
    }

    public class EditStartArgs : EventArgs
    {
        internal EditSeq EditSeq { get; set; }
    }
}

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => this.GetType().GetAssemblyName();
        public override IList<MenuItem> GetMenuItems()
        {
            // Returns no menu items when the server reports no accessible machine.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;

            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.TransferLinkConfigMenu, 13000, MenuCategory.Production,ResStr2(2),MenuId),
            };
        }

        private void ShowForm()
        {
            TransferRobotArmLinkSeq.ShowForm();
        }

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        private static string ResStr2(int no)
        {
            return ResStr.Get("ViewerPlugin", no);
        }

        /// <summary>
        /// The assembly name serves as the menu id and also as Name.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName();
    }
}

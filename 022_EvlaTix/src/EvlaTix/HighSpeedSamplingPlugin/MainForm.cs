using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase.FuncArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin
{
    /// <summary>
    /// The high-speed sampling settings of the machines chosen on the left, one row each.
    /// </summary>
    internal class MainForm : KMLib.Forms.MdiChildFormBase
    {
        readonly CheckableMcSelectCtrl mcSelectCtrl = new CheckableMcSelectCtrl { Dock = DockStyle.Top };
        readonly KmDataGridView dgv = new KmDataGridView { Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };
        readonly DataGridViewTextBoxColumn clmMcName, clmSettingName, clmUpdateTime, clmWorkPartsNo, clmProcessName, clmMainPrgNo, clmIsEnabled, clmIsEnabledThreshold;

        internal Menu.MenuSeq MenuSeq { get; } = new Menu.MenuSeq();

        Config Config => ViewerPlugin.Config;

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MainForm), no);

        public MainForm()
        {
            DataGridViewTextBoxColumn Column(int no) => new DataGridViewTextBoxColumn { HeaderText = ResStr(no), AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells };
            clmMcName = Column(3);
            clmSettingName = Column(4);
            clmUpdateTime = Column(5);
            clmWorkPartsNo = Column(6);
            clmProcessName = Column(7);
            clmMainPrgNo = Column(8);
            clmIsEnabled = Column(9);
            clmIsEnabledThreshold = Column(10);
            dgv.Columns.AddRange(clmMcName, clmSettingName, clmUpdateTime, clmWorkPartsNo, clmProcessName, clmMainPrgNo, clmIsEnabled, clmIsEnabledThreshold);
            pnlMain.Controls.Add(dgv);
            pnlConfig.Controls.Add(mcSelectCtrl);
            mcSelectCtrl.Text = ResStr(2);
            mcSelectCtrl.CanMultiSelect = true;
            mcSelectCtrl.GetMcInfosFunc = Services.Service.GetMachineInfos;
            mcSelectCtrl.McsSelectedFunc = SelectMachines;
            ConfigTitle = ResStr(11);
            Text = ResStr(12);
            MenuSeq.Changed += (_, __) => DrawDataGridView();
            Shown += (_, __) => Skin.Progress(ResStr(1), () =>
            {
                MenuSeq.Init();
                mcSelectCtrl.McInfos = Services.Service.GetMachineInfos().Where(x => Config.McIds.Contains(x.McId)).ToList();
            });
        }

        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>The rows shown, one per setting</summary>
        internal IEnumerable<DataGridViewRow> Rows => dgv.Rows.Cast<DataGridViewRow>();

        bool SelectMachines(List<MachineInfo> list)
        {
            Skin.ExceptionMsg(() =>
            {
                Config.McIds = list.Select(x => x.McId).ToList();
                MenuSeq.Refresh();
            });
            return true;
        }

        /// <summary>The viewer's cut result asks for the sampling of one process: its machine is chosen and listed</summary>
        public void OpenFromConfig(OpenHighSamplingMeasConfig config)
        {
            if (!Config.McIds.Contains(config.McId))
                Config.McIds = Config.McIds.Append(config.McId).ToList();
            MenuSeq.Refresh();
        }

        void DrawDataGridView()
        {
            dgv.Rows.Clear();
            foreach (var item in MenuSeq.Settings)
            {
                var i = dgv.Rows.Add(item.EquipmentName, item.SettingName, item.UpdateTime?.ToString("yy/MM/dd HH:mm"), item.WorkPartsNo,
                    item.ProcessName, item.MainPrgNo, item.IsEnabled ? "○" : "", item.IsEnabledThreshold ? "○" : "");
                dgv.Rows[i].Tag = item;
            }
        }
    }
}

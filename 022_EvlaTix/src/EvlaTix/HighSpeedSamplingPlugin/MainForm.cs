using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using EvlaTix.HighSpeedSamplingPlugin.Edit;
using EvlaTix.ViewerPluginBase.FuncArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin
{
    /// <summary>
    /// The high-speed sampling settings of the machines chosen on the left, one row each; the buttons create, edit
    /// and switch on/off a setting. An edit shows the wizard (EditCtrl) in place of the list until it ends or is
    /// cancelled.
    /// </summary>
    internal class MainForm : KMLib.Forms.MdiChildFormBase
    {
        readonly CheckableMcSelectCtrl mcSelectCtrl = new CheckableMcSelectCtrl { Dock = DockStyle.Top };
        readonly KmDataGridView dgv = new KmDataGridView { Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };
        readonly Panel pnlEdit = new Panel { Dock = DockStyle.Fill, Visible = false };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Fill };
        internal readonly KmButton btnCreate, btnEdit, btnEnabled, btnCancel;
        readonly DataGridViewTextBoxColumn clmMcName, clmSettingName, clmUpdateTime, clmWorkPartsNo, clmProcessName, clmMainPrgNo, clmIsEnabled, clmIsEnabledThreshold;

        internal Menu.MenuSeq MenuSeq { get; } = new Menu.MenuSeq();
        internal EditSeq EditSeq { get; } = new EditSeq();

        /// <summary>The setting on the selected row, or null</summary>
        internal GalleVio.SqlServerModel.HighSpeedSamplingSetting SelectedItem =>
            dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.Tag as GalleVio.SqlServerModel.HighSpeedSamplingSetting;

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
            pnlMain.Controls.Add(pnlEdit);
            pnlMain.Controls.Add(dgv);
            KmButton Button(int no, Ralvero.Common.Action click)
            {
                var b = new KmButton { Text = ResStr(no), Width = 170, Height = 36 };
                b.Click += (_, __) => Skin.ExceptionMsg(click);
                pnlButtons.Controls.Add(b);
                return b;
            }
            pnlTool.Controls.Add(pnlButtons);
            ToolPanelVisible = true;
            btnCreate = Button(13, () => EditSeq.Create());
            btnEdit = Button(14, () => EditSeq.Edit(SelectedItem));
            btnEnabled = Button(15, () => EditSeq.EditEnable(SelectedItem, ViewerPluginBase.Program.Viewer.GetMachineInfo(SelectedItem.McId)));
            btnCancel = Button(16, () => { EditSeq.Cancel(); });
            EditSeq.Form = this;
            EditSeq.Changed += (_, e) =>
            {
                pnlEdit.Controls.Clear();
                if (!e.IsCancel) MenuSeq.Refresh();
                Draw();
            };
            EditSeq.EditStart += (_, type) => EditStart(type);
            dgv.SelectionChanged += (_, __) => Draw();
            FormClosing += (_, e) => e.Cancel = !EditSeq.Cancel(true);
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
                EditSeq.Init();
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

        /// <summary>The wizard, from the step the edit starts at</summary>
        void EditStart(EditType type)
        {
            var c = new EditCtrl(EditSeq) { Dock = DockStyle.Fill };
            pnlEdit.Controls.Clear();
            pnlEdit.Controls.Add(c);
            Draw();
            c.Navigate(type);
        }

        /// <summary>The list or the wizard, and the buttons a selection allows</summary>
        public void Draw()
        {
            var isEditing = EditSeq.IsEditing;
            pnlEdit.Visible = isEditing;
            dgv.Visible = !isEditing;
            ConfigPanelVisible = !isEditing;
            btnCreate.Enabled = !isEditing;
            btnEdit.Enabled = btnEnabled.Enabled = SelectedItem != null && !isEditing;
            btnCancel.Enabled = isEditing;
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
            dgv.ClearSelection();
            Draw();
        }
    }
}

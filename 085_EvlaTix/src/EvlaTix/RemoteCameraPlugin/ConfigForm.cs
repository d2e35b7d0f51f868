using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using GalleVio;
using GalleVio.Remotes;
using GalleVio.SqlServerModel;
using EvlaTix.KMLL.Configs;

namespace EvlaTix.RemoteCameraPlugin
{
    /// <summary>
    /// The judge configs of one kind (tool wear, chip detection) on the machines chosen on the left: the
    /// list with its actions (new, edit, copy, delete, on/off, refresh) and the selected config's details;
    /// a new or edited config opens the edit sequence's wizard (ConfigEditer) in place of the list.
    /// </summary>
    internal class ConfigForm : KMLib.Forms.MdiChildFormBase
    {
        readonly CheckableMcSelectCtrl mcSelectCtrl = new CheckableMcSelectCtrl { Dock = DockStyle.Top };
        readonly KmDataGridView dgv = new KmDataGridView { Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };
        readonly Label lblInfo = new Label { Name = "lblInfo", Dock = DockStyle.Right, Width = 260 };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 36 };
        readonly Panel pnlList = new Panel { Dock = DockStyle.Fill };
        // the kinds whose state moves on the server (the image anomaly AI's learning): the list reads it again every 5 s
        readonly Timer refreshTimer = new Timer { Interval = 5000 };
        // A Control, not a ConfigEditer: its WPF step labels (an ElementHost) do not load under Mono, and a field of
        // its type would keep this list from loading too
        Control editer;

        public ConfigSeqBase Seq { get; }

        public ConfigForm(ConfigSeqBase seq)
        {
            Seq = seq;
            Text = ResStr(1) + " - " + seq.ImageJudgeType.Name();
            ConfigTitle = ResStr(2);
            mcSelectCtrl.Text = ResStr(3);
            mcSelectCtrl.CanMultiSelect = true;
            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;
            mcSelectCtrl.McsSelectedFunc = SelectMachines;
            pnlConfig.Controls.Add(mcSelectCtrl);

            // the state column only for the kinds whose state moves on the server
            foreach (var no in new[] { 4, 5, 6, 7, 8, 9, 10, 20 }.Take(Seq.AutoRefreshConfigsEnabled ? 8 : 7))
                dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(no), AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells });
            dgv.Columns[2].Visible = Seq.ToolSupport;
            dgv.SelectionChanged += (_, __) => lblInfo.Text = SelectedConfig == null ? "" : InfoStrings.Create(SelectedConfig, Seq.GetMcInfo(SelectedConfig.McId));
            AddButton("btnNew", 11, () => Seq.EditSeq.Create());
            AddButton("btnEdit", 12, () => Seq.EditSeq.Edit(SelectedConfigOrCancel()));
            AddButton("btnCopy", 13, () => DrawConfigs(Seq.Copy(SelectedConfigOrCancel().Id)));
            AddButton("btnDelete", 14, () => { Seq.Delete(SelectedConfigOrCancel().Id); DrawConfigs(); });
            AddButton("btnEnabled", 15, () => { var id = SelectedConfigOrCancel().Id; Seq.EditEnabled(id); DrawConfigs(id); });
            AddButton("btnRefresh", 16, () => { Seq.RefreshConfigs(); DrawConfigs(); });
            if (Seq.ImageJudgeType == ImageJudgeType.AiAlarm)
            {
                // the image anomaly AI learns on the server: its result and the cancel of a running learning
                AddButton("btnLeanResult", 18, () => Seq.ShowLeanResult(SelectedConfigOrCancel()));
                AddButton("btnCancelLean", 19, () => { Seq.CancelLean(SelectedConfigOrCancel()); Seq.RefreshConfigs(); DrawConfigs(); });
            }
            pnlList.Controls.Add(dgv);
            pnlList.Controls.Add(lblInfo);
            pnlList.Controls.Add(pnlButtons);
            pnlMain.Controls.Add(pnlList);

            Seq.EditSeq.EditStart += (_, __) => ShowEditer();
            Seq.EditSeq.Changed += (_, __) => { CloseEditer(); Seq.RefreshConfigs(); DrawConfigs(); };
            Shown += (_, __) => Skin.ExceptionMsg(() =>
            {
                mcSelectCtrl.McInfos = Seq.SelectedMcs;
                Seq.RefreshConfigs();
                DrawConfigs();
            });
            if (Seq.AutoRefreshConfigsEnabled)
            {
                refreshTimer.Tick += (_, __) => AutoRefresh();
                Shown += (_, __) => refreshTimer.Start();
                FormClosed += (_, __) => refreshTimer.Dispose();
            }
        }

        /// <summary>The configs read again, the selected one kept (RefreshConfigs leaves them while one is edited);
        /// the timer waits while an error is shown</summary>
        void AutoRefresh()
        {
            refreshTimer.Stop();
            Skin.ExceptionMsg(() =>
            {
                var id = SelectedConfig?.Id;
                Seq.RefreshConfigs();
                DrawConfigs(id);
            });
            if (!IsDisposed) refreshTimer.Start();
        }

        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>The rows shown, one per config (its Tag)</summary>
        internal IEnumerable<DataGridViewRow> Rows => dgv.Rows.Cast<DataGridViewRow>();

        IImageJudgeConfig SelectedConfig => dgv.SelectedRows.Cast<DataGridViewRow>().FirstOrDefault()?.Tag as IImageJudgeConfig;

        IImageJudgeConfig SelectedConfigOrCancel()
        {
            if (SelectedConfig == null)
                ViewerPluginBase.Program.ThrowException(ResStr(17));
            return SelectedConfig;
        }

        void AddButton(string name, int no, Ralvero.Common.Action action)
        {
            var button = new Button { Name = name, Text = ResStr(no), AutoSize = true };
            button.Click += (_, __) => Skin.ExceptionMsg(action);
            pnlButtons.Controls.Add(button);
        }

        bool SelectMachines(List<MachineInfo> list)
        {
            Skin.ExceptionMsg(() =>
            {
                Seq.Config.McIds = list.Select(x => x.McId).ToList();
                Seq.RefreshConfigs();
                DrawConfigs();
            });
            return true;
        }

        void DrawConfigs(string selectId = null)
        {
            dgv.Rows.Clear();
            foreach (var config in Seq.Configs)
            {
                var i = dgv.Rows.Add(new object[] { config.Name, Seq.GetMcInfo(config.McId)?.Name ?? config.McId, config.ToolNo < 0 ? "" : config.ToolNo.ToString(),
                    config.CameraName, RemoteCameraTimingMixIn.Name(config.Timing), config.JudgeEnabled.ToOnOff(), config.UpdateDate.LocalDateTime.ToString("yy/MM/dd HH:mm"),
                    config.StateText }.Take(dgv.ColumnCount).ToArray());
                dgv.Rows[i].Tag = config;
                dgv.Rows[i].Selected = config.Id == selectId;
            }
            // (Mono sizes the columns to their texts only when asked)
            dgv.AutoResizeColumns();
        }

        /// <summary>The wizard of the config being edited takes the list's place until it is saved or cancelled</summary>
        void ShowEditer()
        {
            pnlList.Visible = false;
            ConfigPanelVisible = false;
            editer = new ConfigEditer(Seq.EditSeq) { Dock = DockStyle.Fill };
            pnlMain.Controls.Add(editer);
        }

        void CloseEditer()
        {
            editer?.Dispose();
            editer = null;
            pnlList.Visible = true;
            ConfigPanelVisible = true;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConfigForm), no);
    }
}

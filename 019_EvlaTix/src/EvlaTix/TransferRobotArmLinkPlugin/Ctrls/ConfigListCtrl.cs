/*
 * A WinForms user control that shows transfer link configurations in a grid, with a detail pane
 * and a toolbar of buttons. SetSeq hands in a shared TransferRobotArmLinkSeq and also passes it to
 * the detail control. Draw rebuilds the grid rows from Seq.CurrentList, pairing each row with its
 * robot machine and state by TransferRobotId, then shows the details and enables the buttons only
 * while a row is selected. A change of selection stores the row's tagged info and redraws without
 * rebuilding the rows. The button handlers call Seq or the viewer service, then reload or redraw
 * the list.
 */
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using GalleVio.ServiceArgses;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using KmTW = GalleVio.TransferRobots.TransferRobotOperationType;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Common.Data.Err;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    public partial class ConfigListCtrl : UserControl
    {
        /// <summary>
        /// Looks up a localized string by this class name and number; the constructor uses it to
        /// overwrite the designer's placeholder texts.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConfigListCtrl), no);

        /// <summary>
        /// Starts as a new instance so handlers have a non-null Seq before SetSeq replaces it.
        /// </summary>
        private TransferRobotArmLinkSeq Seq { get; set; } = new TransferRobotArmLinkSeq();
        private GalleVio.SqlServerModel.TransferLinkInfo SelectedTransferLinkInfo { get; set; }
        /// <summary>
        /// Set while SetDgvData changes rows, so dgv_SelectionChanged ignores the selection events
        /// that RowCount, ClearSelection and Sort may raise.
        /// </summary>
        private bool DgvDataUpdating { get; set; }

        public ConfigListCtrl()
        {
            InitializeComponent();
            caption1.Text = ResStr(10);
            btnDelete.Text = ResStr(11);
            btnRobotControl.Text = ResStr(12);
            btnConfigEnable.Text = ResStr(13);
            btnEdit.Text = ResStr(14);
            btnNewConfig.Text = ResStr(15);
            clmConfigName.HeaderText = ResStr(16);
            clmConfigEnabled.HeaderText = ResStr(17);
            clmLastUpdateDate.HeaderText = ResStr(18);
            clmFactory.HeaderText = ResStr(19);
            clmBuilding.HeaderText = ResStr(20);
            clmLineName.HeaderText = ResStr(21);
            clmRobotName.HeaderText = ResStr(22);
            clmRobotState.HeaderText = ResStr(23);
            clmConnectMcCount.HeaderText = ResStr(24);
            clmMcLinkActEnabled.HeaderText = ResStr(25);
            btnMcSelect.Text = ResStr(26);



        }

        /// <summary>
        /// With true, the rows are rebuilt and the selection is cleared; with false, the rows are
        /// only re-sorted. The button handlers read SelectedTransferLinkInfo without checking it,
        /// so they rely on being disabled here when nothing is selected.
        /// </summary>
        public void Draw(bool refreshInfoList)
        {
            SetDgvData(refreshInfoList);
            DrawInfoDetail();
            var isEnabled = SelectedTransferLinkInfo != null;
            btnEdit.Enabled = isEnabled;
            btnMcSelect.Enabled = isEnabled;
            btnConfigEnable.Enabled = isEnabled;
            btnDelete.Enabled = isEnabled;
            btnRobotControl.Enabled = isEnabled;

        }

        void DrawInfoDetail()
        {
            // Hides the detail pane when there is no selection, rather than drawing stale data.
            pnlConfigDet.Visible = SelectedTransferLinkInfo != null;
            if (SelectedTransferLinkInfo == null)
                return;
            ctrlDet.Draw(SelectedTransferLinkInfo);
        }

        private void SetDgvData(bool refreshInfoList)
        {
            try
            {
                DgvDataUpdating = true;

                if (refreshInfoList)
                {
                    // Existing rows are reused by index and the surplus is removed; for example, 3
                    // configurations give rows 0 to 2.
                    dgv.RowCount = Seq.CurrentList.Count;
                    for (int i = 0; i < Seq.CurrentList.Count; i++)
                    {
                        var info = Seq.CurrentList[i];
                        var row = dgv.Rows[i];
                        // A missing robot or state entry falls back to an empty object, so its
                        // cells get default values instead of throwing.
                        var robot = Seq.TransferRobotMcs.FirstOrDefault(x=> x.McId == info.TransferRobotId) ?? new MachineInfo();
                        var stateInfo = Seq.StateInfos.FirstOrDefault(x => x.McId == info.TransferRobotId) ?? new TransferRobotArmStateInfo();

                        row.Cell(clmConfigName).Value = info.InfoName;
                        row.Cell(clmConfigEnabled).Value = info.IsEnabled.ToCircleOrCross();
                        row.Cell(clmLastUpdateDate).Value = info.UpdateDate.ToLocalTime().DateTime;
                        row.Cell(clmFactory).Value = robot.Factory;
                        row.Cell(clmBuilding).Value = robot.Building;
                        row.Cell(clmLineName).Value = robot.LineName;
                        row.Cell(clmRobotName).Value = robot.Name;
                        row.Cell(clmRobotState).Value = stateInfo.TransferRobotOperationType.DisplayStr();

                        row.Cell(clmRobotState).Style.SetBackColors(stateInfo.TransferRobotOperationType.BackColor());
                        // The text color is derived from the background color just set, via
                        // BackToFore.
                        row.Cell(clmRobotState).Style.SetForeColors(row.Cell(clmRobotState).Style.BackColor.BackToFore());
                        row.Cell(clmConnectMcCount).Value = info.TargetMcIds.Count;
                        row.Cell(clmMcLinkActEnabled).Value = info.IsMcLinkActEnabled.ToCircleOrCross();
                        // The row keeps its info object so the selection handler can read it back.
                        row.Tag = info;
                    }
                }

                if (refreshInfoList)
                {
                    // After a rebuild, the selection is always reset, so a following Draw hides
                    // the details and disables the buttons.
                    dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                    dgv.ClearSelection();
                    SelectedTransferLinkInfo = null;
                }

                // Runs on every call to reapply the grid's current sort, including when
                // refreshInfoList is false.
                dgv.Sort();
            }
            catch (Exception ex)
            {
                // Errors are reported through SetErr instead of being thrown; the finally block
                // still clears the flag.
                ex.SetErr();
            }
            finally
            {
                DgvDataUpdating = false;
            }
        }

        public void SetSeq(TransferRobotArmLinkSeq seq)
        {
            this.Seq = seq;
            ctrlDet.SetSeq(seq);
        }

        private void btnNewConfig_Click(object sender, EventArgs e)
        {
            Seq.NewConfig();
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (DgvDataUpdating) return;

            try
            {
                if (dgv.SelectedRows.Count <= 0)
                {
                    this.SelectedTransferLinkInfo = null;
                    return;
                }

                var selected = dgv.SelectedRows[0];
                // If the row index is negative or no info is found in the tag, the selection is
                // set to null.
                var info = selected.TagOrDefault<GalleVio.SqlServerModel.TransferLinkInfo>();

                if (selected.Index < 0 || info == null)
                {
                    this.SelectedTransferLinkInfo = null;
                    return;
                }
                this.SelectedTransferLinkInfo = info;
            }
            finally
            {
                // Redraws on every path, including the early returns, without rebuilding the rows.
                Draw(false);


            }
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            // The name is read before deletion for the confirmation text.
            var name = SelectedTransferLinkInfo.InfoName;
            if (MsgBox.Show(ResStr(1).FormatStr(name), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
                return;

            var args = new DeleteTransferLinkInfoArgs
            {
                Ids = new List<string>
                {
                    SelectedTransferLinkInfo.Id
                }
            };
            // The delete call and the reload run inside the progress display; the toast appears
            // after it returns.
            Skin.Progress(ResStr(3), () =>
            {
                ViewerPluginBase.Program.Viewer.Service.DeleteTransferLinkInfo(args);
                RefreshAndDraw(true);
            });
            Toast.Show(ResStr(4));
        }

        /// <summary>
        /// Reloads the list in Seq before rebuilding the grid from it.
        /// </summary>
        void RefreshAndDraw(bool resetSelection = false)
        {
            Seq.RefreshInfoList();
            if (resetSelection)
                SelectedTransferLinkInfo = null;
            Draw(true);
        }

        private void btnConfigEnable_Click(object sender, EventArgs e)
        {
            var name = SelectedTransferLinkInfo.InfoName;
            var flag = SelectedTransferLinkInfo.IsEnabled ? ResStr(5) : ResStr(6);
            if (MsgBox.Show(ResStr(7).FormatStr(name, flag), ResStr(8), MsgBoxButtons.OkCancel).IsNotOk())
                return;

            var args = new UpdateTransferLinkInfoArgs();
            var config = SelectedTransferLinkInfo.GetConfig();
            // Flips the flag on the selected object itself, which then becomes args.Data; for
            // example, true becomes false and the config is given the same value.
            SelectedTransferLinkInfo.IsEnabled = SelectedTransferLinkInfo.IsEnabled.Not();
            config.IsEnabled = SelectedTransferLinkInfo.IsEnabled;
            args.Data = SelectedTransferLinkInfo;
            args.Data.SetConfig(config);
            ViewerPluginBase.Program.Viewer.Service.UpdateTransferLinkInfo(args);
            // resetSelection stays false here, but Draw(true) still clears the selection in
            // SetDgvData.
            RefreshAndDraw();
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            Seq.EditConfig(SelectedTransferLinkInfo);
        }

        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Opens the editor only while a row is selected.
            if (SelectedTransferLinkInfo != null)
                Seq.EditConfig(SelectedTransferLinkInfo);
        }

        private void btnRobotControl_Click(object sender, EventArgs e)
        {
            var config = SelectedTransferLinkInfo;
            var state = Seq.StateInfos.FirstOrDefault(x => x.McId == config.TransferRobotId);

            // A null state makes this comparison false, so the dialog still opens when no state
            // entry exists.
            if (state?.TransferRobotOperationType == KmTW.ConnectionError)
            {
                ViewerPluginBase.Program.ShowErrMsgBox(ResStr(9));
                return;
            }

            // robot is null when no machine matches the configuration's robot id.
            var robot = Seq.TransferRobotMcs.FirstOrDefault(x => x.McId == config.TransferRobotId);

            var frm = new RobotControlForm
            {
                Robot = robot,
                Seq = Seq,
            };
            frm.ShowDialogAndDispose(this.ParentForm);
            // Read after the dialog is disposed; it rebuilds the grid from the current list
            // without calling RefreshInfoList.
            if(frm.NeedRefresh)
            {
                Draw(true);
            }
        }

        private void btnTargetMcEdit_Click(object sender, EventArgs e)
        {
            // Same editor as btnEdit, but with the second EditConfig argument set to true.
            Seq.EditConfig(SelectedTransferLinkInfo, true);
        }
    }
}

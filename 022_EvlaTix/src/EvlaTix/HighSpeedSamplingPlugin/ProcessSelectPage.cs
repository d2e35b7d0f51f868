/*
 * Process selection step, built on McSelectCtrl, that searches process starts and machines through
 * EditSeq and Service. When EditItem already has a process start time, Load restores the machine,
 * date range and selection, and locks machine selection. The next forward move then skips loading
 * the cut result and opens PathSelectPage as a first page so it rebuilds its tabs from EditItem.
 * Otherwise the cut result is loaded under a progress display, and machine and process info are
 * copied into EditItem.
 */
namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System;
    using System.Collections.Generic;

    using System.Windows.Forms;

    using Ralvero.Common.Data;

    using KMLib;
    using KMLib.Controls;
    using KMLib.Mc;

    using KMVL.Ctrls;

    using GalleVio.AzureDb;
    using GalleVio.SqlServerModel;
    using ViewerPluginBase;

    using Edit;

    using Services;

    using VP = ViewerPlugin;

    /// <summary>
    /// ProcessSelect ページ
    /// </summary>
    internal partial class ProcessSelectPage : McSelectCtrl
    {
        private readonly EditSeq _editSeq;

        private readonly bool _isFirstPage;

        public ProcessSelectPage(EditSeq editSeq, bool isFirstPage = false)
        {
            InitializeComponent();

            if (Program.IsDesignMode) {
                return;
            }

            Gui.Init(this);
            Visible = false;

            _editSeq = editSeq;

            _isFirstPage = isFirstPage;

            pnlMain.BackColor = Gui.BackColor;
        }

        private HighSpeedSamplingDetail EditItem => _editSeq.EditItem;

        public EditType EditType => EditType.ProcessSelect;

        public override bool CanUsePrevButton => false;

        public override bool CanUseNextButton => true;

        public override bool IsLargeArea => true;

        protected override Func<ProcessSearchConfig, List<ProcessStart>> 
            SearchProcessStartFunc =>
            _editSeq.SearchProcessStart;

        protected override Func<List<MachineInfo>> GetValidMcInfos =>
            Service.GetMachineInfos;

        /// <summary>
        /// Set by Load when an existing item is restored, and cleared after the next page is built.
        /// </summary>
        private bool PathSelectIsFirst { get; set; }

        private void ProcessSelectPage_Load(object sender, EventArgs e)
        {
            Init();

            var firstProcessStart = _editSeq.EditItem.ProcessStartTime;
            // A default DateTime means no process start has been chosen yet, so the search starts
            // fresh.
            if (firstProcessStart != default) {
                SearchConfig.McInfo = _editSeq.CurrentCutResult.Mc;
                // If the start date falls outside the search range, StartDate moves to one day
                // before it. For example, a start on the 10th with a range of the 1st to the 5th
                // gives a StartDate of the 9th, at the same time of day.
                if (!_editSeq.EditItem.ProcessStartTime.Date.IsBetween(
                        SearchConfig.StartDate,
                        SearchConfig.EndDate)) {
                    SearchConfig.StartDate =
                        _editSeq.EditItem.ProcessStartTime.AddDays(-1);
                }
                RefreshProcessList();

                SelectProcessStart(_editSeq.EditItem.ProcessStartTime);
                lpMcSelect.Enabled = false;

                PathSelectIsFirst = true;
            }
        }

        private void ProcessSelectPage_VisibleChanged(object sender, EventArgs e)
        {
            if (Visible) {
                Draw();
            }
        }

        /// <summary>
        /// Returns null when SetCutResult fails. CheckPrgNonShare and CopyMcInfo run only after a
        /// cut result has loaded successfully.
        /// </summary>
        protected override Func<ProcessSearchConfig, Control> GetNextPage =>
            _ => {
                if (!PathSelectIsFirst) {
                    bool result = false;
                    Skin.Progress(ResStr(1), () => {
                        result = _editSeq.SetCutResult(
                            SelectedProcessStart.StartDate,
                            SearchConfig.McInfo);

                        if (!result) {
                            return;
                        }

                        _editSeq.CurrentCutResult.CheckPrgNonShare();
                    });

                    if (!result) {
                        return null;
                    }

                    CopyMcInfo();
                }

                // The flag is read before being cleared, so only the first forward move after a
                // restore skips loading and opens PathSelectPage as a first page.
                var y = PathSelectIsFirst;
                PathSelectIsFirst = false;
                return new PathSelectPage(_editSeq, y);
            };

        public override void GoForward()
        {
            _editSeq.MainFormDraw();

            // The base GoForward, which builds the next page through GetNextPage, runs inside the
            // progress display.
            Skin.Progress(ResStr(2), () => {
                base.GoForward();
            });
        }

        /// <summary>
        /// Copies the same process fields as PathSelectPage.CopyProcessInfo, and also copies the
        /// machine id from the current cut result.
        /// </summary>
        private void CopyMcInfo()
        {
            EditItem.McId = _editSeq.CurrentCutResult.Mc.McId;
            var mcPrgInfo = _editSeq.CurrentCutResult.MainPgInfo;

            EditItem.WorkPartsNo = mcPrgInfo.PartCode;
            EditItem.ProcessName = mcPrgInfo.ProcessName;
            EditItem.MainPrgNo =
                _editSeq.CurrentCutResult.MainPrgName;
        }

        private static string ResStr(int no) =>
            VP.ResStr.Get(nameof(ProcessSelectPage), no);
    }
}

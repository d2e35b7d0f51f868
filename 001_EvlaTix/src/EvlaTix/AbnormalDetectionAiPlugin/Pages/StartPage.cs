/*
 * The start page maps each button to a source data type and mode flags, then moves on to the next
 * page. Buttons for a new analysis pass isNew, so switching data type or machine-diagnosis mode
 * clears the earlier configuration. The two buttons that reuse a previous learning result first
 * call Seq.RefreshByResult, and then keep the stored data type and diagnosis flag. Navigate always
 * writes the settings before notifying and navigating.
 */
using System;
using EvlaTix.AbnormalDetectionAiPlugin.Properties;
using EvlaTix.KMLib.Controls;
using GalleVio.Ai;
using Ralvero.Common.Data;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// 開始用のページです。
    /// </summary>
    internal partial class StartPage : LearningPageBase
    {
        /// <summary>
        /// 新しいインスタンスを作成します。
        /// </summary>
        public StartPage()
        {
            InitializeComponent();

            Gui.Init(this);

            // The designer texts are replaced by strings looked up under the key "StartPage" and a
            // number, so each number must match its resource entry.
            btnOldResult.Text = ResStr(1);
            btnCsv.Text = ResStr(2);
            btnProcess.Text = ResStr(3);
            label2.Text = ResStr(4);
            label1.Text = ResStr(5);
            btnTestOnly.Text = ResStr(6);
            btnMachineDiagnosis.Text = ResStr(7);
            btnHighSampling.Text = ResStr(8);
            btnHighSamplingCsv.Text = ResStr(9);
        }

        /// <summary>
        /// 前へボタンは使用しないため false を返します。
        /// </summary>
        /// <returns>前へボタンを使用する場合は true、使用しない場合は false</returns>
        public override bool CanUsePrevButton { get  { return false; } }

        /// <summary>
        /// 次へボタンは使用しないため false を返します。
        /// </summary>
        /// <returns>次へボタンを使用する場合は true、使用しない場合は false</returns>
        public override bool CanUseNextButton { get { return false; } }

        /// <summary>
        /// 工程データを対象としてページを進めます。
        /// </summary>
        public void NavigateToProcess()
        {
            Navigate(SrcDataType.KM, false, false, true);
        }

        private void btnProcess_Click(object sender, EventArgs e)
        {
            NavigateToProcess();
        }

        private void btnCsv_Click(object sender, EventArgs e)
        {
            Navigate(SrcDataType.Csv, false, false, true);
        }

        private void btnOldResult_Click(object sender, EventArgs e)
        {
            // When the refresh returns false, the handler returns before any setting is changed or
            // navigation happens.
            if (Seq.RefreshByResult(ParentForm, false).Not())
            {
                return;
            }

            // isNew is false here, so the configuration is never cleared, and the data type and
            // diagnosis flag are carried over from the current settings.
            Navigate(SearchConfig.SrcDataType, false, Config.IsMachineDiagnosis, false);
        }

        private void btnTestOnly_Click(object sender, EventArgs e)
        {
            if (Seq.RefreshByResult(ParentForm, true).Not())
            {
                return;
            }

            Navigate(SearchConfig.SrcDataType, true, Config.IsMachineDiagnosis, false);
        }

        private void Navigate(SrcDataType srcDataType, bool isTestOnly, bool isMachineDiagnosis, bool isNew)
        {
            if (isNew)
            {
                // Example: after KM with machine diagnosis on, pressing the process button (KM,
                // diagnosis off) clears the configuration. Pressing the process button twice in a
                // row keeps it.
                if (SearchConfig.SrcDataType != srcDataType || Config.IsMachineDiagnosis != isMachineDiagnosis)
                {
                    Seq.ClearConfig();
                }
            }

            // The values are set before OnCtlChange and NavigateNext so that the change
            // notification and the next page both see the new choice.
            SearchConfig.SrcDataType = srcDataType;
            Config.IsTestOnly = isTestOnly;
            Config.IsMachineDiagnosis = isMachineDiagnosis;
            OnCtlChange();
            NavigateNext();
        }

        private static string ResStr(int no)
        {
            return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("StartPage", no);
        }

        private void btnMachineDiagnosis_Click(object sender, EventArgs e)
        {
            Navigate(SrcDataType.KM, false, true, true);
        }

        private void btnHighSampling_Click(object sender, EventArgs e)
        {
            Navigate(SrcDataType.KmHighSampling, false, false, true);
        }

        private void btnHighSamplingCsv_Click(object sender, EventArgs e)
        {
            Navigate(SrcDataType.CsvHighSampling, false, false, true);
        }
    }
}

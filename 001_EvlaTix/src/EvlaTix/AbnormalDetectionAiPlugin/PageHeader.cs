/*
 * Shows a step bar and a sub-step bar at the top of a page. Init must run first to load the four
 * step names and set how many steps are reachable, and Draw is then called with each page to copy
 * that page's step number, sub-step names and label width into the labels and to show or hide each
 * bar.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.AbnormalDetectionAiPlugin.Pages;
    using EvlaTix.KMLib.Controls;

    /// <summary>
    /// ページのヘッダー。
    /// </summary>
    partial class PageHeader : UserControl
    {
        /// <summary>
        /// 構築
        /// </summary>
        public PageHeader()
        {
            InitializeComponent();
        }

        public void Init(bool settingOnly)
        {
            stepLabels.Names = List.New(ResStr(1), ResStr(2), ResStr(3), ResStr(4));
            // In setting-only mode just the first two of the four named steps are reachable.
            stepLabels.MaxNo = settingOnly ? 2 : 4;
        }

        /// <summary>
        /// ページのヘッダーを描画する。
        /// </summary>
        /// <param name="page"></param>
        public void Draw(PageBase page)
        {
            stepLabelsHost.Visible = page.CanUseStep;
            stepLabels.No = page.StepNo;
            subStepLabels.Set(page.SubStepNames, page.SubStepNo);
            subStepLabels.Parent.PerformLayout();   // LinerPanelのDockを更新する
            subStepLabels.LabelWidth = page.SubStepWidth;
            subStepLabels.Visible = page.CanUseSubStep;
            // The panel stays visible even when sub-steps are off, unless the page uses the large
            // area; for example, CanUseSubStep false and IsLargeArea false still shows the panel,
            // keeping its space while the labels are hidden.
            pnlSubStep.Visible = page.CanUseSubStep || (page.IsLargeArea).Not();
        }

        #region privateメソッド

        /// <summary>
        /// リソースから文字列を得る。
        /// </summary>
        /// <param name="no">リソースの番号</param>
        /// <returns>文字列</returns>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("PageHeader", no);
        }

        #endregion
    }
}

/*
 * Hosts the edit pages in a navigation frame under a step label strip with three numbered steps.
 * Navigate builds the first page for an edit type and, while a temporary handler is attached,
 * moves forward until the frame shows the page type that EditType maps to. Every Navigated event
 * also calls Draw, which maps the current page to step 1, 2 or 3.
 */
namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System;
    using System.Collections.Generic;

    using System.Windows.Forms;

    using KMLib.Controls;

    using ViewerPluginBase;

    using Edit;

    using BM = Ralvero.Common.UI.ControlMixIn;

    /// <summary>
    /// 編集ページを表示する UserControl
    /// </summary>
    internal sealed partial class EditCtrl : UserControl
    {
        private readonly EditSeq _editSeq;

        /// <summary>
        /// Initializes a new instance of the <see cref="EditCtrl"/> class.
        /// </summary>
        public EditCtrl(EditSeq editSeq)
        {
            InitializeComponent();

            // In design mode _editSeq stays null and the labels are not set.
            if (Program.IsDesignMode) {
                return;
            }

            BM.ChangeFont(this);
            Gui.Init(this);

            _editSeq = editSeq;

            hStepLabels2.Names = new List<string> {
                                                      ResStr(1),
                                                      ResStr(2),
                                                      ResStr(3)
                                                  };

            hStepLabels2.MaxNo = 3;

            BackColor = Gui.DarkBackColor;
        }

        /// <summary>
        /// ナビゲートを行う
        /// </summary>
        /// <param name="type">遷移先の画面</param>
        public void Navigate(EditType type)
        {
            var targetPageType = type.GetTargetPageType();
            // Each Navigated event calls GoForward when the current page is not the target type,
            // and that starts another navigation, so the chain repeats until the target is
            // reached. For ThresholdSetting the first page is already the target, so no forward
            // step is taken.
            EventHandler navigateHandler = (sender, e) => {
                var page = navigationFrame.CurrentPage as KmNavigationPage;

                // ReSharper disable once PossibleNullReferenceException
                if (page.GetType() != targetPageType) {
                    page.GoForward();
                }
            };
            try {
                navigationFrame.Navigated += navigateHandler;

                navigationFrame.Navigate(
                    type.CreateFirstPage(_editSeq));
            } catch (Exception e) {
                MessageBox.Show(e.Message);
            } finally {
                // The handler is detached even when navigation throws, so later navigations do not
                // skip pages.
                navigationFrame.Navigated -= navigateHandler;
            }
        }

        /// <summary>
        /// ステップラベルの数字を更新する
        /// </summary>
        public void Draw() {
            // Both setting pages share step 3, and any other page type throws
            // NotSupportedException.
            hStepLabels2.No = navigationFrame.CurrentPage switch {
                ProcessSelectPage _ => 1,
                PathSelectPage _ => 2,
                SamplingSettingPage _ => 3,
                ThresholdSettingPage _ => 3,
                _ => throw new NotSupportedException()
                    }
            ;
        }

        private void navigationFrame_Navigated(object sender, EventArgs e)
        {
            Draw();
        }

        private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get(nameof(EditCtrl), no);
    }
}

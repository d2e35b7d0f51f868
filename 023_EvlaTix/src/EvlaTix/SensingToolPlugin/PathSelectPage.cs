/*
 * Hosts a tab control in which each page is a ConditionCtrl bound to the shared EditSeq, created
 * through CreatePage. On Load, when the edit item already has program details, tabs are added and
 * each page receives the detail with the same index. Redraws reach every page through DrawInner.
 * GoForward gathers each page's TargetSpans in tab order, stores them on the PathSelectSeq keyed
 * by tab index, and opens SettingPage only when CheckCondition passes.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Permissions;
using System.Windows.Forms;

namespace EvlaTix.SensingToolPlugin
{
    /// <summary>
    ///  工程選択ページクラス
    /// </summary>
    internal partial class PathSelectPage : KmNavigationPage
    {
        /// <summary>
        /// 編集シーケンス
        /// </summary>
        private readonly EditSeq _editSeq;
        /// <summary>
        /// Read through _editSeq on every access, so it follows whatever PathSelectSeq the edit
        /// sequence currently holds.
        /// </summary>
        internal PathSelectSeq Seq
        {
            get
            {
                return _editSeq.PathSelectSeq;
            }
        }

        internal EditSeq EditSeq
        {
            get
            {
                return _editSeq;
            }
        }



        /// <summary>
        /// 前へのボタンの有無
        /// </summary>
        public override bool CanUsePrevButton => true;
        /// <summary>
        /// 次へのボタンの有無
        /// </summary>
        public override bool CanUseNextButton => true;

        public PathSelectPage(EditSeq editSeq)
        {
            InitializeComponent();
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);

            ControlMixIn.ChangeFont(this);

            //裏で描画を初期化して表示は見えなくしておく
            Visible = false;

            _editSeq = editSeq;
            pnlMain.BackColor = Gui.BackColor;
            // The tab control calls this factory whenever it creates a page, so every new tab gets
            // a ConditionCtrl already bound to the edit sequence.
            tab.CreatePageFonc = CreatePage;
        }

        /// <summary>
        /// NにあったパスからNのユーザーコントロールを作る
        /// </summary>
        /// <returns></returns>
        private Control CreatePage()
        {
            var res = new ConditionCtrl();
            res.Init(this.EditSeq);
            return res;
        }

        private void PathSelectPage_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
                return;
            if (Seq == null)
                return;//Seqが初期化されていない。生成後は初期化されている場合が多い

            // Only runs when stored program details exist. Otherwise the tabs stay as the tab
            // control created them.
            if (_editSeq.EditItem.ProgramDetails.Count >= 1)
            {//DB内のパスに限る
                UpdateFromEditItem();
            }

            EditSeq.MainFormDraw();
             Draw();
        }

        /// <summary>
        /// EditItemの状態から絞り込んだパスを更新する
        /// </summary>
        private void UpdateFromEditItem()
        {

            SensingToolDetail edit = EditSeq.EditItem;

           // Tabs are added from the gap between the detail count and the current tab count, so
           // that pages can be paired with details by index below.
           var out0 = (edit.ProgramDetails.Count - tab.TabCount).Times();
           foreach (int i in out0)
            {
                tab.AddTab(false);
            }

            // Page i receives ProgramDetails[i], so page order must match the detail order.
            foreach (var item in tab.GetPages<ConditionCtrl>().AndIndex())
            {
                Int32 index;
                ConditionCtrl ctrl;
                (ctrl, index) = item;

                ctrl.UpdateFromEditItem(edit.ProgramDetails[index]);

            }

        }


        private void PathSelectPage_VisibleChanged(object sender, EventArgs e)
        {
            if (this.Visible)
            {//このページが表示された場合

                // The constructor hides the page, so the graphs are refreshed each time it becomes
                // visible.
                Draw();

            }
            
        }

        /// <summary>
        /// グラフの再描画
        /// </summary>
        protected override void DrawInner()
        {
            foreach(var ctrl in tab.GetPages<ConditionCtrl>())
            {
                ctrl.Draw();
            }
        }




        public override void GoForward()
        {

            // The list is built in tab page order. For example, two tabs give two span lists.
            var conditions = GetConditions().ToList();


            // Keys are positions in that list, so two tabs become keys 0 and 1, each mapped to
            // that tab's spans.
            Seq.SelectedSpans = conditions.Indexes().ToDictionary(x => x, x => conditions[x]);

            // When the check fails, the page stays where it is. The spans are already stored on
            // Seq at this point.
            if (Seq.CheckCondition().Not())
                return;

            this._editSeq.MainFormDraw();
            // The same edit sequence is passed on, so the next page sees the spans just stored.
            this.NavigationFrame.Navigate(new SettingPage(_editSeq));
        }

        /// <summary>
        /// 現在の条件を取る
        /// </summary>
        /// <returns></returns>
        List<List<PrgSpan>> GetConditions()
        {
            //変換

            var res = new List<List<PrgSpan>>();

            foreach (var ctrl in tab.GetPages<ConditionCtrl>())
            {
                // Copied so the stored conditions do not change when a tab's selection changes
                // later.
                List<PrgSpan> s = ctrl.TargetSpans.ToList();

                res.Add(s);
            }

            return res;
        }
    }
}

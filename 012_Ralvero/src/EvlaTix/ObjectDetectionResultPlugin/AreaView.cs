/*
 * Shows one area as a caption above a stack of graph views, one view per object name that the
 * detection config returns. The owner sets Seq and AreaNo, then calls Draw, which sizes the stack
 * and binds each view to an object number. ScrollTime only passes the time shift on to the views
 * that Draw has already created.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.UI;
using Ralvero.Common.Data;
using static EvlaTix.KMLib.Controls.Gui;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.ObjectDetectionResultPlugin
{
    /// <summary>
    /// エリア単位で表示
    /// </summary>
    partial class AreaView : UserControl
    {
        /// <summary>
        /// オブジェクト設定
        /// </summary>
        public MainSeq Seq { get; set; }

        /// <summary>
        /// エリア№
        /// </summary>
        public int AreaNo { get; set; }

        #region プロパティ

        ControlList<GraphView> GraphViews { get; }

        #endregion プロパティ

        #region コンストラクタ

        public AreaView() {
            InitializeComponent();

            // Clears the 600-pixel minimum width set by the designer, so the control can shrink
            // below it.
            MinimumSize = new Size( );

            GraphViews = new ControlList<GraphView>(pnlGraphs);
            // Runs for each view the list creates, and reads Seq at that moment, so Seq should be
            // set before Draw resizes the list.
            GraphViews.CtlInitMathod = ctl => {
                ctl.Init();
                ctl.ChangeFont();
                ctl.RefreshTabIndex();
                ctl.Seq = Seq;
                ctl.Dock = DockStyle.Top;
            };
        }

        #endregion コンストラクタ

        #region メソッド
        
        /// <summary>
        /// 描く
        /// </summary>
        public void Draw() {
            caption.Text = Seq.ObjectConfig.AreaNames.ValueOrDefault(AreaNo) ?? "";
            
            var objectNames = new SortedDictionary<int,string>(Seq.ObjectConfig.Detection.GetObjectNames(false, false));
            GraphViews.Resize(objectNames.Count );
            // The sorted keys go up from the smallest number while the views are taken in reverse,
            // so the smallest object number goes to the last view.
            foreach (var (no, gv) in objectNames.Keys.Zip(GraphViews.Reverse())) {
                gv.AreaNo = AreaNo;
                gv.ObjectNo = no;
                gv.Draw();
            }
        }

        /// <summary>
        /// 時間軸移動
        /// </summary>
        public void ScrollTime() {
            foreach (var graphView in GraphViews) {
                graphView.ScrollTime();
            }
        }

        #endregion メソッド
    }
}

/*
 * Wraps the code-view control from EvlaTix.KMLib, held in ctrl, as a CutViewBase view, and passes
 * most properties and methods straight through to it. The data shown comes from Seq.SelectedMc
 * unless OverrideMcSelectionSelectedMc is set; if it is, that machine's result, path and path
 * index are used instead. Init stores the sequence, subscribes to its machine changes and loads
 * ctrl. Each later machine change or override change reloads ctrl through SetResult. Highlights
 * are copied both ways between ctrl and the base view, and ctrl's selection changes are raised
 * again as SelectionChange.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using System;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.KMV.Controls
{
    /// <summary>
    /// PRGコード表示コントローラ
    /// </summary>
    public partial class PrgCodeViewCtrl : CutViewBase
    {
        /// <summary>
        /// マシン選択オーバーライドで選択されたマシン
        /// </summary>
        private CutResultSeqMcInfo OverrideMcSelectionSelectedMc;

        #region イベント
        /// <summary>
        /// プログラム部選択変更イベント
        /// </summary>
        public event EventHandler SelectionChange = (a, b) => { };
        #endregion

        #region コントローラプロパティ
        /// <summary>
        /// プログラム部のドラッグによる複数選択可否
        /// </summary>
        public bool CodeSelectEnabled
        {
            // Reads and writes go straight to ctrl; the wrapper keeps no copy of its own.
            get { return this.ctrl.CodeSelectEnabled; }
            set { this.ctrl.CodeSelectEnabled = value; }
        }
        /// <summary>
        /// ドラッグによる複数選択可否
        /// </summary>
        public bool EnableMultiSelect
        {
            get { return this.ctrl.EnableMultiSelect; }
            set { this.ctrl.EnableMultiSelect = value; }
        }

        /// <summary>
        /// 選択位置の変更通知可否	※MainWindowに対し設定する
        /// </summary>
        public bool DoSpanSelectionChange
        {
            get { return this.ctrl.DoSpanSelectionChange; }
        }
        /// <summary>
        /// 選択された全てのプログラム区間	※MainWindowから参照する
        /// </summary>
        public List<PrgSpan> SelectedAllSpans
        {
            get { return this.ctrl.SelectedAllSpans; }
        }

        /// <summary>
        /// 選択された切削条件プログラム区間
        /// </summary>
        public List<PrgSpan> SelectedSpans
        {
            get { return this.ctrl.SelectedSpans; }
        }

        /// <summary>
        /// Pgコンボボックス使用有無
        /// </summary>
        public bool PgComboEnabled
        {
            get { return this.ctrl.PgComboEnabled; }
            set { this.ctrl.PgComboEnabled = value; }
        }
        #endregion

        public PrgCodeViewCtrl()
        {
            InitializeComponent();
        }
        #region イベント処理

        private void ctrl_HighLightChange(object sender, EventArgs e)
        {
            // Copies ctrl's highlights into the base view. This direction and the one in
            // OnHighLightChange each go through Skin.TrySingleEntry under its own key string.
            Skin.TrySingleEntry("33537E14-09A1-47EF-9159-62F1B018856C", () =>
            {
                this.SetHighLights(this.ctrl.HighLights);
            });
        }

        protected override void OnHighLightChange()
        {
            Skin.TrySingleEntry("BF7E3910-0440-4BC3-989A-7F9978919741", () =>
            {
                // Pushes the base view's HighLights down into ctrl before the base class runs its
                // own handling.
                this.ctrl.SetHighLights(HighLights);
            });
            base.OnHighLightChange();
        }

        /// <summary>
        /// コントロールの選択変更
        /// </summary>
        private void ctrl_SelectionChange(object sender, EventArgs e)
        {
            // Raised again with this wrapper as the sender. The event starts with an empty
            // handler, so it can be raised when nothing has subscribed.
            this.SelectionChange(this, EventArgs.Empty);
        }

        /// <summary>
        /// 現在のパス
        /// </summary>
        private PathResult CurrentPath
        {
            get
            {
                // A set override wins over the sequence's selected machine. The three getters make
                // the same choice, so the result, path and index always come from one machine.
                if (this.OverrideMcSelectionSelectedMc != null)
                {
                    return this.OverrideMcSelectionSelectedMc.PathResult;
                }
                else
                {
                    // Seq is assigned in Init, so without an override these getters need Init to
                    // have run.
                    return Seq.SelectedMc.PathResult;
                }
            }
        }

        /// <summary>
        /// 現在のパスへのインデックス
        /// </summary>
        private int PathIndex
        {
            get
            {
                if (this.OverrideMcSelectionSelectedMc != null)
                {
                    return this.OverrideMcSelectionSelectedMc.PathIndex;
                }
                else
                {
                    return Seq.SelectedMc.PathIndex;
                }
            }
        }

        /// <summary>
        /// 現在選択されているデータ
        /// </summary>
        private ICutResult Result
        {
            get
            {
                if (this.OverrideMcSelectionSelectedMc != null)
                {
                    return this.OverrideMcSelectionSelectedMc.Result;
                }
                else
                {
                    return Seq.SelectedMc.Result;
                }
            }
        }
        #endregion

        #region パブリックメソッド
        public void Draw()
        {
            this.ctrl.Draw();
        }

        public override double GetMaxValue(CutResultTrendInfo info)
        {
            return this.ctrl.GetMaxValue(info);
        }

        public override void Init(CutResultSeq seq)
        {
            // In design mode Init returns before it stores Seq or loads ctrl.
            if (Program.IsDesignMode)
            {
                return;
            }
            this.Seq = seq;
            this.Seq.SelectedMcChanged += Seq_SelectedMcChanged;
            this.ctrl.Init(this.Result, this.CurrentPath, this.PathIndex);
        }

        private void Seq_SelectedMcChanged(object sender, EventArgs e)
        {
            // While an override is set, the getters still return the override machine, so ctrl
            // reloads the same data until the override is cleared.
            this.ctrl.SetResult(this.Result, this.CurrentPath, this.PathIndex);
        }

        /// <summary>
        /// マシン選択オーバーライドによるスクリーン選択クリア
        /// </summary>
        public void OverrideMcSelectionClearAndRedraw()
        {
            // The override is cleared before reloading so the getters fall back to Seq.SelectedMc;
            // swapping the two lines would reload the old override.
            this.OverrideMcSelectionSelectedMc = null;
            this.ctrl.SetResult(this.Result, this.CurrentPath, this.PathIndex);
        }

        /// <summary>
        /// マシン選択オーバーライドによるスクリーン選択変更
        /// </summary>
        public void OverrideMcSelectionChange(CutResultSeqMcInfo mcInfo)
        {
            // Passing null has the same effect as OverrideMcSelectionClearAndRedraw.
            this.OverrideMcSelectionSelectedMc = mcInfo;
            this.ctrl.SetResult(this.Result, this.CurrentPath, this.PathIndex);
        }

        public override void Select(DateTime date)
        {
            // Both Select overloads, SetHighLightsAndScroll and SetSelectionBackColor hand their
            // arguments to ctrl unchanged.
            ctrl.Select(date);
        }

        public void Select(int toolNo, int blockNo)
        {
            ctrl.Select(toolNo, blockNo);
        }

        public void SetHighLightsAndScroll(List<IDateTimeRange> ranges)
        {
            ctrl.SetHighLightsAndScroll(ranges);
        }

        #endregion

        public void SetSelectionBackColor(Color color)
        {
            this.ctrl.SetSelectionBackColor(color);
        }
    }
}

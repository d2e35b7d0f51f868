/*
 * A WinForms user control that lets the user pick one trend series from a combo box, draws that
 * series on a graph, and marks time ranges on it that come from program spans selected in a
 * program view. Init must run before the control loads. It stores the sequence and the caller's
 * config and keeps a snapshot in SrcConfig. Load then builds the cut-result sequence, sets up the
 * graph and the program view, restores any saved spans and sets Initialized. The editor's
 * ConfigToCtl and CtlToConfig events run the two steps of Flow, and every span or highlight change
 * ends in editor.Update(false), so Draw re-applies the highlights.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    /// <summary>
    /// SelectProcessDataCtrl.
    /// </summary>
    public partial class SelectProcessDataCtrl : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Set only by Init. Load returns early while this is null, so a control that loads without
        /// Init stays blank.
        /// </summary>
        McIndicatorMakeSeq Seq
        {
            get; set;
        }

        CutResultSeq CutResultSeq
        {
            get; set;
        }

        /// <summary>
        /// After Init this is the same list object as Seq.GraphItems, so the Visible flags that
        /// DrawGraph sets also show on the sequence's list.
        /// </summary>
        List<CutResultGraphDisplayItem> DisplayGraphItems
        {
            get;set;
        } = new List<CutResultGraphDisplayItem>();

        /// <summary>
        /// A copy of the config taken at Init. InitAndDraw copies it back into EditedConfig only
        /// when it holds target spans.
        /// </summary>
        McIndicatorManageConfig SrcConfig
        {
            get;
        } = new McIndicatorManageConfig();

        /// <summary>
        /// The object passed to Init itself, so every edit made here lands directly in the caller's
        /// config.
        /// </summary>
        McIndicatorManageConfig EditedConfig
        {
            get;
            set;
        } = new McIndicatorManageConfig();

        /// <summary>
        /// Time ranges drawn behind the graph. They are replaced by HighLightChange and pushed to
        /// the graph by Draw.
        /// </summary>
        List<IDateTimeRange> HighLights
        {
            get;
        } = new List<IDateTimeRange>();

        /// <summary>
        /// SelectProcessDataCtrl
        /// </summary>
        public SelectProcessDataCtrl()
        {
            InitializeComponent();
            // In design mode the constructor stops here, so Gui.Init and the resource captions are
            // skipped.
            if (Program.IsDesignMode) { return; }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            caption2.Text = ResStr(5);
            caption1.Text = ResStr(6);
        }


        /// <summary>
        /// MakerConfigを設定します。
        /// </summary>
        /// <param name="seq"></param>
        /// <param name="config"></param>
        public void Init(McIndicatorMakeSeq seq, McIndicatorManageConfig config)
        {
            Seq = seq;

            DisplayGraphItems = Seq.GraphItems;

            EditedConfig = config;
            // A new config with no trend name takes the trend of the first graph item.
            if (Seq.IsNewConfig && EditedConfig.TrendName.IsNullOrWhiteSpace())
            {
                var item = DisplayGraphItems.FirstOrDefault().TrendInfo;
                EditedConfig.TrendType = item.TrendType ?? default;
                EditedConfig.TrendName = item.NameWithUnit;
            }

            // The snapshot is taken after the defaults above, so SrcConfig includes them.
            SrcConfig.CopyFrom(EditedConfig);
        }

        /// <summary>
        /// EditorFlowを生成します。
        /// </summary>
        EditorFlow<SelectProcessDataCtrl> Flow
        {
            get
            {
                // A new flow is built on each access, so its steps always read the current
                // DisplayGraphItems and EditedConfig.
                var f = new EditorFlow<SelectProcessDataCtrl>(this);

                //設定情報→コントロール
                f.Add(() =>
                {

                    cboTargetData.Items.Set(
                            DisplayGraphItems.ToList((CutResultGraphDisplayItem x) => x.TrendInfo)
                            ,(CutResultTrendInfo x) => x.NameWithUnit); //表示データ一覧やプルダウンに表示される系列名

                    // A default TrendInfo is matched by TrendType alone; otherwise the full
                    // TrendInfo must be equal. For example, with three items and no match,
                    // FindIndex gives -1 and the index becomes 0. Changing SelectedIndex raises
                    // SelectedIndexChanged.
                    int power = DisplayGraphItems.FindIndex(x => EditedConfig.TrendInfoIsDefault() ? x.TrendInfo.TrendType == EditedConfig.TrendType : x.TrendInfo.Equals(EditedConfig.TrendInfo)); //DisplayGraphItemsや、EditedConfigの値はすでに設定されているはず（どっちも遡れば制御用の設定ファイルが元）
                    //見つからなかった場合、0にする
                    cboTargetData.SelectedIndex = Math.Max(power, 0);
                }
                );

                //コントロール→設定情報
                f.Add(() =>
                {
                    // With nothing selected, the config gets the default type, an empty name and a
                    // new TrendInfo.
                    var selected = cboTargetData.SelectedItem<CutResultTrendInfo>();
                    EditedConfig.TrendType = selected?.TrendType ?? default;
                    EditedConfig.TrendName = selected?.NameWithUnit?? "";

                    EditedConfig.TrendInfo = selected?.CloneAndCast<CutResultTrendInfo>() ?? new CutResultTrendInfo();
                }
                );

                return f;
            }
        }

        //
        // メッセージループ
        //
        //  -> [親フォーム]MakerConfigを「Config」にセット
        //  -> Initメソッド
        //      -> editor_SetControlStatus
        //          ⇒ CtlToConfig（UI -->Config) :
        //          ⇒ ConfigToCtl（Config-->UI):
        //  -> Initメソッドに戻る
        //  -> [親フォーム]Config→MakerConfigにセット

        /// <summary>
        /// editor ConfigToCtl
        /// ⇒ ConfigToCtl（Config-->UI):
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
            // Runs after the config has been pushed to the controls, so the highlights and the
            // graph reflect the new selection.
            Draw();
        }

        /// <summary>
        /// editor CtlToConfig
        /// ⇒ CtlToConfig（UI -->Config) :
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// 制御変更時
        /// </summary>
        public void Ctrl_Change(object sender, EventArgs e)
        {
            // Also subscribed to the graph's DisplayValueTypeChange in Load.
            editor.Update();
        }

        /// <summary>
        /// ハイライトを反映し、必要ならグラフを描く
        /// </summary>
        public void Draw()
        {
            // Highlights are applied on every call. The trend graph is drawn only once InitAndDraw
            // has finished.
            ctrlPrg.SetPgDgvFont();
            graph.HighLights.Clear();
            graph.HighLights.AddRange(HighLights);
            graph.DrawHighLight();

            if (Initialized.Not()) { return; }

            // A config that still has a default TrendInfo takes it from the current combo
            // selection.
            if (EditedConfig.TrendInfoIsDefault())
            {
                var selected = cboTargetData.SelectedItem<CutResultTrendInfo>();
                EditedConfig.TrendInfo = selected?.CloneAndCast<CutResultTrendInfo>() ?? new CutResultTrendInfo();
            }

            // Redraws only when a trend is set and it differs from GraphDrawnItem, so repeated
            // editor updates do not redraw the same series.
            if (EditedConfig.TrendInfoIsDefault().Not())
            {
                //前回描いたグラフと異なる場合のみ描き直す
                if (GraphDrawnItem == null || GraphDrawnItem.Equals(EditedConfig.TrendInfo).Not())
                {
                    DrawGraph();
                }
            }
        }

        /// <summary>
        /// InitメソッドでEditorを再度更新すると画面が乱れるのでそれを防ぐためのスーパーメソット
        /// ※再度更新したいときはこちらを使う
        /// </summary>
        /// <param name="doCtrlToConfig"></param>
        public void UpdateControlStateForced(bool doCtrlToConfig = true)
        {
            editor.Update(doCtrlToConfig);
        }

        private void cboTargetData_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Unlike Draw, this handler redraws the graph on every selection change, even when the
            // trend is unchanged.
            editor.Update();

            DrawGraph();
        }

        /// <summary>
        /// グラフを描く
        /// </summary>
        private void DrawGraph()
        {
            // ResStr(1) is the progress text. Only items whose trend equals EditedConfig.TrendInfo
            // are made visible before the graph draws.
            Skin.Progress(ResStr(1), () =>
            {
                //指標抽出ターゲットのグラフの表示物を上書きする（データキューの単純なグラフではなく、指標の演算値を抽出ターゲットのグラフへ）
                DisplayGraphItems.ForEach(x => x.Visible = x.TrendInfo.Equals(EditedConfig.TrendInfo)); //選んだやつだけを表示
                Skin.Log("CutGraph", "GraphDraw", log =>
                {
                    graph.OverwriteDisplayGraphItemsReference(DisplayGraphItems); //グラフに入れる参照先を設定する

                    graph.Draw(true);

                    GraphDrawnItem = EditedConfig.TrendInfo.CloneAndCast<CutResultTrendInfo>(); //今描いたグラフの設定を残し、次回描くときに参照する。
                    log.AddLog("UpdateCustomAxis");
                }
                );
            }
            );
        }



        /// <summary>
        /// The trend last drawn by DrawGraph; null until the first draw. Draw compares it with
        /// EditedConfig.TrendInfo.
        /// </summary>
        CutResultTrendInfo GraphDrawnItem { get; set; }



        void SetHighLights(IList<IDateTimeRange> dates)
        {
            HighLightChange(dates);
        }

        /// <summary>
        /// Load
        /// </summary>
        private void SelectProcessDataCtrl_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) { return; }

            if (Seq == null) { return; }

            // Subscribed only after the Seq check, so a control loaded without Init never reacts
            // to graph value-type changes.
            graph.DisplayValueTypeChange += Ctrl_Change;

            Skin.Progress(ResStr(2), InitAndDraw);
        }

        /// <summary>
        /// 引数の情報で初期化し、描画
        /// </summary>
        private void InitAndDraw()
        {
            // When LoadResult is null the tool number falls back to Tool.InvalidNo.
            CutResultSeq CreateSeq(ICutResult cutResult)
            {
                return new CutResultSeq(cutResult, cutResult.TargetPathNo, cutResult.LoadResult?.Config.ToolNo ?? Tool.InvalidNo, false);
            }

            //切削サイクル初期化はここ
            {
                CutResultSeq = CreateSeq(Seq.CurrentResult);
                graph.Init(CutResultSeq);
                // Overrides the designer value, turning multi-select on for this control.
                ctrlPrg.EnableMultiSelect = true;
                ctrlPrg.EnableSkipSelect = false;
                var cut = Seq.CurrentResult;
                ctrlPrg.Init(cut, cut.TargetPathResult, cut.TargetPathNo);
                Program.AddLog($"{nameof(SelectProcessDataCtrl)}.{nameof(Init)}"); //推定処理の初めだから、ログを取る時はこの辺を境にするべし
                graph.NotifyChangeToAttachedControls();
                graph.Draw(true);

                // Saved spans from Init win over the current edits only when there are any.
                // Otherwise EditedConfig keeps whatever was set since Init.
                if (SrcConfig.TargetSpans.Any()) EditedConfig.CopyFrom(SrcConfig);
                DrawSpans();
            }

            // Set last, so Draw calls made during initialisation skip the trend graph.
            Initialized = true;
        }

        private bool Initialized { get; set; }


        void SetSpan(List<PrgSpan> spanList)
        {
            // Replaces the whole list with element-wise CloneAndCast results, in the same order.
            EditedConfig.TargetSpans = spanList.ToList(x => x.CloneAndCast<PrgSpan>());
        }
        //
        // 対象プログラム行のイベントハンドラ達
        //

        /// <summary>
        /// ハイライト変更時
        /// </summary>
        private void ctrlPrg_HighLightChange(object sender, EventArgs e)
        {
            // The highlights come from the new TargetSpans, not from the program view's highlight
            // infos.
            SetSpan(ctrlPrg.SelectedSpans);
            HighLightChange(EditedConfig.TargetSpans.Cast<IDateTimeRange>().ToList());
        }

        /// <summary>
        /// 選択プログラム行から、スパンをセット
        /// </summary>
        /// <returns></returns>
        public void SetCtrlSpans()
        {
            // Code spans are stored ordered by BlockNo.
            EditedConfig.CodePrgSpans = ctrlPrg.SelectedCodePrgSpan.Select(x => x.CloneAndCast<PrgSpan>()).OrderBy(x => x.BlockNo).ToList();
            SetSpan(ctrlPrg.SelectedSpans);
        }

        /// <summary>
        /// スパンをセット
        /// </summary>
        /// <returns></returns>
        public void DrawSpans()
        {
            // The config spans are pushed into the program view and then read back by
            // SetCtrlSpans. Spans the view does not select drop out of CodePrgSpans here.
            ctrlPrg.SetSelectedSpans(EditedConfig.TargetSpans);
            ctrlPrg.Draw(); //ConfigToCtlで問題ない

            SetCtrlSpans();

            SetHighLights(EditedConfig.TargetSpans.ToList<IDateTimeRange>());

            // false skips the control-to-config step, so the spans just read back are not
            // overwritten before the controls refresh.
            editor.Update(false); //再度コントロールへ反映する。読み込んだ設定で、ヒストグラムの範囲などコントロールを更新する必要がある
        }

        public void DrawAndValidateCodes()
        {
            // Example: 5 code spans before DrawSpans and 3 after gives 5 > 3, so the message box
            // is shown.
            int cnt = EditedConfig.CodePrgSpans.Count;

            DrawSpans();

            //指定したプログラムのブロック番号と実際は合致しなかった際はメッセージを表示する。
            if (cnt > EditedConfig.CodePrgSpans.Count)
            {
                MsgBox.Show(ResStr(3),ResStr(4));
            }
        }

        /// <summary>
        /// プログラム行選択時
        /// </summary>
        private void ctrlPrg_SelectionChange(object sender, EventArgs e)
        {
            SetCtrlSpans();

            // Here the highlights come from SelectedHighlightInfos, which can differ from
            // TargetSpans.
            SetHighLights(ctrlPrg.SelectedHighlightInfos.Select(x => x.Span).ToList<IDateTimeRange>());
        }


        //
        // グラフのイベントハンドラ達
        //

        /// <summary>
        /// グラフをクリック時
        /// </summary>
        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            //選んだ瞬間の時点を探って、その切削を選択する
            ctrlPrg.Select(e.Date);
        }

        /// <summary>
        /// SOH区間の変更時
        /// </summary>
        private void HighLightChange(IList<IDateTimeRange> dates)
        {
            HighLights.Initialize(dates);
            editor.Update(false); //グラフの背景に表示するハイライトを更新するため、表示反映を実行させる
        }


        /// <summary>
        /// 設定チェック
        /// </summary>
        public bool ConfigCheck()
        {
            // Returns false only when a focused ComboBox or TextBox cannot hand focus to another
            // control.
            if (this.Visible.Not() || this.ActiveControl == null) { return true; } //　表示されていないとき、コントロールは常に正常としとく
            try
            {
                // Program-view selection events are switched off while focus moves and are
                // switched back on in finally, even if SelectNextControl throws.
                ctrlPrg.SelectionChangedDisable = true;
                var top = this.ActiveControl;

                if (top is ComboBox || top is TextBox)
                {
                    this.SelectNextControl(top, true, false, true, true); //ダウンダウンリスト内で選択移動させるとき用。リストは勝手に値を変えてくるので、確定処理を行う
                    var after = this.ActiveControl;

                    return top != after;
                }
                else
                {
                    return true; //プルダウンリスト以外は問題ない
                }
            }
            finally
            {
                ctrlPrg.SelectionChangedDisable = false;
            }
        }


        static string ResStr(int no)
        {
            // Strings are looked up by this class's name and the given number.
            return ViewerPlugin.ResStr.Get(nameof(SelectProcessDataCtrl),no);
        }
    }
}

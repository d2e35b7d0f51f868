/*
 * Edits the cost inputs of one tool element and shows the figures derived from them. Init stores
 * the sequence, the current cost info and the element. The Flow property then binds each designer
 * control to one property of Elem, with a range for the numeric boxes. It also adds
 * config-to-control steps that recompute the result labels, set panel visibility and set the
 * read-only state, plus one control-to-config step. ConfigToCtl and CtlToConfig each run a newly
 * built Flow, so Init must come first. Any edit reaches ctl_Change and is raised to the parent as
 * CtlValueChanged.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;
using System;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    /// <summary>詳細工具用のビュー</summary>
    internal partial class CostDetailToolView : UserControl
    {
        #region このViewが使用する値

        /// <summary>連番情報。</summary>
        private ConsultingSeq Seq { get; set; }

        /// <summary>現在費用。</summary>
        private ToolConsultingCurrentCostInfo Current { get; set; }

        /// <summary>工具要素。</summary>
        public ToolConsultingToolElementCostInfo Elem { get; set; }

        /// <summary>
        /// 要素のタブ名。
        /// </summary>
        public string TabName
        {
            get
            {
                // Formats resource string 1 with the element number and type name, so it reads
                // Elem directly and needs Init to have set it.
                return ResStr(1).FormatStr(Elem.No, Elem.ElemType.Name());
            }
        }


        #region プロパティ

        /// <summary>単価を表示するかどうか。</summary>
        public bool IsShowPrice { get; set; }

        /// <summary>編集不可か。</summary>
        public bool ReadOnly { get; set; }

        /// <summary>メーカーによる編集か。</summary>
        public bool IsMakerEdit { get; set; }

        #endregion

        #endregion


        #region 初期化、Initメソッドとセットアップメソッド群

        /// <summary>コンストラクタ</summary>
        public CostDetailToolView()
        {
            InitializeComponent();
            ControlMixIn.SetDoubleBuffered(this, true, true);

            // タイトルを設定する。
            pnlToolCostPerWorkpice.Header.Text = ResStr(3);
            pnlToolCostSubtotal.Header.Text = ResStr(4);
            linerPanel10.Header.Text = ResStr(5);
            pnlSaleOrDisposeCost.Header.Text = ResStr(6);
            pnlRecoatingUnitPrice.Header.Text = ResStr(7);

            // The two captions of the radio-style boolean box are replaced too; the designer
            // starts its Value at true.
            linerPanel31.Header.Text = ResStr(8);
            bolRecoatingInhouse.FalseText = ResStr(9);
            bolRecoatingInhouse.TrueText = ResStr(10);

            linerPanel8.Header.Text = ResStr(11);
            linerPanel7.Header.Text = ResStr(12);
            pnlRegrindingUnitPrice.Header.Text = ResStr(13);

            linerPanel29.Header.Text = ResStr(14);
            bolRegrindingInhouse.FalseText = ResStr(15);
            bolRegrindingInhouse.TrueText = ResStr(16);

            linerPanel5.Header.Text = ResStr(17);
            linerPanel13.Header.Text = ResStr(18);
            pnlNewToolsUnitPrice.Header.Text = ResStr(19);
            pnlInsertTime.Header.Text = ResStr(20);
            linerPanel3.Header.Text = ResStr(21);
            linerPanel2.Header.Text = ResStr(22);
            linerPanel1.Header.Text = ResStr(23);

            chkSaleOrDisposeCostEnable.Text = ResStr(24);
           chkRecoatingEnable.Text = ResStr(25);
            chkRegrindingEnable.Text = ResStr(26);

        }

        /// <summary>
        /// セットアップ。
        /// </summary>
        /// <param name="seq"></param>
        /// <param name="current"></param>
        /// <param name="toolElement"></param>
        public void Init(ConsultingSeq seq, ToolConsultingCurrentCostInfo current, ToolConsultingToolElementCostInfo toolElement)
        {
            // Only stores references and refreshes no control; call ConfigToCtl afterwards to show
            // the element's values.
            Seq = seq;
            this.Current = current;
            this.Elem = toolElement;
        }

        #endregion



        #region Flow

        /// <summary>EditorFlowを取得する。</summary>
        private EditorFlow<ToolConsultingToolElementCostInfo> Flow
        {
            get
            {
                // A new EditorFlow is built on every access, so each ConfigToCtl or CtlToConfig
                // binds to whatever Elem holds at that moment.
                EditorFlow<ToolConsultingToolElementCostInfo> flow = new EditorFlow<ToolConsultingToolElementCostInfo>(Elem);

                //      工具要素タイプ
                flow.Add(x =>
                {
                    // The element type has no property binding: the button shows the type name and
                    // is disabled for the first element or in read-only mode. The type itself is
                    // changed only through btnItemType_Click.
                    SetSelectButton(btnItemType, this.Elem.ElemType.Name(), Elem.IsFirst.Not() && ReadOnly.Not());
                });


                //      メーカー
                flow.Add(txtMaker, x => x.Maker);

                //      型番
                flow.Add(txtModel, x => x.Model);

                //      インサート等組付け作業時間
                flow.Add(numInsertTime, x => x.InsertTime, _ => ToolConsultingToolElementCostInfo.InsertTimeRange);

                //      新品単価
                flow.Add(numNewToolsUnitPrice, x => x.NewToolsUnitPrice, _ => ToolConsultingToolElementCostInfo.NewToolsUnitPriceRange);

                //      新品寿命
                flow.Add(numNewToolsLifeSpan, x => x.NewToolsLifeSpan, _ => ToolConsultingToolElementCostInfo.NewToolsLifeSpanRange);

                //      コーナー数(corner/insert)
                flow.Add(numNumberOfCorners, x => x.NumberOfCorners, _ => ToolConsultingToolElementCostInfo.NumberOfCornersRange);

                //      再研磨あり
                flow.Add(chkRegrindingEnable, x => x.RegrindingEnable);

                //      社内 / メーカー再研磨
                flow.Add(bolRegrindingInhouse, x => x.RegrindingInhouse);

                //      再研磨単価
                flow.Add(numRegrindingUnitPrice, x => x.RegrindingUnitPrice, _ => ToolConsultingToolElementCostInfo.RegrindingUnitPriceRange);

                //      再研磨品の寿命
                flow.Add(numRegrindingLifeSpan, x => x.RegrindingLifeSpan, _ => ToolConsultingToolElementCostInfo.RegrindingLifeSpanRange);

                //      再研磨可能回数
                flow.Add(numNumberOfCanBeRegrinding, x => x.NumberOfCanBeRegrinding,
                    _ => ToolConsultingToolElementCostInfo.NumberOfCanBeRegrindingRange);

                //      再コーティングあり
                flow.Add(chkRecoatingEnable, x => x.RecoatingEnable);

                //      社内 / メーカー再コーティング
                flow.Add(bolRecoatingInhouse, x => x.RecoatingInhouse);

                //      再コーティング単価
                flow.Add(numRecoatingUnitPrice, x => x.RecoatingUnitPrice, _ => ToolConsultingToolElementCostInfo.RecoatingUnitPriceRange);

                //      売却益(プラス値), 処分コスト(マイナス値）を考慮
                flow.Add(chkSaleOrDisposeCostEnable, x => x.SaleOrDisposeCostEnable);

                //      売却益(プラス値), 処分コスト(マイナス値）
                flow.Add(numSaleOrDisposeCost, x => x.SaleOrDisposeCost, _ => ToolConsultingToolElementCostInfo.SaleOrDisposeCostRange);

                // Derived values are recomputed from Elem and Current.Basic on every ConfigToCtl.
                // The "0" format drops decimals by rounding, for example 1234.4 shows as "1234".
                flow.AddConfigToCtl(() =>
                {
                    var one = this.Elem.ToCalc(Current.Basic);
                    lblNumberOfTotalCanMachineProcess.Text = one.NumberOfTotalCanMachineProcess.ToString("0");
                    lblToolCostSubtotal.Text = one.ToolCostSubtotal.ToString("0");
                    lblToolCostPerWorkpice.Text = one.ToolCostPerWorkpice.ToString("0");
                });

                // Visibility follows the stored Elem values, so ticking a checkbox hides or shows
                // its area only after CtlToConfig and then ConfigToCtl have run. Example: with
                // IsShowPrice false and IsMakerEdit true, the unit-price rows stay visible but the
                // subtotal and per-workpiece rows are hidden. The sale/dispose row also needs its
                // enable flag.
                flow.AddConfigToCtl(() =>
                {
                    pnlInsertTime.Visible = Current.Basic.HumanCostEnable;
                    pnlRegrindingArea.Visible = Elem.RegrindingEnable;
                    pnlRecoatingArea.Visible = Elem.RecoatingEnable;
                    pnlNewToolsUnitPrice.Visible = IsShowPrice || IsMakerEdit;
                    pnlRegrindingUnitPrice.Visible = IsShowPrice || IsMakerEdit;
                    pnlRecoatingUnitPrice.Visible = IsShowPrice || IsMakerEdit;
                    pnlSaleOrDisposeCost.Visible = Elem.SaleOrDisposeCostEnable && (IsShowPrice || IsMakerEdit);
                    pnlToolCostSubtotal.Visible = IsShowPrice;
                    pnlToolCostPerWorkpice.Visible = IsShowPrice;
                });

                flow.AddConfigToCtl(() =>
                {
                    // Lists the same 16 controls bound above. btnItemType is left out because its
                    // Enabled is set in the first step. A newly bound input must be added here
                    // too, or it stays editable in read-only mode.
                    foreach (var ctl in new Control[]
                    {
                        txtMaker, txtModel, numInsertTime, numNewToolsUnitPrice, numNewToolsLifeSpan,
                        numNumberOfCorners, chkRegrindingEnable, bolRegrindingInhouse,
                        numRegrindingUnitPrice, numRegrindingLifeSpan, numNumberOfCanBeRegrinding,
                        chkRecoatingEnable, bolRecoatingInhouse, numRecoatingUnitPrice,
                        chkSaleOrDisposeCostEnable, numSaleOrDisposeCost
                    })
                    {
                        ctl.Enabled = ReadOnly.Not();
                    }
                });

                // Runs on CtlToConfig. With regrinding on and a regrinding life of 0, it copies
                // the new-tool life, for example 0 becomes 500 when the new life is 500. With
                // regrinding off, a 0 is kept.
                flow.AddCtlToConfig(() =>
                {
                    //  再研磨品寿命が0の場合は新品寿命を使う
                    if (Elem.RegrindingLifeSpan == 0 && Elem.RegrindingEnable)
                    {
                        Elem.RegrindingLifeSpan = Elem.NewToolsLifeSpan;
                    }
                });

                return flow;
            }
        }

        public void ConfigToCtl()
        {
            // Pushes Elem into the controls and then runs the added config-to-control steps above.
            Flow.ConfigToCtl();
        }

        public void CtlToConfig()
        {
            // Reads the bound controls back into Elem and then runs the regrinding-life default
            // step.
            Flow.CtlToConfig();
        }

        public void CtlValidate()
        {
        }

        /// <summary>値変更イベント。</summary>
        public event EventHandler CtlValueChanged = (e, s) => { };

        /// <summary>ボタンとテキスト欄をセットにした処理し共通化する私用メソッド。</summary>
        private static void SetSelectButton(Button btn, string text, bool enabled = true)
        {
            btn.Enabled = enabled;
            // A blank name on an enabled button shows resource string 2 as a prompt instead. A
            // disabled button with a blank name shows empty text.
            btn.Text = ((text.IsNullOrWhiteSpace()) && enabled) ? ResStr(2) : text;
        }

        /// <summary>値が変更された時の処理。親に通知する。</summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            // Every bound control's Validated, ValueChanged or CheckedChanged handler ends here.
            // The event starts with an empty handler, so raising it needs no null check.
            CtlValueChanged(this, EventArgs.Empty);
        }

        #endregion

        private void CostDetailToolView_Load(object sender, System.EventArgs e)
        {

        }


        private void btnItemType_Click(object sender, EventArgs e)
        {
            KmSelectForm<ToolConsultingToolElementType> dlg = new KmSelectForm<ToolConsultingToolElementType>();
            // Offers every element type except None, with a null name shown as an empty string.
            // The current type is preselected at the next line.
            dlg.SetItems(ToolConsultingToolElementTypeMixIn.GetAll().Where(x => x != ToolConsultingToolElementType.None)
                .ToList(), x => x.Name() ?? "");
            dlg.SelectedValue = this.Elem.ElemType;
            DialogResult dialogResult = dlg.ShowDialogAndDispose(this);
            dialogResult.IfNotOkThenCancel();
            // Writes the choice straight into Elem and notifies the parent. The button text
            // changes only when ConfigToCtl next runs.
            this.Elem.ElemType = dlg.SelectedValue;
            CtlValueChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// Looks up strings by this view's class name and a number. The constructor uses 3 to 26,
        /// the button prompt 2 and TabName 1.
        /// </summary>
        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get(nameof(CostDetailToolView), no);
    }
}

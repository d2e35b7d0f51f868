/*
 * Lets the user pick one machine from a tree, optionally narrowed by a serial-number text, and
 * shows that machine's details plus one document view per document type. The shared Seq object
 * holds the chosen machine and the filter text. The editor's ConfigToCtl and CtlToConfig events
 * run the Flow wiring, which copies values between the controls and Seq. Draw then refreshes the
 * header and the document views from Seq.
 */
using EvlaTix.ViewerPluginBase;
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using GalleVio;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.McDocuments;
using System.Linq;
using System.Collections.Generic;

namespace EvlaTix.McDocumentPlugin
{
    /// <summary>McDocumentSeqのウィンドウ</summary>
    internal partial class McDocumentForm : KMLib.Forms.MdiChildFormBase
    {
        public override string MenuId { get { return ViewerPlugin.MenuId; } }

        /// <summary>Obsolete: Use another constructor!!!</summary>
        [System.Obsolete("Use another constructor!!!")]
        public McDocumentForm() : this(seq: null) { }


        /// <summary>Seqアクセス</summary>
        McDocumentSeq Seq { get; }

        /// <summary>ドキュメント一覧ビュー</summary>
        ControlList<McDocumentInfosView> DocViews { get; }

        /// <summary>コンストラクタ</summary>
        public McDocumentForm(McDocumentSeq seq)
        {
            InitializeComponent();
            // In the designer the constructor stops here, so resource texts, Seq and the document
            // views are never set up.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            label1.Text = ResStr(1); // "||機番絞り込み||";
            labelEx4.Text = ResStr(2); // "||メーカ連絡先(メール)||";
            labelEx2.Text = ResStr(3); // "||メーカ連作先(TEL)||";
            labelEx9.Text = ResStr(4); // "||メーカ担当者||";
            labelEx11.Text = ResStr(5); // "||メーカ名||"
            labelEx13.Text = ResStr(6); // "||機番||";
            Text = ResStr(7); // "||設備マニュアル||";

            Seq = seq;

            DocViews = new ControlList<McDocumentInfosView>(pnlDocs);
            // This initializer gives each document view the same Seq as this form and docks it to
            // the top of pnlDocs.
            DocViews.CtlInitMathod = x =>
            {
                Gui.Init(x);
                x.ChangeFont();
                x.Seq = Seq;
                x.Dock = DockStyle.Top;
            };

            editor.StartEnterToTab(this);
            editor.Update(false);

            Draw();
        }


        /// <summary>再描画する</summary>
        public void Draw()
        {
            this.BeginInvokeIfRequired(() =>
            {
                // With no machine selected the main area is hidden, and each label falls back to
                // an empty string instead of null.
                pnlMain.Visible = Seq.Mc != null;
                picMc.Image = Seq.McImage;
                lblMcName.Text = Seq.Mc?.McStr(" - ") ?? "";
                lblSerialNo.Text = Seq.Mc?.SerialNo ?? "";
                lblMakerName.Text = Seq.Mc?.MachineMakerName ?? "";
                lblMakerStaffName.Text = Seq.Mc?.MachineMakerStaffName ?? "";
                lblMakerTell.Text = Seq.Mc?.MachineMakerTell ?? "";
                lblMakerMail.Text = Seq.Mc?.MachineMakerMail ?? "";

                // There is one view per document type, and the types are assigned in reverse
                // order. With types A, B and C, view 0 shows C, view 1 shows B and view 2 shows A.
                DocViews.Resize(McDocumentTypeMixIn.GetAll().Count, (McDocumentInfosView)null);
                foreach ((var x, var index) in McDocumentTypeMixIn.GetAll().ToArray().Reverse().ToList().AndIndex())
                {
                    var view = DocViews[index];
                    view.Type = x;
                    view.Draw();
                }
            });
        }


        /// <summary>McDocumentForm_Load</summary>
        private void McDocumentForm_Load(object sender, System.EventArgs e)
        {
            ctvMc.Mcs = Seq.Mcs;
        }


        /// <summary>配線</summary>
        private EditorFlow<McDocumentSeq> Flow
        {
            get
            {
                // A new flow is built on every access, so each ConfigToCtl or CtlToConfig call
                // uses fresh wiring over the current Seq.
                var flow = new EditorFlow<McDocumentSeq>(Seq);

                flow.Add(txtSerialNo, x => x.SerialNoFilter);

                flow.AddConfigToCtl(() =>
                {
                    // The tree gets a one-item selection, or an empty one when Seq.Mc is null.
                    var mcs = new List<MachineInfo>();
                    if (Seq.Mc != null) mcs.Add(Seq.Mc);
                    ctvMc.SetSelectedValues(mcs);
                });
                flow.AddCtlToConfig(() =>
                {
                    // Only the first selected machine is kept; with nothing selected Seq.Mc
                    // becomes null.
                    Seq.Mc = ctvMc.GetSelectedValues().FirstOrDefault();
                });
                // Draw is added after the selection step, so the redraw sees the updated state.
                flow.AddConfigToCtl(Draw);

                return flow;
            }
        }

        /// <summary>To View</summary>
        private void editor_ConfigToCtl(object sender, System.EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        /// <summary>From View</summary>
        private void editor_CtlToConfig(object sender, System.EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>選択機械変更</summary>
        private void ctvMc_SelectedValuesChanged(object sender, System.EventArgs e)
        {
            editor.Update();
        }


        /// <summary>機番検索文字列バリデート</summary>
        private void txtSerialNo_Validated(object sender, System.EventArgs e)
        {
            // The editor update runs first, so that SerialNoFilter, which is bound to txtSerialNo,
            // holds the typed text before the filter is built from it.
            editor.Update();

            if(Seq.SerialNoFilter.IsNullOrWhiteSpace())
            {
                // Every filter requires logging support on the machine's major type. Non-blank
                // text also needs a case-insensitive serial match; for example, "ab" matches
                // "XAB12".
                ctvMc.SetFilter(mc => mc.MajorType.LoggingSupport());
            }
            else
            {
                ctvMc.SetFilter(mc => mc.MajorType.LoggingSupport() && mc.SerialNo.ContainsIgnoreCase(Seq.SerialNoFilter));
            }

            Draw();
        }


        /// <summary>リソース文字列</summary>
        static string ResStr(int no)
        {
            // Texts are looked up by this form's class name together with the given number.
            return ViewerPlugin.ResStr.Get(nameof(McDocumentForm), no);
        }
    }
}

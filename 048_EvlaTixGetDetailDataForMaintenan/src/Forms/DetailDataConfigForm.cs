/*
 * Lets the user pick target equipment, choose data types, mail recipients and a span in minutes,
 * and send a detail-data request built from `Seq.RequestData`. On load, the equipment cache is
 * refreshed on a background task under a progress display, and the controls are locked until it
 * finishes. The `editor` component drives data flow. Its ConfigToCtl handler fills the controls
 * from `RequestData` and calls Draw. Its CtlToConfig handler copies the control values back, and
 * `ctrl_Change` starts that copy whenever a list or the span box is validated. Sending runs the
 * Seq checks first, then stamps requester details, then calls `Seq.Request`.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.GetDetailDataForMaintenancePlugin.Forms
{
    /// <summary>
    /// 詳細データ取得要求フォーム
    /// </summary>
    public partial class DetailDataConfigForm : KMLib.Forms.KmDialogBase
    {
        /// <summary>
        /// 処理コントローラ
        /// </summary>
        internal Seq Seq
        {
            // Because `RequestData` forwards to `Seq.RequestData` on every access, assigning a
            // different Seq changes which request every handler reads and writes.
            get;
            set;
        } = new Seq();

        /// <summary>
        /// 詳細データ取得要求データ
        /// </summary>
        private GalleVio.SqlServerModel.DetailDataForMaintenanceRequestData RequestData => Seq.RequestData;

        /// <summary>
        /// 詳細データ取得時間(分)の有効範囲
        /// </summary>
        private Range<int> DataSpanRange => new Range<int>(1, 10, 1);

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DetailDataConfigForm()
        {
            // In design mode the constructor returns right after `InitializeComponent`, so theming
            // and resource captions are skipped and the designer shows the `||`-wrapped
            // placeholder texts.
            InitializeComponent();

            // デザインモードの場合はここで終了
            if (Program.IsDesignMode) return;

            // ビジュアルスタイルの適用
            KMLib.Controls.Gui.Init(this);

            // フォントの変更
            ControlMixIn.ChangeFont(this);

            // TabIndex順序の設定
            ControlMixIn.RefreshTabIndex(this);

            // グルーピングコントロールのキャプション変更
            this.btnClose.Text = ResStr(5);
            // This method uses resource numbers 5 to 15 for captions. Numbers 1 to 4 are used by
            // the progress and result messages in the load and send handlers.
            this.btnMcSelect.Text = ResStr(6);
            this.caption1.Text = ResStr(7);
            this.label3.Text = ResStr(8);
            this.label4.Text = ResStr(9);
            this.label2.Text = ResStr(10);
            this.label1.Text = ResStr(11);
            this.caption2.Text = ResStr(12);
            this.btnSendRequest.Text = ResStr(13);
            this.caption3.Text = ResStr(14);
            this.Text = ResStr(15);

            // The darker table color shows in the margins and arrow columns between the three step
            // panels. The panels themselves get the normal background and a lighter border.
            tableLayoutPanel1.BackColor = KMLib.Controls.Gui.DarkBackColor;
            this.pnlStep1.BackColor = KMLib.Controls.Gui.BackColor;
            this.pnlStep2.BackColor = KMLib.Controls.Gui.BackColor;
            this.pnlStep3.BackColor = KMLib.Controls.Gui.BackColor;
            this.pnlStep1.BorderColor = KMLib.Controls.Gui.LightBackColor;
            this.pnlStep2.BorderColor = KMLib.Controls.Gui.LightBackColor;
            this.pnlStep3.BorderColor = KMLib.Controls.Gui.LightBackColor;

            // チェックリストの文字色
            this.checkListAddress.ForeColor = KMLib.Controls.Gui.TextColor;
            this.checkListData.ForeColor = KMLib.Controls.Gui.TextColor;

        }

        /// <summary>
        /// フォームロード
        /// </summary>
        private void DetailDataConfigForm_Load(object sender, EventArgs e)
        {
            // 全てのコントロールをロック
            SetChildControlsEnabled(false);

            // 非同期で実行
            AsyncWork.StartNow(() =>
            {
                // The finally block re-enables the controls locked before the task started, even
                // when the cache refresh or the redraw throws. Without it, the form would stay
                // disabled.
                try
                {
                    // 進捗処理表示指定
                    Skin.Progress(ResStr(1), () =>
                    {
                        // 設備一覧キャッシュ更新
                        Seq.RefreshMcs();
                    });

                    // 初期値設定
                    this.Invoke(new Action(() =>
                    {
                        // Configからコントロールへ再描画
                        editor.Update(false);
                    }));
                }
                finally
                {
                    // Invoke moves the control work back to the form's UI thread, because this
                    // lambda runs inside the asynchronous work item.
                    this.Invoke(new Action(() =>
                    {
                        // 全てのコントロールをアンロック
                        SetChildControlsEnabled(true);
                    }));
                }
            });
        }

        /// <summary>
        /// 登録ボタン
        /// </summary>
        private void btnSendRequest_Click(object sender, EventArgs e)
        {
            // 画面の内容チェック
            if (!Seq.CheckRequestData()) return;

            // 詳細データ取得実施可能チェック
            if (!Seq.CheckMcOperation()) return;

            // `uc` only shortens the repeated access to the application config used for the
            // requester fields below.
            var uc = Program.Viewer.Config.App;

            // ログイン者情報をリクエストデータへ格納
            RequestData.RequestUserAddress = Program.Viewer.Config.UserMailAddress;
            // The requester fields are filled only after both Seq checks pass. They are
            // overwritten on every send, so they always reflect the current login and machine
            // name.
            RequestData.RequestCompany = uc.UserCompanyName;
            RequestData.RequestDepartment = uc.Department;
            RequestData.RequestDivision = uc.Division;
            RequestData.RequestPlace = uc.Place;
            RequestData.RequestGroup = uc.Group;
            RequestData.RequestPersonalName = uc.PersonalName;
            RequestData.RequestPcName = System.Environment.MachineName;

            // 進捗処理表示指定
            bool isSuccess = Skin.Progress<bool>(ResStr(2), () =>
            {
                // The boolean from `Seq.Request` is passed out through the progress call. On
                // false, the error text shown comes from `Program.LastErrMsg`.
                return Seq.Request();
            });

            // 取得要求処理が成功したかどうか
            if (isSuccess)
            {
                // 成功を通知
                MsgBox.Show(string.Format(ResStr(3)));
            }
            else
            {
                // エラーが発生したので通知して終了
                MsgBox.Show(string.Format(ResStr(4), Program.LastErrMsg));
            }
        }

        /// <summary>
        /// 閉じるボタン
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// 設備選択ボタン
        /// </summary>
        private void btnMcSelect_Click(object sender, EventArgs e)
        {
            // 設備を選択する
            Seq.SelectMcs(this);

            // Configからコントロールへ再描画
            editor.Update(false);
        }

        /// <summary>
        /// データから表示へ反映
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // 対象設備
            var targetMc = Seq.GetTargetMc();
            // With no target equipment, the data list keeps whatever items it had, while the
            // address list and span are still set. Draw then hides the whole data panel.
            if (targetMc != null)
            {
                // 設備に対応した対象データの追加
                var dataList = GalleVio.Enums.DetailDataForMaintenanceTypeMixin.GetList(targetMc.NcLibGuid);
                // The offered data types depend on the selected equipment's `NcLibGuid`, so the
                // list is rebuilt on each redraw. SelectItems then re-checks the entries stored in
                // `TargetDataList`.
                checkListData.SetItems(dataList, x => GalleVio.Enums.DetailDataForMaintenanceTypeMixin.GetItemStr(x));

                // チェック状態
                checkListData.SelectItems(RequestData.TargetDataList);
            }

            // 送信アドレスの追加
            checkListAddress.SetItems(GalleVio.Enums.DetailDataForMaintenanceAddressTypeMixin.GetAll(), x => GalleVio.Enums.DetailDataForMaintenanceAddressTypeMixin.Name(x));

            // チェック状態
            checkListAddress.SelectItems(RequestData.SendAddressList);

            // 取得時間
            numDataGetSpan.SetValue(RequestData.DataSpan, DataSpanRange);

            // 描画更新
            Draw();
        }

        /// <summary>
        /// 表示内容更新
        /// </summary>
        private void Draw()
        {
            // 対象設備が存在しなければ次のステップを非表示にする
            pnlDataConfig.Visible = Seq.GetTargetMc() != null;

            // 選択設備表示欄
            var targetMc = Seq.GetTargetMc();
            // Lines of the equipment description are joined with `"\n"` so the label shows several
            // rows. With no selection, the label is cleared.
            lblSelectedMc.Text = (targetMc != null) ? targetMc.ToDisplayStringWithCountry("\n") : "";
        }

        /// <summary>
        /// 表示からデータへ反映
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Without target equipment the handler leaves `RequestData` untouched. Otherwise all
            // three values are taken from the controls: the span is converted from the NumericBox
            // decimal, which SetValue was given the bounds 1 and 10.
            if (Seq.GetTargetMc() == null) return;

            // 取得データ対象
            RequestData.TargetDataList = checkListData.SelectedItems<GalleVio.Enums.DetailDataForMaintenanceType>();

            // 取得したデータの送信先
            RequestData.SendAddressList = checkListAddress.SelectedItems<GalleVio.Enums.DetailDataForMaintenanceAddressType>();

            // 取得時間
            RequestData.DataSpan = numDataGetSpan.Value.ToInt();
        }


        /// <summary>
        /// 検証
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // リクエストデータの妥当性検証
            Seq.ValidateRequestData();
        }

        /// <summary>
        /// いずれかのコントロールが変更された
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            // コントロールからコンフィグへデータを格納する
            editor.Update();
        }

        /// <summary>
        /// リソース文字列の取得
        /// </summary>
        private static string ResStr(int no)
        {
            // All strings are looked up under the key `"DetailDataConfigForm"` plus a number, so
            // renumbering a resource changes the text of every caller using that number.
            return ViewerPlugin.ResStr.Get("DetailDataConfigForm", no);
        }

    }
}

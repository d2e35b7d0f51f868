/*
 * Base wizard page that lists photo history in a grid filtered by a begin/end date range and feeds
 * the selected photo back into the sequence's config. Derived pages supply the data through the
 * virtual members: Photos, PhotoId, SetPhoto, RefreshPhotos, RefreshImage and Message. Control
 * flow runs through the editor component: its ConfigToCtl, CtlToConfig, Validate and AfterUpdate
 * events call the Flow built from Seq, which is read from Tag, so Tag must hold a
 * ConfigEditSeqBase before the page loads. Loading or pressing the update button re-queries photos
 * inside a progress display and refills the grid, while selection changes write the chosen photo
 * back and redraw.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLL.Configs;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using KmLib = EvlaTix.KMLib;

using EvlaTix.ViewerPluginBase;

namespace EvlaTix.RemoteCameraPlugin
{
    internal partial class HistoryPageBase : EvlaTix.KMLib.Controls.KmNavigationPage
    {
        #region 定数

        #endregion

        #region コンストラクタ、デストラクタ

        /// <summary>
        /// Builds the designer controls first, then stops in design mode before Gui.Init and
        /// localisation, so the designer keeps the placeholder texts.
        /// </summary>
        public HistoryPageBase()
        {
            InitializeComponent();

            if (Program.IsDesignMode == true)
                return;
            KmLib.Controls.Gui.Init( this );

            // コントロールの表示文字列を表示言語に合わせて設定します。
            btnUpdate.Text = ResStr(2);

            label1.Text = ResStr(3);

            // The filler column clmDummy is not localised; it keeps its empty header and takes the
            // remaining width.
            clmDate.HeaderText = ResStr(4);
            clmToolCutDist.HeaderText = ResStr(5); 
            clmSumProcessTime.HeaderText = ResStr(6); 
            clmWorkNum.HeaderText = ResStr(7); 
            clmCutForceIntegralValue.HeaderText = ResStr(8); 
            clmHasCuttingChipsChange.HeaderText = ResStr(9); 
            clmCuttingChipsChangeDate.HeaderText = ResStr(10); 
            clmGain.HeaderText = ResStr(11);
            clmExposure.HeaderText = ResStr(12);
            clmResolution.HeaderText = ResStr(13);
            clmWorkPartsName.HeaderText = ResStr(14);
            clmWorkPartsNo.HeaderText = ResStr(15);
            clmWorkId.HeaderText = ResStr(16);
            clmProcessName.HeaderText = ResStr(17);
            clmMainPrgNo.HeaderText = ResStr(18);
            clmToolName.HeaderText = ResStr(19);
            clmToolNo.HeaderText = ResStr(20);

        }
        #endregion

        #region プロパティ

        /// <summary>
        /// The as-cast yields null when Tag is not a ConfigEditSeqBase; Config, Flow and GoForward
        /// all read through this property.
        /// </summary>
        ConfigEditSeqBase Seq
        {
            get
            {
                return Tag as ConfigEditSeqBase;
            }
        }

        IImageJudgeConfig Config
        {
            get
            {
                return Seq.Config;
            }
        }


        /// <summary>
        /// Both navigation buttons are always enabled; nothing here checks page state before
        /// allowing them.
        /// </summary>
        public override bool CanUsePrevButton
        {
            get
            {
                return true;
            }
        }

        public override bool CanUseNextButton
        {
            get
            {
                return true;
            }
        }

        #endregion

        #region フォームイベント

        /// <summary>
        /// フォームロード時の処理。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void TargetSelectPage_Load( object sender, EventArgs e )
        {
            if (Program.IsDesignMode == true)
                return;

            // Message is read once at load, so a derived page's text must be ready by then.
            lblDetail.Text = Message;

            editor.Update( false );
            // Passing false lets a derived RefreshPhotos skip a reload on load, whereas the update
            // button passes true.
            RefreshAndDraw( false );
        } 
        
        #region ボタンコントロールのイベント
        /// <summary>
        /// [次へ]ボタン押下時の処理。
        /// </summary>
        public override void GoForward()
        {
            // Pulls the current control values into the config before ValidateFinal runs, so
            // validation sees the latest dates and selection.
            editor.Update();

            ValidateFinal();

            NavigationFrame.Navigate(Seq.CreateNextPage(this));
        }
        #endregion
        #endregion

        #region 内部メソッド
        #region 描画
        /// <summary>
        /// フォームコントロールに画像データを描画します。
        /// 継承先では override メソッドで再実装します。
        /// </summary>
        protected override void DrawInner() { }
        #endregion

        #region コントロールコールバック
        /// <summary>
        /// Bound to the date pickers' Validated event, so a new date is applied when focus leaves
        /// the picker; this handler itself does not call RefreshPhotos.
        /// </summary>
        private void ctrl_Changed(object sender, EventArgs e)
        {
            if (Program.IsDesignMode == true)
                return;

            editor.Update();
        }

        #endregion

        #region 値の読込、反映

        protected EditorFlow<ConfigEditSeqBase> Flow
        {
            get
            {
                // A new flow is built on every access, so its lambdas always act on the sequence
                // currently held in Tag; the steps are registered in the order written below.
                var res = new EditorFlow<ConfigEditSeqBase>( Seq );

                res.Add( dtSearchBeginDate, x => x.Config.SearchBeginDate );
                res.Add( dtSearchEndDate, x => x.Config.SearchEndDate );

                // Shows or hides the six tool-related columns together according to the judge
                // type; the other columns are always left visible.
                res.Add( () =>
                {
                    // 選択された画像判定タイプには以下の指標が対しているかにより表示を制御する
                    bool toolSupport = Config.ImageJudgeType.ToolSupport();
                    clmToolCutDist.Visible = toolSupport;
                    clmSumProcessTime.Visible = toolSupport;
                    clmWorkNum.Visible = toolSupport;
                    clmCutForceIntegralValue.Visible = toolSupport;
                    clmHasCuttingChipsChange.Visible = toolSupport;
                    clmCuttingChipsChangeDate.Visible = toolSupport;
                } );

                res.AddConfigToCtl( () =>
                {
                    // 一覧に取得した履歴データを設定する
                    grid.RefreshRows( Photos, (row, photo) =>
                    {
                        row.Cell( clmDate ).Value = photo.Date.ToYYMMDD_HHMMSS();
                        // Formatted to three decimals, e.g. 1.5 becomes "1.500".
                        row.Cell( clmToolCutDist ).Value = photo.ToolCutDist.ToString( "0.000" );
                        row.Cell( clmSumProcessTime ).Value = photo.SumProcessTime.ToString( "0.000" );
                        row.Cell( clmWorkNum ).Value = photo.WorkNum;
                        row.Cell( clmCutForceIntegralValue ).Value = photo.CutForceIntegralValue.ToString( "0.000" );
                        // A circle appears only when a change date exists; a null date gives an
                        // empty cell, never a cross.
                        row.Cell( clmHasCuttingChipsChange ).Value = (photo.CuttingChipsChangeDate == null ? "" : true.ToCircleOrCross());
                        row.Cell( clmCuttingChipsChangeDate ).Value = photo.CuttingChipsChangeDate;
                        row.Cell( clmGain ).Value = photo.Gain;
                        row.Cell( clmExposure ).Value = photo.Exposure;
                        row.Cell( clmResolution ).Value = photo.Resolution;
                        row.Cell( clmToolName ).Value = photo.ToolName;
                        // The invalid tool number is shown as a blank cell instead of the sentinel
                        // value.
                        row.Cell( clmToolNo ).Value = photo.ToolNo == ToolHelper.InvalidNo ? "" : photo.ToolNo;
                        row.Cell( clmWorkPartsName ).Value = photo.WorkPartsName;
                        row.Cell( clmWorkPartsNo ).Value = photo.WorkPartsNo;
                        row.Cell( clmWorkId ).Value = photo.WorkId;
                        row.Cell( clmProcessName ).Value = photo.ProcessName;
                        row.Cell( clmMainPrgNo ).Value = photo.MainPrgNo;
                    } );

                    // 選択中行を未選択にしておく
                    grid.ClearSelection();

                    // 復元前に登録された履歴指定PhotoIdと一致する画像を探して、一致した行を選択する
                    foreach( var row in grid.Rows.ToList() )
                    {
                        // ClearSelection above ensures only matching rows end up selected; a row
                        // without a Photo counts as Id "", so it matches an empty PhotoId such as
                        // the base class returns.
                        if ((row.TagOrDefault<Photo>()?.Id ?? "") == this.PhotoId)
                            row.Selected = true;
                    }

                    // 画像一覧の各行の幅を、セルのデータによって自動調整する。
                    grid.AutoResizeColumns();
                } );

                // Passes the first selected row's photo, or null when nothing is selected or the
                // row carries no Photo, to SetPhoto.
                res.AddCtlToConfig( () =>
                {
                    // 選択中の行から画像を特定して設定する
                    this.SetPhoto( this.grid.SelectedRows.ToList().FirstOrDefault()?.TagOrDefault<Photo>() );
                } );

                // 戻る前に常に再描画
                res.AddConfigToCtl( Draw );

                return res;
            }
        }


        /// <summary>
        /// コントロール群に値を設定するイベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_ConfigToCtl( object sender, EventArgs e )
        {
            // Each event builds a fresh Flow, so the column visibility and grid contents reflect
            // the config at that moment.
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// コントロール群から値を取り出すイベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editor_CtlToConfig( object sender, EventArgs e )
        {
            Flow.CtlToConfig();
        }
        #endregion

        #region 正当性確認

        private void editor_Validate( object sender, EventArgs e )
        {
            // The null-conditional skips validation when Config is null.
            Config?.Validate();
        }
        #endregion

        #region インスタンスへの値反映

        private void editor_AfterUpdate( object sender, EventArgs e )
        {
            // Redraws after each editor update so the display follows the config.
            Draw();
        }

        #endregion
        #endregion

        #region イベント

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // true forces RefreshPhotos to reload, in contrast to the initial load.
            RefreshAndDraw( true );
        }

        private void RefreshAndDraw( bool force )
        {
            // Runs the search and the editor refresh under a progress display labelled with
            // ResStr(1); editor.Update comes after RefreshPhotos so the grid is filled from the
            // new Photos.
            Skin.Progress(ResStr(1), () =>
            {
                // 絞込み条件で再検索
                RefreshPhotos( force );

                // 絞込み条件で再検索した後は常にRefresh結果を反映する
                editor.Update(false);
            });
        }

        /// <summary>
        /// グリッドの選択行変更時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void grid_SelectionChanged(object sender, EventArgs e)
        {
            // Runs the editor so the newly selected row reaches SetPhoto through the flow's
            // CtlToConfig step.
            editor.Update();
        }

        /// <summary>
        /// グリッドのセルダブルクリック時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void grid_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // ヘッダ部はクリックしない
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            // 画面クリア（いったん管理インスタンスに反映)
            editor.Update();

            // 現在のパラメータで画像読み込み
            var image = RefreshImage();

            // The base RefreshImage returns null, so the dialog shows no image unless a derived
            // page overrides it. The image is the sequence's cached one, so only the form is disposed.
            using (var form = new ImageForm
            {
                Image = image,
            })
                form.ShowDialog();
        }
        #endregion

        #region 継承先でオーバーライドする仮想 Method

        /// <summary>
        /// 確定ボタン押下時のValidateイベント
        /// </summary>
        protected virtual void ValidateFinal()
        {
        }

        /// <summary>
        /// 現在リフレッシュされた一覧状態
        /// </summary>
        protected virtual List<Photo> Photos
        {
            get
            {
                // The base returns a new empty list on each read, so the grid stays empty unless a
                // derived page overrides this.
                return new List<Photo>();
            }
        }

        /// <summary>
        /// 復元前の履歴で指定されているPhotoId
        /// </summary>
        protected virtual string PhotoId
        {
            get
            {
                // The base value "" combines with the matching rule in the grid fill: rows without
                // a Photo are then selected.
                return "";
            }
        }

        /// <summary>
        /// 選択された画像
        /// </summary>
        /// <param name="photo"></param>
        protected virtual void SetPhoto( Photo photo )
        {
        }

        /// <summary>
        /// No-op in the base; force is true from the update button and false from load.
        /// </summary>
        public virtual void RefreshPhotos(bool force)
        {
        }
        
        public virtual Bitmap RefreshImage()
        {
            // Returns null in the base, so the double-click dialog opens without an image unless
            // overridden.
            return null;
        }

        public virtual string Message
        {
            get
            {
                // Shown in lblDetail when the page loads; the base leaves the label empty.
                return "";
            }
        }
        #endregion

        #region プライベートメソッド

        #region 定数取得

        /// <summary>
        /// 言語設定に応じた文字列を返します。
        /// </summary>
        /// <param name="no">文字列のID</param>
        private static string ResStr(int no)
        {
            // Looks up the string by number in the "HistoryPageBase" section for the current
            // display language.
            return ViewerPlugin.ResStr.Get("HistoryPageBase", no);
        }
        #endregion
        #endregion
    }
}

/*
 * Lets the user create or edit one custom export setting: the target data type, the output file
 * path, and for each column whether it is exported and under which header name. The constructor
 * fills two separate ExportCustomInfo objects from the caller's value. OrigInfo is kept as a
 * snapshot, and Info is the working copy that the caller reads back. The Editor component's
 * ConfigToCtl, CtlToConfig and Validate events are routed to a freshly built EditorFlow and to
 * Info.Validate. Control changes, grid cell edits and the buttons call editor.Update so the
 * controls and Info stay in step.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.HistoryExports;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Forms
{
    public partial class HistoryExportCustomInfoForm : KmDialogBase
    {
        #region Members

        /// <summary>
        /// 編集開始時の情報
        /// </summary>
        private readonly ExportCustomInfo OrigInfo = new ExportCustomInfo();

        /// <summary>
        /// 操作中の情報
        /// </summary>
        public ExportCustomInfo Info { get; } = new ExportCustomInfo();

        #endregion

        #region Constructor

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="config"></param>
        /// <param name="info"></param>
        public HistoryExportCustomInfoForm(HistoryExportCustomConfig config, ExportCustomInfo info = null)
        {
            InitializeComponent();

            this.RefreshTabIndex();
            this.ChangeFont();

            Gui.Init(this);

            // Designer texts are placeholders; every visible caption is replaced by a numbered
            // string from this form's resource section, using numbers 3 to 11 here.
            btnCancel.Text = ResStr(3);

            //以下、Parts
            label1.Text = ResStr(4);

            caption1.Text = ResStr(5);
            clmOut.HeaderText = ResStr(6);
            clmSrcHeaderName.HeaderText = ResStr(7);
            clmOutHeaderName.HeaderText = ResStr(8);

            label2.Text = ResStr(9);

            label4.Text = ResStr(10);

            //以下、Forms
            this.Text = ResStr(11);

            // Edit mode means the caller passed an existing setting; it is passed on to
            // CheckValidate when OK is pressed.
            IsEditMode = info != null;

            if (info == null)
            {
                // A new setting starts enabled, and its column list is fully rebuilt for the
                // default target type.
                info = new ExportCustomInfo
                {
                    Enabled = true,
                };
                info.RefreshColumns(fullReset: true);
            }

            this.Config = config;

            // Both objects are filled with CopyFrom rather than assigned, so the form works on its
            // own instances and OrigInfo stays available for the cancel check and for restoring
            // columns.
            OrigInfo.CopyFrom(info);
            Info.CopyFrom(info);
        }
        #endregion

        #region Properties

        /// <summary>
        /// 編集モード
        /// </summary>
        public bool IsEditMode { get; }

        /// <summary>
        /// コンフィグ
        /// </summary>
        private HistoryExportCustomConfig Config { get; }

        /// <summary>
        /// トラップスイッチ付き対象データ
        /// </summary>
        private HistoryExportType TargetTypeWithTrapped
        {
            get { return Info.TargetType; }
            set
            {
                // Re-selecting the current type must not clear the column list, or the user's
                // column edits would be lost.
                if (Info.TargetType == value)
                {
                    return;
                }

                Info.TargetType = value;

                // Columns depend on the target type, so they are always replaced. Example: the
                // original type A has edited columns; switching to B builds fresh columns, and
                // switching back to A restores A's columns as they were when the dialog opened,
                // not the edits made before switching.
                Info.CustomColumns.Clear();
                if (value == OrigInfo.TargetType)
                {
                    Info.CustomColumns.AddRange(OrigInfo.CustomColumns.ToDictionary(
                        x => x.Key,
                        x =>
                        {
                            // Each column is copied so later grid edits change Info but never
                            // OrigInfo.
                            var ret = new ExportCustomColumnInfo();
                            ret.CopyFrom(x.Value);
                            return ret;
                        }));
                }
                else
                {
                    // Any other type gets a fully reset column list.
                    Info.RefreshColumns(fullReset: true);
                }
            }
        }

        /// <summary>
        /// 情報をコントロールにコピーするフロー
        /// </summary>
        private EditorFlow<ExportCustomInfo> Flow
        {
            get
            {
                // A new flow is built on every access, so each ConfigToCtl or CtlToConfig call
                // works against the current Info; the combo box is bound through
                // TargetTypeWithTrapped so a type change also resets the columns.
                var ret = new EditorFlow<ExportCustomInfo>(Info);
                // ------------------------------
                ret.Add(() =>
                {
                    // The combo box lists every export type, showing its Name().
                    cboTargetData.Items.Set(
                        HistoryExportTypeMixin.GetAll(),
                        x => x.Name());
                });
                // ------------------------------
                ret.Add(cboTargetData, info => TargetTypeWithTrapped);
                // ------------------------------
                ret.Add(txtOutPath, info => info.OutputPath);
                // ------------------------------
                ret.AddConfigToCtl(() =>
                {
                    // Maps each grid display property of the target type to its header text, with
                    // line breaks turned into spaces; for example "Start\r\nTime" becomes "Start
                    // Time".
                    var srcHeaderNames = Info.TargetType.GetGridDisplayInfos().ToDictionary(
                        x => x.DisplayProperty,
                        x => x.Header.ReplaceCRLF(" "));

                    // One row per entry in Info.CustomColumns; CtlToConfig later reads each row's
                    // tag back as the same key/value pair.
                    dgv.RefreshRows(Info.CustomColumns.ToList(), (row, kvp) =>
                    {
                        // Enables the select-all menu on the output check column.
                        row.Cell(clmOut).AsCheckEx().AllSelectMenuUse = true;
                        // データ
                        row.Cell(clmOut).AsCheckEx().Value = kvp.Value.Out;
                        // 元の列名
                        row.Cell(clmSrcHeaderName).Value = srcHeaderNames.ValueOrDefault(
                            kvp.Key, "");
                        // 出力する列名
                        row.Cell(clmOutHeaderName).Value = kvp.Value.OutHeaderName;
                        // 出力する列名は変更可能なので、色分けを戻しておく
                        row.Cell(clmOutHeaderName).Style.BackColor = System.Drawing.Color.White;
                        // The output header name is editable, so its colors are set back to white
                        // and black.
                        row.Cell(clmOutHeaderName).Style.ForeColor = System.Drawing.Color.Black;
                    });
                    // Rows are resized after filling so that all cell contents fit.
                    dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
                });
                // ------------------------------
                ret.AddCtlToConfig(() =>
                {
                    // ------------------------------
                    foreach (var row in dgv.Rows.ToList())
                    {
                        // Writes the check state and header name back through the tagged pair's
                        // Value into the matching column info.
                        var kvp = row.TagOrDefault<KeyValuePair<string, ExportCustomColumnInfo>>();

                        // An unset check cell counts as not exported.
                        kvp.Value.Out = row.Cell(clmOut).AsCheckEx().GetValue(false);
                        // An empty header cell is stored as null.
                        kvp.Value.OutHeaderName = row.Cell(clmOutHeaderName).GetValue<string>(null);
                    }
                });
                // ------------------------------
                return ret;
            }
        }

        #endregion

        #region Methods

        // ------------------------------
        /// <summary>
        /// 変更を処理します。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Copies Info into the controls, including rebuilding the grid rows.
            Flow.ConfigToCtl();
        }

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void editor_Validate(object sender, EventArgs e)
        {
            // Validation is left to the info object itself.
            Info.Validate();
        }

        /// <summary>
        /// 状態の更新を処理します。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Reads the combo box, path text and grid back into Info.
            Flow.CtlToConfig();
        }

        /// <summary>
        /// 関連付けられたコントロールの値が変更されたときに発生するイベント。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void ctrl_change(object sender, EventArgs e)
        {
            // Wired to both the path text box's Validated event and the combo box's
            // SelectedIndexChanged event.
            editor.Update();
        }

        /// <summary>
        /// 編集が終了した時に呼び出されます。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            // Each committed cell edit is pushed through the editor so Info follows the grid.
            editor.Update();
        }

        /// <summary>
        /// Close ボタンがクリックされたときの処理を行います。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Updating first makes sure pending control values are in Info before it is compared
            // with OrigInfo.
            editor.Update();

            // 変更があった場合の確認ダイアログ
            if (!Info.Equals(OrigInfo)
                && MsgBox.Show(ResStr(1),
                    ResStr(2), MsgBoxButtons.YesNo | MsgBoxButtons.Question).IsNotOk())
            {
                // The dialog stays open when the confirmation result is not OK.
                return;
            }

            // Info is not reset here; the caller decides what to do on Cancel.
            this.DialogResult = DialogResult.Cancel;
        }

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void btnOk_Click(object sender, EventArgs e)
        { 
            // Pulls the latest control values into Info before checking it.
            editor.Update();

            // 出力する列がなしとかはエラーとする
            Info.CheckValidate(Config, IsEditMode);

            // Reached only if CheckValidate returns normally, so a failed check leaves the dialog
            // open.
            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// 初回表示時、編集領域の値を更新するメソッド
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void HistoryExportForm_Load(object sender, EventArgs e)
        {
            // Fills the controls from Info when the form is first shown.
            editor.Update(false);
        }

        /// <summary>
        /// 出力先編集ボタンが押されたときの処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode", Justification = "Called as event handler from the designer.")]

        private void btnEditOutPath_Click(object sender, EventArgs e)
        {
            var path = Info.OutputPath;

            // 指定されていない場合は、デフォルトのパスを設定
            if (path.IsNullOrEmpty())
            {
                // With no path set, the default is the program's document folder plus the target
                // type's file name.
                path = Program.DocPath + @"\" + Info.TargetType.FileName();
            }

            // The dialog offers xlsx files, starting from the current or default path; an empty
            // result leaves OutputPath unchanged.
            path = Utils.SelectWriteFile(this, "xlsx", path);
            if (path.IsNullOrEmpty())
            {
                return;
            }

            Info.OutputPath = path;

            // Info was changed directly rather than through txtOutPath, so the editor is updated
            // with false, as on load, to refresh the controls.
            editor.Update(false);
        }
        /// <summary>
        /// 指定したIDの文字列リソースを取得
        /// </summary>
        private static string ResStr(int no)
        {
            // Strings are looked up by this form's name and the given number.
            return Program.ResStr.Get("HistoryExportCustomInfoForm", no);
        }
        #endregion
    }
}

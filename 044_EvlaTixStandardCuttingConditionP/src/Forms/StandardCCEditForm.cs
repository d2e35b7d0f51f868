/*
 * Sets up the condition-management form around a StandardCuttingConditionSeq. The constructor
 * initializes the designer controls, stores Seq, builds the Flow and replaces the designer texts
 * with resource strings. The properties hold the shared state that the other partial files use:
 * the selected condition ID, the loaded work materials, the column groups that decide between
 * picking and typing, and the numeric ranges set on each column. Tool info and work-material
 * categories are read from the viewer's database manager on each access.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;

using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using System.Windows.Forms;
using GalleVio.StandardCuttingConditions;
using GalleVio;

namespace EvlaTix.StandardCuttingConditionPlugin.Forms {
    public partial class StandardCCEditForm : MdiChildFormBase {
        private IContainer components;
        /// <summary>
        /// This is the ID of the condition in the selected row, or empty; the delete handler and
        /// Draw depend on it.
        /// </summary>
        private string SelectedGuid { get; set; } = "";
        /// <summary>
        /// The list is filled on load and stays empty until then, so material codes show blank in
        /// any grid filled before it.
        /// </summary>
        List<WorkMaterial> WorkMaterials { get; set; } = new();

        #region ---- プロパティ ----
        /// <summary>画面を構成しているコントロールをアップデートするためのヘルパー</summary>
        Ralvero.Common.UI.EditorFlow<StandardCCEditForm> Flow { get; set; }
        /// <summary>
        /// 一覧を更新する必要があるか
        /// </summary>
        bool ListRefresh { get; set; }
        /// <summary>順序</summary>
        StandardCuttingConditionSeq Seq { get; }
        #endregion

        #region ---- 初期化 ----
        /// <summary>コンストラクタ</summary>
        [Obsolete("Use another constructor!!!")]
        public StandardCCEditForm() : this(null!) { }
        /// <summary>
        /// In design mode the constructor stops after InitializeComponent, leaving Seq null and
        /// Flow unset; Draw checks for the null Seq.
        /// </summary>
        public StandardCCEditForm(StandardCuttingConditionSeq seq) : base() {
            InitializeComponent();

            if (ViewerPluginBase.Program.IsDesignMode) { return; }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            Seq = seq;
            CreateFlow();

            #region 列名
            // Header texts come from resource entries 1 to 19 and replace the designer's
            // placeholder headers.
            clmId.HeaderText = ResStr(1);
            clmToolMajorType.HeaderText = ResStr(2);
            clmToolMinorType.HeaderText = ResStr(3);
            clmWorkMaterial.HeaderText = ResStr(4);
            clmToolDiaMin.HeaderText = ResStr(5);
            clmToolDiaMax.HeaderText = ResStr(6);
            clmLength_DiaMax.HeaderText = ResStr(7);
            clmCuttingRoughness.HeaderText = ResStr(8);
            clmCutSpeed.HeaderText = ResStr(9);
            clmMmPerRev.HeaderText = ResStr(10);
            clmMmPerTooth.HeaderText = ResStr(11);
            clmToolChipMaker.HeaderText = ResStr(12);
            clmToolModelNo.HeaderText = ResStr(13);
            clmToolName.HeaderText = ResStr(14);
            clmCutterHeadMaker.HeaderText = ResStr(15);
            clmCutterHeadModelNo.HeaderText = ResStr(16);
            clmToolSubstrate.HeaderText = ResStr(17);
            clmCutterHeadType.HeaderText = ResStr(18);
            clmUpdateDate.HeaderText = ResStr(19);
            #endregion

            #region コントロールテキスト
            btnUpdate.Text = ResStr(42); // 更新
            dateRangeCtrl.Text = ResStr(43); // 期間
            btnCondDelete.Text = ResStr(44); // 条件削除
            btnCondAdd.Text = ResStr(45); // 条件追加
            btnEditCancel.Text = ResStr(46); // 編集中止
            btnEditEnd.Text = ResStr(47); // 編集完了
            btnEdit.Text = ResStr(48); // 編集
            btnMenu.Text = ResStr(49); // メニュー
            tsmExcelTemplate.Text = ResStr(50); // Excelテンプレート出力
            tsmExcelExport.Text = ResStr(51); // Excelエクスポート
            tsmExcelImport.Text = ResStr(52); // Excelインポート

            this.ConfigTitle = ResStr(53); // 検索条件
            this.Text = ResStr(54); // 標準加工条件管理
            #endregion

            #region その他コントロールの設定
            // Every column's minimum width is raised to 100, which overrides the 80 the designer
            // gives two of them.
            foreach (DataGridViewColumn x in dgv.Columns) { x.MinimumWidth = 100; }
            #endregion
        }
        
        #endregion

        #region ---- #IMdiContents ----
        public override string MenuId => ViewerPlugin.StandardCuttingConditionMenuId;
        #endregion

        #region ---- #プロパティ(ローカル) ----
        List<WorkMaterialCategory> WorkMaterialCategory => ViewerPluginBase.Program.Viewer.DbManager.WorkMaterialCategorys;
        /// <summary>検索条件</summary>
        StandardCuttingConditionSearchArgs Config => Seq.Config;
        /// <summary>
        /// Ranges and column lists are built anew on each access, so a change here takes effect the
        /// next time ConditionToDgv or an event handler reads them.
        /// </summary>
        Range<double> CutSpeedRange => new Range<double>(0.0, 2000.0, 0.001);
        ToolInfos Infos => ViewerPluginBase.Program.Viewer.DbManager.ToolInfos;
        /// <summary>
        /// These columns are edited through a picker instead of by typing. dgv_CellBeginEdit checks
        /// against this list, and ShowListSelect returns null for any column in it that it does not
        /// handle.
        /// </summary>
        List<DataGridViewColumn> ListSelectClms => new() {
            clmToolMajorType,
            clmToolMinorType,
            clmWorkMaterial,
            clmCuttingRoughness,
            clmToolChipMaker,
            clmCutterHeadMaker,
            clmToolSubstrate,
            clmCutterHeadType,
        };
        Range<double> NumericCellRange => new Range<double>(0.0, 99999.999, 0.001);
        /// <summary>
        /// This collects the DataGridViewNumericColumn columns in grid order: the three diameter
        /// and length columns, cutting speed and the two feeds.
        /// </summary>
        List<DataGridViewColumn> NumericClms {
            get {
                var ret = new List<DataGridViewColumn>();
                foreach (DataGridViewColumn c in dgv.Columns) {
                    if (!(c is DataGridViewNumericColumn clm)) { continue; }
                    ret.Add(clm);
                }
                return ret;
            }
        }
        Range<double> PerRevRange => new Range<double>(0.0, 10.0, 0.001);
        Range<double> PerToothRange => new Range<double>(0.0, 10.0, 0.001);
        /// <summary>
        /// This returns the same object as Infos; both read the database manager's ToolInfos on
        /// each access.
        /// </summary>
        ToolInfos ToolInfos => ViewerPluginBase.Program.Viewer.DbManager.ToolInfos;
        /// <summary>
        /// These are the free-text columns that dgv_CellValueChanged checks for invalid characters.
        /// </summary>
        List<DataGridViewColumn> StrInputClms => new() {
            clmCutterHeadModelNo,
            clmToolModelNo,
            clmToolName,
        };
        
        #endregion

        /// <summary>
        /// Looks up text by this form's key and an entry number.
        /// </summary>
        static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get("StandardCCEditForm", no);
        }
    }
}

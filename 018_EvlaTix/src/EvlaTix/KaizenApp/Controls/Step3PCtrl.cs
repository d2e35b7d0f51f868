/*
 * Builds the potential list screen. Draw with refreshGraphData set creates the action buttons and
 * searches the potentials for Seq. It stores the work material and tool category in Config, sizes
 * dgvData, then calls InitDgv for the header rows and DrawDgv for the data rows and the two tool
 * grids. Config.Step3PToolCategory is written first because InitDgv and DrawDgv both read its
 * IsDrill flag to choose between feed-per-revolution and feed-per-cutter labels and values.
 * Lengths and speeds go through AccountLengthUnit, and "mm" in header text is replaced by that
 * unit's name.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMVL.KaizenApps;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using static EvlaTix.KMLib.AnyClass;
using static EvlaTix.KaizenApp.KaizenAppMixIns;
using GalleVio;
using KmL = EvlaTix.KMLib;
using KPLib = EvlaTix.ViewerPluginBase.Program;
using MicsDb = GalleVio.AzureDb;
using MicsEnum = GalleVio.Enums;
using MicsModel = GalleVio.SqlServerModel;
namespace EvlaTix.KaizenApp.Controls
{
	/// <summary>
	///  STEP3 潜在能力リスト
	/// </summary>
	/// <threadsafety static="true" instance="false"/>
	internal partial class Step3PCtrl : StepCtrlBase

	{
		#region プロパティ

		#region private

		/// <summary>
		///  表示データのヘッダ・不使用データ行のオフセット
		/// </summary>
		private const int DataHeaderOffset = 2;

		/// <summary>
		///  現在の潜在能力
		/// </summary>
		private Step3PotentialData CurrentPotential { get; set; }

		/// <summary>
		///  工具情報
		/// </summary>
		private ToolInfos ToolInfos
		{
			// Read from the viewer's DbManager on each access; nothing is cached here.
			get { return KPLib.Viewer.DbManager.ToolInfos; }
		}

		/// <summary>
		///  被削材
		/// </summary>
		private List<GalleVio.WorkMaterial> WorkMaterials
		{
			// Also read from DbManager on each access; DrawDgv looks up the standard condition's
			// material code here.
			get { return KPLib.Viewer.DbManager.WorkMaterials; }
		}
		#endregion

		#endregion

		#region 初期化

		#region public

		/// <summary>
		/// 現在の設定をコントロールに反映
		/// </summary>
		public override void ConfigToCtl()
		{
		}

		/// <summary>
		/// 現在のコントロールを設定に反映
		/// </summary>
		public override void CtlToConfig()
		{
		}

		/// <summary>
		/// 初期化
		/// </summary>
		public override void Init()
		{
		}

		/// <summary>
		/// 再描画
		/// </summary>
		/// <param name="refreshGraphData">グラフデータを更新するかどうか</param>
		public override void Draw(bool refreshGraphData = false)
		{
			// All refresh work runs inside the progress call; when refreshGraphData is false the
			// callback does nothing, so the grids keep their previous contents.
			Skin.Progress(ResStr(2), () =>
			{
				//グラフデータの更新
				if (refreshGraphData)
				{
					//アクションボタン作成
					{
						// The functions found for Seq become the buttons of
						// menuButtonsImproveLoad, which is the child of elementHost1.
						var fun = KaizenFunc.GetFuncs(Seq);
						Step3Funcs.InitButtons(menuButtonsImproveLoad, MenuCategory.EfDetail, Seq, fun);
					}

					// Actionのうち、最大のものを選択
					// Inviewで選ばれた加工を対象にすると、データ数が少ないなどにより改善できない場合がある
					CurrentPotential = PotentialSeq.SearchPotentials(Seq);

					//表示に使用する工具と被削材のカテゴリを保存する
					Config.Step3PotentialWorkMaterial = CurrentPotential.GetWorkMaterial();
					// Both values must be set before InitDgv and DrawDgv run, since both read
					// Config.Step3PToolCategory.IsDrill.
					Config.Step3PToolCategory         = CurrentPotential.GetToolCategory();

					//DataGridViewに表示
					var data = CurrentPotential.GetDgvDatas();
					// Two extra rows hold the header text, so 3 data rows give RowCount 5, with
					// data in rows 2 to 4. With no data, rows 0 and 1 still exist for InitDgv to
					// write into.
					dgvData.RowCount = data.Count + DataHeaderOffset;  // ヘッダ行
					// Must follow the RowCount assignment, because InitDgv writes into rows 0 and
					// 1.
					InitDgv();
					// The condition with the latest ProcessBeginDate is passed; FirstOrDefault
					// gives null when Conditions is empty, and DrawDgv then clears both tool
					// grids.
					DrawDgv(data, CurrentPotential.Conditions.OrderByDescending(x => x.ProcessBeginDate).FirstOrDefault());
				}
			});
		}

		/// <summary>
		/// データグリッドビュー描画
		/// </summary>
		/// <param name="dataList"> 表示データ </param>
		/// <param name="cond">工具情報</param>
		private void DrawDgv(List<Step3PotentialDgvData> dataList, MicsDb.CuttingCondition2 cond)
		{
			// バーグラフのXaxisの最大
			var xMax = dataList.Sum((x) => { return x.Potential; });

			// 工具カテゴリがドリルかどうか
			var isDrill = Config.Step3PToolCategory.IsDrill;
			for (int i = 0; i < dataList.Count; ++i)
			{
				// Data row i lands at row i + 2, below the two header rows.
				var rowIndex = i + DataHeaderOffset;  // ヘッダ行
				var data     = dataList[i];

				// セルごとに入力する
				dgvData[0, rowIndex].Value = data.ModalF.ToString("0.###");
				// "0.###" keeps up to three decimals and drops trailing zeros, so 1.2000 shows as
				// "1.2".
				dgvData[1, rowIndex].Value = data.ModalS.ToString("0.###");

				// Drills show feed per revolution, other tools feed per cutter; InitDgv picks the
				// column 2 label the same way (ResStr 70 or 10).
				double perCutter = isDrill ? data.FeedPerRev : data.FeedPerCutter;
				// The value passes through MmToInch with the account's length unit before
				// formatting.
				dgvData[2, rowIndex].Value = MmToInch
				(
					AccountLengthUnit
				 ,	perCutter
				).ToString("0.###");
				// Cutting speed passes through MeterToYard with the account unit; header text
				// holding "m/min" is only rewritten to "yard/min" by the cell overload of
				// SetHeaderLengthText.
				dgvData[3, rowIndex].Value = MeterToYard
				(
					AccountLengthUnit
				 ,	data.CutSpeed
				).ToString("0.###");

				// Columns 4 to 7 repeat the layout of columns 0 to 3 using the standard-condition
				// values.
				dgvData[4, rowIndex].Value = data.StModalF.ToString("0.###");
				dgvData[5, rowIndex].Value = data.StModalS.ToString("0.###");

				// Same drill choice as column 2, with the header from ResStr 71 or 14.
				double stCutter = isDrill ? data.StFeedPerRev : data.StFeedPerCutter;
				dgvData[6, rowIndex].Value = MmToInch
				(
					AccountLengthUnit,
					stCutter
				).ToString("0.###");
				dgvData[7, rowIndex].Value = MeterToYard
				(
					AccountLengthUnit
				 ,	data.StCutSpeed
				).ToString("0.###");

				//工程名
				dgvData[8, rowIndex].Value = data.ProgramNames;

				//ポテンシャル
				dgvData[9, rowIndex]      = new DataGridViewHBarChartCell();
				// Column 9 gets a new bar-chart cell on every draw, and AsHBarChart returns it
				// typed so the chart properties can be set.
				var cell                  = dgvData[9, rowIndex].AsHBarChart();
				cell.ChartValue           = data.Potential;
				cell.BarStyle             = Steema.TeeChart.Styles.BarStyles.Rectangle;
				cell.ChartColor           = Config.SelectedGraphType.GraphColor(OperationType.Potential);
				cell.Value                = data.Potential.ToString("0.###");
				cell.ChartRightMargin     = 10; // chart右側の余白設定
				// Each bar is scaled against the sum of all potentials: potentials 2, 3 and 5 give
				// an axis of 10, so the bars fill 20%, 30% and 50%.
				cell.XAxisMax             = xMax; // X軸 最大値
			}

			// カットの情報がnullならリターン
			if (cond == null)
			{
				// With no condition, dgvStTool and dgvTool are emptied and their column widths are
				// not touched in this pass.
				dgvStTool.Rows.Clear();
				dgvTool.Rows.Clear();
				return;
			}

			// The standard-tool grid always shows exactly one row, built from the condition's
			// StandardCuttingCondition.
			dgvStTool.RowCount = 1;
			var sCond          = cond.StandardCuttingCondition;
			DataGridViewRow row = dgvStTool.Rows[0];
			row.Cell(clmStMajorCategory).Value = ToolInfos.FindCategory(sCond.ToolCategory).GetName();
			row.Cell(clmStMinorCategory).Value = ToolInfos.FindSubcategory(sCond.ToolSubcategory).GetName();
			// An unknown work material shows as an empty string instead of failing.
			row.Cell(clmStWorkMaterial).Value =
				WorkMaterials.FindWorkMaterial(sCond.WorkMaterial)?.MaterialCode ?? "";
			row.Cell(clmStToolDiaMin).Value        = sCond.ToolDiaMin;
			row.Cell(clmStToolDiaMax).Value        = sCond.ToolDiaMax;
			row.Cell(clmStL_D).Value               = sCond.Length_DiaMax;
			row.Cell(clmStProcessType).Value       = sCond.CuttingRoughnessType.NameStandard();
			row.Cell(clmStToolCutSpeed).Value      = sCond.CutSpeed;
			row.Cell(clmStStToolPerRev).Value      = sCond.MmPerRev;
			row.Cell(clmStToolPerCutter).Value     = sCond.MmPerTooth;
			row.Cell(clmStToolMaker).Value         = ToolInfos.FindManufacture(sCond.ToolChipMaker).GetName();
			row.Cell(clmStToolModel).Value         = sCond.ToolModelNo;
			row.Cell(clmStToolName).Value          = sCond.ToolName;
			row.Cell(clmStCutterHeadMaker).Value   = ToolInfos.FindManufacture(sCond.CutterHeadMaker).GetName();
			row.Cell(clmStCutterHeadModel).Value   = sCond.CutterHeadModelNo;
			row.Cell(clmStToolSubstrate).Value     = ToolInfos.FindSubstrate(sCond.ToolSubstrate).GetName();
			row.Cell(clmStToolTipType).Value       = sCond.CutterHeadTypeEnum.Name();

			//セル高さ 自動調整
			dgvStTool.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
			// Row heights are fitted to the content first, then the grid's own height is adjusted.
			dgvStTool.ResizeAutoHeight();

			//工具情報
			{
				// The tool grid also holds a single row, describing the tool of the selected
				// condition.
				dgvTool.RowCount = 1;
				dgvTool[clmToolNo, 0].Value = cond.ToolNo;
				dgvTool[clmToolName, 0].Value = cond.ToolName;
				dgvTool[clmToolMajorCategory, 0].Value = ToolInfos.FindCategory(cond.ToolCategory).GetName();
				dgvTool[clmToolMinorCategory, 0].Value = ToolInfos.FindSubcategory(cond.ToolSubcategory).GetName();
				dgvTool[clmCutterCount, 0].Value = cond.CutterCount;
				// A missing diameter shows as 0. "G6" keeps six significant digits, so 12.3456789
				// becomes "12.3457".
				dgvTool[clmToolDia, 0].Value = MmToInch
				(
					AccountLengthUnit, cond.ToolDiameter ?? 0.0
				).ToString("G6");
				dgvTool[clmToolLength, 0].Value = MmToInch
				(
					AccountLengthUnit, cond.SetLength ?? 0.0
				).ToString("G6");
				dgvTool[clmToolMaker, 0].Value = ToolInfos.FindManufacture(cond.ToolChipMaker).GetName();
				dgvTool[clmToolModelNo, 0].Value = cond.ToolModelNo;
				dgvTool[clmToolMaterial, 0].Value = ToolInfos.FindSubstrate(cond.ToolSubstrate).GetName();
				// A null roughness is cast as -1 to ProcessType before its standard name is taken.
				dgvTool[clmRough, 0].Value = ((GalleVio.ProcessType)(cond.CuttingRoughness ?? -1)).NameStandard();
				dgvTool[clmNoseR, 0].Value = MmToInch
				(
					AccountLengthUnit, cond.NoseR ?? 0.0
				).ToString("G6");
				// A null head type is cast as 0 to ToolHeadType.
				dgvTool[clmTipType, 0].Value = ((GalleVio.ToolHeadType)(cond.CutterHeadType ?? 0)).Name();
				// Enabled shows resource text 3, otherwise a cross mark.
				dgvTool[clmAngleHead, 0].Value = cond.AngleHeadEnabled ? ResStr(3) : "✕";
				dgvTool[clmLD, 0].Value = (cond.SetLengthPerDia ?? 0.0).ToString("G6");
				dgvTool[clmCutterHeadMaker, 0].Value = ToolInfos.FindManufacture(cond.CutterHeadMaker).GetName();
				dgvTool[clmCutterHeadNum, 0].Value = cond.CutterHeadModelNo;
				dgvTool[clmHolderNum, 0].Value = cond.HolderModelNo;
				dgvTool[clmArborNum, 0].Value = cond.ArborModelNo;
				// Unlike the other lengths in this row, the converted value is stored as a number
				// without a format string.
				dgvTool[clmArborDia, 0].Value =  MmToInch(AccountLengthUnit, cond.ConnectionArborDia);
			}

			// 最小幅を100pixcelにする
			foreach (DataGridViewColumn c in dgvStTool.Columns)
			{
				// Setting every minimum to 100 here overrides the 80 that InitDgv set for narrow
				// columns, so after a draw with a condition no column is narrower than 100.
				c.MinimumWidth = 100;
			}
			foreach (DataGridViewColumn c in dgvTool.Columns)
			{
				c.MinimumWidth = 100;
			}
			// AllCells then widens columns to fit header and cell text, above the 100 minimum.
			dgvStTool.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
			dgvTool.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
		}

		/// <summary>
		/// ポテンシャルリスト初期化
		/// </summary>
		private void InitDgv()
		{
			// 列幅調整
			for (int i = 0; i < dgvTool.ColumnCount; ++i)
			{
				// Columns whose minimum is at most 100 drop to 80; clmToolMaker starts at 130 and
				// keeps it until DrawDgv sets every minimum to 100.
				if (dgvTool.Columns[i].MinimumWidth <= 100)
				{
					dgvTool.Columns[i].MinimumWidth = 80;
				}
			}

			// セルプロパティ
			dgvData.Rows[DataHeaderOffset-1].Height = 60;
			// Row 1 holds the sub-headers; its height is set to 60 and its text is centered.
			dgvData.Rows[DataHeaderOffset-1].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

			//固定範囲ヘッダ
			dgvData[0, 0].SetSpan(4, 1);
			dgvData[4, 0].SetSpan(4, 1);
			dgvData[8, 0].SetSpan(1, 2);
			dgvData[9, 0].SetSpan(1, 2);

			//取得
			bool isDrill = Config.Step3PToolCategory.IsDrill;
			//ヘッダ合成行
			dgvData[0, 0].Value = ResStr(4);
			dgvData[4, 0].Value = ResStr(5);
			dgvData[8, 0].Value = ResStr(6);
			dgvData[9, 0].Value = ResStr(7);

			//テキスト合成
			dgvData[0, 1].Value = ResStr(8);
			dgvData[1, 1].Value = ResStr(9);
			dgvData[2, 1].Value = isDrill ? ResStr(70) : ResStr(10);
			dgvData[3, 1].Value = ResStr(11);
			dgvData[4, 1].Value = ResStr(12);
			dgvData[5, 1].Value = ResStr(13);
			dgvData[6, 1].Value = isDrill ? ResStr(71) : ResStr(14);
			dgvData[7, 1].Value = ResStr(15);

			//高さ 自動調整
			dgvData.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

#region 工具情報
			//ヘッダーセル
			clmToolNo.HeaderText            = ResStr(32);
			clmToolName.HeaderText          = ResStr(33);
			clmToolMajorCategory.HeaderText = ResStr(34);
			clmToolMinorCategory.HeaderText = ResStr(35);
			clmCutterCount.HeaderText       = ResStr(36);
			clmToolDia.HeaderText           = ResStr(37);
			clmToolLength.HeaderText        = ResStr(38);
			clmToolMaker.HeaderText         = ResStr(39);
			clmToolModelNo.HeaderText       = ResStr(40);
			clmToolMaterial.HeaderText      = ResStr(41);
			clmRough.HeaderText             = ResStr(42);
			clmNoseR.HeaderText             = ResStr(43);
			clmTipType.HeaderText           = ResStr(44);
			clmAngleHead.HeaderText         = ResStr(45);
			clmLD.HeaderText                = ResStr(46);
			clmCutterHeadMaker.HeaderText   = ResStr(47);
			clmCutterHeadNum.HeaderText     = ResStr(48);
			clmHolderNum.HeaderText         = ResStr(49);
			clmArborNum.HeaderText          = ResStr(50);
			clmArborDia.HeaderText          = ResStr(51);

			// This second block overwrites 16 of the 20 headers just set. clmToolName,
			// clmCutterCount, clmToolDia and clmToolMaterial keep resources 33, 36, 37 and 41.
			clmToolNo.HeaderText            = ResStr(16);
			clmToolMajorCategory.HeaderText = ResStr(17);
			clmToolMinorCategory.HeaderText = ResStr(18);
			clmToolLength.HeaderText        = ResStr(19);
			clmToolMaker.HeaderText         = ResStr(20);
			clmToolModelNo.HeaderText       = ResStr(21);
			clmRough.HeaderText             = ResStr(22);
			clmNoseR.HeaderText             = ResStr(23);
			clmTipType.HeaderText           = ResStr(24);
			clmAngleHead.HeaderText         = ResStr(25);
			clmLD.HeaderText                = ResStr(26);
			clmCutterHeadMaker.HeaderText   = ResStr(27);
			clmCutterHeadNum.HeaderText     = ResStr(28);
			clmHolderNum.HeaderText         = ResStr(29);
			clmArborNum.HeaderText          = ResStr(30);
			clmArborDia.HeaderText          = ResStr(31);
			#endregion
			// The headers were just reset from resources, so "mm" is present again and the unit
			// replacement starts fresh on each draw.
			SetHeaderLengthText((dgvTool.Columns));
			SetHeaderLengthText((dgvData.Columns));
			dgvTool.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
			//セル高さ 自動調整
			dgvTool.ResizeAutoHeight();
			// Adds 20 pixels after the automatic height is applied.
			dgvTool.Height += 20; //ピクセル合わせ
		}

        /// <summary>
		/// columnコレクション内のヘッダー要素にmmを含む文字列であれば、単位をアカウントの長さ単位に書き換える
        /// </summary>
        /// <param name="coll"></param>
        private void SetHeaderLengthText(DataGridViewColumnCollection coll)
        {
            foreach(DataGridViewColumn clm in coll)
            {
                // Every "mm" in the header text becomes the name of the account's length unit.
                clm.HeaderText = clm.HeaderText.Replace("mm", LengthUnitTypeMixin.Name(AccountLengthUnit));
            }
        }

        /// <summary>
        ///  単位書き換え
        /// </summary>
        /// <param name="coll"></param>
        private void SetHeaderLengthText(IEnumerator<DataGridViewCell> coll)
        {
            // Walks the cells through the enumerator and rewrites each value's text. It first
            // replaces "mm", then swaps "m/min" for "yard/min" when the account unit is inch. Null
            // values stay null.
            while(coll.MoveNext())
            {
                var cell = coll.Current;
                cell.Value = cell.Value?.ToString().Replace("mm", LengthUnitTypeMixin.Name(AccountLengthUnit));
                cell.Value = cell.Value?.ToString().Replace("m/min",  AccountLengthUnit.IsInch() ? "yard/min" : "m/min");
            }
        }

		/// <summary>
		/// CanConsiderKaizenButton 用： 改善計算（可否）を行っても良いか
		/// </summary>
		public override bool CanConsiderKaizenFromButton
		{
			// Kaizen calculation from the button is allowed unconditionally on this step.
			get { return true; }
		}

		private MicsEnum.LengthUnitType AccountLengthUnit
		{
			// Taken from the viewer service on each access; all unit conversions and header
			// rewrites in this class use it.
			get { return KPLib.Viewer.Service.AccountLengthUnit; }
		}

		private static string ResStr(int no)
		{
			// Strings are looked up by number in this control's "Step3PCtrl" resource group.
			return ViewerPlugin.ResStr.Get("Step3PCtrl", no);
		}

		#endregion
		#endregion
	}
}

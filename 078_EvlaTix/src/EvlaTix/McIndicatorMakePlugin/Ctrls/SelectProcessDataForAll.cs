/*
 * Serves as a wizard step where the user picks one trend from the cut results of every process
 * start date in the edited config, and chooses whether the calculation covers the whole process or
 * only the time just before process end. Init reads a cut result file for each start date, turns
 * each result into graph items and merges them without duplicates into GraphItems. The Flow
 * mapping fills the combo box and toggle from EditedConfig and writes the user's choice back. The
 * editor's ConfigToCtl and CtlToConfig events run that mapping, and GoForward commits the
 * controls, checks the config and moves to the common-settings step.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using EvlaTix.KMLib.ShareConfigs;
using Ralvero.Common;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public partial class SelectProcessDataForAll : StepCtrlBase
    {
        /// <summary>
        /// Reads through Seq, which the base class sets only in OnNavigating, so this can't be used
        /// before that call.
        /// </summary>
        private McIndicatorManageConfig EditedConfig
        {
            get
            {
                return Seq.EditedConfig;
            }
        }

        /// <summary>
        /// Distinct graph items from all loaded results; the combo box lists their TrendInfo in
        /// this order, so Flow's FindIndex result is also the combo index.
        /// </summary>
        public List<CutResultGraphDisplayItem> GraphItems { get; set; } = new List<CutResultGraphDisplayItem>();

        /// <summary>
        /// Holds only results whose file could be read, so it may be shorter than
        /// ProcessStartDateList.
        /// </summary>
        public List<CutResult> CutResults { get; set; } = new List<CutResult>();

        public SelectProcessDataForAll()
        {
            InitializeComponent();
            // In the designer, stop after layout so Gui, font and resource-string setup is
            // skipped.
            if (Program.IsDesignMode)
            {
                return; 
            }

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            this.RefreshTabIndex();

            // Resource strings replace the placeholder texts set by the designer.
            caption1.Text = ResStr(4);
            caption2.Text = ResStr(5);
            bolCalcRange.FalseText = ResStr(6);
            bolCalcRange.TrueText = ResStr(7);
        }

        public override int StepNo
        {
            get
            {
                return 2;
            }
        }

        /// <summary>
        /// Back is enabled exactly when the sequence reports IsNewConfig.
        /// </summary>
        public override bool CanUsePrevButton
        {
            get
            {
                //追加時は戻らせない
                return Seq.IsNewConfig;
            }
        }
        public override bool CanUseNextButton
        {
            get
            {
                return true;
            }
        }

        public override void Init()
        {
            // The range note is formatted with McIndicatorManageConfig.ProcessEndCalcSec.
            this.CtrlDetailMsg = ResStr(1);
            lblRangeDet.Text = ResStr(2).FormatStr(McIndicatorManageConfig.ProcessEndCalcSec);
            //計算対象のグラフアイテム
            Skin.Progress(ResStr(3),
                () =>
                {
                    // Cleared first so a repeated Init does not add the same dates twice.
                    CutResults.Clear();
                    foreach (DateTime processDt in EditedConfig.ProcessStartDateList)
                    {
                        // A null result means the read failed for this date, and that date is
                        // dropped.
                        CutResult result = GetCutResult(processDt, Seq.EditedConfigMcInfo);
                        if (result != null)
                        {
                            CutResults.Add(result);
                        }
                    }
                    //グラフアイテム群
                    List<CutResultGraphDisplayItem> grapItems = new List<CutResultGraphDisplayItem>();
                    foreach (CutResult item in CutResults)
                    {
                        //工程終了毎の計算結果（領域別に集計）
                        List<CutResultGraphDisplayItem> items = Seq.ResultToGraphItem(item);
                        //重複を除いてグラフアイテム群に加える
                        grapItems = grapItems.Union(items, (x, y) => x.Equals(y)).ToList();
                    }
                    // Replaced as a whole after merging, e.g. results giving [A,B] then [B,C]
                    // leave A, B and C once each.
                    GraphItems = grapItems;
                }
            );
        }

        #region データ各項目のマッピング
        private EditorFlow<SelectProcessDataForAll> Flow
        {
            get
            {
                // A new flow is built on every access, and both editor handlers read this
                // property.
                EditorFlow<SelectProcessDataForAll> flow = new EditorFlow<SelectProcessDataForAll>(this);
                flow.Add(
                    () => //設定 to 画面
                    {
                        // 対象データ
                        cboTargetData.Items.Set(GraphItems.ToList(x => x.TrendInfo), x => x.NameWithUnit);
                        // A default TrendInfo in the config is matched by TrendType alone;
                        // otherwise an equal TrendInfo is required.
                        int index = GraphItems.FindIndex(x => EditedConfig.TrendInfoIsDefault() ? x.TrendInfo.TrendType == EditedConfig.TrendType : x.TrendInfo.Equals(EditedConfig.TrendInfo));
                        // With no match (-1) the first item is chosen, e.g. 3 items give index 0;
                        // with no items the selection is cleared.
                        cboTargetData.SelectedIndex = GraphItems.Count == 0 ? -1 : Math.Max(index, 0);
                        
                        // データ計算範囲
                        bolCalcRange.Value = (EditedConfig.CalcRangeForProcessAll == CalcRangeForProcessAll.CalcInAll);
                    },
                    () => //画面 to 設定
                    {
                        // 対象データ
                        CutResultTrendInfo trend = cboTargetData.SelectedItem<CutResultTrendInfo>();
                        // With nothing selected, the config gets the default trend type, an empty
                        // name and a new TrendInfo.
                        EditedConfig.TrendType = trend?.TrendType ?? default(CutResultTrendType);
                        EditedConfig.TrendName = trend?.NameWithUnit ?? "";
                        EditedConfig.TrendInfo = trend?.CloneAndCast<CutResultTrendInfo>() ?? new CutResultTrendInfo();
                        // データ計算範囲
                        EditedConfig.CalcRangeForProcessAll = (bolCalcRange.Value == true) ? CalcRangeForProcessAll.CalcInAll : CalcRangeForProcessAll.CalcBeforeEnd;
                    }
                );
                return flow;
            }
        }

        #endregion

        public override void GoForward()
        {
            try
            {
                //必ず入力画面で手書きした内容は必ず適応してから
                //エディターとは別の個所で入力した内容を優先する場合がある
                Ctrl_Change(null, null);
                // Runs only after Ctrl_Change has copied the controls into EditedConfig; an
                // exception from the check or from navigating shows an error box and keeps this
                // step open.
                Seq.CheckEditedDataConfig(EditedConfig);
                Navigate(new EditCommonConfigStepCtrl());
            }
            catch (Exception x)
            {
                Program.ShowErrMsgBox(x);
            }
        }

        public CutResult GetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
        {
            // The using block disposes the reader on both the failure and the success return.
            using (CutResultFileReader rd = new CutResultFileReader(processBeginDate))
            {
                CutResult result = new CutResult(mcInfo);
                if (rd.ReadAll(result, mcInfo.McId, false) == false)
                {
                    return null;
                }
                return result;
            }
        }
        #region system
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        public void Ctrl_Change(object sender, EventArgs e)
        {
            // Public with an event-handler signature so control change events can be wired to it;
            // GoForward calls it with nulls.
            editor.Update();
        }

        private void SelectProcessDataForAll_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        private static string ResStr(int no)
        {
            // Strings are looked up by number under this control's key.
            return ViewerPlugin.ResStr.Get("SelectProcessDataForAll", no);
        }
        #endregion
    }
}

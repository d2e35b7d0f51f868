/*
 * Implements the message-type-specific behaviour of the history-data search condition editor:
 * resetting the current condition, showing or hiding filter controls, preparing the sort combo
 * box, loading tool types from the database, and disposal. A MessageType value picks which
 * per-type member (CuttingCondition, Aggregate, Welding and so on) handles a reset or a visibility
 * update. Types without a matching case fall back to clearing the object from
 * GetCurrentCondition() on reset, or to the common visibility settings only. Reset and item
 * selection both end with OnCtlChange so the rest of the editor sees the change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Properties;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.Forms
{
    #region メッセージ種別対応編集クラス

    partial class HistoryDataSearchConditionEditor
    {
        #region リソース

        /// <summary>
        /// リソース文字列をシステム共通言語切替機能に対応させながら取得する。
        /// （メッセージコード体系対応版）
        /// </summary>
        /// <param name="no">メッセージ番号</param>
        /// <param name="language">言語指定</param>
        /// <returns>文字列</returns>
        private static string ResStr(int no, string language = null)
        {
            // Looks the number up in the "HistoryDataSearchView" table; a null language falls back
            // to the current ResString.Language.
            return Program.ResStr.Get("HistoryDataSearchView", no, language ?? ResString.Language);
        }

        #endregion

        #region メソッド

        /// <summary>
        ///     条件をリセットする。
        /// </summary>
        public void ResetCondition()
        {
            // Only the listed types have their own reset; any other type, such as Alarm, Welding
            // or ProcessStop, reaches Default and has its current condition object cleared
            // instead.
            CurrentMessageType.Switch()
                .Case(MessageType.CuttingCondition, () => CuttingCondition.Reset())
                .Case(MessageType.Aggregate, () => Aggregate.Reset())
                .Case(MessageType.ProcessEnd, () => ProcessEnd.Reset())
                .Case(MessageType.MeasStartEnd, () => MeasStartEnd.Reset())
                .Case(MessageType.ProcessPause, () => ProcessPause.Reset())
                .Case(MessageType.MCPowerOnOff, () => McPowerOnOff.Reset())
                .Case(MessageType.LatestCuttingCondition, () => LatestCuttingCondition.Reset())
                .Case(MessageType.CuttingChipsChange, () => CuttingChipsChange.Reset())
                .Case(MessageType.AiAlarm, () => AiAlarm.Reset())
                .Case(MessageType.ProcessStart, () => ProcessStart.Reset())
                .Case(MessageType.ToolingList, () => ToolingList.Reset())
                .Case(MessageType.AnonymousCuttingCondition, () => AnonymousCuttingCondition.Reset())
                .Case(MessageType.PhotoMessage, () => Photo.Reset())
                .Case(MessageType.Hob, () => Hob.Reset())
                .Case(MessageType.ProcessRecord, () => ProcessRecord.Reset())
                .Case(MessageType.McIndicatorData, () => McIndicatorData.Reset())
                .Case(MessageType.ImageJudge, () => ImageJudge.Reset())
                .Default(() => GetCurrentCondition().Clear());

            // Runs after whichever reset branch was taken, passing false, whereas SelectItems
            // passes true.
            OnCtlChange(false);
        }

        /// <summary>
        ///     項目を選択する。
        /// </summary>
        /// <param name="name">ダイアログタイトル文言</param>
        /// <param name="items">選択結果項目の受け取り用リスト</param>
        /// <param name="validateFunc">入力内容バリデーション関数</param>
        private void SelectItems<TValue>(string name, ref List<TValue> items, System.Func<List<TValue>, bool> validateFunc = null)
        {
            // items is passed by ref so the selection dialog can hand back a different list; with
            // validateFunc left null no validation function is supplied.
            AnyClass.SelectItems(this, name, ref items, validateFunc);
            // Called unconditionally, so change handling runs even if the dialog returned the same
            // items.
            OnCtlChange(true);
        }

        /// <summary>
        ///     メッセージ種別の変更に応じて、表示するコントロールを変更する。
        /// </summary>
        private void SetConditionVisibility(MessageType type)
        {
            // Every optional panel is hidden first so that panels shown for the previously
            // selected type do not stay visible; the type-specific handler below turns back on
            // only what its type needs.
            pnlMainProgram.Visible = false;
            pnlWorkPartsName.Visible = false;
            pnlLubrication.Visible = false;
            pnlMaterial.Visible = false;
            pnlHeatTreatment.Visible = false;
            DiaRangeCtrl.Visible = false;
            pnlAlarmNo.Visible = false;
            pnlAlarmContent.Visible = false;
            pnlWorkId.Visible = false;
            pnlPcName.Visible = false;
            pnlPauseFactor.Visible = false;
            pnlAggregateUnit.Visible = false;
            pnlCuttingRoughness.Visible = false;
            pnlToolId.Visible = false;
            pnlWeldingPowerSupply.Visible = false;
            pnlWireName.Visible = false;
            pnlWireDiameter.Visible = false;
            pnlWireType.Visible = false;
            pnlGas.Visible = false;
            pnlProtrudingLength.Visible = false;
            pnlTorchName.Visible = false;
            pnlLabel.Visible = false;
            pnlJointLabel.Visible = false;
            SearchCtrls.ForEach(x=>x.Visible = false);
            nextProcessCtrl.Visible = false;
            prevProcessCtrl.Visible = false;
            twoPrevProcessCtrl.Visible = false;
            DataNameSelectCtrl.Visible = false;

            // With fewer than two selectable message types there is nothing to choose, so the type
            // selector is hidden.
            pnlMessageType.Visible = MessageTypes.Count >= 2;
            // Date range filtering is hidden for types whose IsLatest() is true and shown for
            // every other type.
            dateRangeCtrl.Visible = !type.IsLatest();
            pnlMcSearch.Visible = true;
            // The work-parts selector follows the condition's interface, except that an
            // AnonymousCuttingConditionSearchCondition never shows it, even when it implements
            // IWorkPartsNoCondition.
            workPartsNoSelectCtrl.Visible = GetCurrentCondition() is IWorkPartsNoCondition && !(GetCurrentCondition() is AnonymousCuttingConditionSearchCondition);
            processNameSelectCtrl.Visible = GetCurrentCondition() is IProcessNameCondition;

            // Runs after the common settings above, so a handler's visibility choice is the last
            // one applied for its type; Default leaves only the common controls visible.
            type.Switch()
                .Case(MessageType.CuttingCondition, () => { CuttingCondition.SetConditionVisibility(); })
                .Case(MessageType.LatestCuttingCondition, () => { LatestCuttingCondition.SetConditionVisibility(); })
                .Case(MessageType.Alarm, () => { Alarm.SetConditionVisibility(); })
                .Case(MessageType.Aggregate, () => { Aggregate.SetConditionVisibility(); })
                .Case(MessageType.ProcessEnd, () => { ProcessEnd.SetConditionVisibility(); })
                .Case(MessageType.MeasStartEnd, () => { MeasStartEnd.SetConditionVisibility(); })
                .Case(MessageType.MCPowerOnOff, () => { McPowerOnOff.SetConditionVisibility(); })
                .Case(MessageType.ProcessPause, () => { ProcessPause.SetConditionVisibility(); })
                .Case(MessageType.ProcessStop, () => { ProcessStop.SetConditionVisibility(); })
                .Case(MessageType.Welding, () => { Welding.SetConditionVisibility(); })
                .Case(MessageType.LatestWeldingCondition, () => { LatestWelding.SetConditionVisibility(); })
                .Case(MessageType.CuttingChipsChange, () => { CuttingChipsChange.SetConditionVisibility(); })
                .Case(MessageType.ProductionVolume, () => { ProductionVolume.SetConditionVisibility(); })
                .Case(MessageType.AiAlarm, () => { AiAlarm.SetConditionVisibility(); })
                .Case(MessageType.ProcessStart, () => { ProcessStart.SetConditionVisibility(); })
                .Case(MessageType.ToolingList, () => { ToolingList.SetConditionVisibility(); })
                .Case(MessageType.AnonymousCuttingCondition, () => { AnonymousCuttingCondition.SetConditionVisibility(); })
                .Case(MessageType.PhotoMessage, () => { Photo.SetConditionVisibility(); })
                .Case(MessageType.Hob, () => { Hob.SetConditionVisibility(); })
                .Case(MessageType.ProcessRecord, () => { ProcessRecord.SetConditionVisibility(); })
                .Case(MessageType.McIndicatorData, () => { McIndicatorData.SetConditionVisibility(); })
                .Case(MessageType.ConsumableChange, () => { ConsumableChange.SetConditionVisibility(); })
                .Case(MessageType.CraneInspection, () => { CraneInspection.SetConditionVisibility(); })
                .Case(MessageType.ImageJudge, () => { ImageJudge.SetConditionVisibility(); })
                .Default(() => { });            
        }

        /// <summary>
        ///     指定した項目で最初にソートされるようソートコンボボックスの項目を設定する。
        /// </summary>
        private void SetSortColumn<TColumns>(string propertyName, bool ascending)
            where TColumns : ColumnsBase
        {
            // The selectable columns come from the TColumns type. For example,
            // SetSortColumn<SomeColumns>("X", false) lists SomeColumns' sortable columns and
            // preselects X in descending order.
            sortColumnCtrl.Columns = CommonColumns.GetSortColumns(typeof(TColumns));
            sortColumnCtrl.PropertyName = propertyName;
            sortColumnCtrl.Ascending = ascending;
        }

        /// <summary>
        ///     DBからツール種類の一覧を取得する。
        /// </summary>
        private static List<string> ToolTypeFromDb()
        {
            // The lookup runs inside Skin.Progress with message 79, and the list built inside the
            // callback is what this method returns.
            return Skin.Progress(ResStr(79), () =>
            {
                // On a failed lookup the user sees error message 80, and an empty list is returned
                // instead of typeList, so callers get a list to work with even when the lookup
                // fails.
                if (Program.DbManager.GetToolTypeList(out var typeList) == false)
                {
                    Program.ShowErrMsgBox(ResStr(80), MsgBoxButtons.OK);
                    return new List<string>();
                }

                return typeList;
            });
        }

        #endregion
    }

    #endregion

    #region  本体実装

    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ImageJudgeSearchCondition>,
        IHistoryDataSearchConditionEditor<AggregateSearchCondition>,
        IHistoryDataSearchConditionEditor<CraneInspectionSearchCondition>,
        IHistoryDataSearchConditionEditor<HobSearchCondition>,
        IHistoryDataSearchConditionEditor<ConsumableChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessRecordSearchCondition>,
        IHistoryDataSearchConditionEditor<McIndicatorDataSearchCondition>,
        IHistoryDataSearchConditionEditor<PhotoSearchCondition>,
        IHistoryDataSearchConditionEditor<AiAlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AlarmSearchCondition>,
        IHistoryDataSearchConditionEditor<AnonymousCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingChipsChangeSearchCondition>,
        IHistoryDataSearchConditionEditor<CuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestCuttingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<LatestWeldingConditionSearchCondition>,
        IHistoryDataSearchConditionEditor<McPowerOnOffSearchCondition>,
        IHistoryDataSearchConditionEditor<MeasStartEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessEndSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessPauseSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>,
        IHistoryDataSearchConditionEditor<ProcessStopSearchCondition>,
        IHistoryDataSearchConditionEditor<ProductionVolumeSearchCondition>,
        IHistoryDataSearchConditionEditor<ToolingListSearchCondition>,
        IHistoryDataSearchConditionEditor<WeldingConditionSearchCondition>
    {
        /// <inheritdoc />
        protected override void Dispose(bool disposing)
        {
            // Designer components are released only on an explicit dispose (disposing true) and
            // only when they were created.
            if (disposing && components != null)
            {
                components.Dispose();
            }

            // The base class is disposed in every case, whether or not components existed.
            base.Dispose(disposing);
        }
    }

    #endregion
}

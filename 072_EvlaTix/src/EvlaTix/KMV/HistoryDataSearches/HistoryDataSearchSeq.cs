/*
 * Runs a history data search as an IDataSearchSeq. Each DataSearchType is mapped to a MessageType
 * and a new condition object of the matching class. NewEditorControl hands the condition to an
 * editor control and takes the editor's condition back. CreateData first checks that both dates
 * are set, then, on the UI thread, runs an off-screen HistoryDataSearchForm. It turns the
 * resulting Excel sheet into a CellInfo list.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using OfficeOpenXml;

namespace EvlaTix.KMV.HistoryDataSearches
{
    internal class HistoryDataSearchSeq : IDataSearchSeq
    {
        public DataSearchType SearchType { get; init; }

        private MessageType MessageType { get; init; }

        /// <summary>
        /// The private constructor means instances are created only through New, which sets the
        /// search type, message type and condition together.
        /// </summary>
        private HistoryDataSearchSeq() { }

        /// <summary>
        /// An unsupported type throws ArgumentOutOfRangeException from the mapping switch.
        /// </summary>
        public static HistoryDataSearchSeq New(DataSearchType type)
        {
            var (msgType, condition) = GetMessageTypeAndCondition(type);
            return new HistoryDataSearchSeq
            {
                SearchType = type,
                MessageType = msgType,
                Condition = condition
            };
        }

        private static (MessageType MsgType, ConfigBase Condition) GetMessageTypeAndCondition(DataSearchType type) =>
            type switch
            {
                DataSearchType.MessageTypeAlarm => 
                    (MessageType.Alarm, new AlarmSearchCondition()),
                DataSearchType.MessageTypeProcessEnd => 
                    (MessageType.ProcessEnd, new ProcessEndSearchCondition()),
                DataSearchType.MessageTypeProcessPause => 
                    (MessageType.ProcessPause, new ProcessPauseSearchCondition()),
                DataSearchType.MessageTypeProcessStop => 
                    (MessageType.ProcessStop, new ProcessStopSearchCondition()),
                DataSearchType.MessageTypeAggregate => 
                    (MessageType.Aggregate, new AggregateSearchCondition()),
                _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
            };

        public ConfigCtlBase NewEditorControl()
        {
            // A new default condition is built only for comparison. If the current condition
            // serializes to the same config string, it is untouched, and Clear is called before
            // the editor receives it.
            var defaultCondition = GetMessageTypeAndCondition(SearchType).Condition;
            if (Condition.ToConfigString() == defaultCondition.ToConfigString())
            {
                Condition.Clear();
            }

            var ctl = new HistoryDataSearchConditionEditor();
            ctl.InitTypeAndCondition(MessageType, Condition);
            ctl.IsPlacedOnNonMainForm = true;
            // Condition is replaced with the editor's object, so CreateData and ValidateAll use
            // whatever the editor holds.
            Condition = ctl.GetCondition(MessageType);
            return ctl;
        }

        public void ValidateAll()
        {
            Condition.Validate();
        }

        /// <summary>
        ///     検索データに問題がないかを確認する
        /// </summary>
        private void CheckConfig()
        {
            // Both dates must differ from DateTime.MinValue. Alarm and ProcessStop also require
            // Condition.Valid. A condition of the wrong class makes the pattern fail, so it counts
            // as invalid.
            var valid = SearchType switch
            {
                DataSearchType.MessageTypeAlarm => 
                    Condition is AlarmSearchCondition { FromDate: var f, ToDate: var t } 
                    && f != DateTime.MinValue && t != DateTime.MinValue && Condition.Valid,
                DataSearchType.MessageTypeProcessEnd => 
                    Condition is ProcessEndSearchCondition { FromDate: var f, ToDate: var t }
                    && f != DateTime.MinValue && t != DateTime.MinValue,
                DataSearchType.MessageTypeProcessPause => 
                    Condition is ProcessPauseSearchCondition { FromDate: var f, ToDate: var t }
                    && f != DateTime.MinValue && t != DateTime.MinValue,
                DataSearchType.MessageTypeProcessStop => 
                    Condition is ProcessStopSearchCondition { FromDate: var f, ToDate: var t }
                    && f != DateTime.MinValue && t != DateTime.MinValue && Condition.Valid,
                DataSearchType.MessageTypeAggregate => 
                    Condition is AggregateSearchCondition { FromDate: var f, ToDate: var t }
                    && f != DateTime.MinValue && t != DateTime.MinValue,
                _ => throw new ArgumentOutOfRangeException()
            };
            if (valid)
            {
                return;
            }

            // The error message is formatted with the search type's display name.
            Program.ThrowException(ResStr(1).FormatStr(SearchType.Name()));
        }

        /// <summary>
        /// データ抽出を実行する
        /// </summary>
        /// <returns>実施結果</returns>
        public List<CellInfo> CreateData()
        {
            CheckConfig();

            var ret = new List<CellInfo>();

            // Invoke runs synchronously on the main form's UI thread, so ret has been assigned by
            // the time it is returned. The form is moved off screen before it is shown. The
            // finally block closes it even if building the sheet throws.
            Program.MainForm.Invoke(new Action(() =>
            {
                using var form = new HistoryDataSearchForm();
                form.ResetConditions();
                form.InitTypeAndCondition(MessageType, Condition);
                form.Init(false);
                form.MoveOutScreen();
                form.Show();
                form.BeginSearch();
                try
                {
                    form.CreateExcelSheet(sheet => { ret = CellInfo.FromSheet(sheet); });
                }
                finally
                {
                    form.Close();
                }
            }));

            return ret;
        }

        #region リソース文字列アクセス用定義

        /// <summary>
        /// Resource strings are looked up by number under the "HistoryDataSearchSeq" section.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(HistoryDataSearchSeq), no);

        public void Dispose()
        {
            
        }

        public ConfigBase Condition { get; private set; }

        /// <summary>
        /// Exposes Condition through the interface's Config property.
        /// </summary>
        ConfigBase IDataSearchSeq.Config => Condition;
        #endregion
    }
}

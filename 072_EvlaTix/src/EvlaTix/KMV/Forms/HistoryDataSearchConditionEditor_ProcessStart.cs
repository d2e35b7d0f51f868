/*
 * Holds the process-start search condition, a new instance at construction, and reports
 * PROCESS_START as the message type.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// 新規メジャパイ専用
    /// </summary>
    public partial class HistoryDataSearchConditionEditor : ConfigCtlBase,
        IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>
    {
        ProcessStartSearchCondition IHistoryDataSearchConditionEditor<ProcessStartSearchCondition>.Config { get; } = new ProcessStartSearchCondition();
        /// <summary>
        /// Type is public, not explicit. It is the class's own Type and also serves as the
        /// process-start interface's Type, because the other message types implement theirs
        /// explicitly.
        /// </summary>
        public MessageType Type => MessageType.PROCESS_START;
        /// <summary>
        /// Casts this to the process-start interface to reach its explicitly implemented Config.
        /// </summary>
        private IHistoryDataSearchConditionEditor<ProcessStartSearchCondition> ProcessStart => this;
    }
}

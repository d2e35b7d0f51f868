using System;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
    /// <summary>
    /// プロセス情報
    /// </summary>
    internal interface IProcessColumns : IMcColumns
    {
        /// <summary>
        /// プロセス開始日時
        /// </summary>
        DateTime ProcessBeginDate { get; }
    }
}

using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.McOperationViews
{
    /// <summary>
    /// [工作機械運転状態] 並び順指定用ステータス値データ型
    /// </summary>
    public enum McStateSortType
    {
        /// <summary>国</summary>
        [KeyValue("Name", 1)]
        Country,
        /// <summary>会社</summary>
        [KeyValue("Name", 2)]
        Company,
        /// <summary>工場</summary>
        [KeyValue("Name", 3)]
        Factory,
        /// <summary>建屋</summary>
        [KeyValue("Name", 4)]
        Building,
        /// <summary>ライン</summary>
        [KeyValue("Name", 5)]
        LineName,
        /// <summary>設備名</summary>
        [KeyValue("Name", 6)]
        Name,
        /// <summary>得意先</summary>
        [KeyValue("Name", 7)]
        Remarks,
        /// <summary>機械稼働状態</summary>
        [KeyValue("Name", 8)]
        OperationType,
        /// <summary>加工数</summary>
        [KeyValue("Name", 9)]
        PartsNum,
        /// <summary>工程名</summary>
        [KeyValue("Name", 10)]
        ProcessName,
        /// <summary>プログラム番号</summary>
        [KeyValue("Name", 11)]
        ProgramNo,
        /// <summary>工具番号</summary>
        [KeyValue("Name", 12)]
        ToolNo,
        /// <summary>工具名</summary> 
        [KeyValue("Name", 13)]
        ToolName,
    }        
}

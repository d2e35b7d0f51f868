/*
 * Enums for tool head kind, machine location level and wire type. ToolHeadType has fixed numeric
 * values; the other two carry KeyValue attributes, and each WireType member carries both a Name
 * and a Key.
 */
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// 切削ツールタイプ
    /// </summary>
    public enum ToolHeadType
    {
        None = 0,
        Solid = 1,
        Tip = 2,
        Head = 3,
        /// <summary>The tool catalogue's name for None</summary>
        Undefined = None,
        /// <summary>The hob calculator's name for None</summary>
        NotUse = None,
        /// <summary>
        /// Undefined, NotUse and this name all equal None (0), which is also what an unset
        /// ToolHeadType holds.
        /// </summary>
        キツ刃タイプ = None,
    }

    /// <summary>
    /// 工作機械設置階層区分
    /// </summary>
    public enum McLocationCategoryType
    {
        [KeyValue("Name", 1)]
        Country,
        [KeyValue("Name", 2)]
        Company,
        [KeyValue("Name", 3)]
        Factory,
        [KeyValue("Name", 4)]
        Building,
        [KeyValue("Name", 5)]
        Line,
    }

    /// <summary>
    /// CV1ワイヤータイプ
    /// </summary>
    public enum WireType
    {
        [KeyValue("Name", "")]
        [KeyValue("Key", "")]
        None, 
        [KeyValue("Name", 1)]
        [KeyValue("Key", "||ソリッド||")]
        Solid,
        [KeyValue("Name", 2)]
        [KeyValue("Key", "||フラックス||")]
        Flux,
        [KeyValue("Name", 3)]
        [KeyValue("Key", "CWS")]
        Cws,
    }
}

using System;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    /// <summary>
    /// <see cref="HistoryPlanControlType"/> 列挙型クラスのMixIn
    /// </summary>
    public static class HistoryPlanControlTypeMixIn
    {
        /// <summary>
        /// 名称を取得。
        /// </summary>
        /// <param name="type">種類</param>
        /// <returns>名称</returns>
        public static string GetName( this HistoryPlanControlType type ) => type switch
        {
            HistoryPlanControlType.Table    => ResStr( 1 ),
            HistoryPlanControlType.Calendar => ResStr( 2 ),
            _ => throw new ArgumentOutOfRangeException( nameof( type ), type, default )
        };

        /// <summary>
        /// リソース文字列を取得します。
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr( int no ) => ViewerPlugin.ResStr.Get( "HistoryPlanControlType", no );
    }
}

/*
 * Extension helpers for GraphType. GetAll lists every value through a shared enum helper, and Name
 * maps Total, Average and AllDays to display strings stored under GraphType's name in the plugin
 * resources.
 */
using System;
using System.Collections.Generic;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>
    /// GraphTypeの拡張クラス
    /// </summary>
    internal static class GraphTypeMixin
    {
        /// <summary>
        /// 種類一覧取得
        /// </summary>
        /// <returns>一覧</returns>
        public static List<GraphType> GetAll()
        {
            return Ralvero.Common.Data.EnumMixIn.GetAll<GraphType>();
        }

        /// <summary>
        /// 名前の取得
        /// </summary>
        /// <param name="type">種類</param>
        /// <returns>名前</returns>
        public static string Name(this GraphType type)
        {
            switch (type)
            {
                case GraphType.Total: return ResStr(1);
                case GraphType.Average: return ResStr(2);
                case GraphType.AllDays: return ResStr(3);
                // Any other value, including a newly added enum member, throws here until it gets
                // its own case.
                default: throw new ArgumentOutOfRangeException(nameof(type));
            }
        }

        /// <summary>
        /// 表示用文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>文字列</returns>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphType), no);
    }
}

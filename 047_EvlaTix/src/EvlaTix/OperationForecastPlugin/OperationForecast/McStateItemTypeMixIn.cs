/*
 * Supplies the display items for machine state: a list of every McStateItemType value and a
 * display name for each. GetName maps an item to a resource number and hands it to ResStr, which
 * reads the text from ViewerPlugin.ResStr.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// 機械の状態情報表示項目に対する静的拡張メソッド定義クラス
    /// </summary>
    public static class McStateItemTypeMixIn
    {
        /// <summary>
        /// MCの状態情報表示項目のリストを返します
        /// </summary>
        public static List<McStateItemType> GetAll()
        {
            // Delegates listing the enum values to EnumMixIn.
            return EnumMixIn.GetAll<McStateItemType>();
        }

        /// <summary>
        /// Machine状態情報表示項目の表示名を返す
        /// </summary>
        /// <param name="type">Machine状態情報表示項目</param>
        public static string GetName(this McStateItemType type)
        {
            // Each of the seven named items maps to a fixed resource number from 1 to 7; for
            // example, TimeToStop reads entry 3.
            switch (type)
            {
                case McStateItemType.McImage:
                    return ResStr(1);

                case McStateItemType.McName:
                    return ResStr(2);

                case McStateItemType.TimeToStop:
                    return ResStr(3);

                case McStateItemType.WorkDetail:
                    return ResStr(4);

                case McStateItemType.EstimatedWorkingTime:
                    return ResStr(5);

                case McStateItemType.NextProcessingTime:
                    return ResStr(6);

                case McStateItemType.ProcessInfo:
                    return ResStr(7);

                default:
                    // Any value without a case, such as an integer cast to the enum, throws
                    // instead of returning a name.
                    throw new ArgumentOutOfRangeException("type", type, null);
            }
        }

        /// <summary>
        /// 文字列リソースの取得
        /// </summary>
        private static string ResStr(int no)
        {
            // Every name comes from the one McStateItemType group, keyed by the number passed in.
            return ViewerPlugin.ResStr.Get("McStateItemType", no);
        }
    }
}

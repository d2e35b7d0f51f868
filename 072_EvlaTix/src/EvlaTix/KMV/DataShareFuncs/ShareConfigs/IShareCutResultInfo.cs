/*
 * Gives data-sharing code read-only access to a cut result's date and machine ID.
 */
using System;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.DataShareFuncs.ShareConfigs
{
    //データ共有機能で使用する工作結果へのアクセスインタフェース
    internal interface IShareCutResultInfo
    {
        DateTime BeginDate { get; }//工作日付
        string McId { get; }//工作機械ID
    }
}

/*
 * Small string helpers for machining-condition data: they strip a midnight time from a date
 * string, turn a "1"/"0" flag into an ascending or descending label, and split comma-separated
 * text into a list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
namespace EvlaTix.IpcExcelLinkage
{
    //加工条件データ整形用クラス
    class ConditionDataOrganize
    {
        public string TimeDelete(string dateData)
        {
            string str = " 00:00:00";   //日付と時刻の間を指定
            //TimeDelete関数に受け取ったデータを、時間部分削除して返却
            string orgStr = dateData.Replace(str, "");
            return orgStr;

        }

        //昇降判定
        public string AscJudge(string acending)
        {

            if (acending == "1"){
                return "昇順";
            } else if (acending == "0") {
                return "降順";
            } else {
                // Any other value, including null, gets the error label.
                return "エラー";
            }
            }
        //カンマで区切られたデータ配列をリストに変換して返す処理
        public List<string> SplitList(string baseData)
        {
            char comma = ',';   //カンマで区切る対象に指定
            List<string> orgStr = baseData.Split(comma).ToList();
            return orgStr;
        }

    }






}

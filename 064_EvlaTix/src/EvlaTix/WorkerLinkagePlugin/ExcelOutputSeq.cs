/*
 * Assembles the data for an Excel export and hands it to ExcelOutPutSeq, which writes it to the
 * given path. CreateVisibleInfos builds one label entry per display date and machine from the
 * first path's operations. Fanuc operation data is passed on only when at least one of its
 * validity flags is set.
 */
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using GalleVio;
using System.Linq;
using EvlaTix.KMLib.TimeChartFuncs;
using System.Windows.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib;
using Ralvero.Common.Data;

namespace EvlaTix.WorkerLinkagePlugin
{
    public class ExcelOutputSeq
    {
        private WorkerLinkDataSeq Seq { get; set; }

        public ExcelOutputSeq ( WorkerLinkDataSeq seq)
        {
            Seq = seq;
        }

        /// <summary>
        /// Returns true whenever OutPut finishes; this method catches nothing, so an exception
        /// while writing reaches the caller.
        /// </summary>
        public Boolean Output( String writePath)
        {
            var renbanShimeiInfos = CreateVisibleInfos();

            //ファナック稼働情報：有効なものが一つでもあれば出力する。
            Dictionary<string, FanucInfosPair> fanucOpeInfoList = null;
            // An empty or all-false FanucOpeInfoValid leaves the argument null, so the writer gets
            // no Fanuc data.
            if ( Seq.FanucOpeInfoValid.Any((x) => x.Value))
            {
                fanucOpeInfoList = Seq.FanucOpeInfoList;
            }

            var output = new ExcelOutPutSeq(renbanShimeiInfos, Seq.OperationList,
                                                          Seq.Alarms, Seq.WorkerLinkageInfoList, fanucOpeInfoList);
            output.OutPut(writePath);
            return true;
        }

        /// <summary>
        /// 表示日・機械ごとに、最初のPath上の工程情報を作成する
        /// </summary>
        private List<GraphIndexInfo> CreateVisibleInfos()
        {
            // Entries are date-major: 2 dates and 3 machines give 6 entries, each date's three
            // machines in SearchMcs order.
            var retInfo = new List<GraphIndexInfo>();
            var mcs = Seq.DataCondition.SearchMcs;

            //描画時間単位・順番で。
            //非常に冗長だが・・・。
            foreach ( var time in Seq.DisplayDateList)
            {
                foreach ( var mc in mcs)
                {
                    //最初のPath上の情報を取得する
                    var firstOpeInfo = 
                        Operations.Join(Seq.OperationList[mc.McId].FirstPath[time]);
                    // Each first-path operation becomes one process string via
                    // GetProcessStr(false), passed through ReplaceCRLF(":").
                    var firstOpeStr = firstOpeInfo.Select((ope) =>
                    {
                        return ope.GetProcessStr(false).ReplaceCRLF(":");
                    }).ToList();

                    var item =  new GraphIndexInfo( time, mc, 0, firstOpeStr);

                    retInfo.Add(item);
                }
            }

            return retInfo;
        }
    }
}

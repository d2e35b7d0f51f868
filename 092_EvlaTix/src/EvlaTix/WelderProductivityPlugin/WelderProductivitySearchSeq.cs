/*
 * Exposes a WelderProductivitySeq through IDataSearchSeq. The config, editor control, validation,
 * data creation and disposal all go through the same Seq instance. Data is produced by writing the
 * sequence's Excel output into a temporary workbook and reading its first sheet back as cells.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 データ検索シーケンス
    /// </summary>
    internal class WelderProductivitySearchSeq : IDataSearchSeq, IDisposable
    {
        public WelderProductivitySeq Seq { get; } = new WelderProductivitySeq();
        ConfigBase IDataSearchSeq.Config => Seq.Config;
        public ConfigCtlBase NewEditorControl()
        {
            // The editor gets this Seq, so its edits reach the config the search reads.
            return new WelderProductivityConfigEditor
            {
                Seq = Seq,
            };
        }
        /// <summary>
        /// 全画面の入力が終わっているかをチェックする
        /// </summary>
        public void ValidateAll()
        {
            Seq.ValidateAll();
        }
        /// <summary>
        /// データ検索を行い結果を返す
        /// </summary>
        /// <returns>検索結果、取得できなかった場合は空のリストを返します</returns>
        public List<CellInfo> CreateData()
        {
            // Stays empty if the workbook callback never runs.
            List<CellInfo> ret = new List<CellInfo>();

            // The cells match what the Excel export lays out, because they are read back from the
            // sheet Seq.OutputExcel just filled.
            AnyClass.WriteTempExcel(book =>
            {
                var sheet = book.Worksheets.First();
                Seq.OutputExcel(sheet);
                ret = CellInfo.FromSheet(sheet);
            }, "");

            return ret;
        }
        /// <summary>
        /// リソース開放
        /// </summary>
        public void Dispose()
        {
            Seq.Dispose();
        }
    }
}

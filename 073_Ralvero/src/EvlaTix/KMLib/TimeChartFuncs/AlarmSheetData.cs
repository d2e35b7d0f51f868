using Ralvero.Common.Data;
using EvlaTix.KMLib.Mc;
using GalleVio;
using System;
using System.Collections.Generic;

namespace EvlaTix.KMLib.TimeChartFuncs {
    /// <summary>
    /// Excel 出力 で使用する アラーム遷移データ。
    /// </summary>
    class AlarmSheetData : TimeChartExcelDataBase, ITimeChartExcelData, IDateTimeRange {
        #region Excel出力 で使用する アラーム遷移データ。
        /// <summary>
        /// Excel 出力 で使用する アラーム遷移データ。　のコンストラクター。
        /// </summary>
        public AlarmSheetData() : base() {
        }
        #endregion

        #region Excel出力 用 必須　フィールド
        /// <summary>
        /// Excel出力 シート 名。
        /// </summary>
        public override string SheetName { get { return "Alarm"; } }

        /// <summary>
        /// Excel出力 ヘッダ 文字列。
        /// </summary>
        public override List<string> HeaderStrs {
            get {
                // Header text is looked up by index 1 to 20 under the "AlarmSheetData" resource
                // key on every get, so the language follows the current App.ResStr and each call
                // returns a fresh list.
                return new List<string> { ResStr(1), ResStr(2), ResStr(3), ResStr(4), ResStr(5),
                    ResStr(6), ResStr(7), ResStr(8), ResStr(9), ResStr(10),
                    ResStr(11), ResStr(12), ResStr(13), ResStr(14), ResStr(15),
                    ResStr(16), ResStr(17), ResStr(18), ResStr(19), ResStr(20)
                };
            }
        }

        /// <summary>
        /// Excel出力 書込みデータ。
        /// </summary>
        public override List<Object> GetDataWriteData() {
            // Row values must stay in the same order as HeaderStrs: position i here lands under
            // header ResStr(i+1), so 20 values match 20 headers. Adding or moving a column means
            // changing both lists together.
            return new List<Object> { BeginDate, EndDate,
                                AlarmStr, AlarmNo, MachineInfo.McId, 
                                MachineInfo.Country, MachineInfo.Company, MachineInfo.Factory, MachineInfo.Building, MachineInfo.LineName, 
                                MachineInfo.Name, MachineInfo.FocusType, this.PathNo + 1, WorkIds, MainPgInfo.PartName,
                                MainPgInfo.PartCode, MainPgInfo.ProcessName, MainPgInfo.Material, MainPgInfo.Name,  PrgName
            };
        }

        #endregion

        #region 共通
        /// <summary>
        /// パス番号。
        /// </summary>
        public override int PathNo {
            // Plain backing-field property; unlike the auto-properties it keeps an explicit field
            // so the default can be set.
            get { return mPathNo; }
            set { mPathNo = value; }
        }
        /// <summary>
        /// Defaults to 0, which is written to the sheet as path 1 when never set.
        /// </summary>
        private int mPathNo = 0;

        /// <summary>
        /// 開始日時
        /// </summary>
        public override DateTime BeginDate { get; set; }
        /// <summary>
        /// 終了日時　　
        /// </summary>
        public override DateTime EndDate { get; set; }

        #endregion
        #region 固有

        /// <summary>
        /// アラーム区分。
        /// 【設備アラーム,プログラムアラーム,状態アラーム】
        /// </summary>
        public string AlarmStr { get; set; } = "";
        /// <summary>
        /// アラーム No
        /// </summary>
        public int AlarmNo { get; set; } = -1;
        /// <summary>
        /// 機械情報 キー。
        /// </summary>
        public MachineInfoKey MachineInfo { get; set; } = new MachineInfoKey();
        /// <summary>
        /// 作業者 ID
        /// </summary>
        public string WorkIds { get; set; } = "";
        /// <summary>
        /// MC プログラム情報
        /// </summary>
        public McPrgInfo MainPgInfo { get; set; } = new McPrgInfo();
        /// <summary>
        /// プログラム名
        /// </summary>
        public string PrgName { get; set; } = "";

        #endregion

        #region 内部 static
        /// <summary>
        /// リソース
        /// </summary>
        private static string ResStr(int no) { return App.ResStr.Get("AlarmSheetData", no); }
        #endregion

    }
}

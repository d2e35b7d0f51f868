using System.Data.Linq;
using System.Data.Linq.Mapping;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// サイクルタイム解析のテーブル　インターフェイスです。
    /// </summary>
    public interface ICycleTimeAnalysisInfo
    {
        /// <summary>設備CPU型番＋シリアルNoを取得・設定します。</summary>
        string McId { get; set; }

        /// <summary>
        /// 生産工程経路Noを取得・設定します。
        /// </summary>
        int PathNo { get; set; }

        /// <summary>国を取得・設定します。</summary>
        string Country { get; set; }

        /// <summary>会社を取得・設定します。</summary>
        string Company { get; set; }

        /// <summary>工場を取得・設定します。</summary>
        string Factory { get; set; }

        /// <summary>工場-建屋情報を取得・設定します。</summary>
        string Building { get; set; }

        /// <summary>工場-建屋-ラインNoを取得・設定します。</summary>
        string LineName { get; set; }

        /// <summary>工場-建屋-ラインNo-機械型式を取得・設定します。</summary>
        string MachineryName { get; set; }

        /// <summary>メインNC プログラム名を取得・設定します。</summary>
        string MainPrgName { get; set; }

        /// <summary>生産部品番号を取得・設定します。</summary>
        string PartsNum { get; set; }

        /// <summary>生産部品名を取得・設定します。</summary>
        string PartsName { get; set; }

        /// <summary>生産工程名を取得・設定します。</summary>
        string ProcessName { get; set; }

        /// <summary>生産材料を取得・設定します。</summary>
        string WorkMaterial { get; set; }

        /// <summary>加工時間中央値を取得・設定します。</summary>
        double ProcessTimeMid { get; set; }

        /// <summary>早送り時間中央値を取得・設定します。</summary>
        double FastFeedTimeMid { get; set; }

        /// <summary>ATC,APC動作中央値を取得・設定します。</summary>
        double AtcApcTimeMid { get; set; }

        /// <summary>中断時間平均を取得・設定します。</summary>
        double PauseTimeAve { get; set; }

        /// <summary>近似動作時間短縮率を取得・設定します。</summary>
        double AutomaticTimeScaleFactor { get; set; }
    }
}

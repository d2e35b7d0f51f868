using Ralvero.Common.Data;

namespace GalleVio.ProgramEvaluations
{
    /// <summary>
    /// 溶接機能の評価項目です。
    /// </summary>
    [KeyValue("Support", true)]
    [KeyValue("TalvoLinPattern", "")]
    public enum ProgramEvaluationFeature
    {
        /// <summary>
        /// サーチシフト
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("Patterns", new[] { @"||^サーチシフト ||", })]
        [KeyValue("Weight", 0.05)]
        SearchShift = 0,

        /// <summary>
        /// アークセンサー
        /// </summary>
        [KeyValue("Name", 2)]
        [KeyValue("Patterns", new[] { @"||^センサ ||", })]
        [KeyValue("Weight", 0.10)]  // 溶接機能=1.0
        ArcSensor = 1,

        /// <summary>
        /// ワイヤクランプ
        /// </summary>
        [KeyValue("Name", 3)]
        [KeyValue("Patterns", new[] { @"||出力 接点 11 :ｵﾝ||", })]
        [KeyValue("Weight", 0.0)]
        [KeyValue("Support", false)]
        WireClamp = 2,

        /// <summary>
        /// 開先補正
        /// </summary>
        [KeyValue("Name", 4)]
        [KeyValue("Patterns", new[] { @"||^ウィーブ 開先||", })]
        [KeyValue("Weight", 0.05)]
        GrooveCorrection = 3,

        /// <summary>
        /// 割込設定
        /// </summary>
        [KeyValue("Name", 5)]
        [KeyValue("Patterns", new[] { @"||^割込設定 ﾊﾟﾀｰﾝ ||", })]
        [KeyValue("Weight", 0.05)]
        [KeyValue("TalvoLinPattern", @"||TALVOLIN 機能\[ *Retry[0-9]+.*\]||")]
        InterruptRetry = 4,

        /// <summary>
        /// ワイヤーカット
        /// </summary>
        [KeyValue("Name", 6)]
        [KeyValue("Patterns", new[] { @"||出力 接点 1 :ｵﾝ||", @"||TALVOLIN 機能\[ *WireCut *\]||", })]
        [KeyValue("Weight", 0.05)]
        [KeyValue("TalvoLinPattern", @"||TALVOLIN 機能\[ *WireCut *\]||")]
        WireCut = 5,

        /// <summary>
        /// ワイヤー調整
        /// </summary>
        [KeyValue("Name", 7)]
        [KeyValue("Patterns", new[] { @"||^ワイヤ調整 ||", })]
        [KeyValue("Weight", 0.05)]
        WireAdjust = 6,

        /// <summary>
        /// 清掃
        /// </summary>
        [KeyValue("Name", 8)]
        [KeyValue("Patterns", new[] { @"||TALVOLIN 機能\[ *Cleaner *\]||", })]
        [KeyValue("Weight", 0.05)]
        [KeyValue("TalvoLinPattern", @"||TALVOLIN 機能\[ *Cleaner *\]||")]
        Cleaner = 7,

        /// <summary>
        /// 自動チップ交換
        /// </summary>
        [KeyValue("Name", 9)]
        [KeyValue("Patterns", new[] { @"||出力 接点 17 :ｵﾝ||", @"||出力 接点 18 :ｵﾝ||" ,@"||出力 接点 19 :ｵﾝ||"
            ,@"||出力 接点 20 :ｵﾝ||" ,@"||出力 接点 21 :ｵﾝ||" ,@"||出力 接点 22 :ｵﾝ||"
            , @"||TALVOLIN 機能\[ *TipChange *\]||"})]
        [KeyValue("Weight", 0.05)]
        [KeyValue("TalvoLinPattern", @"||TALVOLIN 機能\[ *TipChange *\]||")]
        ChipChange = 8,

        /// <summary>
        /// ガス残量検知
        /// </summary>
        [KeyValue("Name", 10)]
        [KeyValue("Patterns", new[] { @"||出力 接点 10 :ｵﾝ||", @"||TALVOLIN 機能\[ *GasCheck *\]||", })]
        [KeyValue("Weight", 0.0)]
        [KeyValue("TalvoLinPattern", @"||TALVOLIN 機能\[ *GasCheck *\]||")]
        GusCheck = 9,

        /// <summary>
        /// ポジショナ同期
        /// </summary>
        [KeyValue("Name", 11)]
        [KeyValue("Patterns", new[] { @"||^ポジショナ同期 開始 ||", })]
        [KeyValue("Weight", 0.05)]
        PositionerSync = 10,

        /// <summary>
        /// ポジショナ並列
        /// </summary>
        [KeyValue("Name", 12)]
        [KeyValue("Patterns", new[] { @"|| :並列 ||", })]
        [KeyValue("Weight", 0.20)]
        PositionerParallel = 11,

        /// <summary>
        /// 隅肉角度指令
        /// </summary>
        [KeyValue("Name", 13)]
        [KeyValue("Patterns", new[] { @"||隅肉角||", })]
        [KeyValue("Weight", 0.20)]
        SquareWinding = 12,

        /// <summary>
        /// ラベルエディター
        /// </summary>
        [KeyValue("Name", 14)]
        [KeyValue("Patterns", new[] { @"||^ラベル ||", })]
        [KeyValue("Weight", 0.05)]
        Label = 13,

        /// <summary>
        /// シフト保存
        /// </summary>
        [KeyValue("Name", 15)]
        [KeyValue("Patterns", new[] { @"||^シフト保存 ||", })]
        [KeyValue("Weight", 0.05)]
        ShiftSave = 14,

        /// <summary>
        /// 溶接ログ
        /// </summary>
        [KeyValue("Name", 16)]
        [KeyValue("Patterns", new[] { @"||^溶接ログ ||", })]
        [KeyValue("Weight", 0.00)]
        Log = 15,
    }
}

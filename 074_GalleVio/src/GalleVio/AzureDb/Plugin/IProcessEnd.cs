/*
 * Describes the record of one finished process: its span, work and program identity, machine and
 * location, comment flags and a breakdown of time by kind. It goes on to hold alarm and retry
 * figures, potentials, energy readings, chip-fragmentation results and program evaluation scores,
 * and a GetTime method that returns a time for a given OperationType. Identity members and the
 * first time kinds are get-only, while the derived values (rates, counts, potentials, retry
 * figures, scores) also have setters, so the contract lets them be written after the record
 * exists. Nothing here states which code fills the settable values or in what order.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.EnOceans;
using System;

namespace GalleVio.AzureDb.Plugin {
    public interface IProcessEnd {
        MessageType MessageType { get; }
        DateTime StartDate { get; }
        DateTime EndDate { get; }
        string WorkId { get; }
        string WorkPartsNo { get; }
        string WorkPartsName { get; }
        /// <summary>
        /// CommentCount is a number, while the five comment members below are bools, one per
        /// category.
        /// </summary>
        int CommentCount { get; }
        /// <summary>
        /// CycleTime is nullable, so a record can carry no cycle time; EndDate, by contrast, always
        /// holds a value.
        /// </summary>
        double? CycleTime { get; }
        string Material { get; }
        string HeatTreatmentSymbol { get; }
        string MainPrgNo { get; }
        string McId { get; }
        string Country { get; }
        string Company { get; }
        string Factory { get; }
        string Building { get; }
        string LineName { get; }
        string EquipmentName { get; }
        string EquipmentType { get; }
        string MachineType { get; }
        string IpAddress { get; }
        string WirelessIpAddress { get; }
        string LoggerVersion { get; }
        string PcName { get; }
        int ProcessEndType { get; }
        string WorkerName { get; }
        bool ToolPresence { get; }
        bool TorquePresence { get; }
        bool PartNumComment { get; }
        bool PartNameComment { get; }
        bool ProcessComment { get; }
        bool MaterialComment { get; }
        bool PauseReasonComment { get; }
        string UnregisteredTools { get; }//未登録工具番号
        string UsedTools { get; }//使用工具番号
        //時間区分明細
        double CutTime { get; }//切削時間
        double FastFeedTime { get; }//高速送り時間
        double OtherTime { get; }//その他時間
        double PauseTime { get; }//中断時間
        string LinkExcelName { get; }
        int? LoadEqualizeCount { get; }
        string LoadEqualizeVersion { get; }
        string ProcessName { get; }
        string ToolId { get; }
        double WeldTime { get; }//溶接時間
        double MoveTime { get; }//移動時間
        double WaitTime { get; }//待機時間
        double TeachingTime { get; }//ティーチング時間
        double CleanerTime { get; }//クリーナー時間
        double WireCutTime { get; }//ワイヤー切断時間
        /// <summary>
        /// ChipChangeTime is the first time kind with a setter; the time kinds above it can only be
        /// read.
        /// </summary>
        double ChipChangeTime { get; set; }//チップ交換時間
        double SearchTime { get; }//サーチ時間
        double PlanStopTime { get; }//計画停止時間
        double ErrorStopTime { get; }//異常停止時間
        double AirCutF1Time { get; set; }//エアカットLV1時間
        double AirCutF2Time { get; set; }//エアカットLV2時間
        double AirCutF3Time { get; set; }//エアカットLV3時間
        double AirCutF4Time { get; set; }//エアカットLV4時間
        /// <summary>
        /// The search bands overlap. 0–20, 20–40 and 40–60 are slices, while Search40Time and
        /// Search60Time are cumulative per their comments. So time spent at 50% counts in both
        /// Search40To60Time and Search40Time, but not in Search60Time.
        /// </summary>
        double Search0To20Time { get; set; }//サーチ0～20時間
        double Search20To40Time { get; set; }//サーチ20～40時間
        double Search40To60Time { get; set; }//サーチ40～60時間
        double Search40Time { get; set; }//サーチ40%以上時間
        double Search60Time { get; set; }//サーチ60%以上時間
        FixedDictionary<int, double> SetCurrentTimes { get; }//電流区間Prefix(SetCurrentTimes)
        int AlarmCount { get; set; }
        /// <summary>
        /// AlarmFrequency is a double while AlarmCount is an int;
        /// OperationRateValueType.AlarmFrequency shows it with "0.0", one decimal place.
        /// </summary>
        double AlarmFrequency { get; set; }//アラーム回数
        int PlanStopCount { get; set; }
        int PauseCount { get; set; }
        double AverageStopInterval { get; set; }
        double WeldingAmount { get; set; }
        double WeldingEfficiency { get; set; }//溶接能率
        double CycleTimeExcessRate { get; set; }//サイクルタイム超過率
        double ArcTimeRate { get; set; }//アーク時間率
        double ProductionEfficiency { get; set; }
        /// <summary>
        /// AirCutF4Rate and Search40Rate share names with OperationRateValueType members formatted
        /// "0%", which prints a value of 0.25 as "25%".
        /// </summary>
        double AirCutF4Rate { get; set; }//エアカットLV4比率
        double Search40Rate { get; set; }//サーチ40%以上比率
        double RunningTime { get; set; }//加工時間
        //リペア情報
        double RetryTime { get; set; }//リトライ時間
        /// <summary>
        /// The retry figures split the totals by three alarm codes, E662, E663 and E666; the
        /// interface does not require the per-code values to add up to the totals.
        /// </summary>
        double RetryTimeE662 { get; set; }//E662発生時のリトライ時間
        double RetryTimeE663 { get; set; }//E663発生時のリトライ時間
        double RetryTimeE666 { get; set; }//E666発生時のリトライ時間
        int RetryCount { get; set; }//リトライ回数
        int RetryCountE662 { get; set; }//E662発生時のリトライ回数
        int RetryCountE663 { get; set; }//E663発生時のリトライ回数
        int RetryCountE666 { get; set; }//E666発生時のリトライ回数
        int RetrySuccessCount { get; set; }//リトライ成功回数
        int RetrySuccessCountE662 { get; set; }//E662発生時のリトライ成功回数
        int RetrySuccessCountE663 { get; set; }//E663発生時のリトライ成功回数
        int RetrySuccessCountE666 { get; set; }//E666発生時のリトライ成功回数
        int RetryFailCount { get; set; }//リトライ失敗回数
        int RetryFailCountE662 { get; set; }//E662発生時のリトライ失敗回数
        int RetryFailCountE663 { get; set; }//E663発生時のリトライ失敗回数
        int RetryFailCountE666 { get; set; }//E666発生時のリトライ失敗回数
        //ポテンシャル情報
        double RingSensorAvg { get; set; }//リングセンサの加工時間中の平均接触率[%]
        double PowerMeterAvg { get; set; }//パワーメータ使用時の加工時間中の平均電力[W]
        double PotentialAirCut { get; set; }//エアカットポテンシャル[s]
        double PotentialSearch40 { get; set; }//サーチ40ポテンシャル[s]
        double PotentialSearch60 { get; set; }//サーチ60ポテンシャル[s]
        double PotentialPositionerParallel { get; set; }//ポジショナ並行ポテンシャル[s]
        double PotentialWelding { get; set; }//溶接異常ポテンシャル[s]
        double ImpPotential { get; set; }//改善ポテンシャル[s]
        ElectricEnergyCh TotalEnergy { get; }
        FixedList<ElectricEnergyCh> Energies { get; }
        /// <summary>
        /// Gファイル数
        /// </summary>
        int ChipFragPrgCount { get; set; }
        /// <summary>
        /// チップ分断形状の解析結果
        /// </summary>
        ChipFragPrgType ChipFragPrgType { get; set; }
        /// <summary>
        /// チップ分断プログラム解析器バージョン
        /// </summary>
        double ChipFragPrgVersion { get; set; }
        //プログラム評価情報
        int ProgramEvaluatioOfTotal { get; set; }
        /// <summary>
        /// The evaluation scores are independent settable ints, so nothing here ties the total
        /// score to the four parts.
        /// </summary>
        int ProgramEvaluatioOfCycleTime { get; set; }
        int ProgramEvaluatioOfPrg { get; set; }
        int ProgramEvaluatioOfFeature { get; set; }
        int ProgramEvaluatioOfComment { get; set; }
        /// <summary>
        /// 各種時間の取得
        /// </summary>
        /// <param name="type">操作モード</param>
        /// <returns>時間</returns>
        double GetTime(OperationType type);
    }
}

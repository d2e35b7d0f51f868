/*
 * Gives display names and value lists for the CycleUnit and ConfirmItemInputType enums, and
 * defines the types for machine inspection start and complete results and for maintenance document
 * metadata. Each MixIn class holds one EnumInfo, built from PipeApp.ResStr and a key string, and
 * both its GetAll and Name go through it. The result classes carry error flags next to the
 * inspection record. Warning 1591 is off until the end of the file, so public members without XML
 * docs raise no warnings.
 */
#pragma warning disable 1591

namespace GalleVio.TimeBasedMaintenance
{
    using System;
    using System.Collections.Generic;

    /// <summary>
    /// 周期单位类型
    /// </summary>
    public static class CycleUnitMixIn
    {
        /// <summary>
        /// Gives back the list from the shared EnumInfo as it stands, with no filtering or sorting
        /// of its own.
        /// </summary>
        public static List<CycleUnit> GetAll()
        {
            return Info.GetAll();
        }

        /// <summary>
        /// Extension method, so it is called as value.Name(); the indexer picks the entry for this
        /// value and GetName gives its text.
        /// </summary>
        public static string Name(this CycleUnit type)
        {
            return Info[type].GetName();
        }

        /// <summary>
        /// The initializer runs once when the class is first used, and GetAll and Name then share
        /// the same instance; the key string passed with PipeApp.ResStr differs in each MixIn
        /// class.
        /// </summary>
        static Ralvero.Common.Data.EnumInfo<CycleUnit> Info { get; } = new Ralvero.Common.Data.EnumInfo<CycleUnit>(PipeApp.ResStr, "CycleUnit");
    }

    /// <summary>
    /// 点检表确认项目入力方式
    /// </summary>
    public static class ConfirmItemInputTypeMixIn
    {
        public static List<ConfirmItemInputType> GetAll()
        {
            return Info.GetAll();
        }

        public static string Name(this ConfirmItemInputType type)
        {
            return Info[type].GetName();
        }

        static Ralvero.Common.Data.EnumInfo<ConfirmItemInputType> Info { get; } = new Ralvero.Common.Data.EnumInfo<ConfirmItemInputType>(PipeApp.ResStr, "ConfirmItemInputType");
    }

    /// <summary>
    /// StartedInspection starts as an empty McInspection, not null, so reading it when an error
    /// flag is set gives a blank record rather than an exception.
    /// </summary>
    public class McInspectionStartResult
    {
        /// <summary>
        /// ロックされてエラーが発生したかどうか
        /// </summary>
        public bool IsErrorByLocked { get; set; }

        /// <summary>
        /// 既に開始して処理が中断されたかどうか
        /// </summary>
        public bool IsErrorByAlreadyStarted { get; set; }

        /// <summary>
        /// 開始して更新・確定された結果
        /// </summary>
        public AzureDb.McInspection StartedInspection { get; set; } = new AzureDb.McInspection();

    }

    /// <summary>
    /// Same pattern as the start result, with three separate error flags; CompletedInspection also
    /// starts as an empty record.
    /// </summary>
    public class McInspectionCompleteResult
    {
        /// <summary>
        /// ロックされてエラーが発生したかどうか
        /// </summary>
        public bool IsErrorByLocked { get; set; }

        /// <summary>
        /// 開始されていないので処理が中断されたかどうか
        /// </summary>
        public bool IsErrorByNotStarted { get; set; }

        /// <summary>
        /// 既に完了した処理なので処理が中断されたかどうか
        /// </summary>
        public bool IsErrorByAlreadyCompleted { get; set; }

        /// <summary>
        /// 完了して更新・確定された結果
        /// </summary>
        public AzureDb.McInspection CompletedInspection { get; set; } = new AzureDb.McInspection();

    }


    /// <summary>
    /// Holds only abstract members, so every concrete document type must supply its own storage for
    /// all seven properties.
    /// </summary>
    public abstract class McMaintenanceDocumentInfoBase
    {

        /// <summary>
        /// ドキュメントID
        /// </summary>
        public abstract string Id { get; set; }

        /// <summary>
        /// 添付の種類(表示する順番の制御文字の役割を持ちます)
        /// </summary>
        public abstract McMaintenanceDocumentType Type { get; set; }

        /// <summary>
        /// ドキュメントタイトル
        /// </summary>
        public abstract string Title { get; set; }

        /// <summary>
        /// 作成者ID
        /// </summary>
        public abstract string CreaterId { get; set; }

        /// <summary>
        /// 作成日時
        /// </summary>
        public abstract DateTimeOffset CreatedDate { get; set; }

        /// <summary>
        /// 作成者名
        /// </summary>
        public abstract string CreaterName { get; set; }

        /// <summary>
        /// ファイルサイズ(バイト)
        /// </summary>
        public abstract double FileSize { get; set; }
    }
}

#pragma warning restore 1591

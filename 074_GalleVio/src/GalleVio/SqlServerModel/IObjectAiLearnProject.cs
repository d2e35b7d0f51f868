using System;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 物体検知AI学習プロジェクトのモデルのインターフェイスです。
    /// </summary>
    public interface IObjectAiLearnProject
    {
        /// <summary>
        /// プロジェクトIDを取得・設定します。
        /// </summary>
        string ProjectId { get; set; }

        /// <summary>
        /// 作成日時を取得・設定します。
        /// </summary>
        DateTimeOffset CreateDate { get; set; }

        /// <summary>
        /// 更新日時を取得・設定します。
        /// </summary>
        DateTimeOffset UpdateDate { get; set; }

        /// <summary>
        /// プロジェクト名を取得・設定します。
        /// </summary>
        string ProjectName { get; set; }

        /// <summary>
        /// 物体検知AI学習使用条件Xmlを取得・設定します。
        /// </summary>
        ObjectAiLearnCondition LearnCond { get; set; }

        /// <summary>
        /// アノテーションＡＰＩアップロード枚数を取得・設定します。
        /// </summary>
        int ImageCount { get; set; }

        /// <summary>
        /// アノテーションＡＰＩアノテーション済枚数を取得・設定します。
        /// </summary>
        int AnnotatedCount { get; set; }
    }
}

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Xml;
using EvlaTix.KMLL.Configs;
using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 画像判定条件コンフィグ　インターフェイスです。
    /// </summary>
    public interface IImageJudgeConfig : INameAndValuesGetMethod
    {
        /// <summary>識別IDを取得・設定します。</summary>
        string Id { get; set; }

        /// <summary>機械IDを取得・設定します。</summary>
        string McId { get; set; }

        /// <summary>名称を取得・設定します。</summary>
        string Name { get; set; }

        /// <summary> 更新日時を取得・設定します。 </summary>
        DateTimeOffset UpdateDate { get; set; }

        /// <summary>AI連携：ツール番号を取得・設定します。</summary>
        int ToolNo { get; set; }

        /// <summary>AI連携：カメラ名称を取得・設定します。</summary>
        string CameraName { get; set; }

        /// <summary>AI連携：カメラ添え字を取得・設定します。</summary>
        int CameraIndex { get; set; }

        /// <summary>AI連携：タイミングを取得・設定します。</summary>
        Remotes.RemoteCameraTiming Timing { get; set; }

        /// <summary>判定使用を取得・設定します。</summary>
        bool JudgeEnabled { get; set; }

        /// <summary>マクロ指定値を取得・設定します。</summary>
        int MacroValue { get; set; }

        /// <summary>画像AI判定の種別を取得します。</summary>
        ImageJudgeType ImageJudgeType { get; }

        /// <summary>
        /// 判定設定の画像検索範囲開始年月日時分秒を取得・設定します。
        /// </summary>
        DateTimeOffset SearchBeginDate { get; set; }

        /// <summary>
        /// 判定設定の画像検索範囲終了年月日時分秒を取得・設定します。
        /// </summary>
        DateTimeOffset SearchEndDate { get; set; }

        /// <summary>
        /// 判定設定のフィルタを取得します。
        /// </summary>
        ImageJudgeFilterConfig Filter { get; }

        /// <summary>
        /// 画像判定条件を複製します。
        /// </summary>
        /// <returns></returns>
        IImageJudgeConfig Clone();

        /// <summary>値を検証して、必要ならば例外を送出します。</summary>
        void Validate();

        /// <summary>全ての値を検証して、必要ならば例外を送出します。</summary>
        void ValidateAll();

        /// <summary>The machine, the tool (where the kind has one) and the camera are chosen, else an exception</summary>
        void ValidateMcId();
        void ValidateTool();
        void ValidateCamera();

        /// <summary>マクロ指定値の許容値範囲を取得します。</summary>
        Range<int> MacroValueRange { get; }   

        /// <summary>状態文を取得します。</summary>
        string StateText { get; }

        /// <summary>状態をリセットします。</summary>
        void ResetState();

        /// <summary>コンフィグのバイナリで取得します。</summary>
        /// <returns>バイナリ</returns>
        byte[] ToConfigBytes();

        /// <summary>コンフィグのバイナリで設定します。</summary>
        /// <param name="bytes">バイナリ</param>
        void FromConfigBytes(byte[] bytes);
    }
}

using Ralvero.Common.Data;

namespace GalleVio.ProgramEvaluations
{
    /// <summary>
    /// NCプログラム評価のカテゴリーです。
    /// </summary>
    public enum ProgramEvaluationCategory
    {
        /// <summary>サイクルタイム</summary>
        [KeyValue("Name", 1)]
        CycleTime = 0,

        /// <summary>NCプログラム</summary>
        [KeyValue("Name", 2)]
        Program = 1,

        /// <summary>溶接機能</summary>
        [KeyValue("Name", 3)]
        Feature = 2,

        /// <summary>コメント</summary>
        [KeyValue("Name", 4)]
        Comment = 3,
    }
}

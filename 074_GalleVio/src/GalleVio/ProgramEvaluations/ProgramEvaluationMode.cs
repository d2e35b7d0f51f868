using Ralvero.Common.Data;

namespace GalleVio.ProgramEvaluations
{
    /// <summary>
    /// NCプログラムの評価モードです。
    /// </summary>
    public enum ProgramEvaluationMode
    {
        /// <summary>
        /// 情報モード
        /// </summary>
        Info = 0,

        /// <summary>
        /// 溶接条件
        /// </summary>
        WeldingConditionCount = 1,

        /// <summary>
        /// 作業箇所
        /// </summary>
        JobCount = 2,
    }
}

/*
 * Holds three reliability figures that are set once in the constructor and cannot change
 * afterwards.
 */
namespace EvlaTix.McMaintenanceDashboardPlugin
{
    /// <summary>
    /// 信頼性パラメータ
    /// </summary>
    public class ReliabilityParam
    {
        #region Public プロパティ

        /// <summary>
        /// MTBF
        /// </summary>
        public double Mtbf { get; }

        /// <summary>
        /// MTTR
        /// </summary>
        public double Mttr { get; }

        /// <summary>
        /// 稼働率
        /// </summary>
        public double Availability { get; }

        #endregion

        #region Public コンストラクタ

        /// <summary>
        /// Any omitted argument defaults to 0, so new ReliabilityParam() gives all three values as
        /// zero.
        /// </summary>
        public ReliabilityParam(double mtbf = 0d, double mttr = 0d, double availability = 0d)
        {
            Mtbf = mtbf;
            Mttr = mttr;
            Availability = availability;
        }

        #endregion Public コンストラクタ
    }
}

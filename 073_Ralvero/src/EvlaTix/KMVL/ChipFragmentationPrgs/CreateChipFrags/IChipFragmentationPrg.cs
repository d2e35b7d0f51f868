/*
 * Declares the contract implemented by the single-axis and X-Z chip fragmentation builders.
 * Callers can read the sampled time, position and feed lists and the derived speed and feed. They
 * can also request revolution-window graph data, NC text or a reference line without knowing which
 * path calculation produced them.
 */
#region using

using System.Collections.Generic;
using System.Windows.Forms;

using Ralvero.Common.Data;

#endregion

namespace EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags
{
    internal interface IChipFragmentationPrg
    {
        /// <summary>
        /// 各点の経過時間
        /// </summary>
        IReadOnlyList<double> Times
        {
            get;
        }

        /// <summary>
        /// 送り方向座標
        /// </summary>
        IReadOnlyList<double> Positions
        {
            get;
        }

        /// <summary>
        /// 送り速度
        /// </summary>
        IReadOnlyList<double> Feeds
        {
            get;
        }

        double S
        {
            get;
        }

        double F
        {
            get;
        }

        /// <summary>
        /// Y毎のX座標と各プロットの時刻のリストを出力する
        /// </summary>
        /// <returns></returns>
        List<(List<double> times,List<double> distances)> CreatePositionPerAngleGraphData();

        /// <summary>
        /// NCプログラム作成する。
        /// </summary>
        /// <param name="programName"></param>
        /// <returns></returns>
        List<string> ToNcProgram(string programName);

        /// <summary>
        /// Both implementations here return a two-point straight line starting at time 0: against
        /// position in the single-axis builder, against distance along the path in the X-Z builder.
        /// </summary>
        XyList<double> CalcBefoGraphData();
    }

}

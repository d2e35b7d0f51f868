/*
 * Builds a single-axis oscillating feed path for chip fragmentation and turns it into NC text and
 * graph data. The constructor runs CalcPath once. CalcPath first calls SetParameters to derive the
 * spindle speed, feed, time step, start and end. It then samples a sine-modulated position at
 * every step into Times, Positions and Feeds. ToNcProgram, CreatePositionPerAngleGraphData and
 * CalcBefoGraphData only read those lists and the derived fields, so results are fixed for the
 * life of the object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.ChipFragmentationPrgs;
using System.Windows.Forms;
using EvlaTix.KMLib;

#region 更新履歴

/*2024/4/9
 チップフラグメンテーションプログラム作成を改良する。
 グラフを複数対応にする。
 XZ対応を作る。
 */

#endregion

namespace EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags
{
    /// <summary>
    /// プログラム作る
    /// </summary>
    class ChipFragmentationPrg:IChipFragmentationPrg
    {
        /// <summary>
        /// Filled once by CalcPath; index n of Times, Positions and Feeds describes the same point,
        /// so the three lists always have equal length.
        /// </summary>
        public IReadOnlyList<double> Times { get; private set; } = new List<double>();

        public IReadOnlyList<double> Positions { get; private set; } = new List<double>();

        public IReadOnlyList<double> Feeds { get; private set; } = new List<double>();

        private readonly ChipFragPrgConfig _config;

        public ChipFragmentationPrg(ChipFragPrgConfig config)
        {
            _config = config;
            CalcPath();
        }

        #region 計算パラメータ
        public double Start { get; private set; }
        public double End { get; private set; }
        public double FeedPerSec { get; private set; }
        public double S { get; private set; }
        public double F { get; private set; }
        /// <summary>
        /// 1プロットあたりの移動時間
        /// </summary>
        private double Q { get; set; }
        /// <summary>
        /// 速度に対する振幅比
        /// </summary>
        private double K => _config.K;
        /// <summary>
        /// 周波数
        /// </summary>
        private double I => _config.I;

        /// <summary>
        /// 終点
        /// </summary>
        public double ConfigEnd => _config.End;
        /// <summary>
        /// 始点
        /// </summary>
        public double ConfigStart => _config.Start;

        #endregion


        /// <summary>
        /// Y毎のX座標と各プロットの時刻のリストを出力する
        /// </summary>
        /// <returns></returns>
        public List<(List<double> times, List<double> distances)> CreatePositionPerAngleGraphData()
        {
            var list = new List<(List<double> xs, List<double> ys)>();

            if (!Times.Any()) { return list; }


            // period is one revolution in seconds, and the first window starts period/I in; for
            // example S=1000 and I=1.5 give a period of 0.06 and a startTime of 0.04.
            double period = 60 / S;
            double startTime = period / I;

            // Up to eight consecutive one-revolution windows, each widened by Q at both ends so
            // neighbouring plots overlap; empty windows are skipped, so fewer than eight lists can
            // come back, and none if Times is empty.
            for (var i = 0; i < 8; i++)
            {
                var fil = Times.AndIndex()
                        .Where(x => x.Item > startTime + i * period - Q &&
                                     x.Item <= startTime + (i + 1) * period + Q).ToList();

                if (fil.Count > 0)
                {
                    // fixTime cancels min below, so X is the angle from the window start, (time -
                    // windowStart) * 360 / period; with period 0.06 and window 0 starting at 0.04,
                    // a point at 0.07 maps to 180 degrees, and points in the Q margin fall
                    // slightly outside 0 to 360.
                    double fixTime = fil.Select(x => x.Item).MinOrDefault(x => x, 0) - (startTime + i * period);

                    var xList = new List<double>();
                    var yList = new List<double>();
                    var min = fil.Min(x => x.Item);

                    foreach (var (time, index) in fil)
                    {
                        var X = (time - min + fixTime) * 360 / period;//角度
                        var Y = Positions[index];//距離
                        xList.Add(X);
                        yList.Add(Y);
                    }
                    list.Add((xList, yList));
                }
            }
            return list;
        }

        /// <summary>
        /// NCプログラム作成する。
        /// </summary>
        /// <param name="programName"></param>
        /// <returns></returns>
        public List<string> ToNcProgram(string programName)
        {
            // The header carries DateTime.Now, so the text differs between calls; each path point
            // becomes one G01 block on the configured axis letter, and the configured end format
            // closes the program.
            var list = new List<string>();
            list.Add("%");
            list.Add("O" + programName);
            list.AddMany(
                    "(CHIP.FRAGMENTATION.IXBERIA.NORLADOR)",
                    "(USE.ONLY.FOR.IXBERIA.PARTS)",
                    "(THIS.PROGRAM.IS.REPLACEMENT.OF." + _config.GxxBlock + ")");
            list.AddMany(
                string.Format("(DATE.{0:yyyy.MM.dd_HH.mm.ss})", DateTime.Now),
                string.Format("(AMP-{0:0.0#})", K),
                string.Format("(FRQ-{0:0.0##})", I),
                "(VER-2.0)");

            for(var i = 0;i< Times.Count; i++)
            {

                list.Add(string.Format("G01{0}{1:0.0##}F{2:0.0##}",_config.Axis, Positions[i], Feeds[i]));
            }

            list.Add(_config.EndFormat);
            list.Add("%");
            return list;
        }


        #region private


        private void CalcPath()
        {
            SetParameters();

            // sign points FeedPerSec and kfast from Start toward End. ang is the phase step per
            // plot; with Q = 60/S/I/DivisionCount it reduces to 360/DivisionCount degrees, e.g. 18
            // degrees for 20 divisions. kfast is feed per revolution, scaled by K for the
            // amplitude.
            int sign = Start <= End ? 1 : -1;
            FeedPerSec = F / 60 * sign;
            double ang = I * 360 * Q * S / 60;
            double kfast = F / S * sign;

            var times = new List<double>();
            var positions = new List<double>();
            var feeds = new List<double>();
            void AddData(double time, double p, double f)
            {
                times.Add(time);
                // Doubles back the halving done in SetParameters for a lathe X axis with diameter
                // points, and writes feed per revolution when that unit is configured, so output
                // matches the config's units.
                int div = _config.XPtIsRadius ? 1 : 2;
                positions.Add(_config.IsLathe&&_config.Axis == McAxisType.X ? p * div : p);
                feeds.Add(_config.FeedRateUnit == FeedUnitType.FeedPerSec ? f / S : f);
            }

            double t = 0;
            double p1 = Start;
            double kf = F;
            double sum = 0;
            double oldpos = 0;

            // Runs while the point is no farther from Start than End is; the first point past End
            // is computed but never stored.
            while (Math.Abs(p1 - Start) <= Math.Abs(End - Start))
            {
                // A zero segment feed occurs when consecutive points coincide, e.g. both clamped
                // to Start, so the nominal feed F is written instead.
                if (kf.Nearly0())
                {
                    kf = F;
                }

                AddData(sum,p1,kf);
                t += ang;
                sum += Q;
                oldpos = p1;
                // Nominal linear travel plus a sine oscillation of amplitude K * kfast; a result
                // behind Start is clamped to Start.
                p1 = Start + FeedPerSec * sum + K * kfast * Math.Sin(t * Math.PI / 180);

                if ((p1 - Start) * sign < 0)
                {
                    p1 = Start;
                }

                // Per-minute feed for the next point, from the distance covered in one step of Q
                // seconds.
                kf = 60 * Math.Abs(p1 - oldpos) / Q;//mm/min
            }

            // Removes the step of the discarded overshoot point, adds the time to reach End from
            // the last stored point at nominal speed, and closes the path exactly at End with feed
            // F.
            sum -= Q;
            sum += Math.Abs(End - oldpos) / Math.Abs(FeedPerSec);//Gxxブロック終了時の移動完了への加算時間

            AddData(sum, End,F);

            (Times,Positions,Feeds) = (times, positions, feeds);
        }

        private void SetParameters()
        {
            double CalcS()
            {
                double sOrMaxS = _config.S;
                double maxS = _config.MaxS;
                if (_config.OMIs10)
                {
                    sOrMaxS /= 10;
                    maxS /= 10;
                }
                
                // On a lathe with CS control, OSP machines use maxS directly; others compute S =
                // sOrMaxS * 1000 / π / absX, with absX the smaller of |Start| and |End| for an X
                // move, else the config X, e.g. 100 and 50 give about 636.6.
                if(_config.IsLathe && _config.RpmControlMethod == RotationType.CS)
                {
                    if (_config.IsOsp)
                    {
                        return maxS;
                    }
                    else
                    {
                        var absStart = Math.Abs(_config.Start);
                        var absEnd = Math.Abs(_config.End);
                        var absX = Math.Abs(_config.Axis == McAxisType.X? Math.Min(absStart,absEnd) : _config.X);
                        return sOrMaxS * 1000 / Math.PI / absX;
                    }
                }
                return sOrMaxS;
            }
            S = CalcS();
            // F is kept per minute: a per-revolution config feed is multiplied by S, e.g. 0.1 at
            // S=1000 gives 100. Q splits one oscillation into DivisionCount time steps.
            F = _config.FeedRateUnit == FeedUnitType.FeedPerMin ? _config.F : (_config.F * S);
            Q = 60 / S / I / _config.DivisionCount;

            int div = _config.XPtIsRadius ? 1 : 2;
            Start = _config.IsLathe && _config.Axis == McAxisType.X ? _config.Start / div : _config.Start;
            End = _config.IsLathe && _config.Axis == McAxisType.X ? _config.End / div : _config.End;

            Program.AddLog(
                this.Method<ChipFragmentationPrg>(nameof(SetParameters)),
                " Config " + _config.GetDump(),
                false);
            Program.AddLog(
                this.Method<ChipFragmentationPrg>(nameof(SetParameters)),
                $" S={S} F={F} Q={Q} I={I} Start={Start} End={End}",
                false);
        }

        public XyList<double> CalcBefoGraphData()
        {
            // Straight reference line from the first time, which is 0, to the time needed at
            // nominal speed; it uses the unhalved config Start and End, and Times is not empty
            // because CalcPath always stores the end point.
            var endTime = Math.Abs(Start - End) / Math.Abs(FeedPerSec);

            var fdXs = new List<double>() { Times.First(), endTime };
            var fdYs = new List<double>() { _config.Start, _config.End };

            var fdll = new XyList<double>(fdXs, fdYs);
            return fdll;
        }

        #endregion
    }
}

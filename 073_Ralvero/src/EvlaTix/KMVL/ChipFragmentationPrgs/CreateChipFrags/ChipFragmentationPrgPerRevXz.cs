/*
 * Builds a two-axis oscillating path along the straight line from the X-Z start to the end on a
 * lathe and turns it into NC blocks and graph data. The constructor runs CalcPath once:
 * SetParameters copies config values, Python_Calc fills Trajectory and rewrites S and Q, and the
 * public lists are then copied from Trajectory. Times and Positions hold time and distance from
 * the start along the path rather than coordinates; X and Z coordinates reach only the NC text.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.ChipFragmentationPrgs;
using System.Windows.Forms;
using EvlaTix.KMLib;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags
{
    /// <summary>
    /// 回転毎に位相を180度変えてしまうプログラムを作るクラス
    /// </summary>
    class ChipFragmentationPrgPerRevXz : IChipFragmentationPrg
    {
        /// <summary>
        /// One sampled point; PositionX is stored in output units, doubled back when input is
        /// diameter, and Distance is filled only after the whole path exists.
        /// </summary>
        private class TrajectoryPoint
        {
            public double Time { get; set; }
            public double PositionX { get; set; }
            public double PositionZ { get; set; }
            public double Feed { get; set; }

            public double Distance { get; set; }
        }

        public IReadOnlyList<double> Times { get; private set; } = new List<double>();

        public IReadOnlyList<double> Positions { get; private set; } = new List<double>();

        public IReadOnlyList<double> Feeds { get; private set; } = new List<double>();

        private readonly ChipFragPrgConfig _config;
        /// <summary>
        /// Two-point reference line from zero to the full path length, built in CalcPath and
        /// returned by CalcBefoGraphData.
        /// </summary>
        private IReadOnlyList<double> TimesForDistance { get; set; } = new List<double>();

        private IReadOnlyList<double> PositionsForDistance { get; set; } = new List<double>();

        private List<TrajectoryPoint> Trajectory { get; set; } = new List<TrajectoryPoint>();

        public ChipFragmentationPrgPerRevXz(ChipFragPrgConfig config)
        {
            _config = config;
            CalcPath();
        }

        #region 計算に使うパラメータ
        public double S { get; private set; }

        public double F { get; private set; }

        /// <summary>
        /// 周波数
        /// </summary>
        private double I { get; set; }

        /// <summary>
        /// 速度に対する振幅比
        /// </summary>
        private double K { get; set; }

        /// <summary>
        /// Holds DivisionCount after SetParameters and becomes seconds per plot in Python_Calc, so
        /// it is a time only after that call.
        /// </summary>
        private double Q { get; set; }

        private double StartX { get; set; }

        private double EndX { get; set; }

        private double StartZ { get; set; }

        private double EndZ { get; set; }
        #endregion

        /// <summary>
        /// Y毎のX座標と各プロットの時刻のリストを出力する
        /// </summary>
        /// <returns></returns>
        public List<(List<double> times, List<double> distances)> CreatePositionPerAngleGraphData()
        {
            return Python_CreateGraphDataForCuttingEdge().ToList();
        }



        /// <summary>
        /// NCプログラム作成する。
        /// </summary>
        /// <param name="programName"></param>
        /// <returns></returns>
        public List<string> ToNcProgram(string programName)
        {
            var list = new List<string>();
            list.Add("%");
            list.Add("O" + programName);
            list.AddMany(
                    "(CHIP.FRAGMENTATION.IXBERIA.NORLADOR)",
                    "(USE.ONLY.FOR.IXBERIA.PARTS)",
                    "(THIS.PROGRAM.IS.REPLACEMENT.OF." + _config.GxxBlock + ")");
            list.AddMany(
                string.Format("(DATE.{0:yyyy.MM.dd_HH.mm.ss})", DateTime.Now),
                string.Format("(AMP-{0:0.0#})", _config.K),
                string.Format("(FRQ-{0:0.0##})", _config.I),
                "(VER-2.0)");

            list.AddRange(Python_GetProgramBody());
            list.Add(_config.EndFormat);
            list.Add("%");
            return list;
        }



        private void CalcPath()
        {
            // Only lathe configurations with the XZ axis type reach the calculation. Python_Calc
            // needs the fields set by SetParameters, and the graph lists need the filled
            // Trajectory, so this order is required.
            if (!_config.IsLathe) { Program.ThrowException("this is turrning only."); }
            if (!_config.GetChipFragAxis().Equals(ChipFragAxisType.XZ)) { Program.ThrowException("this is X,Z axis only."); }
            SetParameters();
            Python_Calc();

            var chip = Python_CreateGraphDataForTrajectory();
            Times = chip.times;
            Positions = chip.positions;
            Feeds = Trajectory.Select(x => x.Feed).ToList();

            var beforeCut = Python_CreateGraphDataForDistanceTrajectory();
            TimesForDistance = beforeCut.Times;
            PositionsForDistance = beforeCut.Positions;
        }

        private void SetParameters()
        {
            // S is divided by ten when OMIs10 is set; X and Z start and end values are read by
            // axis from the config's Starts and Ends.
            S = _config.S / (_config.OMIs10 ? 10 : 1);
            F = _config.F;
            I = _config.I;
            K = _config.K;
            Q = _config.DivisionCount;
            StartX = _config.Starts[McAxisType.X];
            EndX = _config.Ends[McAxisType.X];
            StartZ = _config.Starts[McAxisType.Z];
            EndZ = _config.Ends[McAxisType.Z];

            Program.AddLog(
                this.Method<ChipFragmentationPrgPerRevXz>(nameof(SetParameters)),
                " _config " + _config.GetDump(),
                false);
            Program.AddLog(
                this.Method<ChipFragmentationPrgPerRevXz>(nameof(SetParameters)),
                $" S={S} F={F} I={I} K={K} Q={Q}  StartX={StartX} EndX={EndX} StartZ={StartZ} EndZ={EndZ}",
                false);
        }

        public XyList<double> CalcBefoGraphData()
        {
            return new XyList<double>(TimesForDistance,PositionsForDistance);
        }

        /// <summary>
        /// Straight-line length from start to end and nominal speed along it, both set in
        /// Python_Calc and used for the reference line and the final time step.
        /// </summary>
        private double Distance { get; set; }

        private double FeedPerSec { get; set; }

        private void Python_Calc()
        {
            // With CS control the speed is scaled by 1000 and divided by π times the larger of
            // |StartX| and |EndX|, using the raw values before halving.
            if (_config.RpmControlMethod == RotationType.CS)
            {
                if (Math.Abs(StartX) < Math.Abs(EndX))
                {
                    S = S * 1000 / Math.PI / Math.Abs(EndX);
                }
                else
                {
                    S = S * 1000 / Math.PI / Math.Abs(StartX);
                }
            }

            // Turns Q from a division count into seconds per plot; the phase step ang then equals
            // 360/DivisionCount degrees.
            Q = 60 / S / I / Q;

            int div = _config.XPtIsRadius ? 1 : 2;
            StartX /= div;
            EndX /= div;
            // F is a per-revolution feed here, so F * S / 60 is distance per second, and Kfast,
            // equal to F, makes the amplitude K * F.
            FeedPerSec = F * S / 60;
            double ang = I * 360 * Q * S / 60;
            double Kfast = F;

            double i = 1;
            double k = 1;

            // i and k hold the travel direction on each axis, so a point falling behind the start
            // on either axis is clamped to the start.
            if (EndX < StartX)
            {
                i = -1;
            }

            if (EndZ < StartZ)
            {
                k = -1;
            }

            Distance = Math.Sqrt(Math.Pow(StartX - EndX, 2) + Math.Pow(StartZ - EndZ, 2));
            // angf is the travel direction in the X-Z plane in degrees. Example: StartX and EndX
            // 40 as diameters, 20 after halving, StartZ 0, EndZ -10 give Distance 10 and angf -90,
            // so x stays at StartX up to rounding and z moves negative, with k=-1 clamping any z
            // above 0.
            double angf = RadToDeg(Math.Atan2(EndZ - StartZ, EndX - StartX));

            double t = 0;
            double x = StartX;
            double z = StartZ;
            double kf = F;
            double sum = 0;

            // Strict comparison: the first point reaching Distance is dropped, and if start and
            // end coincide the loop is skipped and only the end point is stored.
            while (Math.Sqrt(Math.Pow(x - StartX, 2.0) + Math.Pow(z - StartZ, 2.0)) < Distance)
            {
                // A zero feed appears when a step does not move, e.g. both axes clamped, so F is
                // written instead.
                if (kf == 0)
                {
                    kf = F;
                }

                Trajectory.Add(new TrajectoryPoint()
                {
                    Time = sum,
                    PositionX = x * div,
                    PositionZ = z,
                    Feed = kf,
                });
                t += ang;
                sum += Q;

                var x0 = x;
                var z0 = z;

                // Travel along the line is nominal distance plus the sine oscillation, projected
                // onto X and Z with the cosine and sine of angf.
                x = StartX + ((FeedPerSec * sum) + K * Kfast * Math.Sin(DegToRad(t))) * Math.Cos(DegToRad(angf));
                z = StartZ + ((FeedPerSec * sum) + K * Kfast * Math.Sin(DegToRad(t))) * Math.Sin(DegToRad(angf));

                if ((x - StartX) * i < 0)
                {
                    x = StartX;
                }

                if ((z - StartZ) * k < 0)
                {
                    z = StartZ;
                }

                // Per-minute speed over the last step, divided by S to give feed per revolution
                // for the next point.
                kf = Math.Abs(60 * Math.Sqrt(Math.Pow(x - x0, 2) + Math.Pow(z - z0, 2)) / Q);//mm/min
                kf /= S;
            }
            // sum still includes the step of the unstored last point, and the remaining time is
            // measured from that point to the end at nominal speed; the path then ends exactly at
            // EndX and EndZ with feed F.
            sum += Math.Abs(Math.Sqrt(Math.Pow(EndX - x, 2) + Math.Pow(EndZ - z, 2)) / FeedPerSec);
            Trajectory.Add(new TrajectoryPoint()
            {
                Time = sum,
                PositionX = EndX * div,
                PositionZ = EndZ,
                Feed = F,
            });

            // Each point's Distance is its straight-line offset from the start in radius units,
            // PositionX being divided by div again; TrajectoryPoint is a class, so setting it
            // inside ForEach changes the stored points.
            var dfx = Trajectory.Select(p => p.PositionX / div - StartX).ToList();
            var dfz = Trajectory.Select(p => p.PositionZ - StartZ).ToList();
            var dfxz = dfx.Zip(dfz, (dx, dz) => Math.Sqrt(dx * dx + dz * dz)).ToList();

            Trajectory.Zip(dfxz, (point, d) => (point, d))
                .ToList()
                .ForEach(pair =>
                {
                    pair.point.Distance = pair.d;
                });
        }

        private List<string> Python_GetProgramBody()
        {
            // One G01 block per point, with X, Z and F each written to at most three decimals.
            return Trajectory.Select(t => "G01" +
                    "X" + t.PositionX.ToString("0.0##") +
                    "Z" + t.PositionZ.ToString("0.0##") +
                    "F" + t.Feed.ToString("0.0##")
                ).ToList();
        }

        private (List<double> times, List<double> positions) Python_CreateGraphDataForTrajectory()
        {
            var times = Trajectory.Select(x => x.Time).ToList();
            var distances = Trajectory.Select(x => x.Distance).ToList();
            return (times, distances);
        }

        private (List<double> Times, List<double> Positions) Python_CreateGraphDataForDistanceTrajectory()
        {
            // The reference line runs from 0 to Distance over the time that length takes at
            // FeedPerSec.
            double FallTime(double d)
            {
                return d / FeedPerSec;
            }

            double endTime = FallTime(Distance);

            var op_time = new List<double>();
            op_time.Add(0);
            op_time.Add(endTime);

            var op_dis = new List<double>() { 0, Distance };

            return (op_time, op_dis);
        }

        private List<(List<double> times, List<double> distances)> Python_CreateGraphDataForCuttingEdge()
        {
            var list = new List<(List<double> xs, List<double> ys)>();

            if (!Trajectory.Any()) { return list; }

            // Same revolution windows as the single-axis builder: period = 60/S seconds, the first
            // starting period/I in, up to eight windows widened by Q on both sides; Y is distance
            // along the path.
            double period = 60 / S;//round per s
            double startTime = period / I;

            for (var i = 0; i < 8; i++)
            {
                var dfTmp = Trajectory.Where(x => x.Time > startTime + i * period - Q &&
                                     x.Time <= startTime + (i + 1) * period + Q).ToList();

                if (dfTmp.Count > 0)
                {
                    // fixTime and the window minimum cancel, leaving (Time - windowStart) * 360 /
                    // period as the angle.
                    double fixTime = dfTmp.Min(x => x.Time) - (startTime + i * period);

                    var times = dfTmp.Select((x) => (x.Time - dfTmp.Min(y => y.Time) + fixTime) * 360 / period)/*X軸*/
                    .ToList();

                    var distances = dfTmp.Select(x => x.Distance)/*Y軸*/
                    .ToList();

                    list.Add((times, distances));
                }
            }
            return list;
        }

        private double DegToRad(double deg)
        {
            return deg * Math.PI / 180;
        }

        private double RadToDeg(double rad)
        {
            return rad * 180 / Math.PI;
        }
    }
}

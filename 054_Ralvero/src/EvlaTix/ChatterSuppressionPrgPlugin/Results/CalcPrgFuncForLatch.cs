/*
 * Turns a straight X/Z move from Starts to Ends into timed steps whose spindle speed follows
 * CalcPrgConfig.CalcNextSpeed, then writes them as G01 blocks. The constructor runs the whole
 * calculation at once, so the config must already hold its coordinates, speeds and wave settings.
 * Geometry is worked in radius units and X is converted back to the program's own units when each
 * step is stored. ToNcProgram and CalcBefoGraphData read the stored steps and also re-read the
 * config for flags and header values.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {

  /// <summary>ラッチシュート用、プログラム作成処理をするクラス。</summary>
  internal class CalcPrgFuncForLatch : ICalcPrgFunc {

    /// <summary>各ステップの移動情報</summary>
    private struct StepData : IStepData {
      //移動開始地点からどの程度経過しているか
      public double Time { get; }
      /// <summary>
      /// Stored in program units: a diameter when XPtIsRadius is false.
      /// </summary>
      internal double PosX { get; }
      internal double PosZ { get; }
      public double Speed { get; }
      internal double Feed { get; }
      public StepData(double time, double posX, double posZ, double speed, double feed) {
        Time = time;
        PosX = posX;
        PosZ = posZ;
        Speed = speed;
        Feed = feed;
      }
    }
    /// <summary>RPMで指令する値。</summary>
    public List<IStepData> IStepDataList { 
      get { return StepDataList.Cast<IStepData>().ToList(); }
      // Elements that are not this class's StepData make the cast throw InvalidCastException.
      set { StepDataList = value.Cast<StepData>().ToList(); }
    }

    private List<StepData> StepDataList { get; set; } = new List<StepData>();

    private readonly CalcPrgConfig _config;

    //移動距離
    private double Distance { get; set; }
    //送り速度
    private double FeedPerSec { get; set; }
    /// <summary>速度の計算。</summary>
    private void CalcSpeed() {
      //送り方向の場合分け。
      List<StepData> steps = new List<StepData>();
      double xStart = _config.Starts[McAxisType.X];
      double zStart = _config.Starts[McAxisType.Z];
      double xEnd = _config.Ends[McAxisType.X];
      double zEnd = _config.Ends[McAxisType.Z];
      // A diameter of 40 becomes a radius of 20 with the 0.5 factor.
      double xPtCoef = _config.XPtIsRadius ? 1.0 : 0.5;
      xStart = xStart * xPtCoef;

      xEnd = xEnd * xPtCoef;
      // This step only seeds the loop and is never added to the list, so the first stored step is
      // the first computed move.
      var step = new StepData(0, xStart  / xPtCoef, zStart, _config.SpindleSpeed, _config.FeedRate);
      double dx = xEnd - xStart;
      double dz = zEnd - zStart;
      Distance = System.Math.Sqrt(System.Math.Pow(dx, 2.0d) + System.Math.Pow(dz, 2.0d));
      // The direction of travel in degrees, reused on each step to split the step length into X
      // and Z parts.
      double radToDeg = Goniometry.RadToDeg(System.Math.Atan2(dz, dx));
      //参照する情報の正負を考慮。
      int coefDx = System.Math.Sign(dx);
      int coefDz = System.Math.Sign(dz);
      //xとz、いずれの方が移動するかの場合分け。
      var xAi = (System.Func<double, double, double>)((nextX, nextZ) => {
        // Signed distance left along the axis, which turns negative once a candidate point passes
        // the end.
        return (xEnd - nextX) * coefDx;
      });
      var zAi = (System.Func<double, double, double>)((nextX, nextZ) => {
        return (zEnd - nextZ) * coefDz;
      });
      var getNextXZDist = (System.Func<StepData, double>)((stepData) =>{
        // Distance already covered from the start to the current step, in radius units.
        return System.Math.Sqrt(System.Math.Pow(step.PosX * xPtCoef - xStart, 2.0d) + System.Math.Pow(step.PosZ - zStart, 2.0d));
      });
      // The check follows the axis with the larger travel, so the sign test stays meaningful when
      // the other axis barely moves.
      var judge = System.Math.Abs(dx) > System.Math.Abs(dz) ? xAi : zAi;

      //コラム1つ分更新。
      double calcTime = 0;
      while ( getNextXZDist(step) < Distance ) {
        ////前ステップで算出した位置から角度毎に移動量を算出。
        double posX = step.PosX * xPtCoef;
        double spindleSpeed = _config.CalcNextSpeed(calcTime);
        // Feed times rev/min divided by 60 gives distance per second; 0.2 × 1000 / 60 × 0.0625 ≈
        // 0.208 per step.
        double distPerTime = _config.FeedRate * SpeedRpm(posX, spindleSpeed) / 60.0d * _config.TimeStep;
        double nextX = posX + distPerTime * System.Math.Cos(Goniometry.DegToRad(radToDeg));
        double nextZ = ( step.PosZ ) + distPerTime * System.Math.Sin(Goniometry.DegToRad(radToDeg));
        // Stops before a step would overshoot the end point; the remainder is added as one final
        // step below.
        if ( judge(nextX, nextZ) < 0 ) break;
        step = new StepData(calcTime, nextX / xPtCoef, nextZ, spindleSpeed, _config.FeedRate);
        steps.Add(step);
        calcTime += _config.TimeStep;
      }
      //残り移動分の計算
      var remainDist = System.Math.Sqrt(System.Math.Pow(xEnd - step.PosX * xPtCoef, 2.0d) + System.Math.Pow(zEnd - step.PosZ, 2.0d));
      // Uses the nominal spindle speed at the end X; this value also sets the graph's end time.
      FeedPerSec = _config.FeedRate * SpeedRpm(xEnd, _config.SpindleSpeed) / 60.0d;
      calcTime += System.Math.Abs(remainDist / (FeedPerSec));
      // The final step lands exactly on the end point at the nominal speed, so the list is never
      // empty after construction.
      steps.Add(new StepData(calcTime, xEnd / xPtCoef, zEnd, _config.SpindleSpeed, _config.FeedRate));
      StepDataList = steps;
    }
    /// <summary>RPMで指令する速度を計算。</summary>
    /// <param name="posX">ドウ</param>
    /// <param name="speed">Sで指令する速度</param>
    /// <returns>RPM値</returns>
    private double SpeedRpm(double posX, double speed) {
      // Converts surface speed to rev/min with 1000·v/(π·2r), for example v 150 and r 25 give
      // about 955; r of 0 gives infinity.
      return _config.IsRpm ? speed : 1000 * speed / System.Math.PI / (posX * 2);
    }
    public CalcPrgFuncForLatch(CalcPrgConfig config) {
      _config = config;
      CalcSpeed();
    }

    public List<string> ToNcProgram(string programName) {
      List<string> pgm = new List<string>();
      pgm.Add("%");
      pgm.Add("O" + programName);
      pgm.Add("(CHATTER.SUPPRESSION.IXBERIA.SEIKAISE)");
      pgm.Add("(VER-1.0)");
      // Writes the period, rate and points into the header comment.
      pgm.Add($"(A={_config.Period},B={_config.FluctuationRate},C={_config.Points})");
      // X and Z words are written only for axes listed as active.
      var cond = _config.ActiveAxis.Contains(McAxisType.X);
      var condZ = _config.ActiveAxis.Contains(McAxisType.Z);
      foreach ( var step in StepDataList ) {
        string ncString = "G01";
        if ( cond )
          ncString += "X" + NcValueHelper.GetDotString(step.PosX);
        if ( condZ )
          ncString += "Z" + NcValueHelper.GetDotString(step.PosZ);
        double nowSpeed = step.Speed;
        if ( _config.SIs10Times ) nowSpeed *= 10;
        // Math.Round rounds midpoints to even, so 2.5 becomes 2.
        ncString += $"S{System.Math.Round(nowSpeed, 0).ToInt()}F{CalcPrgConfig.FmtF1To3(step.Feed)}";
        pgm.Add(ncString);
      }
      // EndFormat is written as it stands; an empty value gives a blank line.
      pgm.Add(_config.EndFormat);
      pgm.Add("%");
      return pgm;
    }

    public XyList<double> CalcBefoGraphData() {
      //グラフの座標データ
      double time = Distance / FeedPerSec;
      var firstStep =  StepDataList.First();
      var valXes = new List<double>() { firstStep.Time, time };
      var valYs = new List<double>() { _config.SpindleSpeed, _config.SpindleSpeed };
      return new XyList<double>(valXes, valYs);

    }
  }
}

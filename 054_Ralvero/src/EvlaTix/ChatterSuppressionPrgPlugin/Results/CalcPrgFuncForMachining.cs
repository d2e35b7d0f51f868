/*
 * Splits a single-axis move from Start to End into steps of Period/Points seconds at constant
 * feed, with the spindle speed taken from CalcPrgConfig.CalcNextSpeed. It then writes the steps as
 * G01 blocks on Axis. The constructor computes the steps immediately from the config's current
 * values. CalcBefoGraphData gives the flat comparison line at nominal speed.
 */
using Ralvero.Common.Data;
using EvlaTix.KMVL;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {

  /// <summary>常工送り用、プログラム作成処理をするクラス。</summary>
  internal class CalcPrgFuncForMachining : ICalcPrgFunc {

    /// <summary>各ステップの移動情報</summary>
    private struct StepData : IStepData {
      //移動開始地点からどの程度経過しているか
      public double Time { get;}
      internal double Pos { get; }
      public double Speed { get; }
      internal double Feed { get; }
      public StepData(double time, double pos, double speed,double feed) {
        Time = time;
        Pos = pos;
        Speed = speed;
        Feed = feed;
      }

    }

    /// <summary>RPMで指令する値。</summary>
    public List<IStepData> IStepDataList {
      get { return StepDataList.Cast<IStepData>().ToList(); }
      set { StepDataList = value.Cast<StepData>().ToList(); }
    }

    private List<StepData> StepDataList { get; set; } = new List<StepData>();

    private readonly CalcPrgConfig _config;

    /// <summary>速度の計算。</summary>
    private void CalcSpeed() {
      bool AisBorLess( double val1, double val2 ) { return val1 <= val2; }
      bool AisBorMore( double val1, double val2 ) { return val1 >= val2; }

      List<StepData> steps = new List<StepData>();

      //送り方向の場合分け。
      double feedPerSec = _config.FeedPerSec;
      bool dir = _config.End >= _config.Start;
      // In the forward direction the loop runs while the position has not passed End, and a
      // candidate at or beyond End stops it; the reverse direction mirrors this.
      var judge = dir ? (System.Func<double,double,bool>)AisBorMore : AisBorLess;
      var coef = dir ? 1.0d : -1.0d;

      double calcActualTime = _config.Period / _config.Points; //計算上の1ステップ進む時間。
      double calcTime = 0;
      var step = new StepData(0, _config.Start, _config.SpindleSpeed, _config.FeedRate);
      while(judge(_config.End, step.Pos) ) {
        double nextSpindle = _config.CalcNextSpeed(calcTime);
        // 10 mm/s × 0.0625 s moves 0.625 per step. From 0 to 2 the steps stored are 0.625, 1.25
        // and 1.875; 2.5 would reach End, so the loop stops.
        double nextPos = step.Pos + coef*System.Math.Abs(feedPerSec * calcActualTime);
        if ( judge(nextPos, _config.End) ) break;
        step = new StepData(calcTime, nextPos, nextSpindle, _config.FeedRate);
        steps.Add(step);
        calcTime += calcActualTime;
      }
      //最終ステップ
      calcTime += System.Math.Abs((_config.End -step.Pos)/ feedPerSec);
      // End is stored only here, since a candidate equal to End breaks the loop first.
      steps.Add(new StepData(calcTime, _config.End, _config.SpindleSpeed, _config.FeedRate));
      StepDataList = steps;
    }

    public CalcPrgFuncForMachining(CalcPrgConfig config)  {
      _config = config;
      CalcSpeed();
    }

    public List<string> ToNcProgram(string programName) {
      List<string> pgm = new List<string>();
      pgm.Add("%");
      pgm.Add("O" + programName);
      pgm.Add("(CHATTER.SUPPRESSION.IXBERIA.SEIKAISE)");
      pgm.Add("(VER-1.0)");
      pgm.Add($"(A={_config.Period},B={_config.FluctuationRate},C={_config.Points})");
      foreach ( var step in StepDataList ) {
        double nowSpeed = step.Speed;
        if ( _config.SIs10Times ) nowSpeed *= 10;
        // The axis letter comes from the enum name of Axis.
        pgm.Add($"G01{_config.Axis}{NcValueHelper.GetDotString(step.Pos)}S{System.Math.Round(nowSpeed, 0).ToInt()}F{CalcPrgConfig.FmtF1To3(step.Feed)}");
      }
      pgm.Add(_config.EndFormat);
      pgm.Add("%");
      return pgm;
    }


    public XyList<double> CalcBefoGraphData() {
      //ストロークから所要時間を算出
      double stroke = System.Math.Abs(_config.Start - _config.End);
      // The time to travel the full stroke at the nominal feed, used as the end of the flat line.
      double timeOfStroke = System.Math.Abs(stroke / _config.FeedPerSec);
      //グラフの座標データ
      var firstStep =  StepDataList.First();
      var valXes = new List<double>() { firstStep.Time, timeOfStroke };
      var valYs = new List<double>() { _config.SpindleSpeed, _config.SpindleSpeed };
      return new XyList<double>(valXes, valYs);

    }
  }
}

/*
 * Holds every setting needed to turn one chatter-suppression pattern into timed NC blocks: the
 * feed, the spindle speed and its fluctuation period, rate and points per period, the start and
 * end coordinates, and the text pieces used to build the program. CopyFromPrgCondition fills only
 * the unit, ×10 flag, fluctuation and end-format fields; the speeds, coordinates, axis and
 * variable names are plain properties that must be set separately. The calculators built from it
 * read it through derived values such as TimeStep, FeedPerSec and CalcNextSpeed. CalcNextSpeed
 * supplies the modulated spindle speed for each step.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {
  /// <summary>プログラム計算に必要な項目を集約したクラス。</summary>
  internal class CalcPrgConfig {

    //------create

    /// <summary>プログラム作成対象軸</summary>
    public McAxisType Axis { get; set; }

    /// <summary>プログラム作成対象軸情報（正対情報・WorkAxisName有)</summary>
    public TargetAxis TargetAxis { get; set; }

    /// <summary>作成対象軸がLatheか。</summary>
    /// <returns>作成対象軸がLatheならTrue。</returns>
    public bool IsLathe() {
      // The result depends only on the feed unit: per-revolution feed counts as lathe, whatever
      // Axis holds.
      return FeedRateUnit.Equals(FeedUnitType.PerRev);
    }

    /// <summary>指令単位</summary>
    public FeedUnitType FeedRateUnit { get; set;}

    /// <summary>正弦波を回転数で作成するか。</summary>
    /// <remarks>falseならmm/secで作成。</remarks>
    public bool IsRpm { get; set; }

    /// <summary>指令軸の開始位置</summary>
    public double Start {
      get {
        // Reads the first entry the dictionary enumerates; an empty dictionary gives the default
        // pair, so the result is 0.
        return Starts.FirstOrDefault().Value;
      }
    }

    /// <summary>指令軸の終了位置</summary>
    public double End {
      get{
        return Ends.FirstOrDefault().Value;
      }
    }

    //----------常時有効軸の情報

    /// <summary>常時有効軸リスト</summary>
    public List<McAxisType> ActiveAxis {
      // Returns a new list on each read, so callers can change it without affecting TargetAxis; a
      // null TargetAxis throws.
      get { return TargetAxis.AxisList.ToList(); }
    }

    /// <summary>常時有効軸のX座標マンガンを判定</summary>
    /// <value>trueならマンガン、falseならイチゲン</value>
    public bool XPtIsRadius { get; set; }

    //----------

    //正弦波計算に使用する情報
    #region 正弦波計算に使用する情報

    /// <summary>
    /// 送り速度(mm/min)
    /// </summary>
    public double FeedRate { get; set; }

    /// <summary>
    /// 正弦波周期
    /// </summary>
    public double Period { get; set; }

    /// <summary>
    /// 正弦波点数
    /// </summary>
    public int Points { get; set; }

    /// <summary>
    /// 計算間隔
    /// </summary>
    public double TimeStep {
      // Seconds per computed step, for example Period 0.5 and Points 8 give 0.0625; Points of 0
      // gives infinity.
      get { return Period / Points; }
    }

    /// <summary>
    /// 1[sec]当たりの正弦波回数
    /// </summary>
    public double Freq {
      // A period of 0.5 s gives 2 cycles per second.
      get { return 1.0d / Period; }
    }

    /// <summary>
    /// 点数が4の倍数で且つ4点以上の時かどうか
    /// </summary>
    public bool Is4MultiDiv {
      get {
        // This picks the wave phase in CalcNextSpeed: 4 or 8 points give true, while 6 or 0 give
        // false.
        return Points > 2 && Points % 4 == 0;
      }
    }

    /// <summary>
    /// 速度変動率(%)
    /// </summary>
    public double FluctuationRate { get; set; }

    /// <summary>
    /// 速度変動量(r.p.m)
    /// </summary>
    public double AmpSpeed {
      // A speed of 1000 with a rate of 10 gives an amplitude of 100.
      get { return SpindleSpeed * FluctuationRate / 100.0d; }
    }
    #endregion

    /// <summary>
    /// 速度(r.p.m)
    /// </summary>
    public double SpindleSpeed { get; set; } //Sに指令する値

    /// <summary>
    /// 指令速度算出
    /// </summary>
    /// <param name="time">経過時間</param>
    /// <returns>速度</returns>
    internal double CalcNextSpeed(double time) {
      double theta = 2.0d * System.Math.PI * Freq * time;
      double data = Is4MultiDiv ? System.Math.Sin(theta) : System.Math.Cos(theta);
      // Acos(-data) in degrees minus 90 equals asin(data), which is linear in theta, so the speed
      // follows a triangle wave between SpindleSpeed−AmpSpeed and SpindleSpeed+AmpSpeed. With 1000
      // and 100 at time 0, the sine phase gives 1000 and the cosine phase gives 1100.
      return SpindleSpeed + (AmpSpeed / 90.0d) * (Goniometry.RadToDeg(System.Math.Acos(-data)) - 90.0d);
    }

    /// <summary>送り速度(mm/sec)</summary>
    public double FeedPerSec {
      // 600 mm/min gives 10 mm/sec.
      get { return FeedRate / 60.0d; }
    }

    /// <summary>指令Sを10倍して変えるか。</summary>
    public bool SIs10Times { get; set; }

    /// <summary>プログラム名</summary>
    public string PrgName { get; set; }

    /// <summary>ブロック番号</summary>
    public int BlockNo { get; set; }

    /// <summary>終了位置のフォーマット。</summary>
    public string EndFormat { get; set; } = "";

    #region 値表示用メソッド

    /// <summary>値を表示するための小数第1位～第3位の文字列を取得。</summary>
    /// <param name="value">変換する値</param>
    /// <returns>結果</returns>
    internal static string FmtF1To3(double value) {
      double rounded = System.Math.Round(value, 3);
      // Shows one to three decimals, so 1.23456 gives "1.235" and 2 gives "2.0"; string.Format
      // uses the current culture's decimal separator.
      return string.Format("{0:0.0##}", rounded);
    }
    #endregion

    /// <summary>Gxx（終了ブロック）文字列。</summary>
    public string GxxBlock { get; set; } = "";

    /// <summary>PrgConditionから取得した各値を代入。</summary>
    /// <param name="cond">パターンで選択されているPrgCondition。</param>
    /// <remarks>プログラム作成時のPrgConditionから取得した変数を代入する。</remarks>
    public void CopyFromPrgCondition(PrgCondition cond) {
      EndFormat = cond.SubEndFormat;
      //とりあえず、まずは指令単位、10倍有無、変動率、周期、点数を渡しておく。
      FeedRateUnit = cond.FeedUnit;
      SIs10Times = cond.OmRpmIs10;
      FluctuationRate = cond.FluctuationRate;
      Period = cond.FluctuationCycle;
      // Points drives TimeStep, Is4MultiDiv and so the phase chosen in CalcNextSpeed.
      Points = cond.PointsPerCycleType.ToPoints();
    }

    //マクロ文字列用
    #region マクロ文字列用

    /// <summary>Gxxブロックに指定された値Gxxは固定サイクルか。</summary>
    public bool TargetIsFixedCycle {
      // The result is whatever CalcPrgSeq.GxxStrMatch reports for GxxBlock against the value 81;
      // GetTargetAxis branches on it.
      get { return KMVL.ChipFragmentationPrgs.CreateChipFrags.CalcPrgSeq.GxxStrMatch(GxxBlock, 81f); }
    }

    /// <summary>Sの変数名。文字列指令しない場合はstring.Empty。</summary>
    public string SMcVar { get; set; }

    /// <summary>Fの変数名。文字列指令しない場合はstring.Empty。</summary>
    public string FMcVar { get; set; }

    /// <summary>Sが文字列指令か。</summary>
    public bool SIsMcVar { get { return BoolMixIn.Not(StringMixIn.IsNullOrEmpty(SMcVar)); } }

    /// <summary>Fが文字列指令か。</summary>
    public bool FIsMcVar { get { return BoolMixIn.Not(StringMixIn.IsNullOrEmpty(FMcVar)); } }


    /// <summary>指令値が文字列指令か。</summary>
    public bool HasMcVarValue { get { return ValueIsMcVar || SIsMcVar || FIsMcVar; } }

    /// <summary>指令値の変数名</summary>
    public string ValueMcVar { get; set; } = "";

    /// <summary>指令値が文字列指令か。</summary>
    public bool ValueIsMcVar { get { return BoolMixIn.Not(StringMixIn.IsNullOrEmpty(ValueMcVar)); } }

    /// <summary>使用されたG値</summary>
    public List<float> ModalGList { get; set; }
    #endregion

    /// <summary>始点と終点。nullの場合は常時有効軸から1つずつ入る。</summary>
    public Dictionary<McAxisType, double> Starts { get; set; } = new Dictionary<McAxisType, double>();
    /// <summary>
    /// The lathe calculator reads both the X and Z keys with the indexer, so a missing key throws
    /// KeyNotFoundException.
    /// </summary>
    public Dictionary<McAxisType, double> Ends { get; set; } = new Dictionary<McAxisType, double>();

    /// <summary>G亮ブロックのシーケンス位置（ -1 は末尾）</summary>
    public int SeqNo { get; set; } = -1;

    public PrgAxisType GetTargetAxis() {
      // When the block counts as a fixed cycle, the X axis is returned without consulting
      // TargetAxis.
      if ( TargetIsFixedCycle )
        return PrgAxisType.X;
      return CalcPrgSeq.GetAxisType(TargetAxis);
    }

    public string GetSStr() {
      // A speed of 1200 with the ×10 flag gives 12000.
      var sNum = SIs10Times ? SpindleSpeed * 10 : SpindleSpeed;
      if ( !SIsMcVar ) {
        return NcValueHelper.GetDotString(sNum);
      } else {
        // The variable name is returned as it stands, so the ×10 factor does not apply to it.
        return SMcVar;
      }
    }

    public string GetFStr() {
      if ( !FIsMcVar ) {
        // FeedRate is formatted as it is, with no per-second conversion.
        return NcValueHelper.GetDotString(FeedRate);
      } else {
        return FMcVar;
      }
    }

    //既存の情報を各変数に格納。
    public List<McPrgBlockVariableInfo> BlockVarInfos { get; set; } = new List<McPrgBlockVariableInfo>();
  }
}

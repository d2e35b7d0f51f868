using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {

  /// <summary>プログラム作成処理（ラッチ・常工送り）の共通I/F。</summary>
  internal interface ICalcPrgFunc {

    /// <summary>各ステップの時刻と指令速度。</summary>
    List<IStepData> IStepDataList { get; set; }

    /// <summary>サブプログラム（ポイントプログラム）のコード。</summary>
    List<string> ToNcProgram(string programName);

    /// <summary>変更前（一定速度）のグラフ。</summary>
    XyList<double> CalcBefoGraphData();
  }

  /// <summary>1ステップの移動開始からの経過時間と指令速度。</summary>
  internal interface IStepData {
    double Time { get; }
    double Speed { get; }
  }
}

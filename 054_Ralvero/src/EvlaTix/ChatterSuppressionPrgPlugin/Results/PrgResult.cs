using System.Collections.Generic;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {

  /// <summary>作成条件1つ分のプログラム作成結果。</summary>
  public class PrgResult {
    public OutFormatType OutFormatType { get; set; }

    /// <summary>ラッチ（毎回転送り）の結果か。</summary>
    public bool IsLatch { get; set; }

    /// <summary>OM（回転数10倍指令）か。</summary>
    public bool IsOm { get; set; }

    /// <summary>変更前のプログラム（プログラム名ごと）。</summary>
    public Dictionary<string, McPrgCode> BaseCodes { get; set; } = new Dictionary<string, McPrgCode>();

    /// <summary>変更後のプログラム（プログラム名ごと）。</summary>
    public Dictionary<string, McPrgCode> AfterCodes { get; set; } = new Dictionary<string, McPrgCode>();

    /// <summary>変更したブロック。</summary>
    public List<PrgBlockSet> ChangeBlockNos { get; set; } = new List<PrgBlockSet>();

    /// <summary>ポイントプログラムの数。</summary>
    public int PrgCount => PtPrgInfos.Count;

    /// <summary>ポイントプログラム（サブプログラム）。</summary>
    public List<PtPrgInfo> PtPrgInfos { get; set; } = new List<PtPrgInfo>();

    /// <summary>軸ごとのグラフ表示。</summary>
    public Dictionary<PrgAxisType, DisplayResult> DisplayResults { get; set; } = new Dictionary<PrgAxisType, DisplayResult>();

    /// <summary>マクロのプログラム番号（"O"付き）。</summary>
    public string MacroNo { get; set; } = "";

    /// <summary>固定サイクル用マクロのプログラム番号（"O"付き）。</summary>
    public string FixedCycleMacroNo { get; set; } = "";
  }

  /// <summary>1軸分の表示内容。</summary>
  public class DisplayResult {
    public GraphValues GraphValues { get; set; } = new GraphValues();

    /// <summary>速度が回転数(rpm)か（falseなら周速 m/min）。</summary>
    public bool SpeedIsRpm { get; set; }

    /// <summary>この軸のポイントプログラム。</summary>
    public PtPrgInfo FragPrg { get; set; }
  }

  /// <summary>速度の変更前後のグラフ（X:時間、Y:速度）。</summary>
  public class GraphValues {
    public XyList<double> GraphBefo { get; set; } = new XyList<double>();
    public XyList<double> GraphAfter { get; set; } = new XyList<double>();
  }
}

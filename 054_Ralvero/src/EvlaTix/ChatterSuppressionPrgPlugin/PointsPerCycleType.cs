namespace EvlaTix.ChatterSuppressionPrgPlugin {

  /// <summary>
  /// １周期あたりのポイント数（名前は"Pt"＋点数）。4の倍数はsin、それ以外はcosで速度を変える。
  /// </summary>
  public enum PointsPerCycleType {
    Pt4,
    Pt6,
    Pt8,
    Pt12,
    Pt16,
  }
}

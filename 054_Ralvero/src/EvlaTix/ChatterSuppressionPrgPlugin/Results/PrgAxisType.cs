using EvlaTix.KMLib;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {

  /// <summary>プログラム作成対象軸（常工送りは1軸、ラッチはX・Zの2軸）。</summary>
  public enum PrgAxisType {
    [KeyValue("Name", 1), KeyValue("GraphAxisLabel", "X [mm]"), KeyValue("McAxisType", new[] { McAxisType.X })]
    X,
    [KeyValue("Name", 2), KeyValue("GraphAxisLabel", "Y [mm]"), KeyValue("McAxisType", new[] { McAxisType.Y })]
    Y,
    [KeyValue("Name", 3), KeyValue("GraphAxisLabel", "Z [mm]"), KeyValue("McAxisType", new[] { McAxisType.Z })]
    Z,
    [KeyValue("Name", 4), KeyValue("GraphAxisLabel", "XZ [mm]"), KeyValue("McAxisType", new[] { McAxisType.X, McAxisType.Z })]
    XZ,
  }
}

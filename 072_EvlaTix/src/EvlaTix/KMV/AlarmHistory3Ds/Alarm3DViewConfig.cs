/*
 * Holds the settings for the alarm 3D view: a target McAxisCoordinate, and an AngleAxisValue that
 * starts as AllViewValue.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults.CutPaths;

namespace EvlaTix.KMV.AlarmHistory3Ds
{
  public class Alarm3DViewConfig
  {
    /// <summary>対象座標</summary>
    public KMLib.McAxisCoordinate TargetCoordinate { get; set; }
    /// <summary>アングル_軸表示値</summary>
    public AngleAxisValue AngleAxisValue { get; set; } = AngleAxisValue.AllViewValue;
  }
}

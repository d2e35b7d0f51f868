using System.Collections.Generic;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;

namespace EvlaTix.FanucLib
{
    /// <summary>The logger's values of one NC path that FanucNc reads its loads into (handed in by the logger)</summary>
    public interface INcPathForFanuc
    {
        double LaserPower { get; set; }
        int TorqueByFunc { get; set; }
        int[] SpmeterValues { get; }
        McAdress TorqueAdr { get; }
        int DebugTorque { get; }
        int Torque { get; set; }
        int DebugMainAxisLoad { get; }
        int MainAxisLoad { get; set; }
        List<int> MainAxisLoads { get; set; }
        double RawCutForce { get; set; }
        double RawCutForcePercent { get; set; }
        double CutTorque { get; set; }
        double MainAxisRev { get; }
        List<double> MainAxisLoadPercents { get; }
        Dictionary<int, double> RawCutForces { get; }
        Dictionary<int, double> MainAxisRevs { get; }
        Dictionary<int, double> CutTorques { get; }
        double CalcCutTorque(bool toPercentEnabled, double rawCutForce, out double percent, double mainAxisRev, int charaNo);
    }
}

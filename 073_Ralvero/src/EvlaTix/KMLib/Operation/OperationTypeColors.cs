using System.Drawing;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// The colour each operation state is drawn in (graphs, time charts, status lists): working in
    /// greens, waiting in yellows, pauses in orange, stops and alarms in reds, power off in grey.
    /// </summary>
    public static class OperationTypeColorMixIn
    {
        public static Color GraphColor(this OperationType type)
        {
            switch (type)
            {
                case OperationType.Cut:
                case OperationType.Cutting:
                case OperationType.StableRun:
                case OperationType.AutoRunning:
                case OperationType.Process:
                case OperationType.Processing:
                case OperationType.Operating:
                case OperationType.Produce:
                case OperationType.Weld:
                case OperationType.Work:
                    return Color.FromArgb(0, 176, 80);
                case OperationType.FastFeed:
                case OperationType.Move:
                case OperationType.Positioning:
                case OperationType.ExternalCut:
                    return Color.FromArgb(146, 208, 80);
                case OperationType.Wait:
                case OperationType.Waiting:
                case OperationType.MoveAndWait:
                case OperationType.Potential:
                    return Color.FromArgb(255, 217, 102);
                case OperationType.Pause:
                case OperationType.PauseProgram:
                case OperationType.ChipChange:
                case OperationType.ATCChange:
                    return Color.FromArgb(255, 153, 51);
                case OperationType.Stop:
                case OperationType.Stopped:
                case OperationType.Alarm:
                case OperationType.AlarmWork:
                case OperationType.Emergency:
                case OperationType.MacroAlarmState:
                    return Color.FromArgb(230, 60, 60);
                case OperationType.PlanStop:
                case OperationType.BreakTime:
                    return Color.FromArgb(155, 194, 230);
                case OperationType.PcPowerOff:
                case OperationType.ECUVoltage_IG_OFF_24V:
                case OperationType.MachineOff:
                case OperationType.MachineOffAir:
                case OperationType.McPcOff:
                    return Color.FromArgb(128, 128, 128);
                case OperationType.WarmUp:
                case OperationType.Warm:
                    return Color.FromArgb(244, 176, 132);
                case OperationType.CompleteActive:
                case OperationType.PrgEnd:
                case OperationType.ProcessEnd:
                    return Color.FromArgb(0, 112, 192);
                case OperationType.P1:
                    return Color.FromArgb(112, 48, 160);
                case OperationType.P2:
                    return Color.FromArgb(180, 120, 220);
                case OperationType.P3:
                    return Color.FromArgb(220, 190, 240);
                default:
                    return Color.FromArgb(200, 200, 200);
            }
        }
    }
}

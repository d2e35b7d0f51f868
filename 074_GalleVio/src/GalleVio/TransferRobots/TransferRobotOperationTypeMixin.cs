/*
 * Maps a transfer robot's operation type to display text and a background colour. Text comes from
 * resource strings in the "TransferRobotOperationType" section, numbered 1 to 7 in case order.
 * Colours are fixed RGB or named values.
 */
using System.Drawing;

namespace GalleVio.TransferRobots
{
    public static class TransferRobotOperationTypeMixin
    {
        public static string DisplayStr(this TransferRobotOperationType type)
        {
            switch (type)
            {
                case TransferRobotOperationType.Link_DoOperation: return ResStr(1);
                case TransferRobotOperationType.Link_Standby: return ResStr(2);
                case TransferRobotOperationType.Link_Charging: return ResStr(3);
                case TransferRobotOperationType.ErrorStop: return ResStr(4);
                case TransferRobotOperationType.NoLinkage: return ResStr(5);
                case TransferRobotOperationType.MachineryOff: return ResStr(6);
                case TransferRobotOperationType.TabletPowerOff: return ResStr(7);
                // Any other value is shown as "-".
                default: return "-";

            }
        }

        public static Color BackColor(this TransferRobotOperationType type)
        {
            switch (type)
            {
                case TransferRobotOperationType.Link_DoOperation: return Color.FromArgb(0, 208, 94);
                case TransferRobotOperationType.Link_Standby: return Color.FromArgb(255, 255, 0);
                case TransferRobotOperationType.Link_Charging: return Color.FromArgb(255, 120, 0);
                case TransferRobotOperationType.ErrorStop: return Color.FromArgb(255, 45, 45);
                case TransferRobotOperationType.NoLinkage: return Color.Gray;
                // MachineryOff and TabletPowerOff have text entries but no colour case, so they
                // fall through to light gray like any unlisted value.
                default: return Color.LightGray;
            }
        }

        /// <summary>
        /// These numbers must stay in step with the case order in DisplayStr.
        /// </summary>
        static string ResStr(int no)
            => PipeApp.ResStr.Get("TransferRobotOperationType", no);
    }
}

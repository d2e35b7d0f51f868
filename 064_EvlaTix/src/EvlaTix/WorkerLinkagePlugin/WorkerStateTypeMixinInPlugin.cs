/*
 * Extension methods turn a worker state into a chart color, and for the Work state also an area
 * work type, throwing ArgumentOutOfRangeException for any value outside the handled cases.
 */
using System;

using System.Drawing;

using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.WorkerLinkagePlugin
{
    public static class WorkerStateTypeMixinInPlugin
    {
        public static Color GraphColor(
            this WorkerStateType type,
            AreaWorkType workType)
        {
            switch (type)
            {
                case WorkerStateType.NoData:
                    return Color.DarkGray;

                case WorkerStateType.Work:
                    // Only the Work state reads workType, so NoData and Stop return their fixed
                    // colors whatever workType holds.
                    switch (workType)
                    {
                        case AreaWorkType.NoWork:
                            return Color.Orange;

                        case AreaWorkType.WorkingWork:
                            return Color.DodgerBlue;

                        case AreaWorkType.Waiting:
                            return Color.LightGreen;

                        // Reached only when type is Work and workType is none of the three named
                        // values, such as an integer cast to the enum.
                        default:
                            throw new ArgumentOutOfRangeException(
                                nameof(workType),
                                workType,
                                null);
                    }

                case WorkerStateType.Stop:
                    return Color.DimGray;

                default:
                    throw new ArgumentOutOfRangeException(
                        nameof(type),
                        type,
                        null);
            }
        }

        public static Color FanucGraphColor(this WorkerStateType type)
        {
            // Pins workType to WorkingWork, so Work maps to DodgerBlue, while NoData and Stop keep
            // their usual colors.
            return type.GraphColor(AreaWorkType.WorkingWork);
        }
    }
}

/*
 * Maps inspection and accident states onto the common LaunchState values and gives each
 * LaunchState its display text. Display names come from the plugin's resource strings in the
 * "LaunchState" section, numbered 1 to 5 in enum order after None. A value not listed in any of
 * the switches throws ArgumentOutOfRangeException instead of falling back to a default state.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using GalleVio.TimeBasedMaintenance;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels
{
    public static class LaunchStateMixIn
    {
        public static List<LaunchState> GetAll()
        {
            return  EnumMixIn.GetAll<LaunchState>();
        }

        public static String GetName(this LaunchState state)
        {
            switch (state)
            {
                // None gets no resource entry, which is why the numbering starts at 1 with
                // Scheduled.
                case LaunchState.None       : return ""       ;
                case LaunchState.Scheduled  : return ResStr(1);
                case LaunchState.NotStarted : return ResStr(2);
                case LaunchState.Started    : return ResStr(3);
                case LaunchState.Completed  : return ResStr(4);
                case LaunchState.Abnormal   : return ResStr(5);

                default                     :
                    throw new ArgumentOutOfRangeException("state", state, null);
            }
        }

        public static LaunchState ToLaunchState( this McInspectionState state)
        {
            switch (state)
            {
                // Inspections never yield None or NotStarted here, and any McInspectionState value
                // other than these four reaches the default and throws.
                case McInspectionState.Scheduled:
                    return LaunchState.Scheduled;

                case McInspectionState.Started:
                    return LaunchState.Started;

                case McInspectionState.Completed:
                    return LaunchState.Completed;

                case McInspectionState.Abnormal:
                    return LaunchState.Abnormal;

                default:
                    throw new ArgumentOutOfRangeException("state", state, null);
            }
        }

        public static LaunchState ToLaunchState(this GalleVio.McAccidentStatus.McAccidentState state)
        {
            switch (state)
            {
                // Accidents only yield None, NotStarted, Started or Completed. NotEdited is shown
                // as NotStarted, and Scheduled and Abnormal never come from an accident.
                case GalleVio.McAccidentStatus.McAccidentState.None:
                    return LaunchState.None;

                case GalleVio.McAccidentStatus.McAccidentState.NotEdited:
                    return LaunchState.NotStarted;

                case GalleVio.McAccidentStatus.McAccidentState.Started:
                    return LaunchState.Started;

                case GalleVio.McAccidentStatus.McAccidentState.Completed:
                    return LaunchState.Completed;

                default:
                    throw new ArgumentOutOfRangeException("state", state, null);
            }
        }

        static string ResStr(int no)
        {
            // Reads entry number no from the "LaunchState" section; for example, Completed reads
            // entry 4.
            return ViewerPlugin.ResStr.Get("LaunchState", no);
        }
    }
}

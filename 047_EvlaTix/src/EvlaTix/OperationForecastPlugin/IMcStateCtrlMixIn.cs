/*
 * Turns the DataContext of an IMcStateCtrl into display decisions and label text for a machine
 * state control. The boolean helpers read a null DataContext as false, or as true where they
 * negate a value. ValueVisible, IsPause and NextStopIsEnd supply the flags that
 * CreatePauseReasonStr and UpdateValueLbl use to pick one text by priority. All text comes from
 * the IMcStateCtrl section of the shared resource table.
 */
using System;
using EvlaTix.KMLib;
using EvlaTix.KMLib.OperationForecasts;
using Ralvero.Common.Data;

namespace EvlaTix.OperationForecastPlugin
{
    static class IMcStateCtrlMixIn
    {
        public static bool IsMcRunning(this IMcStateCtrl self) => self.DataContext?.IsRunning() ?? false;
        public static bool ManualEnabled(this IMcStateCtrl self)
            => (self.DataContext?.CanUseOperationManual ?? false)
                && (self.DataContext?.ManualInfo.IsValid ?? false);
        public static bool HasModel(this IMcStateCtrl self) => self.DataContext?.McProcessModel != null;
        public static bool CurrentModelInfoIsValid(this IMcStateCtrl self) => self.DataContext?.CurrentModelInfo != null;
        /// <summary>
        /// Values show only when the machine is running, has a process model and has current model
        /// info.
        /// </summary>
        public static bool ValueVisible(this IMcStateCtrl self)
            => self.IsMcRunning()
                && self.HasModel()
                && self.CurrentModelInfoIsValid();


        public static bool IsPause(this IMcStateCtrl self) => self.DataContext?.GetOperationType().IsPause() ?? false;

        /// <summary>
        /// A null DataContext gives true here, because it reports neither a pause nor a next stop.
        /// </summary>
        public static bool NextStopIsEnd(this IMcStateCtrl self) => !self.IsPause() && !(self.DataContext?.HasNextStop ?? false);

        public static bool HasNoNextProcess(this IMcStateCtrl self) => !(self.DataContext?.HasNextProcess ?? false);

        public static void SetPanelExBorder(this IMcStateCtrl ctrl, bool isHeader)
        {
            // Header controls get no border; all others get width 1 on both panels.
            var borderWidth = isHeader ? 0 : PanelExBorderWidth;
            ctrl.McStateColorPanel.BorderWidth = ctrl.MainPanel.BorderWidth = borderWidth;
        }

        const int PanelExBorderWidth = 1;

        static string ProcessEndStr => ResStr(1);
        static string NoValueStr => " - ";

        public static string CreatePauseReasonStr(this IMcStateCtrl self, bool valueVisible, bool nextStopIsEnd, bool isCompact = false)
        {
            var str = "";

            // The priority is as follows: no visible value gives " - ", then an ending process,
            // then the pause factor of the next or current stop. Compact mode uses resource 5
            // instead of 7 and prefixes resource 6.
            if (!valueVisible) str = NoValueStr;
            else if (nextStopIsEnd)
            {
                str = ResStr(isCompact ? 5 : 7).FormatStr(ProcessEndStr);
            }
            else
            {
                str = PauseFactorForOpeForecast.GetStr(self.DataContext?.NextOrCurrentStopModel.PauseFactor);
                if (isCompact) str = ResStr(6) + str;
            }

            return str;
        }

        public static void UpdateValueLbl(this IMcStateCtrl c, double? minValue, bool valueVisible, bool isPause, bool processEnd,
            Action<string> nonValueLabelTextAction, Action<string> textLabelTextAction, Action<string> timeLabelTextAction, Action<string, string> lblsTextAction)
        {
            // Only one of the four actions runs per call, chosen in this order: not visible,
            // process end, pause, then value.
            if (!valueVisible)
            {
                nonValueLabelTextAction(NoValueStr);
                return;
            }
            if (processEnd)
            {
                textLabelTextAction(ProcessEndStr);
                return;
            }
            if (isPause)
            {
                timeLabelTextAction(ResStr(4));
                return;
            }

            var val = McState.FormatMinutesStr(minValue, 0);
            // The caption is resource 2 below one minute, e.g. 0.5, and resource 3 otherwise, e.g.
            // 3 or null.
            var showStr = minValue < 1 && minValue != null ? ResStr(2) : ResStr(3);
            lblsTextAction(val, showStr);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(IMcStateCtrl), no);

    }
}

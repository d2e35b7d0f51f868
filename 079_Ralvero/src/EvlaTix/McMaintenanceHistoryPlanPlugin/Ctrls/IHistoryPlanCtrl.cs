using Ralvero.Common.Data;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    /// <summary>A view of the history and plan (the table or the calendar)</summary>
    public interface IHistoryPlanCtrl
    {
        HistoryPlanControlType Type { get; }

        void Init(McMaintenanceHistoryPlanSeq seq);

        void Draw(SkinCancelableProgressArgs args = null);

        void ExportExcel();
    }
}

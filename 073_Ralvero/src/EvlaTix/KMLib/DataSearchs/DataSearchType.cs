using System.Collections.Generic;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.DataSearchs
{
    /// <summary>Kind of a data search (the viewer's own, or one a plug-in adds)</summary>
    public enum DataSearchType
    {
        None = 0,
        McAssignNotInvolvedRate,
        EquipmentOperationRateDay,
        EquipmentOperationRateWeek,
        AlarmHistory,
        McIndicatorDataHistory,
        CuttingConditionDb,
        ProcessEnd,
        ProcessStart,
        McImprove,
        MessageTypeAggregate,
        MessageTypeAlarm,
        MessageTypeProcessEnd,
        MessageTypeProcessPause,
        MessageTypeProcessStop,
        ModeRatio,
        Working,
        溶接生産性ビュー,
    }

    /// <summary>One data search: its condition, its editor, and the cells it produces</summary>
    public interface IDataSearchSeq : System.IDisposable
    {
        ConfigBase Config { get; }
        ConfigCtlBase NewEditorControl();
        void ValidateAll();
        List<CellInfo> CreateData();
    }

    /// <summary>One cell of a search result (1-based row and column, as in a worksheet); it goes to the Excel add-in over IPC</summary>
    [System.Serializable]
    public class CellInfo
    {
        public int Row { get; set; }
        public int Col { get; set; }
        public object Value { get; set; }

        /// <summary>The cells of a sheet's used range that hold a value</summary>
        public static List<CellInfo> FromSheet(ExcelWorksheet sheet)
        {
            var ret = new List<CellInfo>();
            var dim = sheet.Dimension;
            if (dim == null)
            {
                return ret;
            }
            for (int r = dim.Start.Row; r <= dim.End.Row; r++)
            {
                for (int c = dim.Start.Column; c <= dim.End.Column; c++)
                {
                    var value = sheet.Cells[r, c].Value;
                    if (value != null)
                    {
                        ret.Add(new CellInfo { Row = r, Col = c, Value = value });
                    }
                }
            }
            return ret;
        }
    }
}

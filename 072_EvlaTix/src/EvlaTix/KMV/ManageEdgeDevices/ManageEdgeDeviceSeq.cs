using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMV;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMLib.ManageEdgeDevices
{
    /// <summary>The server's edge devices written to a workbook (the history export's edge device kind)</summary>
    public static class ManageEdgeDeviceSeq
    {
        /// <summary>
        /// Writes the edge devices, a header row and one row each, to the first sheet: the columns of
        /// remapInfos (property → header) or, without it, every column but those no Excel writes. False when not written.
        /// </summary>
        public static bool SearchAndOutputInfos(string filePath, Dictionary<string, string> remapInfos = null)
        {
            var rows = Program.Service.GetEdgeDeviceMngInfoList().Select(x => new EdgeDeviceMngColumn(x)).ToList();
            var columns = GridDisplayInfo.GetDisplayColumns(typeof(EdgeDeviceMngColumn))
                .Where(x => EdgeDeviceMngColumn.NonOutputExcelClmNames.Contains(x.DisplayProperty).Not()).ToList();
            if (remapInfos != null)
                columns = remapInfos.Select(x => new GridDisplayInfo { DisplayProperty = x.Key, Header = x.Value }).ToList();
            return ExcelEPPlus.Write(filePath, wb =>
            {
                var ws = wb.Sheets()[1];
                for (var c = 0; c < columns.Count; c++)
                {
                    ws.Cells[1, c + 1].Value = columns[c].Header;
                    for (var r = 0; r < rows.Count; r++)
                        ws.Cells[r + 2, c + 1].Value = rows[r].ValueString(columns[c]);
                }
            });
        }
    }
}

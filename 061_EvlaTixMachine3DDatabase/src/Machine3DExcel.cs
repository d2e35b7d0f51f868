/*
 * Exports the machine list to an .xlsx workbook, with one row per MachineInfo that shows whether a
 * 3D model file is linked to it. Write first asks for a target path. Inside a progress display,
 * EPPlus then fills the first worksheet from GetWriteData, renames the sheet, auto-fits the
 * columns and draws thin borders on every used cell. GetWriteData puts a resource-text header row
 * ahead of the data rows, which are sorted by location. Both go through RowData.ToStringList,
 * which fixes the column order.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.ViewerPluginBase.Program;
using GalleVio.SqlServerModel;
using OfficeOpenXml.Style;

namespace EvlaTix.Machine3DDatabase
{
    class Machine3DExcel
    {
        /// <summary>
        /// Each entry of MachineInfos becomes one row. Machine3DDatas is only searched by McId to
        /// fill the file-name columns.
        /// </summary>
        private readonly IList<MachineInfo> MachineInfos;
        private readonly IList<Machine3DData> Machine3DDatas;

        private string Extension => "xlsx";
        private string FileName => "Machinery3DModelDB_" + DateTime.Now.ToYYMMDD(true);
        private string SheetName => "ModelFile";

        public Machine3DExcel(IList<MachineInfo> machineInfos,
            IList<Machine3DData> machine3DDatas)
        {
            this.MachineInfos = machineInfos;
            this.Machine3DDatas = machine3DDatas;
        }

        public void Write(Control owner)
        {
            // The default path is DocPath\<FileName>.xlsx. SelectWriteFileAndOpen returns null
            // when the user cancels, and then nothing is written.
            var path = Viewer.DocPath.ToDir().GetFile(FileName + "." + Extension);
            path = path.SelectWriteFileAndOpen(owner, Extension);
            if (path == null) return;

            Skin.Progress(ResStr(1), () =>
            {
                //書き込み
                ExcelEPPlus.Write(path.FullName, (book) =>
                {
                    var strs = GetWriteData();
                    // The data goes into the workbook's first worksheet, which is renamed to
                    // SheetName after the cells are filled.
                    var sheet = book.Worksheets.First();
                    foreach (var i in strs.Indexes())
                    {
                        foreach (var j in strs[i].Indexes())
                        {
                            // List indexes are 0-based and EPPlus cells are 1-based, hence the +1.
                            // For example, strs[0][0], the Country header, lands in row 1, column
                            // 1 (A1).
                            sheet.WriteCell(i + 1, j + 1, strs[i][j], false);
                        }
                    }

                    sheet.Name = SheetName;

                    // The range runs from A1 to the last used cell. The header row is always
                    // written, so it covers at least one row of 12 columns even with no machines.
                    var cells = sheet.Cells[1, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column];
                    cells.AutoFitColumns();
                    cells.Style.Border.Top.Style = ExcelBorderStyle.Thin;
                    cells.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
                    cells.Style.Border.Left.Style = ExcelBorderStyle.Thin;
                    cells.Style.Border.Right.Style = ExcelBorderStyle.Thin;
                }).IfFalseThenException();
            });
            // The completion toast appears only after the progress action returns.
            Toast.Show(ResStr(2));
        }

        private List<List<string>> GetWriteData()
        {
            var header = GetHeader();
            var rowData = CreateRowDataList();

            // The header comes first, followed by the sorted rows. Each row becomes 12 strings in
            // the order of ToStringList.
            return header.Concat(rowData).Select(x => x.ToStringList()).ToList();
        }

        private IEnumerable<RowData> GetHeader()
        {

            // The first ten labels come from resources 3 to 12. The last two are literal English
            // text.
            yield return new RowData()
            {
                Country = ResStr(3), Company = ResStr(4), Factory = ResStr(5), Building = ResStr(6), LineName = ResStr(7),
                Name = ResStr(8), Remarks = ResStr(9), MachineMaker = ResStr(10), McType = ResStr(11), MajorType = ResStr(12),
                Presence = "3D Model Presence", CadFileName = "3D CAD File Name"
            };
        }

        /// <summary>
        /// Every machine is listed, including machines with no 3D data. Their file name is empty.
        /// </summary>
        private IEnumerable<RowData> CreateRowDataList()
        {
            IEnumerable<RowData> rows()
            {
                foreach (var mcInfo in MachineInfos)
                {
                    // Only the first Machine3DData with a matching McId is used. If there is no
                    // match, or its FileName is null, the result falls back to "".
                    var fileName = Machine3DDatas.FirstOrDefault(x => x.McId == mcInfo.McId)?.FileName ?? "";

                    var data = new RowData()
                    {
                        Country = mcInfo.Country,
                        Company = mcInfo.Company,
                        Factory = mcInfo.Factory,
                        Building = mcInfo.Building,
                        LineName = mcInfo.LineName,
                        Name = mcInfo.Name,
                        Remarks = mcInfo.Remarks,
                        MachineMaker = mcInfo.MachineMaker,
                        McType = mcInfo.McType,
                        MajorType = mcInfo.MajorType.ToString(),
                        Presence = fileName.IsNullOrWhiteSpace() ? "NoData" : "P",
                        CadFileName = fileName,
                    };

                    yield return data;
                }
            }

            // Rows are sorted by the location hierarchy from Country down to Name. The header is
            // not sorted because GetWriteData adds it separately.
            return rows()
                .OrderBy(x => x.Country)
                .ThenBy(x => x.Company)
                .ThenBy(x => x.Factory)
                .ThenBy(x => x.Building)
                .ThenBy(x => x.LineName)
                .ThenBy(x => x.Name);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("Machine3DExcel", no);

        private class RowData
        {
            public string Country { get; set; }
            public string Company { get; set; }
            public string Factory { get; set; }
            public string Building { get; set; }
            public string LineName { get; set; }
            public string Name { get; set; }
            public string Remarks { get; set; }
            public string MachineMaker { get; set; }
            public string McType { get; set; }
            public string MajorType { get; set; }
            public string Presence { get; set; }
            public string CadFileName { get; set; }

            /// <summary>
            /// This order sets both the header and the data columns, so adding a field means adding
            /// it here and in GetHeader.
            /// </summary>
            public List<string> ToStringList()
            {
                return new List<string>()
                {
                    Country,
                    Company,
                    Factory,
                    Building,
                    LineName,
                    Name,
                    Remarks,
                    MachineMaker,
                    McType,
                    MajorType,
                    Presence,
                    CadFileName
                };
            }
        }
    }
}

using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.ToolRelated;
using GalleVio;
using GalleVio.AzureDb;
using OfficeOpenXml;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// The loggers' tools as a workbook (the history's tooling list, the tool maker share analysis): one row a tool,
    /// its category and makers named from the tool masters, in the language the caller names.
    /// </summary>
    public class ToolExcel
    {
        /// <summary>The sheet that names the tool masters' categories and makers</summary>
        public const string InfosSheetName = "ToolInfos";

        /// <summary>The language name that asks for Japanese texts (the other: English)</summary>
        public const string JpLanguage = "日本語";

        private readonly ToolInfos toolInfos;
        private readonly PathTools path;

        /// <summary>The workbook whose InfosSheetName sheet the cut result's Excel copies for its tools (beside the exe in Resources/)</summary>
        public static string TemplatePath => Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Resources", "ToolInfos.xlsx");

        /// <param name="path">the machine path whose tools are written (null: the tools handed to the export)</param>
        public ToolExcel(PathTools path, ToolInfos toolInfos)
        {
            this.toolInfos = toolInfos ?? new ToolInfos();
            this.path = path ?? new PathTools();
        }

        /// <summary>
        /// Writes the path's tools into the sheet, one row a tool under a title row: number, name, category,
        /// maker, diameter, length and cutting edges (withTitle: the machine's name above the title row).
        /// </summary>
        public void ExportToolInfo(ExcelWorksheet sheet, MachineInfo mc, bool withTitle)
        {
            var jp = Ralvero.Common.ResString.Language == "JP";
            var row = 1;
            if (withTitle) sheet.Cells[row++, 1].Value = mc?.Name ?? "";
            var titles = jp ? new[] { "工具番号", "工具名", "工具種類", "メーカー", "工具径", "工具長", "刃数" } : new[] { "Tool no.", "Tool name", "Tool category", "Maker", "Diameter", "Length", "Cutting edges" };
            for (var c = 0; c < titles.Length; c++) sheet.Cells[row, c + 1].Value = titles[c];
            foreach (var tool in path.Values)
            {
                row++;
                var cells = new object[] { tool.No, tool.Name, CategoryName(toolInfos.FindCategory(tool.ToolCategory), jp), MakerName(toolInfos.FindManufacture(tool.Tool_ChipMaker), jp), tool.Dia, tool.Length, tool.CutterCount };
                for (var c = 0; c < cells.Length; c++) sheet.Cells[row, c + 1].Value = cells[c];
            }
        }

        /// <summary>Writes the path's tools (ExportToolInfo, with the machine's name) to a new workbook at filePath; false when it can't be written</summary>
        /// <summary>Why the last Export failed ("" after a success)</summary>
        public string ErrMsg { get; private set; } = "";

        public bool Export(string filePath, MachineInfo mc)
        {
            ErrMsg = "";
            try
            {
                using (var package = new ExcelPackage())
                {
                    ExportToolInfo(package.Workbook.Worksheets.Add("Tools"), mc, true);
                    package.SaveAs(new FileInfo(filePath));
                }
                return true;
            }
            catch (System.Exception ex) when (ex is IOException || ex is System.UnauthorizedAccessException || ex is System.InvalidOperationException)
            {
                ErrMsg = ex.Message;
                return false;
            }
        }

        /// <summary>
        /// Writes the tools to a new workbook at path. isAllUser: tools of every user's machines, written without
        /// the machine; listItems: the same tools with their machines' names (null: none); withInfosSheet: adds the
        /// sheet of the tool masters' names.
        /// </summary>
        public void ExportDwhLoggerTools(string path, List<LoggerTool> tools, bool isAllUser, string language, List<ToolingList> listItems, bool withInfosSheet)
        {
            var jp = language == JpLanguage;
            string Name(string ja, string en) => jp ? ja : en;
            var machines = (listItems ?? new List<ToolingList>()).ToDictionary(x => (LoggerTool)x, x => x.EquipmentName);
            var columns = new List<(string, System.Func<LoggerTool, object>)>();
            if (!isAllUser) columns.Add((Name("機械", "Machine"), x => machines.TryGetValue(x, out var name) && name != "" ? name : x.McId));
            columns.AddRange(new (string, System.Func<LoggerTool, object>)[]
            {
                (Name("部品番号", "Parts no."), x => x.PartsNo),
                (Name("工程名", "Process"), x => x.ProcessName),
                (Name("工具番号", "Tool no."), x => x.ToolNo),
                (Name("工具名", "Tool name"), x => x.ToolName),
                (Name("工具種類", "Tool category"), x => CategoryName(toolInfos.FindCategory(x.ToolCategory), jp)),
                (Name("メーカー", "Maker"), x => MakerName(toolInfos.FindManufacture(x.Maker), jp)),
                (Name("型番", "Model no."), x => x.ModelNo),
                (Name("工具径", "Diameter"), x => x.Dia),
                (Name("工具長", "Length"), x => x.ToolLength),
                (Name("寿命回数", "Life count"), x => x.LifeCount),
            });
            using (var package = new ExcelPackage())
            {
                var sheet = package.Workbook.Worksheets.Add(Name("工具一覧", "Tools"));
                for (var c = 0; c < columns.Count; c++)
                {
                    sheet.Cells[1, c + 1].Value = columns[c].Item1;
                    for (var r = 0; r < tools.Count; r++)
                        sheet.Cells[r + 2, c + 1].Value = columns[c].Item2(tools[r]);
                }
                if (withInfosSheet)
                {
                    var infos = package.Workbook.Worksheets.Add(InfosSheetName);
                    infos.Cells[1, 1].Value = Name("工具種類", "Tool category");
                    infos.Cells[1, 2].Value = Name("メーカー", "Maker");
                    for (var r = 0; r < toolInfos.ToolCategories.Count; r++)
                        infos.Cells[r + 2, 1].Value = CategoryName(toolInfos.ToolCategories[r], jp);
                    for (var r = 0; r < toolInfos.ToolManufacture.Count; r++)
                        infos.Cells[r + 2, 2].Value = MakerName(toolInfos.ToolManufacture[r], jp);
                }
                package.SaveAs(new FileInfo(path));
            }
        }

        private static string CategoryName(GalleVio.SqlServerModel.ToolCategory category, bool jp) => category == null ? "" : jp ? category.JapaneseStr : category.EnglishStr;

        private static string MakerName(ToolManufacture maker, bool jp) => maker == null ? "" : jp ? maker.JapaneseStr : maker.EnglishStr;
    }
}

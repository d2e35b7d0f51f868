/*
 * Fills a copy of an Excel template with tool lookup lists and, for Export, one row per standard
 * cutting condition, and Import reads such a sheet back into a condition list. TemplateOut and
 * Export open the template through ExcelEPPlus.Write, and Import uses ExcelEPPlus.Read. Inside
 * each callback, SCCExcelCellReferences is rebuilt before any cell is touched. All three depend on
 * the static WorkMaterials list being assigned beforehand. Coded columns travel as text with a
 * bracketed tag, and import recovers ids from that tag. Failures go to Program.SetErr and come
 * back as a false result.
 */
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using GalleVio.StandardCuttingConditions;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace EvlaTix.StandardCuttingConditionPlugin
{
    public class ConditionExcelSeq
    {
        /// <summary>
        /// The template path is the resources folder and the file name joined by a backslash.
        /// TemplateOut and Export throw resource message 1 when that file is absent.
        /// </summary>
        static string TemplatePath => App.ExeResourcesPath + "\\" + TemplateFile;
        static string TemplateFile => "SCCTemplate.xlsx";

        /// <summary>
        /// Replaced at the start of every Write or Read callback. The Export helpers and the import
        /// loop read it, so they work only after that assignment inside the same callback.
        /// </summary>
        SCCExcelCellReferences CellReferences { get; set; }
        ToolInfos ToolInfos => Program.Viewer.DbManager.ToolInfos;

        /// <summary>
        /// Static, so every instance shares it. ExportWorkMaterial iterates it and Export falls
        /// back to its first entry, so it must be set before any export or import.
        /// </summary>
        public static List<WorkMaterial> WorkMaterials { get; set; }

        /// <summary>
        /// Returns the text between the first '[' and the last ']', because the pattern is greedy.
        /// For example, "Name [T1]" gives "T1", while "[A] x [B]" gives "A] x [B". Null, empty or
        /// bracketless input gives "".
        /// </summary>
        string GetValueTag(string value)
        {
            if (value.IsNullOrEmpty())
                return "";
            Regex regex = new Regex(@"\[(.*)\]");
            Match match = regex.Match(value);
            if (!match.Success)
                return "";
            return match.Groups[1].Value;
        }

        /// <summary>
        /// Checks columns 1 through sheet.Dimension.Columns of the given row, and one non-null cell
        /// is enough to return false. Import uses this as its end-of-data test.
        /// </summary>
        bool IsAllCellEmptyInRow(ExcelWorksheet sheet , int row)
        {
            for (int i = 1; i <= sheet.Dimension.Columns; i++)
            {
                if (sheet.Cells[row, i].Value != null)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Writes the template to writePath with only the lookup lists filled. Returns the result
        /// of ExcelEPPlus.Write, or false after the exception is recorded.
        /// </summary>
        public bool TemplateOut(string writePath)
        {
            try
            {
                if (!File.Exists(TemplatePath))
                    throw new Exception(ResStr(1));

                return ExcelEPPlus.Write(writePath, TemplatePath, false, wb =>
                {
                    CellReferences = new SCCExcelCellReferences(wb);
                    ExportToolCategories();
                });
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// Each list writes downward from its own start cell, so the four exports do not depend on
        /// one another's lengths.
        /// </summary>
        void ExportToolCategories()
        {
            ExportToolSubcategory();
            ExportWorkMaterial();
            ExportToolSubstrate();
            ExportToolManufacturer();
        }

        /// <summary>
        /// Entry i goes i rows below KM_SubcategoryStart, with tag, Japanese text and English text
        /// in three adjacent columns. For example, three subcategories fill rows 0 to 2 of that
        /// block.
        /// </summary>
        void ExportToolSubcategory()
        {
            for (int i = 0; i < ToolInfos.ToolSubcategories.Count; i++)
            {
                CellReferences.KM_SubcategoryStart.Offset(i, 0).SetValue(ToolInfos.ToolSubcategories[i].Tag);
                CellReferences.KM_SubcategoryStart.Offset(i, 1).SetValue(ToolInfos.ToolSubcategories[i].JapaneseStr);
                CellReferences.KM_SubcategoryStart.Offset(i, 2).SetValue(ToolInfos.ToolSubcategories[i].EnglishStr);
            }
        }

        /// <summary>
        /// Only the material code is written, in a single column. That code is also what Export
        /// writes and Import matches in the material cells.
        /// </summary>
        void ExportWorkMaterial()
        {
            for (int i = 0; i < WorkMaterials.Count; i++)
            {
                CellReferences.KM_WorkMaterialStart.Offset(i, 0).SetValue(WorkMaterials[i].MaterialCode);
            }
        }

        void ExportToolSubstrate()
        {
            for (int i = 0; i < ToolInfos.ToolSubstrates.Count; i++)
            {
                CellReferences.KM_SubstrateStart.Offset(i, 0).SetValue(ToolInfos.ToolSubstrates[i].Tag);
                CellReferences.KM_SubstrateStart.Offset(i, 1).SetValue(ToolInfos.ToolSubstrates[i].JapaneseStr);
                CellReferences.KM_SubstrateStart.Offset(i, 2).SetValue(ToolInfos.ToolSubstrates[i].EnglishStr);
            }
        }

        /// <summary>
        /// The first column uses TagStr rather than Tag, and Import matches makers against TagStr
        /// as well.
        /// </summary>
        void ExportToolManufacturer()
        {
            for (int i = 0; i < ToolInfos.ToolManufacture.Count; i++)
            {
                CellReferences.KM_ManufacturerStart.Offset(i, 0).SetValue(ToolInfos.ToolManufacture[i].TagStr);
                CellReferences.KM_ManufacturerStart.Offset(i, 1).SetValue(ToolInfos.ToolManufacture[i].JapaneseStr);
                CellReferences.KM_ManufacturerStart.Offset(i, 2).SetValue(ToolInfos.ToolManufacture[i].EnglishStr);
            }
        }

        /// <summary>
        /// Writes the lookup lists first, then one condition per row. Item i goes i rows below each
        /// column's reference cell, so item 0 sits on the reference row itself.
        /// </summary>
        public bool Export(string writePath, StandardCuttingConditionList list)
        {
            try
            {
                if (!File.Exists(TemplatePath))
                    throw new Exception(ResStr(1));

                return ExcelEPPlus.Write(writePath, TemplatePath, false, wb =>
                {
                    CellReferences = new SCCExcelCellReferences(wb);
                    ExportToolCategories();

                    for (int i = 0; i < list.Items.Count; i++)
                    {
                        GalleVio.AzureDb.StandardCuttingCondition item = list[i];
                        // The category is written as a plain name through a null-conditional call,
                        // so an unknown category passes null instead of throwing. Import matches
                        // it back by name, not by tag.
                        CellReferences.KM_ToolCategory.Offset(i, 0).SetValue(ToolInfos.FindCategory(item.ToolCategory)?.GetName());
                        // Subcategory, makers and substrate are written with GetNameWithTag.
                        // Import keeps only the bracketed tag from these cells through
                        // GetValueTag.
                        CellReferences.KM_ToolSubcategory.Offset(i, 0).SetValue(ToolInfos.FindSubcategory(item.ToolSubcategory).GetNameWithTag());
                        // A material id that is not found is written as the first material's code,
                        // so WorkMaterials needs at least one entry here. On re-import, such a row
                        // maps to that first material rather than to -1.
                        CellReferences.KM_WorkMaterial.Offset(i, 0).SetValue((WorkMaterials.FindWorkMaterial(item.WorkMaterial) ?? WorkMaterials[0]).MaterialCode);
                        CellReferences.KM_ToolDiaMin.Offset(i, 0).SetValue(item.ToolDiaMin);
                        CellReferences.KM_ToolDiaMax.Offset(i, 0).SetValue(item.ToolDiaMax);
                        CellReferences.KM_Length_DiaMax.Offset(i, 0).SetValue(item.Length_DiaMax);
                        // The enum columns use NameWithTag so that the matching FromTag calls in
                        // Import can decode the bracketed text.
                        CellReferences.KM_CuttingRoughness.Offset(i, 0).SetValue(item.CuttingRoughnessType.NameWithTag());
                        CellReferences.KM_CutSpeed.Offset(i, 0).SetValue(item.CutSpeed);
                        CellReferences.KM_MmPerRev.Offset(i, 0).SetValue(item.MmPerRev);
                        CellReferences.KM_MmPerTooth.Offset(i, 0).SetValue(item.MmPerTooth);
                        CellReferences.KM_ToolChipMaker.Offset(i, 0).SetValue(ToolInfos.FindManufacture(item.ToolChipMaker).GetNameWithTag());
                        CellReferences.KM_ToolModelNo.Offset(i, 0).SetValue(item.ToolModelNo);
                        CellReferences.KM_ToolName.Offset(i, 0).SetValue(item.ToolName);
                        CellReferences.KM_CutterHeadMaker.Offset(i, 0).SetValue(ToolInfos.FindManufacture(item.CutterHeadMaker).GetNameWithTag());
                        CellReferences.KM_CutterHeadModelNo.Offset(i, 0).SetValue(item.CutterHeadModelNo);
                        CellReferences.KM_ToolSubstrate.Offset(i, 0).SetValue(ToolInfos.FindSubstrate(item.ToolSubstrate).GetNameWithTag());
                        CellReferences.KM_CutterHeadType.Offset(i, 0).SetValue(item.CutterHeadTypeEnum.NameWithTag());
                    }
                });
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// Returns (true, list) with every parsed row, or (false, null) on any failure. One invalid
        /// row discards the rows already parsed, because its exception leaves the whole Read.
        /// </summary>
        public (bool, StandardCuttingConditionList) Import(string importPath)
        {
            StandardCuttingConditionList list = new StandardCuttingConditionList();
            try
            {
                ExcelEPPlus.Read(importPath, wb =>
                {
                    CellReferences = new SCCExcelCellReferences(wb);
                    // This sheet is used only for the empty-row test, and the values themselves
                    // are read through CellReferences.
                    ExcelWorksheet wsCC = wb.Worksheets.FirstOrDefault(x => x.Name.Equals("ToolingList"));

                    // r is the sheet row of the first data row and i is the offset. The empty-row
                    // test checks row r+i while values come from each reference offset by i, so
                    // the two stay in step only when the references sit on row 5. Messages report
                    // r+i, so the third data row is reported as row 7.
                    int r = 5;
                    int i = 0;
                    while (true)
                    {
                        // The first completely empty row ends the import, so a blank row in the
                        // middle hides every row after it.
                        if (IsAllCellEmptyInRow(wsCC, r + i)) break;

                        GalleVio.AzureDb.StandardCuttingCondition condition = new GalleVio.AzureDb.StandardCuttingCondition();

                        string category = CellReferences.KM_ToolCategory.Offset(i, 0).GetValue("");
                        // The category cell is compared by name through NameEquals. If nothing
                        // matches, the None category's number is used.
                        condition.ToolCategory = ToolInfos.ToolCategories.FirstOrDefault(x => x.NameEquals(category))?.No ?? ToolCategory.GetNone().No;

                        string subCategory = CellReferences.KM_ToolSubcategory.Offset(i, 0).GetValue("");
                        // The remaining lookups compare only the bracketed tag. A cell "Name [T1]"
                        // matches the subcategory whose Tag is "T1", and no match falls back to
                        // the None entry.
                        condition.ToolSubcategory = ToolInfos.ToolSubcategories.FirstOrDefault(x => x.Tag == GetValueTag(subCategory))?.No ?? ToolSubcategory.GetNone().No;

                        string material = CellReferences.KM_WorkMaterial.Offset(i, 0).GetValue("");
                        // An empty material cell gives -1. A code that is filled in but unknown
                        // also gives -1, so it is treated as missing rather than as another material.
                        condition.WorkMaterial = material.IsNullOrEmpty().Not() ? WorkMaterials.FirstOrDefault(x => x.MaterialCode == material)?.Id ?? -1 : -1;

                        // Cells for which GetValueOrDefault yields no value become -1, the same
                        // marker used for a missing material.
                        condition.ToolDiaMin = CellReferences.KM_ToolDiaMin.Offset(i, 0).GetValueOrDefault(-1d);
                        condition.ToolDiaMax = CellReferences.KM_ToolDiaMax.Offset(i, 0).GetValueOrDefault(-1d);
                        condition.Length_DiaMax = CellReferences.KM_Length_DiaMax.Offset(i, 0).GetValueOrDefault(-1d);

                        string cuttingRoughness = CellReferences.KM_CuttingRoughness.Offset(i, 0).GetValue("");
                        condition.CuttingRoughnessType = ProcessTypeMixin.FromTag(GetValueTag(cuttingRoughness));

                        condition.CutSpeed = CellReferences.KM_CutSpeed.Offset(i, 0).GetValueOrDefault(-1d);
                        condition.MmPerRev = CellReferences.KM_MmPerRev.Offset(i, 0).GetValueOrDefault(-1d);
                        condition.MmPerTooth = CellReferences.KM_MmPerTooth.Offset(i, 0).GetValueOrDefault(-1d);

                        string toolMaker = CellReferences.KM_ToolChipMaker.Offset(i, 0).GetValue("");
                        // Tool and cutter-head makers are matched on TagStr, falling back to the
                        // id of ToolManufacture.GetNone().
                        condition.ToolChipMaker = ToolInfos.ToolManufacture.FirstOrDefault(x => x.TagStr == GetValueTag(toolMaker))?.Id ?? ToolManufacture.GetNone().Id;

                        condition.ToolModelNo = CellReferences.KM_ToolModelNo.Offset(i, 0).GetValue("");
                        condition.ToolName = CellReferences.KM_ToolName.Offset(i, 0).GetValue("");

                        string cutterMaker = CellReferences.KM_CutterHeadMaker.Offset(i, 0).GetValue("");
                        condition.CutterHeadMaker = ToolInfos.ToolManufacture.FirstOrDefault(x => x.TagStr == GetValueTag(cutterMaker))?.Id ?? ToolManufacture.GetNone().Id;

                        condition.CutterHeadModelNo = CellReferences.KM_CutterHeadModelNo.Offset(i, 0).GetValue("");

                        string substrate = CellReferences.KM_ToolSubstrate.Offset(i, 0).GetValue("");
                        condition.ToolSubstrate = ToolInfos.ToolSubstrates.FirstOrDefault(x => x.Tag == GetValueTag(substrate))?.No ?? ToolSubstrate.GetNone().No;

                        string headType = CellReferences.KM_CutterHeadType.Offset(i, 0).GetValue("");
                        condition.CutterHeadTypeEnum = ToolHeadTypeMixin.FromTag(GetValueTag(headType));

                        // A non-empty result aborts the import with message 3. The message is
                        // formatted with the sheet row and the entries joined as "[A][B]".
                        List<string> checkList = condition.RequiredItemCheck();
                        if (!checkList.IsNullOrEmpty())
                            App.ThrowException(ResStr(3).FormatStr(r + i, $"[{checkList.JoinStr("][")}]"));

                        list.Items.Add(condition);

                        // i advances only after a row is added, so the loop ends only at an empty
                        // row or an exception.
                        i++;
                    }
                });

                return (true, list);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return (false, null);
            }
        }

        /// <summary>
        /// Looks up message number no under the "ConditionExcelSeq" key of the plugin's string
        /// resources.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("ConditionExcelSeq", no);
    }

    /// <summary>
    /// Holds one reference per condition column, each marking that column's first data row, since
    /// Export writes item 0 at offset 0. It also holds four head cells for the lookup lists, and
    /// the workbook is handed to the base constructor.
    /// </summary>
    class SCCExcelCellReferences : EPPlusCellReferences
    {
        public EPPlusCellReference KM_ToolCategory { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolSubcategory { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_WorkMaterial { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolDiaMin { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolDiaMax { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_Length_DiaMax { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_CuttingRoughness { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_CutSpeed { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_MmPerRev { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_MmPerTooth { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolChipMaker { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolModelNo { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolName { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_CutterHeadMaker { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_CutterHeadModelNo { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ToolSubstrate { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_CutterHeadType { get; } = new EPPlusCellReference();

        /// <summary>
        /// Subcategory, substrate and manufacturer lists use three columns from these cells, while
        /// work material uses one.
        /// </summary>
        public EPPlusCellReference KM_SubcategoryStart { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_WorkMaterialStart { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_SubstrateStart { get; } = new EPPlusCellReference();
        public EPPlusCellReference KM_ManufacturerStart { get; } = new EPPlusCellReference();

        public SCCExcelCellReferences(ExcelWorkbook book) : base(book)
        {
        }
    }
}

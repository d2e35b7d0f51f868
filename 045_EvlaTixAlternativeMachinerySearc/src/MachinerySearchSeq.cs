/*
 * Finds alternative machines for a chosen source machine and exports the result to Excel. ShowForm
 * builds a fresh instance and passes it to a SearchForm. SearchAlternativeMcs reads SrcMcInfo and
 * the two match flags, so these must be set before it is called. The machine list and the monthly
 * aggregates load on first use and are then kept for the life of the instance. OutToExcel writes
 * the base grid and the candidate grid to one sheet and colours the rate columns by threshold.
 */
using GalleVio.AzureDb.Plugin;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.OperationRates;

using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data.EPPlus;
using OfficeOpenXml;
using OfficeOpenXml.Style;



using EvlaTix.ViewerPluginBase;
using EvlaTix.AlternativeMachinerySearch.Forms;
using System.Data;
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;

namespace EvlaTix.AlternativeMachinerySearch
{
  public class MachinerySearchSeq
  {
    /// <summary>
    /// Each cache fills on first access, so every form opened through ShowForm gets its own newly
    /// loaded data.
    /// </summary>
    private Lazy<List<MachineInfo>> McsLazy { get; }
    private Lazy<List<IAggregate>> AggLazy { get; }

    public MachineInfo SrcMcInfo { get; set; }
    public bool IsCncMakerMatch { get; set; }
    public bool IsMcTypeMatch { get; set; }



    private MachinerySearchSeq()
    {
      // Keeps only entries whose MajorType passes IsMcGroup; both SrcMcInfo candidates and the
      // aggregate query draw from this list.
      McsLazy = Lazy.New(() =>
      {
        return Program.Viewer
        .GetMachineInfosAndRefresh()
        .Where(x => x.MajorType.IsMcGroup())
        .ToList();
      });
      // LoadAggregates reads Mcs for its ID filter, so the first AggData access also loads the
      // machine list.
      AggLazy = Lazy.New(LoadAggregates);
    }

    public List<MachineInfo> Mcs => McsLazy.Value;

    public List<IAggregate> AggData => AggLazy.Value;

    /// <summary>
    /// An empty mcId opens the form with no machine preselected; any other value turns on
    /// AutoDrawEnabled and preselects that machine.
    /// </summary>
    public static void ShowForm(string mcId = "")
    {
      var frm = new SearchForm() { Seq = new MachinerySearchSeq() };
      if (mcId.IsNullOrEmpty().Not())
      {
        frm.AutoDrawEnabled = true;
        frm.SetMc(mcId);
      }
      Program.Viewer.AddChildForm(frm);
    }

    public (MachineInfo, List<MachineInfo>, List<IAggregate>) SearchAlternativeMcs()
    {
      var baseMtType = SrcMcInfo.FocusType.StrToMtType();

      var types = baseMtType.AlternativeMtTypes();
      // Only the first stroke counts. A machine with no strokes yields 0 and (0, 0), so a
      // stroke-less source passes the size checks against any candidate whose sizes are not
      // negative.
      var tableSize = SrcMcInfo.Strokes.FirstOrDefault()?.GetTableSize() ?? 0.0;
      var (length, dia) = SrcMcInfo.Strokes.FirstOrDefault()?.CalcLatchSize() ?? (0, 0);

      var list = Mcs.Where(x =>
      {        
        // Excludes the source machine from its own results.
        if (x.McId.Equals(SrcMcInfo.McId)) return false;
        if (types.Contains(x.FocusType).Not()) return false;

        var destTableSize = x.Strokes.FirstOrDefault()?.GetTableSize() ?? 0.0;
      var (destLength, destDia) = x.Strokes.FirstOrDefault()?.CalcLatchSize() ?? (0, 0);

        // For lathes, both sizes must reach the source's. A source of (200, 50) rejects a
        // candidate of (250, 40) because 40 < 50.
        if (baseMtType.IsLathe()) 
        {
          if ((length <= destLength && dia <= destDia).Not()) return false; 
        }

        // For machining types, the candidate table must be at least as large as the source table.
        if (baseMtType.IsMachining() && (tableSize <= destTableSize).Not()) return false; 

        if (IsCncMakerMatch && SrcMcInfo.MachineMaker.Equals(x.MachineMaker).Not()) return false; 

        if (IsMcTypeMatch && SrcMcInfo.McType.Equals(x.McType).Not()) return false; 

        return true;
      }).ToList();
      // AggData is returned unfiltered, covering every listed machine and not just the candidates.
      return (SrcMcInfo, list, AggData);
    }

    private List<IAggregate> LoadAggregates()
    {
      // Starts at the first of the current month, then steps back one month. Run on 15 March, the
      // query spans 1 February to 15 March.
      var baseDate = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1); 
      var from3 = baseDate.AddMonths(-1); 
      var cond = new AggregateSearchCondition()
      {
        SortColumn = "AggregateFrom",
        Acending = false,
        FromDate = from3,
        ToDate = DateTime.Now.Date,
        McIdFilterEnabled = true,
        SelectedMcIdList = new List<string>(Mcs.Select(x => x.McId)), 
        SelectedAggregateType = AggregateType.Monthly, 
      };
      return Program.Viewer.Service.SearchDwhAggregate(cond, int.MaxValue, 0).ResultList;
    }

    internal void OutToExcel(Control owner,
      List<List<DataGridValueInfo>> baseMcData, 
      List<List<DataGridValueInfo>> destMcData,
      List<int> aggRateIndex, 
      OperationRateThreshold rateThreshold)
    {
      String title = DefaultResultExcelFilePath; 
      String filePath = KmSaveFileDialog.ShowAndOpen(owner, "xlsx", title);
      // A blank path, such as from a cancelled dialog, ends without writing anything.
      if (filePath.IsNullOrWhiteSpace()) return;

      Skin.Progress(ResStr(1), () => 
      {
        String sheetName = ResStr(2);

        ExcelEPPlus.Write(filePath, (book) => 
        {
          var sheet = book.Worksheets.First();

          // Layout: title in row 1, base rows from row 2, the label in row 5, candidate rows from
          // row 6. baseMcData must hold at most three rows to stay above that label.
          sheet.WriteCell(1, 1, sheetName); 

          foreach (var r in baseMcData.Indexes()) 
          {
            foreach (var c in baseMcData[r].Indexes()) 
            {
              var cell = sheet.Cells[r + 2, c + 1];
              var v = baseMcData[r][c]; 

              cell.WriteCell(v.Value ?? ""); 

              if (v.Format.IsNullOrEmpty().Not()) 
              {
                cell.Style.Numberformat.Format = v.Format;
              }

              // Colour is applied only to a column listed in aggRateIndex whose value parses as a
              // number. A parsed value that fails IsValue is coloured as 0.0.
              bool isRateCell = double.TryParse(v.Value?.ToString() ?? "", out double tmp);

              if (aggRateIndex.Contains(c) && isRateCell) 
              {
                var value = tmp.IsValue() ? tmp : 0.0; 
                var cellColor = rateThreshold.GetColor(value, OperationRateValueType.AggRate, true);
                cell.Style.SetColor(cellColor.BackToFore(), cellColor);
              }
            }
          }

          sheet.WriteCell(5, 1, ResStr(3)); 

          foreach (var r in destMcData.Indexes()) 
          {
            foreach (var c in destMcData[r].Indexes()) 
            {
              var cell = sheet.Cells[r + 6, c + 1];
              var v = destMcData[r][c]; 

              cell.WriteCell(v.Value ?? "");

              if (v.Format.IsNullOrEmpty().Not()) 
              {
                cell.Style.Numberformat.Format = v.Format;
              }

              bool isRateCell = double.TryParse(v.Value?.ToString() ?? "", out double tmp);

              if (aggRateIndex.Contains(c) && isRateCell) 
              {
                var value = tmp.IsValue() ? tmp : 0.0; 
                var cellColor = rateThreshold.GetColor(value, OperationRateValueType.AggRate, true);
                cell.Style.SetColor(cellColor.BackToFore(), cellColor);
              }
            }
          }

          {
            // The column end is the widest column used on the sheet. Only this base range gets
            // auto-fitted columns.
            var baseTableCell = sheet.Cells[2, 1, 3, sheet.Dimension.End.Column];
            baseTableCell.AutoFitColumns();
            baseTableCell.Style.Border.Top.Style = ExcelBorderStyle.Thin;
            baseTableCell.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
            baseTableCell.Style.Border.Left.Style = ExcelBorderStyle.Thin;
            baseTableCell.Style.Border.Right.Style = ExcelBorderStyle.Thin;

            // The candidate border runs from row 6 to the last used row of the sheet.
            var destTableCell = sheet.Cells[6, 1, sheet.Dimension.End.Row, sheet.Dimension.End.Column];
            destTableCell.Style.Border.Top.Style = ExcelBorderStyle.Thin;
            destTableCell.Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
            destTableCell.Style.Border.Left.Style = ExcelBorderStyle.Thin;
            destTableCell.Style.Border.Right.Style = ExcelBorderStyle.Thin;
          }
        }).IfFalseThenException();
      }); 
    }

    public string DefaultResultExcelFilePath
    {
      get
      {
        var ex = "xlsx"; 
        // Fills the resource pattern with a timestamp and the extension, then places the file in
        // the viewer's document folder.
        var name = string.Format(ResStr(4), DateTime.Now.ToYYMMDD_HHMMSS(true), ex); 
        return Path.Combine(Program.Viewer.DocPath, name);
      }
    }

    /// <summary>
    /// Looks up strings by this class's name and a number.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MachinerySearchSeq), no);
  }
}

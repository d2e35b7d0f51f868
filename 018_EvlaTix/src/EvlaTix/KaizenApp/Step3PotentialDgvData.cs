/*
 * Defines one potential grid row: actual and standard cutting values, summed potential, and the
 * program positions that contributed to it. Rows are matched to conditions by ModalF and ModalS,
 * with null values compared as 0.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KaizenApp {
  /// <summary>
  /// Being a struct, it compares by its name and row fields, and the Contains check relies on that.
  /// </summary>
  struct ProgramInfo {
    public string PgName { get; set; }
    public int PgRow { get; set; }

    public string ToStr() {
      return $"{PgName}:{PgRow}";
    }
  }

  class Step3PotentialDgvData {
    List<ProgramInfo> ProgramInfoList { get; } = new List<ProgramInfo>();

    public void AddProgramInfo(string pgName, int row) {
      var pg = new ProgramInfo();
      pg.PgName = pgName;
      pg.PgRow = row;
      // A duplicate name and row pair is ignored, so each position appears once.
      if (ProgramInfoList.Contains(pg)) {
        return;
      }
      ProgramInfoList.Add(pg);
    }

    public double CutSpeed { get; set; }
    public double FeedPerCutter { get; set; }
    public double ModalF { get; set; }
    public double ModalS { get; set; }
    public double Potential { get; set; }
    public double StCutSpeed { get; set; }
    public double StFeedPerCutter { get; set; }
    public double StModalF { get; set; }
    public double StModalS { get; set; }
    /// <summary>
    /// Joins the positions as "name:row" entries separated by commas.
    /// </summary>
    public string ProgramNames => ProgramInfoList.Select(x => x.ToStr()).JoinStr(",");
    public bool EqualsModalFS(GalleVio.AzureDb.CuttingCondition2 cond) {
      if (ModalF.Equals(cond.ModalF ?? 0).Not()) {
        return false;
      }
      if (ModalS.Equals(cond.ModalS ?? 0).Not()) {
        return false;
      }
      return true;
    }
    public double FeedPerRev { get; set; }
    public double StFeedPerRev { get; set; }
  }
}

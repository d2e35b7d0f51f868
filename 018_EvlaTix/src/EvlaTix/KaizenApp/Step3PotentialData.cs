/*
 * Groups cutting conditions into rows for the Step 3 potential grid and derives standard spindle
 * speed and feed values for each row. GetDgvDatas merges the conditions that share ModalF and
 * ModalS. It computes standard S through CalcStModalS and passes that result to CalcStModalF.
 * Material and tool category are read from the first condition only.
 */
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KaizenApp {
  class Step3PotentialData {
    /// <summary>
    /// A non-positive S, cutter count or standard feed per cutter gives 0. Otherwise the result is
    /// feed per cutter × cutters, multiplied by S when the condition is G94; for example, 0.1 × 4 =
    /// 0.4, and with S 1000 it becomes 400.
    /// </summary>
    double CalcStModalF(CuttingCondition2 cond, double modalS) {
      if (modalS <= 0) {
        return 0;
      }
      if ((cond.CutterCount ?? 0) <= 0) {
        return 0;
      }
      if (cond.StandardFeedPerCutter <= 0) {
        return 0;
      }
      var ret = cond.StandardFeedPerCutter * (cond.CutterCount ?? 0);
      if (FIsPerMin(cond).Not()) {
        return ret;
      }
      return ret * modalS;
    }

    /// <summary>
    /// Standard cut speed ÷ diameter ÷ π × 1000; for example, 100 / 10 / π × 1000 ≈ 3183. Invalid
    /// or non-positive inputs give 0.
    /// </summary>
    double CalcStModalS(CuttingCondition2 cond) {
      if (cond.ToolDiameter.Equals(ToolBase.DiaDefault) || (cond.ToolDiameter ?? 0) <= 0 || cond.StandardCutSpeed <= 0) {
        return 0;
      }
      var ret = (cond.StandardCutSpeed / (cond.ToolDiameter ?? 0)) / Math.PI * 1000;
      // For G97 with a tool that is not ToolIsT, the result is used as it is. Otherwise it is
      // scaled by the processing diameter ÷ 1000, with the diameter raised to at least 1.
      if (ToolIsT(cond).Not() && SIsRpm(cond)) {
        return ret;
      }
      var procDia = Math.Max(cond.ProcessingDiameterMax ?? 0, 1);
      return ret * procDia / 1000;
    }

    bool FIsPerMin(CuttingCondition2 cond) {
      return cond.G9495.Equals("G94");
    }

    public List<CuttingCondition2> Conditions { get; set; } = new List<CuttingCondition2>();
    List<GalleVio.WorkMaterial> WorkMaterials => Program.Viewer.DbManager.WorkMaterials;
    List<ToolCategory> ToolCategories => Program.Viewer.DbManager.ToolInfos.ToolCategories;

    public string GetWorkMaterial() {
      // With no conditions, a default condition is used, so the resource fallback text is
      // returned.
      var firstCond = Conditions.FirstOrDefault() ?? new CuttingCondition2();
      if (firstCond.Material.IsNullOrEmpty().Not()) {
        return firstCond.Material;
      }
      return ResStr(1);
    }

    public ToolCategory GetToolCategory() {
      var firstCond = Conditions.FirstOrDefault() ?? new CuttingCondition2();
      var no = firstCond.ToolCategory;
      // Returns null when no category has that number.
      return ToolCategories.FirstOrDefault(x => x.No == no);
    }

    public List<Step3PotentialDgvData> GetDgvDatas() {
      var ret = new List<Step3PotentialDgvData>();
      foreach (var cond in Conditions) {
        // A row is created only for the first condition with a given ModalF and ModalS pair.
        if (ret.Any(x => x.EqualsModalFS(cond)).Not()) {
          var modalS = CalcStModalS(cond);
          ret.Add(new Step3PotentialDgvData {
            ModalF = cond.ModalF ?? 0,
            ModalS = cond.ModalS ?? 0,
            FeedPerCutter = cond.CutterFeedRate ?? 0,
            CutSpeed = cond.CutRate ?? 0,
            StCutSpeed = cond.StandardCutSpeed,
            StFeedPerCutter = cond.StandardFeedPerCutter,
            StFeedPerRev = cond.StandardFeedPerRev,
            StModalS = modalS,
            StModalF = CalcStModalF(cond, modalS),
            FeedPerRev = cond.RoundFeedRate ?? 0,
          });
        }
        var dgvData = ret.FirstOrDefault(x => x.EqualsModalFS(cond));
        // Later conditions with the same pair add their potential to the existing row and append
        // their program position, and a missing row number counts as 1.
        dgvData.Potential += cond.ImpPotential;
        dgvData.AddProgramInfo(cond.SubPrgName, cond.PrgRow ?? 1);
      }
      return ret;
    }

    bool SIsRpm(CuttingCondition2 cond) {
      return cond.G9697.Equals("G97");
    }

    bool ToolIsT(CuttingCondition2 cond) {
      return Program.Viewer.DbManager.ToolInfos.FindCategory(cond.ToolCategory).IsLatch;
    }

    static string ResStr(int no) {
      return ViewerPlugin.ResStr.Get("Step3PotentialData", no);
    }
  }
}

/*
 * Loads one machine's cut result, builds graph display items from it, checks and confirms program
 * conditions, computes program results and writes them to text files. A result must be loaded
 * first, through InitFromOpenConfig or SetCutResult, because CurrentResult is null until then and
 * most members dereference it. CalcResult has to run on the same condition list before
 * ConfirmCondition, which looks up PrgResults by each condition's index. OutputResult then writes
 * from PrgResults. OutFormat depends on the current machine's custom-macro flag and on the debug
 * config, and it decides both the checks and the files that are written.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ChatterSuppressionPrgPlugin.Ctrls;
using EvlaTix.ChatterSuppressionPrgPlugin.Forms;
using EvlaTix.ChatterSuppressionPrgPlugin.Properties;
using EvlaTix.ChatterSuppressionPrgPlugin.Results;
using EvlaTix.ChatterSuppressionPrgPlugin.Services;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.ChatterSuppressionPrgPlugin {

  /// <summary>
  /// メインのシーケンス
  /// </summary>
  public class MainSeq {
  #region prop ------------------------------------------------------------------

    /// <summary>
    /// Starts as an empty MachineInfo rather than null, and is replaced only in SetCutResult.
    /// </summary>
    public MachineInfo CurrentMcInfo { get; private set; } = new MachineInfo();

    /// <summary>
    /// Null until SetCutResult succeeds; TargetProcessStr checks for null, but TargetMcIsMachining,
    /// TargetMcIsOM and CheckCondition do not.
    /// </summary>
    public ICutResult CurrentResult { get; private set; }

    /// <summary>
    /// Returns a new list on each call, so callers cannot add or remove internal items, but the
    /// items themselves are shared.
    /// </summary>
    public List<CutResultGraphDisplayItem> GraphItems { get => _GraphItems.ToList(); }

    private List<CutResultGraphDisplayItem> _GraphItems { get; } = new List<CutResultGraphDisplayItem>();

    public ChatterSuppressionOpenConfig OpenConfig { get; private set; } = new ChatterSuppressionOpenConfig();

    /// <summary>プログラム作成結果（キーはプログラム条件のIndex。Countは0開始）</summary>
    public Dictionary<int, Results.PrgResult> PrgResults { get; private set; } = new Dictionary<int, Results.PrgResult>();
    public string TargetProcessStr {
      get {
        if (CurrentResult == null) {
          return string.Empty;
        }

        // Falls back to the main program number string when the process name is null or empty.
        var process = CurrentResult.MainPgInfo.ProcessName;
        return process.IsNullOrEmpty() ? CurrentResult.MainPrgNoStr : process;
      }
    }

    /// <summary>出力形式</summary>
    public OutFormatType OutFormat {
      get {
        // 工作機械が未選択のときは、Visibleの都合でPtだけ。
        var macroEnabled = CurrentMcInfo?.FanucCustomMacroEnabled ?? false;
        // The debug flag wins over the machine: with the flag false and macros enabled the result
        // is CustomMacro; with the flag true it is always PointPrg.
        return ViewerPlugin.Config.AlwaysOutPtPrgForDebug
            ? OutFormatType.PointPrg
            : !macroEnabled
              ? OutFormatType.PointPrg
              : OutFormatType.CustomMacro;
      }
    }

    /// <summary>出力フォルダ</summary>
    public string OutputDirectory { get { return Program.Viewer.DocPath; } }

  #endregion prop

  #region Public ----------------------------------------------------------------

    /// <summary>初期化。</summary>
    public void InitFromOpenConfig(ChatterSuppressionOpenConfig openConfig) {
      // Program.ThrowException is called for a disabled config before OpenConfig is replaced.
      if (openConfig.Enabled.Not()) {
        Program.ThrowException(ResStr(1));
      }

      OpenConfig = openConfig;
      // The lambda reads OpenConfig.McId, so the assignment above must come first; the machine
      // must be one of those the service currently returns.
      var mc = Skin.Progress(ResStr(2),
                             () => GetValidMcInfos().FirstOrDefault(x => x.McId == OpenConfig.McId));
      if (mc == null) {
        Program.ThrowException(ResStr(3));
      }
      Skin.Progress(ResStr(4),
                    () => {
                      SetCutResult(OpenConfig.ProcessBeginDate, mc);
                    });
    }

    /// <summary>固定サイクル表示化を判定。OpenConfigがEnabledかは気にしない。</summary>
    public bool FixedCycleVisible() {
      return OutFormat == OutFormatType.CustomMacro;
    }

    /// <summary>固定サイクルが使用できるかを判定。</summary>
    public bool FixedCycleAvailable() {
      // The && short-circuits, so in point-program format CurrentResult is never touched here.
      return OutFormat == OutFormatType.CustomMacro && TargetMcIsMachining();
    }

    /// <summary>工作機械が加工かを判定。</summary>
    public bool TargetMcIsMachining() { return CurrentResult.Mc.GetMtType().IsMachining(); }

    /// <summary>工作機械がＯＭかどうか</summary>
    public bool TargetMcIsOM() { return CurrentResult.Mc.MachineMakerIsOM; }

    /// <summary>選択できる工作機械を取得</summary>
    public List<MachineInfo> GetValidMcInfos() { return Service.GetMachineInfos(); }

    /// <summary>加工時系列を検索する</summary>
    public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config) {
      return Skin.Progress(ResStr(5),
                           () => Service.SearchProcessStart(config));
    }

    /// <summary>設定画面に進む前の確認処理。</summary>
    /// <returns>trueは次の処理を継続（＝確認はＯＫ）、falseは現在の画面に留まる（＝確認はＮＧ）</returns>
    public bool ConfirmBeforeSetConditionsPage(MachineInfo mcInfo) {
      // Uses the machine passed in rather than CurrentMcInfo, and ignores the debug override that
      // OutFormat applies.
      var outFormat = mcInfo.FanucCustomMacroEnabled ? OutFormatType.CustomMacro : OutFormatType.PointPrg;
      var msg = ResStr(6).FormatStr(outFormat.GetName());
      // SAR mode requires the flag to equal exactly 1; its extra lines are appended after a blank
      // line.
      var isSarMode = mcInfo.SAR_Enabled == 1;
      if (isSarMode) {
        msg += new[] {
            "\n",
            ResStr(7),
            ResStr(8),
            ResStr(9)
        }.JoinStr("\n");
      }

      // In SAR mode the user gets OK/Cancel with a Hand icon and can stay on the current page;
      // otherwise only an OK button is shown.
      var (btn, icon) = isSarMode ? (MsgBoxButtons.OkCancel, MessageBoxIcon.Hand)
                            : (MsgBoxButtons.OK, MessageBoxIcon.None);
      return MsgBox.Show(msg, ResStr(10), btn, icon).IsOk();
    }

    /// <summary>最初の画面を取得。</summary>
    public KmNavigationPage GetFirstPage() {
      // A disabled config starts at machine and process selection; an enabled one goes straight to
      // conditions, on the assumption that InitFromOpenConfig already loaded the result.
      if (OpenConfig.Enabled.Not()) {
        return new McProcessSelectPage(this, false);
      }

      return new SetConditionsPage(this);
    }

  #endregion Public

  #region Private ---------------------------------------------------------------

    /// <summary>カット結果を取得</summary>
    public void SetCutResult(DateTime processBeginDate, MachineInfo mcInfo) {
      using (var rd = new CutResultFileReader(processBeginDate)) {
        var cut = new CutResult(mcInfo);
        // The reader is disposed when the block exits, including when ReadAll reports failure.
        if (rd.ReadAll(cut, mcInfo.McId).Not()) {
          Program.ThrowException();
        }

        cut.CheckPrgNonShare();
        // The machine and result are stored only after reading and CheckPrgNonShare, so a failed
        // read leaves the previous state in place.
        CurrentMcInfo = mcInfo;
        CurrentResult = cut;
        CurrentResult.LoadResult.GetTools();
        CreateGraphItems();
      }
    }

    /// <summary>
    /// Rebuilds the graph items from the current result: each trend gets defaults (auto scale,
    /// blue, last order). Where a saved item has the same TrendType, its settings are copied over;
    /// items without a TrendType keep the defaults.
    /// </summary>
    private void CreateGraphItems() {
      _GraphItems.Clear();
      var trendInfo = CurrentResult.TargetPathResult.TrendInfos(CurrentResult);
      var savedConfig = Program.Viewer.ConfigGraphItem();
      foreach (var info in trendInfo) {
        var dispItem = new CutResultGraphDisplayItem {
            TrendInfo = info,
            IsAutoScale = true,
            Color = System.Drawing.Color.Blue,
            OrderNumber = int.MaxValue
        };
        _GraphItems.Add(dispItem);
        if (dispItem.TrendInfo.TrendType.HasValue) {
          var save = savedConfig.FirstOrDefault(x => x.TrendInfo.TrendType.Equals(dispItem.TrendInfo.TrendType));
          if (save != null) {
            dispItem.CopyConfigProp(save);
          }
        }
      }

      // Ensures at least one trend is shown: with three items and none visible, the first one
      // becomes visible; an empty list is left alone.
      if (_GraphItems.Any() && _GraphItems.Any(x => x.Visible).Not()) {
        _GraphItems.First().Visible = true;
      }
    }

    /// <summary>作成条件から結果を作成する。</summary>
    /// <param name="condList"></param>
    public void CalcResult(List<PrgCondition> condList) {
      // Replaces PrgResults completely, keyed by each condition's index in condList.
      PrgResults = CalcPrgSeq.CalcResult(this, condList, CurrentResult);
    }

    /// <summary>確認ダイアログを出す。</summary>
    /// <returns>true:続行、false:中断</returns>
    public bool ConfirmCondition(List<PrgCondition> prgConditions) {
      var errList = new List<PrgConditionErrs>();
      // PrgResults[index] throws KeyNotFoundException if CalcResult was not run on this same list.
      prgConditions.ForEach((index, cond) => {
                              var res = new PrgConditionErrs {
                                  ConfInfo = cond.GetConfirmInfo(OutFormat, PrgResults[index])
                              };
                              errList.Add(res);
                            });
      if (errList.Any(x => x.ConfInfo.HasConfirm)) {
        return new ErrInfoFrm {Errs = errList}.ShowDialogAndDispose() == System.Windows.Forms.DialogResult.OK;
      }

      return true;
    }

    /// <summary>作成条件をチェック。</summary>
    /// <param name="prgConditions">作成条件</param>
    /// <returns>true:続行、false:中断</returns>
    public bool CheckCondition(List<PrgCondition> prgConditions) {
      var errList = new List<PrgConditionErrs>();
      // Each condition gets its own error entry combining its own checks and the span checks, so
      // the dialog can show errors per condition.
      foreach (var cond in prgConditions) {
        var item = new PrgConditionErrs();
        item.ErrList.AddRange(cond.CheckErrs(OutFormat, CurrentResult, CurrentResult.Mc));
        item.ErrList.AddRange(PrgSpanCheckSeq.Check(this, cond));
        errList.Add(item);
      }

      //エラー発生有りの場合は終了
      if (errList.Any(x => x.HasErr)) {
        new ErrInfoFrm {Errs = errList}.ShowDialogAndDispose();
        return false;
      }

      //複数プログラム作成時のプログラム名の重複
      if (OutFormat == OutFormatType.PointPrg) {
        // Names are compared after conversion to numbers, so two differently written names with
        // the same number count as duplicates; for numbers 100, 100, 200 the counts are 3 and 2,
        // and creation stops.
        var keys = prgConditions.Select(x => McPrgFuncs.PrgNameToNo(x.SubProgramNo)).ToList();
        if (keys.Count != keys.Distinct().Count()) {
          MsgBox.Show(ResStr(11), ResStr(12));
          return false;
        }
      }

      return true;
    }

    /// <summary>作成プログラムをファイルに書き込む。</summary>
    /// <param name="outputDirectory"></param>
    /// <returns></returns>
    public bool OutputResult(string outputDirectory) {
      // All content is built before anything is written, so the overwrite question is asked once
      // for the whole set; Cancel returns false with no file written.
      Directory.CreateDirectory(outputDirectory);
      var outputData = GetOutputData();

      var targetFiles =
          outputData.Keys.Select(x => ToOutFilePath(x, outputDirectory)).ToList();
      if (targetFiles.Any(System.IO.File.Exists)) {
        if (MsgBox.Show(ResStr(13),
                        ResStr(14),
                        MsgBoxButtons.OkCancel).IsNotOk()) {
          return false;
        }
      }

      Skin.Progress(ResStr(15),
                    () => {
                      // Each dictionary entry becomes one .txt file, written line by line in
                      // Shift-JIS.
                      foreach (var (outName, data) in outputData) {
                        var outData = data.Select(x => x.ReplaceCRLF()).ToList();
                        File.WriteAllLines(ToOutFilePath(outName, outputDirectory),
                                           outData,
                                           SJis.Encoding);
                      }
                    });
      return true;
    }

    /// <summary>出力内容を辞書で取得</summary>
    private Dictionary<string, List<string>> GetOutputData() {
      // Builds file name to line list. The first pass copies each changed program twice: under the
      // formatted resource name as the unchanged original, and under its own name for editing. The
      // copies come from separate ToList calls, so edits do not leak into the original. Every copy
      // is made before any block is replaced.
      var res = new Dictionary<string, List<string>>();
      // 元ソースプログラム
      foreach (var (_, prgResult) in PrgResults) {
        var origPgNames =
            prgResult.ChangeBlockNos.Select(x => x.PrgName).Distinct();
        foreach (var pgName in origPgNames) {
          res[ResStr(16).FormatStr(pgName)] =
              prgResult.BaseCodes[pgName].ToList();
          res[pgName] = prgResult.BaseCodes[pgName].ToList();
        }
      }

      // 加工プログラム
      foreach (var (_, prgResult) in PrgResults) {
        // PrgBlock is used as a line index into both the output list and AfterCodes.
        foreach (var chgBlock in prgResult.ChangeBlockNos) {
          var pgName = chgBlock.PrgName;
          var prgBlock = chgBlock.PrgBlock;
          res[pgName][prgBlock] = prgResult.AfterCodes[pgName][prgBlock];
        }

        // ポイントプログラムor固定サイクル関連マクロの作成
        SetOutputPrgOrMacros(prgResult, res);
      }

      return res;
    }

    /// <summary>ポイントプログラムor固定サイクル関連マクロを出力する。</summary>
    /// <param name="result">プログラム作成結果</param>
    /// <param name="outputData">出力先</param>
    private void SetOutputPrgOrMacros(PrgResult result, Dictionary<string, List<string>> outputData) {
      // ポイント用プログラム
      if (OutFormat.Equals(OutFormatType.PointPrg)) {
        // Point format writes one file per point program; in macro format a macro is written only
        // when its number is set.
        foreach (var ptInfo in result.PtPrgInfos) {
          outputData[ptInfo.PrgName] = ptInfo.PrgCode.ToList();
        }
      }
      else {
        // マクロ１
        if (result.MacroNo.IsNullOrEmpty().Not()) {
          var mcroCode = GetMacro(result);
          outputData[result.MacroNo] = mcroCode;
        }

        // 固定サイクル用マクロ
        if (result.FixedCycleMacroNo.IsNullOrEmpty().Not()) {
          var fixedCycleCode = GetFixedCycleMacro(result);
          outputData[result.FixedCycleMacroNo] = fixedCycleCode;
        }
      }
    }

    /// <summary>固定サイクル用マクロを作成する。</summary>
    /// <param name="result">プログラム作成結果</param>
    /// <returns>マクロコード</returns>
    private List<string> GetFixedCycleMacro(PrgResult result) {
      // The template's second line (index 1) is replaced by the macro number, or by an empty
      // string when none is given.
      var code = Properties.Resources.M_FixedCycle.SplitCRLF().ToList();
      code[1] = result.FixedCycleMacroNo ?? "";
      return code;
    }

    /// <summary>固定サイクル時に呼ばれるマクロを作成する。</summary>
    /// <param name="result">プログラム作成結果</param>
    /// <returns>マクロコード</returns>
    private List<string> GetMacro(PrgResult result) {
      var src = "";
      // Latch results use the turning template, with a separate one for OM machines; all others
      // use the spindle-speed template.
      if (result.IsLatch) {
        if (result.IsOm) {
          src = Properties.Resources.T_Rev_Macro_OM;
        }
        else {
          src = Properties.Resources.T_Rev_Macro;
        }
      }
      else {
        src = Properties.Resources.M_Rpm_Macro;
      }

      var code = src.SplitCRLF().ToList();
      code[1] = result.MacroNo ?? "";
      return code;
    }

    private string ToOutFilePath(string baseName, string outDir) {
      // Plain concatenation: base name P1 with folder D:\out gives D:\out\P1.txt.
      return outDir + "\\" + baseName + ".txt";
    }

    /// <summary>プログラム作成後に表示するメッセージを作成する</summary>
    /// <returns>メッセージ</returns>
    public string CreateNoteMsg() {
      var res = new List<string>();
      res.Add(ResStr(17));
      // Only entries added before the loop get the bullet and line break; the last resource string
      // is appended as it is.
      for (var i = 0; i < res.Count; ++i) {
        res[i] = "* " + res[i] + "\r\n";
      }

      res.Add(ResStr(18));
      return res.JoinStr("");
    }

    /// <summary>
    /// Resource strings are looked up by the class name plus a number.
    /// </summary>
    private static string ResStr(int no) { return ViewerPlugin.ResStr.Get(nameof(MainSeq), no); }

  #endregion Private
  }
}

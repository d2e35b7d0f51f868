/*
 * Adapts the shared chip-fragmentation sequence to this plugin. It is built on the edit item's
 * sequence config and sets options so that output is custom and only one program condition is
 * used. It also supplies the macro text: templates come from embedded resources, their
 * placeholders are filled with macro numbers from the logger config, and their second line is
 * rewritten to carry the requested macro number. After machine selection it sends the wizard to
 * ChipFlagPrgPage.
 */
using Ralvero.Common.Data;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using GalleVio.ChipFragmentationPrgs;
using System;
using System.Collections.Generic;
using System.Linq;
using Service = EvlaTix.AbnormalChipFragPrgPlugin.Services.Service;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
  internal class ChipFragmentSeq : ChipFragmentAppSeq
  {
    /// <summary>
    /// 編集Seq
    /// </summary>
    private readonly Edit.EditSeq _editSeq;

    /// <summary>
    /// Loggerコンフィグを取得
    /// </summary>
    internal KML.Config LoggerConfig => _editSeq.LoggerConfig;

    //=====================================================
    public ChipFragmentSeq( Edit.EditSeq editSeq)
      : base( editSeq.EditItem.ChipFragSeqConfig)
    {
      _editSeq = editSeq;
      // Output is custom, while multi-program selection, added conditions and auto-tune are all
      // switched off; IsNotChangeDefault is set to true.
      OutFormat = OutFormatType.Custom;
      IsMultiPrgSelectForceDisable = true;
      IsAddPrgConditionEnable = false;
      IsAutoTuneEnable = false;
      IsNotChangeDefault = true;
    }

    //----------------------------------------------
    /// <summary>
    /// 加工機選択後のページ (the wizard's ProcessSelectPage goes on to the program step)
    /// </summary>
    public override StepCtrlBase GetNextPageAfterSelectMc( ProcessSearchConfig searchConfig) => new ChipFlagPrgPage( _editSeq);

    #region マクロの生成



    //----------------------------------------------
    /// <summary>
    /// マクロ内の文字列を置換
    /// </summary>
    /// <param name="baseMacro">置換元ベースマクロ</param>
    /// <returns></returns>
    private string ReplaceMacroVars( string baseMacro)
    {
      // Both write-enable flags are checked before any substitution, matching the check in
      // ChipFlagPrgPage.GoForward, since both macro numbers are needed below.
      LoggerConfig.Mc.AiAlarmMacroWriteEnabled.IfFalseThenException( "AiAlarmMacroWriteEnabled not enabled.");
      LoggerConfig.HighSampling.HighSpeedMeasMacroWriteEnabled.IfFalseThenException( "HighSpeedMeasMacroWriteEnabled not enabled.");

      // Example: with AiAlarmMacroNo 500 and HighSpeedMeasMacroNo 600, every "#@@@" becomes "#500"
      // and every "#***" becomes "#600".
      var aiAlarmMacroNo = $"#{LoggerConfig.Mc.AiAlarmMacroNo}";
      var highSpeedMeasMacroNo = $"#{LoggerConfig.HighSampling.HighSpeedMeasMacroNo}";
      var macro = baseMacro
        .Replace( "#***", highSpeedMeasMacroNo)
        .Replace( "#@@@", aiAlarmMacroNo);
      return macro;
    }

    //--------------------------------------------------
    protected override List<string> Get3AxisMacro( string macroNo, FeedUnitType feedUnit, RotationType rotationType)
    {
      var template = GetMacroTemplateType();

      // Only three combinations have a template, all with the Fanuc template type: miller with
      // fixed rotation, lathe with fixed rotation, and lathe with Rotate; any other combination
      // throws ArgumentOutOfRangeException.
      var baseMacro =
        feedUnit == FeedUnitType.Miller && rotationType == RotationType.Fixed && template == MacroTemplateType.Fanuc
          ? Properties.Resources.M_PerMin_Rpm_3Axis
          : feedUnit == FeedUnitType.Lathe && rotationType == RotationType.Fixed && template == MacroTemplateType.Fanuc
            ? Properties.Resources.M_PerRev_Rpm_3Axis_Fanuc
            : feedUnit == FeedUnitType.Lathe && rotationType == RotationType.Rotate && template == MacroTemplateType.Fanuc
              ? Properties.Resources.M_PerRev_MPerMin_3Axis_Fanuc
              : throw new ArgumentOutOfRangeException();
      var macro = ReplaceMacroVars( baseMacro).SplitCRLF().ToList();
      // Index 1 is the template's second line, which is replaced by the macro number plus a fixed
      // title, so each template needs at least two lines.
      macro[ 1] = macroNo + "(SEIKAISE CHIP FRAG MACRO)";
      return macro;
    }



    //-------------------------------------------------
    protected override List<string> GetFixedCycleMacro( string macroNo)
    {
      // The same placeholder substitution and header rewrite as Get3AxisMacro apply here, using
      // one template that does not depend on feed unit, rotation or template type.
      var baseMacro = ReplaceMacroVars( Properties.Resources.M_FixedCycle);
      var macro = baseMacro.SplitCRLF().ToList();
      macro[ 1] = macroNo + "(SEIKAISE CHIP FRAG MACRO)";
      return macro;
    }

    #endregion
  }
}

/*
 * Base for chip fragmentation sequences that take their defaults from a ChipFragmentConfig and
 * write results either as point programs or as macro text. SetOutputPrgOrMacros fills the output
 * dictionary, keyed by program name or macro number. In macro mode it builds a 3-axis macro from a
 * resource template chosen by feed unit, rotation type and GetMacroTemplateType, plus an optional
 * fixed-cycle macro. Both macro builders overwrite the template's second line with the macro
 * number and a fixed title. Config is set once in the constructor and read by DefaultCondition and
 * AutoTuneHistoryConfig.
 */
using EvlaTix.KMLib;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using EvlaTix.KMVL.Properties;
using GalleVio.ChipFragmentationPrgs;
using System;
using System.Collections.Generic;
using System.Linq;
using static Ralvero.Common.Data.StringMixIn;
using static Ralvero.Common.Data.BoolMixIn;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Seqs
{
    using Resources = EvlaTix.KMVL.Properties.Resources;
    public abstract class ChipFragmentAppSeq : ChipFragmentSeqBase
    {
        protected ChipFragmentAppSeq( ChipFragmentConfig config )
        {
            Config = config;
        }
        //------------------------------------------------------------------------------------------

        public ChipFragmentConfig Config { get; }

        public override PrgCondition DefaultCondition => Config.PrgCondition;

        public override string OutputDirectory => Program.Viewer.DocPath;

        //------------------------------------------------------------------------------------------

        public override List<MachineInfo> GetValidMcInfos()
            => Program.Viewer.DbManager.GetMcList( false, true, false, false );

        /// <summary>
        /// Picks the template by nesting feed unit, rotation type and template type, and throws
        /// ArgumentOutOfRangeException for any combination not listed. For example, mm_min with
        /// RotationType.Tool throws. mm_min with Machine uses one template for both Fanuc and
        /// Mitsubishi, and only mm_rev has separate Fanuc and Mitsubishi templates.
        /// </summary>
        protected virtual List<string> Get3AxisMacro( string macroNo, FeedUnitType feedUnit , RotationType rotationType )
        {
            var templateType = GetMacroTemplateType();

            string templateStr;
            switch ( feedUnit )
            {
                case FeedUnitType.mm_min:
                    switch ( rotationType )
                    {
                        case RotationType.Machine:
                            switch ( templateType )
                            {
                                case MacroTemplateType.Fanuc3Axis:
                                    templateStr = Resources.M_PerMin_Rpm_3Axis;
                                    break;

                                case MacroTemplateType.Mitsubishi3Axis:
                                    templateStr = Resources.M_PerMin_Rpm_3Axis;
                                    break;

                                default:
                                    throw new ArgumentOutOfRangeException();
                            }
                            break;

                        default:
                            throw new ArgumentOutOfRangeException();
                    }
                    break;

                case FeedUnitType.mm_rev:
                    switch ( rotationType )
                    {
                        case RotationType.Machine:
                            switch ( templateType )
                            {
                                case MacroTemplateType.Fanuc3Axis:
                                    templateStr = Resources.M_PerRev_Rpm_3Axis_Fanuc;
                                    break;

                                case MacroTemplateType.Mitsubishi3Axis:
                                    templateStr = Resources.M_PerRev_Rpm_3Axis_Mitsubishi;
                                    break;

                                default:
                                    throw new ArgumentOutOfRangeException();
                            }
                            break;

                        case RotationType.Tool:
                            switch ( templateType )
                            {
                                case MacroTemplateType.Fanuc3Axis:
                                    templateStr = Resources.M_PerRev_MPerMin_3Axis_Fanuc;
                                    break;

                                case MacroTemplateType.Mitsubishi3Axis:
                                    templateStr = Resources.M_PerRev_MPerMin_3Axis_Mitsubishi;
                                    break;

                                default:
                                    throw new ArgumentOutOfRangeException();
                            }
                            break;

                        default:
                            throw new ArgumentOutOfRangeException();
                    }
                    break;

                default:
                    throw new ArgumentOutOfRangeException();
            }
            // The template must have at least two lines, or the assignment to index 1 throws
            // ArgumentOutOfRangeException from the list indexer.
            var temps = templateStr.SplitCRLF().ToList();

            // Replaces the second template line, so macroNo "9010" gives "9010(SEIKAISE CHIP FRAG
            // MACRO)". The other lines are returned unchanged.
            temps[1] = macroNo + "(SEIKAISE CHIP FRAG MACRO)";

            return temps;
        }

        /// <summary>
        /// Does the same second-line replacement as Get3AxisMacro, but on one fixed template that
        /// does not depend on feed unit or rotation type.
        /// </summary>
        protected virtual List<string> GetFixedCycleMacro( string macroNo )
        {
            var temps = Resources.M_FixedCycle.SplitCRLF().ToList();

            temps[1] = macroNo + "(SEIKAISE CHIP FRAG MACRO)";

            return temps;
        }

        //------------------------------------------------------------------------------------------

        protected override void SetOutputPrgOrMacros( PrgResult result , Dictionary<string,List<string>> outputData )
        {
            // Point-program output ignores the macro numbers, and macro output ignores
            // ChipFragPrgInfos.
            if ( OutFormat.Equals( OutFormatType.PointPrg ) )
            {
                foreach ( var info in result.ChipFragPrgInfos )
                {
                    // Stores a new list for each program under its PrgName. The indexer assignment
                    // means a repeated name overwrites the earlier program instead of throwing.
                    outputData[info.PrgName] = info.PrgCode.ToList();
                }
            }
            else
            {
                // マクロ
                if ( string.IsNullOrEmpty( result.MacroNo ).Not() )
                {
                    // A null or empty MacroNo skips the 3-axis macro, so Get3AxisMacro and its
                    // template checks are never reached.
                    var code = Get3AxisMacro( result.MacroNo , result.FeedUnit , result.RotationType );
                    outputData[result.MacroNo] = code;
                }

                // 定サイクルマクロ
                if ( string.IsNullOrEmpty( result.FixedCycleMacroNo ).Not() )
                {
                    var code = GetFixedCycleMacro( result.FixedCycleMacroNo );
                    // Written after the 3-axis macro, so if FixedCycleMacroNo equals MacroNo, the
                    // fixed-cycle code replaces it under the shared key.
                    outputData[result.FixedCycleMacroNo] = code;
                }
            }
        }

        //------------------------------------------------------------------------------------------

        public override AutoTuneHistoryConfig AutoTuneHistoryConfig
            => Config.AutoTuneHistoryConfig;

        //------------------------------------------------------------------------------------------

        private static string ResStr( int no )
            => Program.ResStr.Get( "ChipFragmentSeq" , no );

        //------------------------------------------------------------------------------------------
    }
}

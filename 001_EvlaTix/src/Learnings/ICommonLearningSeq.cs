using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GalleVio.Ai;
using EvlaTix.KMLib.Work;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// What the wizard's form and its shared pages ask of a learning sequence (the wizard's LearningSeq, auto and multi-auto
    /// learning): its pages in order, which of them apply now, the common learning settings and their checks.
    /// </summary>
    internal interface ICommonLearningSeq
    {
        ILearningCommonConfig CommonConfig { get; }

        List<Type> GetPages();

        bool IsValidPage(Type pageType);

        void Validate();

        bool ProgramNameEditable { get; }

        void ValidateProgramName();

        string DisplayName { get; set; }

        bool DisplayNameVisible { get; }

        void ValidateDisplayName();

        string GetColName(int index);

        void ValidateTrendInfos();

        void RefreshTrendInfos();

        List<CutResultTrendInfo> GetValidTrendInfos();

        bool ModelEvaluationVisible { get; }

        /// <summary>Starts the learning as it is set</summary>
        void Learn();
    }

    internal static class ICommonLearningSeqMixIn
    {
        /// <summary>Lets the user pick the AI program that the server learns with (the server's program names)</summary>
        public static void SelectProgram(this ICommonLearningSeq seq, IWin32Window owner)
        {
            var form = new KmSelectForm<string>();
            form.SetItems(Program.Viewer.Service.GetAiProgramNames().ToList(x => new Nameable<string>(x, x)));
            form.SelectedValue = seq.CommonConfig.ProgramName;
            form.ShowDialogAndDispose(owner);
            if (form.DialogResult.IsCancel()) { return; }

            seq.CommonConfig.ProgramName = form.SelectedValue;
            seq.ValidateProgramName();
        }
    }
}

/*
 * Lists ProgramEvaluationCategory values and resolves each display name. Both go through one
 * static EnumInfo built over PipeApp.ResStr, keyed by the enum's name as its resource section.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.ProgramEvaluations
{
    public static class ProgramEvaluationCategoryMixIn
    {
        public static List<ProgramEvaluationCategory> GetAll() => Info.GetAll();
        public static string Name(this ProgramEvaluationCategory category) => Info[category].GetName();
        private static EnumInfo<ProgramEvaluationCategory> Info { get; } = new EnumInfo<ProgramEvaluationCategory>(PipeApp.ResStr, nameof(ProgramEvaluationCategory));
    }
}

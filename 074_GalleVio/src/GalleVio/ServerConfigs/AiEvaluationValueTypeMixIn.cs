using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.ServerConfigs
{
    /// <summary>
    /// Lists and names AiEvaluationValueType values using the AiEvaluationValueType resource section.
    /// </summary>
    public static class AiEvaluationValueTypeMixIn
    {
        public static List<AiEvaluationValueType> GetAll() => Info.GetAll();
        public static string Name(this AiEvaluationValueType type) => Info[type].GetName();
        private static EnumInfo<AiEvaluationValueType> Info { get; } = new EnumInfo<AiEvaluationValueType>(PipeApp.ResStr, nameof(AiEvaluationValueType));
    }
}

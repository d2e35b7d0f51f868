// The names and traits of the tool consulting's enums (090 ToolConsultingPlugin calls them): each member's
// KeyValue attributes, its name from the string table of the section its number belongs to.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    static class ToolConsultingEnumNames
    {
        /// <summary>A member's "Name": its text in section where it is a number, the text itself else</summary>
        public static string Name(Enum value, string section)
        {
            var name = KeyValueAttribute.GetDictionary(value).TryGetValue("Name", out var v) ? v : null;
            return name is int no ? PipeApp.ResStr.Get(section, no) : Convert.ToString(name) ?? value.ToString();
        }

        public static bool Flag(Enum value, string key) =>
            KeyValueAttribute.GetDictionary(value).TryGetValue(key, out var v) && v is bool b && b;
    }

    public static class ToolConsultingStateMixIn
    {
        /// <summary>The consulting's steps, in order (the members whose name is in the string table)</summary>
        public static List<ToolConsultingState> GetAll() => Enum.GetValues(typeof(ToolConsultingState)).Cast<ToolConsultingState>()
            .Distinct().Where(x => KeyValueAttribute.GetDictionary(x).TryGetValue("Name", out var v) && v is int).ToList();

        public static string Name(this ToolConsultingState state) => ToolConsultingEnumNames.Name(state, "ToolConsultingState");
    }

    public static class ToolConsultingTrialStateMixIn
    {
        /// <summary>The states a trial can be given, None aside</summary>
        public static List<ToolConsultingTrialState> GetAll() => Enum.GetValues(typeof(ToolConsultingTrialState)).Cast<ToolConsultingTrialState>()
            .Distinct().Where(x => x != ToolConsultingTrialState.None).ToList();

        /// <summary>The states of a trial with its result</summary>
        public static List<ToolConsultingTrialState> GetTrieds() => GetAll().Where(x => x.IsTried()).ToList();

        public static string Name(this ToolConsultingTrialState state) => ToolConsultingEnumNames.Name(state, "ToolConsultingTrialInfo");

        /// <summary>A trial under way</summary>
        public static bool IsTrial(this ToolConsultingTrialState state) => ToolConsultingEnumNames.Flag(state, "IsTrial");

        /// <summary>A trial with its result (adopted or not)</summary>
        public static bool IsTried(this ToolConsultingTrialState state) => ToolConsultingEnumNames.Flag(state, "IsTried");

        /// <summary>A trial's cost means something once it runs or has run</summary>
        public static bool CanShowCost(this ToolConsultingTrialState state) => state.IsTrial() || state.IsTried();

        public static Color BackColor(this ToolConsultingTrialState state) =>
            state == ToolConsultingTrialState.Adopted ? Color.SeaGreen
            : state == ToolConsultingTrialState.NotAdopted ? Color.IndianRed
            : state.IsTrial() ? Color.SteelBlue : Color.Empty;
    }

    public static class ToolConsultingToolElementTypeMixIn
    {
        public static List<ToolConsultingToolElementType> GetAll() => Enum.GetValues(typeof(ToolConsultingToolElementType)).Cast<ToolConsultingToolElementType>()
            .Where(x => x != ToolConsultingToolElementType.None).ToList();

        public static string Name(this ToolConsultingToolElementType type) => ToolConsultingEnumNames.Name(type, "ToolConsultingCostInfo");
    }
}

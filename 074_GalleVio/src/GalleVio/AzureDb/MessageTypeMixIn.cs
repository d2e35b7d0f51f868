using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    /// <summary>The kinds of history: their names (CommonResString "MessageType") and groups</summary>
    public static class MessageTypeMixIn
    {
        private static EnumInfo<MessageType> Info { get; } = new EnumInfo<MessageType>(PipeApp.ResStr, nameof(MessageType));

        public static string Name(this MessageType type) => Info[type].GetValue<string>("Name");

        public static bool IsCuttingCondition(this MessageType type) => type.EqualsAny(MessageType.CuttingCondition, MessageType.LatestCuttingCondition);

        public static bool IsWeldingCondition(this MessageType type) => type.EqualsAny(MessageType.WeldingCondition, MessageType.LatestWeldingCondition);

        /// <summary>The searches of each machine's last conditions (no date range)</summary>
        public static bool IsLatest(this MessageType type) => type.EqualsAny(MessageType.LatestCuttingCondition, MessageType.LatestWeldingCondition);

        /// <summary>The machine kinds whose machines a search of this kind offers (every kind sends them all)</summary>
        public static List<MachineMajorType> MajorTypes(this MessageType type)
            => Enum.GetValues(typeof(MachineMajorType)).Cast<MachineMajorType>().Distinct().ToList();

        /// <summary>Whether only machines the account fully accesses may be searched (no kind asks it)</summary>
        public static bool IsFullAccessMcOnly(this MessageType type) => false;

        /// <summary>A switch on the kind whose cases give a TResult</summary>
        public static Switcher<MessageType> Switch<TResult>(this MessageType type) => new Switcher<MessageType>(type);
    }
}

/*
 * Helpers for LifeValueType: GetAll lists every enum value through EnumMixIn, and Key turns a
 * value into its member name, which SearchConfig uses to name each threshold's child config.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace EvlaTix.ToolLifeMonitor
{
    static class LifeValueTypeMixin
    {
        public static List<LifeValueType> GetAll()
        {
            return EnumMixIn.GetAll<LifeValueType>();
        }

        /// <summary>
        /// Each known value returns its own member name, for example CutForce gives "CutForce"; any
        /// other value, such as a cast integer with no member, throws ArgumentOutOfRangeException.
        /// </summary>
        public static string Key(this LifeValueType type) => type switch
        {
            LifeValueType.Percent => nameof(LifeValueType.Percent),
            LifeValueType.CountValue => nameof(LifeValueType.CountValue),
            LifeValueType.MinuteValue => nameof(LifeValueType.MinuteValue),
            LifeValueType.CutForce => nameof(LifeValueType.CutForce),
            LifeValueType.CutForceDist => nameof(LifeValueType.CutForceDist),
            _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
        };
    }
}

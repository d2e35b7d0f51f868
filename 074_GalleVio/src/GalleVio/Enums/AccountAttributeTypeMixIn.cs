using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public static class AccountAttributeTypeMixIn
    {
        /// <summary>A tool maker's account (its "IsMaker" attribute)</summary>
        public static bool IsMaker(this AccountAttributeType type) =>
            KeyValueAttribute.GetDictionary(type).TryGetValue("IsMaker", out var v) && v is bool b && b;
    }
}

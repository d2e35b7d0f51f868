using System;

namespace Ralvero.Common.Data
{
    /// <summary>Runs a step of a method under the log (Skin.Log): the method's type and name, and the values given</summary>
    public static class LogMixIn
    {
        public static void Log(this string values, MethodInfoLite method, Action act)
            => Skin.Log($"{method.TypeName}.{method.Name} {values}".Trim(), act);
    }
}

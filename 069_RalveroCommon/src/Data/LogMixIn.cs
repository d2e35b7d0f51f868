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

namespace Ralvero.Common.Data
{
    /// <summary>Lazy values made from a factory (Lazy.New(() => …))</summary>
    public static class Lazy
    {
        public static System.Lazy<T> New<T>(System.Func<T> valueFactory) => new System.Lazy<T>(valueFactory);
    }
}

namespace EvlaTix.LoggerConfigManagePlugin
{
    internal static class InternalMixIn
    {
        /// <summary>The value; a null (a dialog cancelled) ends the current job as cancelled</summary>
        public static T IfNullThenCancel<T>(this T value) where T : class
        {
            if (value == null) Ralvero.Common.Data.Err.Common.ThrowCancel();
            return value;
        }
    }
}

using System;
using System.Globalization;
using Ralvero.Common;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// The client's messages and the exceptions it raises with them.
    /// </summary>
    public static class ClientApp
    {
        /// <summary>Aborts the running job as cancelled: an exception with no message counts as a cancel.</summary>
        public static void ThrowCancel()
        {
            throw new OperationCanceledException("");
        }

        public static void ThrowException(string message)
        {
            throw new Exception(message);
        }

        /// <summary>
        /// The texts of Properties.Resources, keyed "&lt;table&gt;_&lt;number&gt;"; English for any language but "JP".
        /// </summary>
        public static class ResStr
        {
            public static string Get(string table, int no)
            {
                var culture = ResString.Language == "JP" ? CultureInfo.GetCultureInfo("ja-JP") : CultureInfo.InvariantCulture;
                return Properties.Resources.ResourceManager.GetString(table + "_" + no, culture) ?? "";
            }
        }
    }
}

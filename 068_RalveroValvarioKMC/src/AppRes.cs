namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// Numbers of the client's messages in the "WebService" string table (ClientApp.ResStr).
    /// </summary>
    public static class AppRes
    {
        public static class MessageId
        {
            /// <summary>The user cancelled the call.</summary>
            public const int W1000004 = 1000004;
        }
    }
}

namespace LoggerAdminFuncs
{
    static class SmbEnabledClass
    {
        const string FeatureName = "SMB1Protocol";
        public static void Smb1Function(bool enabled)
        {
            var seq = new WindowsFeatureSeq();
            seq.Function(enabled, FeatureName);
        }



    }
}

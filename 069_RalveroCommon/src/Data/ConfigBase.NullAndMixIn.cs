/*
 * Provides a do-nothing configuration whose reads and writes report success without touching the
 * ini, plus helpers that clone a configuration as its own type and swap two configurations'
 * contents.
 */
namespace Ralvero.Common.Data
{
    public class ConfigNull : ConfigBase
    {
        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return true;
        }

        public override void Validate() { }
    }

    public static class ConfigBaseMixIn
    {
        public static TConfig CloneAndCast<TConfig>(this TConfig config) where TConfig : ConfigBase
        {
            return config.Clone() as TConfig;
        }

        public static void Swap<TConfig>(this TConfig config1, TConfig config2) where TConfig : ConfigBase
        {
            // The snapshot must be taken first because config1 is overwritten before config2
            // receives its old values.
            var temp = config1.CloneAndCast();

            config1.CopyFrom(config2);

            config2.CopyFrom(temp);
        }
    }
}

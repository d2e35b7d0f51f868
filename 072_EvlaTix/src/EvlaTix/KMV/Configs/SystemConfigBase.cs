using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Configs
{
    /// <summary>
    /// The viewer's own settings file, Config.ini in the viewer's data folder. A file that holds none
    /// of the MandatorySections is not this program's settings and is not read: the settings stay at
    /// their defaults.
    /// </summary>
    public abstract class SystemConfigBase : ConfigBase
    {
        protected override string DefaultFilePath => Path.Combine(Program.AppDataPath ?? "", "Config.ini");

        protected virtual string[] MandatorySections => new string[0];

        /// <summary>Reads the settings file; false (defaults kept) when it is missing or not this program's</summary>
        public new bool Read()
        {
            var path = DefaultFilePath;
            if (File.Exists(path).Not()) return false;
            var text = File.ReadAllText(path);
            if (MandatorySections.Length > 0 && MandatorySections.Any(x => text.Contains("[" + x + "]")).Not()) return false;
            return base.Read();
        }
    }
}

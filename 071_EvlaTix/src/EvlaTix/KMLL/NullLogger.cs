/*
 * An ILogger that does no work. Lookups return null, empty collections, -1,
 * MachineMajorType.Unknown or OperationType.None. Ini, validation and form-close hooks do nothing.
 * The only state is a default Config created on first access. EditedConfig and McInfo are both
 * served from that same instance. TempDir and ExeResourcesDir point at the system temp folder and
 * a Resources folder under the application base directory.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.NetworkInformation;
using EvlaTix.KML;
using GalleVio;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;
using EvlaTix.KMLib;
using EvlaTix.NcLib;

namespace EvlaTix.KMLL
{
    class NullLogger : ILogger
    {
        #region Implementation of ILogger

        public WebService Service => null;
        /// <summary>
        /// A new empty list on every access, so items added to it are not kept.
        /// </summary>
        public IList<NcLibBase> NcPlugins => new List<NcLibBase>();
        /// <summary>
        /// Returns null for any guid.
        /// </summary>
        public NcLibBase GetNcPlugin(string guid)
        {
            return null;
        }

        public bool NcPluginInitialized => false;

        public void JoinIni(IniBase ini)
        {
        }

        public void PreValidateLoggerConfig(Config config)
        {
        }

        public NetworkInterface GetWiredNic()
        {
            return null;
        }

        public List<IPAddress> GetLocalIpv4Address()
        {
            return new List<IPAddress>();
        }

        public int GetLoggerMngNo()
        {
            return -1;
        }

        public MachineMajorType LoggerMajorType => MachineMajorType.Unknown;

        /// <summary>
        /// The action is never invoked.
        /// </summary>
        public void IgnoreFormClose(Action act)
        {
        }

        /// <summary>A config of default values, made at its first use (its machine and link settings empty)</summary>
        public Config Config => config ?? (config = new Config());
        private Config config;

        public OperationType OperationType => OperationType.None;

        public INcPath GetNcPath(int pathNo)
        {
            return null;
        }

        /// <summary>
        /// The same instance as Config, so an edit made through either one shows in both.
        /// </summary>
        public Config EditedConfig => Config;
        /// <summary>
        /// Reading this creates the default Config if it does not exist yet.
        /// </summary>
        public MachineInfo McInfo => Config.McInfo;
        public EvlaTix.KMLib.ToolRelated.ToolInfos ToolInfos { get; } = new EvlaTix.KMLib.ToolRelated.ToolInfos();
        public string TempDir => System.IO.Path.GetTempPath();
        public string ExeResourcesDir => System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources");
        /// <summary>
        /// A new NcPathDebug for any path number.
        /// </summary>
        public NcPathDebug GetNcPathDebug(int pathNo = 0) => new NcPathDebug();
        /// <summary>
        /// Reports (true, true) whatever address or debug flag is passed.
        /// </summary>
        public (bool, bool) CheckMcMacAddress(string ipAdr, bool debug) => (true, true);

        #endregion
    }
}

using System;
using System.Collections.Generic;
using System.Net;
using System.Net.NetworkInformation;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;

namespace EvlaTix.KMLL
{
    /// <summary>
    /// The data logger as its libraries and NC plug-ins see it (<see cref="Program.Logger"/>): its server client,
    /// its configs, the NC plug-ins it loaded and the machine's current state.
    /// </summary>
    public interface ILogger
    {
        WebService Service { get; }
        IList<NcLibBase> NcPlugins { get; }
        NcLibBase GetNcPlugin(string guid);
        bool NcPluginInitialized { get; }
        void JoinIni(IniBase ini);
        void PreValidateLoggerConfig(Config config);
        NetworkInterface GetWiredNic();
        List<IPAddress> GetLocalIpv4Address();
        int GetLoggerMngNo();
        MachineMajorType LoggerMajorType { get; }
        void IgnoreFormClose(Action act);

        /// <summary>The config in force</summary>
        Config Config { get; }
        /// <summary>The current operation state of the machine</summary>
        OperationType OperationType { get; }
        /// <summary>The latest values of an NC path (0 to 3)</summary>
        INcPath GetNcPath(int pathNo);
    }

    /// <summary>The latest values of an NC path that the logger keeps: each spindle's rev and cutting torque by spindle number</summary>
    public interface INcPath
    {
        Dictionary<int, double> MainAxisRevs { get; }
        Dictionary<int, double> CutTorques { get; }
    }
}

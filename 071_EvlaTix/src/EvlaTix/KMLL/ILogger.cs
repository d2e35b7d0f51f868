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

        /// <summary>The config being edited (the settings screens'); saved it becomes <see cref="Config"/></summary>
        Config EditedConfig { get; }
        /// <summary>The machine this logger watches</summary>
        MachineInfo McInfo { get; }
        /// <summary>The tool categories and substrates the server lists</summary>
        EvlaTix.KMLib.ToolRelated.ToolInfos ToolInfos { get; }
        string TempDir { get; }
        /// <summary>The Resources folder beside the logger's exe</summary>
        string ExeResourcesDir { get; }
        /// <summary>The debug settings of an NC path (0 to 3), which the NC plug-ins answer from in debug mode</summary>
        NcPathDebug GetNcPathDebug(int pathNo = 0);
        /// <summary>Whether the machine at the address answers, and whether its MAC address is the registered one</summary>
        (bool, bool) CheckMcMacAddress(string ipAdr, bool debug);
    }

    /// <summary>The debug settings of one NC path: the alarms, messages and axes an NC plug-in in debug mode answers with</summary>
    public class NcPathDebug
    {
        public int CncAlarmNo { get; set; }
        public int PmcAlarmNo { get; set; }
        public int PmcValueAlarmNo { get; set; }
        public int OpeMsgNo { get; set; }
        public bool LoadmeterIsRandom { get; set; }
        public bool IsInchInput { get; set; }
        /// <summary>The axis names' letters and suffixes, one character an axis</summary>
        public byte[] AxisIndexName { get; set; } = System.Text.Encoding.ASCII.GetBytes("XYZABC");
        public byte[] AxisIndexSuff { get; set; } = new byte[6];
        public int AxisIndexFirst { get; set; }
    }

    /// <summary>The latest values of an NC path that the logger keeps: each spindle's rev and cutting torque by spindle number</summary>
    public interface INcPath
    {
        Dictionary<int, double> MainAxisRevs { get; }
        Dictionary<int, double> CutTorques { get; }
    }
}

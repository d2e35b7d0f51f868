using System;
using System.Collections.Generic;
using GalleVio.Enums;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Mc
{
    // What the logger's program diff (EvlaTix.KMLL.PrgDiffFuncs) reads of a recorded program: whether it is
    // a main program, when it was recorded and the part and process its comments name.
    public partial class McPrgCode
    {
        public bool IsMainPrg { get; set; }
        public DateTime Date { get; set; }
        /// <summary>The part and process the main program's comments name (every kind present, "" for none)</summary>
        public Dictionary<PrgCodeInfoType, string> MainPrgCodeInfos { get; } = new Dictionary<PrgCodeInfoType, string>
        {
            { PrgCodeInfoType.PartsName, "" }, { PrgCodeInfoType.PartsNumber, "" }, { PrgCodeInfoType.ProcessName, "" },
            { PrgCodeInfoType.Material, "" }, { PrgCodeInfoType.HeatTreatmentSymbol, "" },
        };

        /// <summary>The program names the part number and process name, each compared only where the run had one</summary>
        public bool EqualsProcessInfo(string partsNo, string processName, bool partsNoExists, bool processNameExists)
        {
            return (partsNoExists.Not() || MainPrgCodeInfos[PrgCodeInfoType.PartsNo] == partsNo)
                && (processNameExists.Not() || MainPrgCodeInfos[PrgCodeInfoType.ProcessName] == processName);
        }
    }
}

using System.Collections.Generic;
using EvlaTix.FanucLib;
using EvlaTix.KMLib;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;

namespace EvlaTix.KML.Machine.Focas
{
    /// <summary>A FOCAS connection to one NC path as FanucNc and DebugPrg use it (FocasEx)</summary>
    public interface IFocasEx
    {
        FocasInfo Info { get; }
        bool IsConnect { get; }
        int DataTargetPathNo { get; set; }
        Dictionary<string, float> AddAxisAbsolute { get; }
        List<bool> CncAlmIsAbnormality { get; }
        List<bool> PmcAlmIsAbnormality { get; }
        List<double> ModalGCode { get; }
        int ModalD { get; }
        int ModalH { get; }
        string RdactptPrgName { get; }

        bool Open(bool debug, string ipAdr, int port);
        bool Close();
        bool RefreshData();
        bool ReadAxisSetting();
        bool GetMcData(out int almNo, out int mainPrgNo, out int prgNo, out int seqNo, out Dictionary<McAxisType, double> absolute, out Dictionary<McAxisType, double> machine);
        bool GetCncAlmDetails(short almType, out List<string> alms);
        void ResetAlmAbnormalityInfo();
        bool GetPgNoList(out List<int> regNos);
        bool GetNowPrgNo(out int mainPrgNo, out int prgNo);
        bool GetPrg(out string[] prgs, int prgNo, out bool isBusy, bool retryEnabled, out bool timeout, out bool nonePrgDir);
        bool GetAxisLoadmeter(out Dictionary<McAxisType, float> loadMeter, out Dictionary<string, float> addAxisValues);
        (bool result, bool isCutting) GetCuttingSignalValue();
        DiagnosisData GetDiagnosisData();
        bool GetLaserPower(out double value);
        bool GetMacroValue(out double value, int no);
        bool GetMacroValues2(out List<double> values, int startNum, int endNum, out bool getSuccess, bool isDetailLog);
        bool SetMacroValue(int value, int no);
        bool GetMainAxisLoad(out List<int> value, out int rev);
        bool GetNowGCodes(out List<double> gCodes);
        bool GetPmcValueAlmMsg(out List<string> msgs);
        bool GetServoPower(out int power);
        bool GetSpindlePower(out int power);
        bool GetValue(out int value, McAdress adr, bool isDetailLog = true);
        bool SetPmcValue(double setValue, IMcAddress adr, bool isDetailLog = true);
        bool GetWorkOffset(short offsetNo, out Dictionary<McAxisType, double> offsets);
        bool ReadTorqueByFunc(out List<int> trqs);
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.FanucLib;
using EvlaTix.KMLib;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KML.Machine.Focas
{
    /// <summary>The result of PrgNoExsist: what the CNC answered when the program was searched</summary>
    public enum OnumState { None, NotExist, Protect }

    /// <summary>The machine variable addresses whose air-cut values debug mode sets (DebugAircutValue); no caller names one</summary>
    public enum McVarAdrs { }

    public static class McVarAdrsMixIn
    {
        public static List<McVarAdrs> GetAll() => EnumMixIn.GetAll<McVarAdrs>();
    }

    /// <summary>The feed and spindle speed units of cnc_rdspeed (unit numbers 0..4)</summary>
    public enum SpeedUnitType { mm_min = 0, inch_min = 1, rpm = 2, mm_rev = 3, inch_rev = 4 }

    /// <summary>How the logger reaches the CNC: Ethernet (cnc_allclibhndl3 by address) or HSSB</summary>
    public enum FocasConnectionType { Ether, HSSB }

    public static class FocasConnectionTypeMixIn
    {
        public static bool IsEther(this FocasConnectionType type) => type == FocasConnectionType.Ether;
        public static bool IsHSSB(this FocasConnectionType type) => type == FocasConnectionType.HSSB;
    }

    /// <summary>cnc_sysinfo's addinfo word; its second byte is the model letter's number (A = 1 … D = 4)</summary>
    public struct McAddInfo
    {
        public short Value { get; }
        public McAddInfo(short value) { Value = value; }
        public McAddInfo(int value) : this((short)value) { }
        private int ModelLetter => (Value >> 8) & 0xFF;
        public bool IsModelLatB => ModelLetter == 2;
        public bool IsModelLatD => ModelLetter == 4;
    }

    /// <summary>A tool's life kept in a macro variable ("#500") or a PMC register ("D100")</summary>
    public class ToolLifeMacroInfo
    {
        public string Macro_RegisterStr { get; set; } = "";
        public bool IsMacroValue() => Macro_RegisterStr.StartsWith("#");
        public bool IsRegisterValue() => !IsMacroValue() && Macro_RegisterStr.Length > 1;
        public int GetVarNo() => Macro_RegisterStr.TrimStart('#').Where(char.IsDigit).JoinStr("").ToInt();
    }

    /// <summary>Reads the diagnosis data (temperatures, insulation) of the valid axes through FocasEx</summary>
    public class DiagnosisDataSeq
    {
        private readonly FocasEx Focas;
        public DiagnosisData Data { get; } = new DiagnosisData();
        public DiagnosisDataSeq(FocasEx focas) { Focas = focas; }

        public void RefreshData()
        {
            var valid = Focas.GetValidAxisIndexes();
            if (Focas.GetServoTemp(valid, out var servo)) Data.ServoTemperature = servo;
            if (Focas.GetPulseTemp(valid, out var pulse)) Data.PulseCoderTemperature = pulse;
            if (Focas.GetMainMotorTemp(out var main)) Data.MainSpindleTemperature = main;
            if (Focas.GetMainAxisInsulationDeg(out var mainRes)) Data.MainResistanceData = mainRes;
            foreach (var (axis, index) in valid)
            {
                if (Focas.GetInsulationDeg(index + 1, out var res)) Data.AxisResistanceData[axis] = res;
            }
        }
    }
}

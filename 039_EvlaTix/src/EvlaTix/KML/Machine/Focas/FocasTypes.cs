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

    /// <summary>cnc_statinfo's run and aut of a Series 15, whose codes differ from the other series' (run: 0 stop, 1 hold, 2 start; aut: 1 MEMORY, else MDI)</summary>
    public static class Series15StateMixIn
    {
        public static McRunState GetStateOn15Series(this short run) => run == 2 ? McRunState.Start : run == 0 ? McRunState.Stop : McRunState.Unknown;
        public static McAutoRunMode GetModeOn15Series(this short aut) => aut == 1 ? McAutoRunMode.MEMRY : McAutoRunMode.MDI;
    }

    public static class OnumStateMixIn
    {
        public static string Key(this OnumState state) => state.ToString();
    }

    /// <summary>The machine variable addresses whose air-cut values debug mode sets (DebugAircutValue); no caller names one</summary>
    public enum McVarAdrs { }

    public static class McVarAdrsMixIn
    {
        public static List<McVarAdrs> GetAll() => EnumMixIn.GetAll<McVarAdrs>();
    }

    public static class GCodeTypeMixin
    {
        /// <summary>The lathe's G code system from parameter 3401's bits (GSC, GSB): C, B, else A</summary>
        public static GCodeType GetGCodeType(bool isGCode8, bool isGCode5) =>
            isGCode8 ? GCodeType.EIA : isGCode5 ? GCodeType.GCode : GCodeType.A;

        /// <summary>The system's name in the G code list files' names ("16T_A" …)</summary>
        public static string GCodeTypeToStr(this GCodeType type) => type.ToString();
    }

    /// <summary>The feed and spindle speed units of cnc_rdspeed (unit numbers 0..4)</summary>
    public enum SpeedUnitType { mm_min = 0, inch_min = 1, rpm = 2, mm_rev = 3, inch_rev = 4 }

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
        public bool IsMacroValue() => Macro_RegisterStr.StartsWith("#") && !IsPMacroValue();
        public bool IsRegisterValue() => !IsMacroValue() && Macro_RegisterStr.Length > 1;
        public int GetVarNo() => Macro_RegisterStr.TrimStart('#').Where(char.IsDigit).JoinStr("").ToInt();
        /// <summary>A P-code macro variable ("#P10000")</summary>
        public bool IsPMacroValue() => Macro_RegisterStr.StartsWith("#P");
        /// <summary>The unit a register's value is read in</summary>
        public EvlaTix.KML.Configs.McAdressUnit AddressUnit { get; set; } = EvlaTix.KML.Configs.McAdressUnit.Word;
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

    public partial class FocasEx
    {
        /// <summary>The string table's numbers (FocasEx_n) of the connection's name and of the unsupported PMC unit's error</summary>
        private const int EmulationName = 1;
        private const int UnsupportedUnit = 7;
    }
}

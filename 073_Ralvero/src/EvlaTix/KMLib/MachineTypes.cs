using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>Machine-tool type (a machine's FocusType text names it)</summary>
    public enum MtType
    {
        No = 0,
        /// <summary>Machining centre</summary>
        MC,
        /// <summary>NC lathe</summary>
        LATHE,
        /// <summary>Milling (FANUC M series)</summary>
        M,
        /// <summary>Turning (FANUC T series)</summary>
        T,
        T16I,
        NC,
        Machining,
        Milling,
        MillingMc,
        HobbingMc,
        EndMill,
        LatheFor3X,
        Lシリーズ,
        UAWシリーズ,
        UAXシリーズ,
        Lathe = LATHE,
    }

    public static class MtTypeMixin
    {
        /// <summary>The focus type text of a type (its name); No gives ""</summary>
        public static string MtTypeToStr(this MtType type) => type == MtType.No ? "" : type.ToString();

        /// <summary>The type named by a focus type text (case ignored); unknown text gives No</summary>
        public static MtType StrToMtType(this string str)
            => Enum.TryParse<MtType>((str ?? "").Trim(), true, out var ret) ? ret : MtType.No;

        public static bool IsLathe(this MtType type)
            => type == MtType.LATHE || type == MtType.T || type == MtType.T16I || type == MtType.LatheFor3X || type == MtType.Lシリーズ;

        public static bool IsMachining(this MtType type)
            => type != MtType.No && type.IsLathe().Not() && type.IsLaser().Not();

        public static bool IsLaser(this MtType type) => false;

        /// <summary>
        /// The focus type texts (every spelling of the names) of the machines that can take over the work of a machine
        /// of this type: the lathes for a lathe, the machining types for a machining type
        /// </summary>
        public static List<string> AlternativeMtTypes(this MtType type)
            => Enum.GetNames(typeof(MtType)).Where(x =>
            {
                var t = x.StrToMtType();
                return type.IsLathe() && t.IsLathe() || type.IsMachining() && t.IsMachining();
            }).ToList();
    }

    /// <summary>Axis of a machine</summary>
    public enum McAxisType
    {
        Undefined = -1,
        X = 0,
        Y,
        Z,
        A,
        B,
        C,
        A0,
    }

    public static class CncTypeMixIn
    {
        /// <summary>The series cnc_sysinfo's cnc_type names ("31", " 0", "15", "PD" ...); an unknown one gives S0</summary>
        public static CncType FromStr(string str)
        {
            var s = (str ?? "").Trim();
            return System.Enum.TryParse<CncType>(char.IsDigit(s.FirstOrDefault()) ? "S" + s : s, out var type) ? type : CncType.S0;
        }
        public static CncType FromStr(char[] chars) => FromStr(new string(chars ?? new char[0]));

        extension(CncType type)
        {
            /// <summary>Series 30i/31i/32i/35i</summary>
            public bool Is3x => type == CncType.S30 || type == CncType.S31 || type == CncType.S32 || type == CncType.S35;
            /// <summary>Series 0i</summary>
            public bool Is0i => type == CncType.S0;
            public bool Is15 => type == CncType.S15;
            public bool Is18 => type == CncType.S18;
            /// <summary>The series as cnc_sysinfo's cnc_type gives it ("31", " 0", "15", "PD" ...)</summary>
            public string Str => type.ToString().TrimStart('S').PadLeft(2);
        }
    }

    /// <summary>G-code system of an NC program</summary>
    public enum GCodeType
    {
        A,
        GCode,
        EIA,
        Lathe,
        名称,
    }
}

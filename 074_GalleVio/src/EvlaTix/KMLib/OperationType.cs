/*
 * Lists operating-status kinds as enum members, each tagged with a KeyValue "Name" entry from
 * Ralvero.Common.Data. None carries an empty text. Cut through RobotCharge carry an integer Name,
 * and most members from Nothing on carry a display text instead. Code that reads Name must
 * therefore accept both a number and a text. Every member is numbered explicitly, so reordering
 * the declarations leaves stored integers unchanged, but changing a number remaps any value
 * already saved. A few values are shared by two names, so turning such a value back into a name is
 * ambiguous.
 */
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// 稼働状況種別(H:Status)を表す列挙体。
    /// </summary>
    public enum OperationType
    {
        /// <summary>
        /// 未定義
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,

        /// <summary>
        /// 加工中
        /// </summary>
        [KeyValue("Name", 1)]
        Cut = 1,

        /// <summary>
        /// 早送り
        /// </summary>
        [KeyValue("Name", 2)]
        FastFeed = 2,

        /// <summary>
        /// 加工中(加工プログラム以外)
        /// </summary>
        [KeyValue("Name", 3)]
        Other = 3,

        /// <summary>
        /// ポーズ
        /// </summary>
        [KeyValue("Name", 4)]
        Pause = 4,

        /// <summary>
        /// 加工プログラムストップ
        /// </summary>
        [KeyValue("Name", 5)]
        Stop = 5,

        /// <summary>
        /// MC電源OFF
        /// </summary>
        [KeyValue("Name", 6)]
        McPowerOff=6,

        /// <summary>
        /// PC電源OFF
        /// </summary>
        [KeyValue("Name", 7)]
        PcPowerOff = 7,

        /// <summary>
        /// 休憩中
        /// </summary>
        [KeyValue("Name", 8)]
        BreakTime = 8,

        /// <summary>
        /// 加工（外部）
        /// </summary>
        [KeyValue("Name", 9)]
        ExternalCut = 9,

        /// <summary>
        /// ロボット：溶接
        /// </summary>
        [KeyValue("Name", 10)]
        Weld = 10,

        /// <summary>
        /// ロボット：移動
        /// </summary>
        [KeyValue("Name", 11)]
        Move = 11,

        /// <summary>
        /// ロボット：待機
        /// </summary>
        [KeyValue("Name", 12)]
        Wait = 12,

        /// <summary>
        /// ロボット：教示
        /// </summary>
        [KeyValue("Name", 13)]
        Teaching = 13,

        /// <summary>
        /// ロボット：スパッタ除去
        /// </summary>
        [KeyValue("Name", 14)]
        Cleaner = 14,

        /// <summary>
        /// ロボット：切断作業
        /// </summary>
        [KeyValue("Name", 15)]
        WireCut = 15,

        /// <summary>
        /// ロボット：作業対象物サーチ
        /// </summary>
        [KeyValue("Name", 16)]
        Search = 16,

        /// <summary>
        /// 生産計画：計画停止
        /// </summary>
        [KeyValue("Name", 17)]
        PlanStop = 17,

        /// <summary>
        /// 生産計画：異常停止
        /// </summary>
        [KeyValue("Name", 18)]
        ErrorStop=18,

        /// <summary>
        /// ロボット：インサート交換
        /// </summary>
        [KeyValue("Name", 19)]
        ChipChange = 19,

        /// <summary>
        /// ロボット：再
        /// </summary>
        [KeyValue("Name", 20)]
        Retry = 20,


        /// <summary>
        /// ロボット：空ふかし
        /// </summary>
        [KeyValue("Name", 21)]
        WarmUp = 21,

        /// <summary>
        /// ロボット：ガウジング
        /// </summary>
        [KeyValue("Name", 22)]
        Gouging = 22,

        /// <summary>
        /// ロボット：グラインダ
        /// </summary>
        [KeyValue("Name", 23)]
        Grinder = 23,

        /// <summary>
        /// ロボット：ほぞ切り
        /// </summary>
        [KeyValue("Name", 24)]
        Chisel = 24,

        /// <summary>
        /// ロボット：エア吹き
        /// </summary>
        [KeyValue("Name", 25)]
        Air = 25,

        /// <summary>
        /// 工具交換ステーション：位置決め
        /// </summary>
        [KeyValue("Name", 26)]
        Positioning = 26,

        /// <summary>
        /// 工具交換ステーション：交換作業
        /// </summary>
        [KeyValue("Name", 28)]
        MoveAndWait = 27,

        /// <summary>
        /// 工具交換ステーション：リングセンサー確認
        /// </summary>
        [KeyValue("Name", 29)]
        RingSensor = 28,

        /// <summary>
        /// リンク制御（TSV - DMF3 ）
        /// </summary>
        [KeyValue("Name", 30)]
        PowerMeas = 29,

        /// <summary>
        /// LAN通信確認
        /// </summary>
        [KeyValue("Name", 31)]
        NetWork = 30,

        /// <summary>
        /// 補助作業 例：稼働管理
        /// </summary>
        [KeyValue("Name", 32)]
        AncillaryWork = 31,

        /// <summary>
        /// 稼働管理 除く：切粉部材
        /// </summary>
        [KeyValue("Name", 33)]
        StagnationInWork = 32,

        /// <summary>
        /// 停滞
        /// </summary>
        [KeyValue("Name", 34)]
        Stagnation = 33,

        /// <summary>
        /// ロボット腕稼働中
        /// </summary>
        [KeyValue("Name", 35)]
        RobotArmWork = 34,

        /// <summary>
        /// 巡回ビジョン移動中
        /// </summary>
        [KeyValue("Name", 36)]
        MoveToStation = 35,

        /// <summary>
        /// ロボット充電中
        /// </summary>
        [KeyValue("Name", 37)]
        RobotCharge = 36,
        // Members the callers name (declared as their union).
        [KeyValue("Name", "Nothing")]
        Nothing = 37,
        /// <summary>
        /// From here on the Name entry is mostly a readable label rather than a number. The value
        /// sequence continues from Nothing at 37.
        /// </summary>
        [KeyValue("Name", "Multiple Operation")]
        MultipleOperation = 38,
        // (the Kaizen app's step sequence names the stop row of the workers' time (停止) so: it goes on to the stop work
        // time summary, which reads what that row's dialog asks)
        [KeyValue("Name", "停止")]
        AlarmWork = 停止,
        /// <summary>
        /// No member is declared with 39, because AlarmWork takes 47 through 停止 instead. Casting 39
        /// to OperationType gives an unnamed value, and Enum.IsDefined returns false for it.
        /// </summary>
        [KeyValue("Name", "Auto Running")]
        AutoRunning = 40,
        [KeyValue("Name", "Stopped")]
        Stopped = 41,
        [KeyValue("Name", "Work")]
        Work = 42,
        [KeyValue("Name", "All")]
        All = 43,
        /// <summary>
        /// Japanese identifiers are valid C# member names. Enum.Parse needs the exact characters to
        /// match them.
        /// </summary>
        [KeyValue("Name", "待機")]
        待機 = 44,
        [KeyValue("Name", "空港")]
        空港 = 45,
        [KeyValue("Name", "起動")]
        起動 = 46,
        /// <summary>
        /// 停止 and AlarmWork both hold 47 and both carry the Name "停止". A Name lookup by value gives
        /// the same text either way, but ToString on 47 may return either member name.
        /// </summary>
        [KeyValue("Name", "停止")]
        停止 = 47,
        [KeyValue("Name", "Potential")]
        Potential = 48,
        [KeyValue("Name", "Stable Run")]
        StableRun = 49,
        [KeyValue("Name", "ECU Voltage IG OFF 24 V")]
        ECUVoltage_IG_OFF_24V = 50,
        [KeyValue("Name", "Cut Speed Zero")]
        CutSpeedZero = 51,
        [KeyValue("Name", "No Collect")]
        NoCollect = 52,
        /// <summary>
        /// P1, P2 and P3 take consecutive values 53 to 55, and each Name equals its member name.
        /// </summary>
        [KeyValue("Name", "P1")]
        P1 = 53,
        [KeyValue("Name", "P2")]
        P2 = 54,
        [KeyValue("Name", "P3")]
        P3 = 55,
        [KeyValue("Name", "No Send")]
        NoSend = 56,
        [KeyValue("Name", "Edit")]
        Edit = 57,
        [KeyValue("Name", "Develop")]
        Develop = 58,
        [KeyValue("Name", "Process")]
        Process = 59,
        [KeyValue("Name", "Complete Active")]
        CompleteActive = 60,
        [KeyValue("Name", "Retrieved")]
        Retrieved = 61,
        [KeyValue("Name", "Open")]
        Open = 62,
        [KeyValue("Name", "Close")]
        Close = 63,
        /// <summary>
        /// Emergency, Reset and MacroAlarmState run 64 to 66. Values keep rising by one here with
        /// no gaps.
        /// </summary>
        [KeyValue("Name", "Emergency")]
        Emergency = 64,
        [KeyValue("Name", "Reset")]
        Reset = 65,
        [KeyValue("Name", "Macro Alarm State")]
        MacroAlarmState = 66,
        [KeyValue("Name", "Finishing")]
        Finishing = 67,
        [KeyValue("Name", "Non Operation")]
        NonOperation = 68,
        /// <summary>
        /// Idle is an alias of NonOperation, so both are 68 and carry the same Name. Comparing an
        /// Idle value with NonOperation is always true.
        /// </summary>
        [KeyValue("Name", "Non Operation")]
        Idle = NonOperation,
        /// <summary>
        /// Numbering resumes at 69 after the alias, so ATCChange does not collide with
        /// NonOperation.
        /// </summary>
        [KeyValue("Name", "ATC Change")]
        ATCChange = 69,
        [KeyValue("Name", "Operation02 Repeat Process End")]
        Operation02RepeatProcessEnd = 70,
        [KeyValue("Name", "Operation03 Repeat Cut End")]
        Operation03RepeatCutEnd = 71,
        [KeyValue("Name", "Full Recovery")]
        FullRecovery = 72,
        [KeyValue("Name", "Create")]
        Create = 73,
        [KeyValue("Name", "Process End")]
        ProcessEnd = 74,
        [KeyValue("Name", "Produce")]
        Produce = 75,
        [KeyValue("Name", "No Data")]
        NoData = 76,
        [KeyValue("Name", "Pause Program")]
        PauseProgram = 77,
        [KeyValue("Name", "Alarm")]
        Alarm = 78,
        [KeyValue("Name", "Normal")]
        Normal = 79,
        [KeyValue("Name", "Prg End")]
        PrgEnd = 80,
        /// <summary>
        /// k1line is lower-case and its Name repeats the identifier exactly.
        /// </summary>
        [KeyValue("Name", "k1line")]
        k1line = 81,
        /// <summary>
        /// move differs from Move only in case and shares its value 11 and integer Name. A
        /// case-sensitive Enum.Parse accepts both spellings as 11. Turning 11 back into a name may
        /// give either one.
        /// </summary>
        [KeyValue("Name", 11)]
        move = Move,
        [KeyValue("Name", "Cutting")]
        Cutting = 82,
        /// <summary>
        /// Unknown is 83 and distinct from None (0) and NotDefined (93). Each of the three has its
        /// own Name.
        /// </summary>
        [KeyValue("Name", "Unknown")]
        Unknown = 83,
        [KeyValue("Name", "Machine Off")]
        MachineOff = 84,
        [KeyValue("Name", "Machine Off Air")]
        MachineOffAir = 85,
        [KeyValue("Name", "No Communication")]
        NoCommunication = 86,
        [KeyValue("Name", "Warm")]
        Warm = 87,
        [KeyValue("Name", "Processing")]
        Processing = 88,
        [KeyValue("Name", "Operating")]
        Operating = 89,
        [KeyValue("Name", "Applied System Var Operation")]
        AppliedSystemVarOperation = 90,
        /// <summary>
        /// McPcOff (91) is separate from McPowerOff (6) and PcPowerOff (7), even though it covers a
        /// similar state.
        /// </summary>
        [KeyValue("Name", "Mc Pc Off")]
        McPcOff = 91,
        [KeyValue("Name", "Waiting")]
        Waiting = 92,
        [KeyValue("Name", "Not Defined")]
        NotDefined = 93,
        [KeyValue("Name", "No Judgment")]
        NoJudgment = 94,
        [KeyValue("Name", "Boot")]
        Boot = 95,
        [KeyValue("Name", "Net Running")]
        NetRunning = 96,
        /// <summary>
        /// BracingRunning at 97 is the highest value. A new member needs an unused number above it,
        /// or it will share a value with an existing member.
        /// </summary>
        [KeyValue("Name", "Bracing Running")]
        BracingRunning = 97,
    }
}

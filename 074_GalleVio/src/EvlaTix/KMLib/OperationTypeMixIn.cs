using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// Groups of <see cref="OperationType"/> the data contracts ask about.
    /// </summary>
    public static class OperationTypeMixIn
    {
        /// <summary>The machine stands stopped (a stop, planned or not)</summary>
        /// <summary>The state's key in file names (its member name)</summary>
        public static string Key(this OperationType type) => type.ToString();

        public static bool IsStop(this OperationType type) => type == OperationType.Stop || type == OperationType.PlanStop;

        /// <summary>The machine is on and reports (not off, nor its PC, nor out of communication)</summary>
        public static bool IsMachinePowerOn(this OperationType type) =>
            !type.EqualsAny(OperationType.None, OperationType.McPowerOff, OperationType.PcPowerOff, OperationType.MachineOff,
                OperationType.MachineOffAir, OperationType.McPcOff, OperationType.NoCommunication, OperationType.NoData);

        /// <summary>The machine pauses within a process</summary>
        public static bool IsPause(this OperationType type) => type == OperationType.Pause;

        /// <summary>
        /// The states in which the machine runs its program (cutting, feeding, pausing in it, the robots'
        /// program work, warming up), in the order of the enum: the time chart's process sheet writes one
        /// column per state in this order (without Warm).
        /// </summary>
        public static IReadOnlyList<OperationType> PrgExecTypes { get; } = new List<OperationType>
        {
            OperationType.Cut, OperationType.FastFeed, OperationType.Other, OperationType.Pause,
            OperationType.ExternalCut, OperationType.Weld, OperationType.Move, OperationType.Wait,
            OperationType.Cleaner, OperationType.WireCut, OperationType.Search, OperationType.ChipChange,
            OperationType.Retry, OperationType.WarmUp, OperationType.Gouging, OperationType.Grinder,
            OperationType.Chisel, OperationType.Air, OperationType.Positioning, OperationType.MoveAndWait,
            OperationType.RingSensor, OperationType.CutSpeedZero, OperationType.Warm,
            OperationType.AppliedSystemVarOperation,
        };

        /// <summary>The machine runs its program (PrgExecTypes); withPrgEnd also counts the program's end</summary>
        public static bool IsPrgExec(this OperationType type, bool withPrgEnd = false) =>
            PrgExecTypes.Contains(type) || (withPrgEnd && type == OperationType.PrgEnd);

        /// <summary>The state is the real work: cutting, welding, machining by others</summary>
        public static bool IsRealWork(this OperationType type) =>
            type.EqualsAny(OperationType.Cut, OperationType.Weld, OperationType.ExternalCut, OperationType.WireCut, OperationType.Gouging);

        /// <summary>A transfer robot's state (its jobs are labelled, not named by a program)</summary>
        public static bool IsTransferRobotType(this OperationType type) => type.EqualsAny(OperationType.RobotArmWork, OperationType.MoveToStation, OperationType.RobotCharge);

        /// <summary>The states the operation aggregate sums, in its order; withNone adds None, withOff the power-off state</summary>
        public static IList<OperationType> GetAll(bool withNone, bool withOff)
        {
            var ret = new List<OperationType> { OperationType.Cut, OperationType.FastFeed, OperationType.Other, OperationType.Pause, OperationType.Stop, OperationType.PlanStop };
            if (withOff) ret.Add(OperationType.MachineOff);
            if (withNone) ret.Insert(0, OperationType.None);
            return ret;
        }

        /// <summary>Every state in the order the operation tiles sort them: the aggregate's order, then the others</summary>
        public static List<OperationType> GetAllOrderByOperationDisplay()
        {
            var ret = GetAll(true, true).ToList();
            ret.AddRange(((OperationType[])Enum.GetValues(typeof(OperationType))).Distinct().Except(ret));
            return ret;
        }

        /// <summary>The states the operation aggregate sums for a kind of machine (a welding robot welds instead of cutting)</summary>
        public static IList<OperationType> GetAll(MachineMajorType? majorType)
        {
            var ret = GetAll(false, true);
            if (majorType == MachineMajorType.溶接ロボット) ret[0] = OperationType.Weld;
            return ret;
        }

        /// <summary>The state counts as operating (running the program) in the operation rate</summary>
        public static bool IsOperation(OperationType type) => type.IsPrgExec(false);

        /// <summary>The state's display name (the "OperationType" section of the string table)</summary>
        public static string Name(this OperationType type) => Info[type].GetName();

        static EnumInfo<OperationType> Info { get; } = new EnumInfo<OperationType>(PipeApp.ResStr, nameof(OperationType));
    }
}

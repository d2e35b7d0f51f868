/*
 * Base for every step settings object, with an empty flow, so it reads and writes nothing of its
 * own. Cast gives callers a typed view of a stored config, and StepCtrlConfigFactory picks the
 * config class that matches a KaizenStepType.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal partial class StepCtrlConfig : ConfigBase
    {
        private IniFlow<StepCtrlConfig> Flow => new IniFlow<StepCtrlConfig>(this);

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Throws NotSupportedException, with a message from the KMLib app resources, when the
        /// instance is not a T. Casting a plain StepCtrlConfig to Step2BCtrlConfig is one such
        /// case.
        /// </summary>
        public T Cast<T>()
            where T : StepCtrlConfig
        {
            var ret = this as T;
            if (ret == null) throw new NotSupportedException(ResStr(1));

            return ret;
        }
    }

    partial class StepCtrlConfig
    {
        private static string ResStr(int no)
        {
            return EvlaTix.KMLib.App.ResStr.Get(nameof(StepCtrlConfig), no);
        }
    }
}

namespace EvlaTix.KaizenApp.ShareConfig
{
    using Ralvero.Common;
    using EvlaTix.KMVL.KaizenApps;

    internal static class StepCtrlConfigFactory
    {
        /// <summary>
        /// All five step configs and the default are constructed as arguments on each call before
        /// one is returned. Any unlisted step type gets a plain StepCtrlConfig.
        /// </summary>
        public static StepCtrlConfig Create(KaizenStepType type)
        {
            return type.Switch()
                .Case<StepCtrlConfig>(KaizenStepType.Step1, new Step1CtrlConfig())
                .Case(KaizenStepType.Step2A, new Step2ACtrlConfig())
                .Case(KaizenStepType.Step2B, new Step2BCtrlConfig())
                .Case(KaizenStepType.Step2C, new Step2CCtrlConfig())
                .Case(KaizenStepType.Step3WelderAlarm, new Step3WelderAlarmCtrlConfig())
                .Default(new StepCtrlConfig());
        }
    }
}

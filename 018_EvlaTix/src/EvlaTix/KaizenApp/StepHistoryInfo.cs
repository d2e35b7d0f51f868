/*
 * Persists one step history entry to INI: the step type, the step config, and a step-control
 * config chosen by step type. Reading must follow Flow first, because the step type it loads
 * decides which StepCtrlConfig is created.
 */
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMVL.KaizenApps;
using System.Linq.Expressions;
using Ralvero.Common.Data;

namespace EvlaTix.KaizenApp {
  class StepHistoryInfo : ConfigBase {
    IniFlow<StepHistoryInfo> Flow {
      get {
        // A new flow is built on each access. It binds the step type and the child
        // "KaizenStepConfig" section, and on write it also stores the step type's name.
        var ret = new IniFlow<StepHistoryInfo>(this);
        ret.AddWrite(() => {
          ret.Ini.SetValue(";StepTypeStr", StepType.ToString());
        });
        ret.Add(x => x.StepType);
        ret.AddChildConfig(Config, "KaizenStepConfig");
        return ret;
      }
    }

    public KaizenStepConfig Config { get; set; } = new KaizenStepConfig();
    public KaizenStepType StepType { get; set; } = KaizenStepType.Step3;
    public StepCtrlConfig StepCtrlConfig { get; set; } = new StepCtrlConfig();

    protected override bool ReadInner(IniBase ini) {
      if (Flow.Read(ini).Not()) {
        return false;
      }

      // This replaces any existing StepCtrlConfig with a new instance that matches the step type
      // just read, and then fills it from its child section.
      StepCtrlConfig = StepCtrlConfigFactory.Create(StepType);
      return StepCtrlConfig.ReadChild(ini, "StepCtrlConfig");
    }

    protected override bool WriteInner(IniBase ini, bool all) {
      if (Flow.Write(ini, true).Not()) {
        return false;
      }

      return StepCtrlConfig.WriteChild(ini, true, "StepCtrlConfig");
    }
  }
}

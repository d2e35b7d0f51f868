/*
 * Holds the plugin's settings: a debug switch that forces point-program output, plus a nested
 * program condition. Reading and writing go through an ini flow that handles the nested
 * condition's entries first and then the debug flag, which defaults to false. Validation checks
 * only the nested condition.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.ChatterSuppressionPrgPlugin {
/// <summary>
/// コンフィグ。
/// </summary>
[TypeConverter(typeof(CommentPropertyConverter))]
class Config : ConfigBase {
    /// <summary>プログラム条件をすべて足す引く０でも出力プログラム（デバッグ用）</summary>
    public bool AlwaysOutPtPrgForDebug { get; set; } = false;

#region private ---------------------------------------------------------------

    /// <summary>
    /// The flow is rebuilt on every access, so it always uses whatever PrgCondition instance is
    /// assigned at that moment.
    /// </summary>
    private IniFlow<Config> Flow {
        get {
            var flow = new IniFlow<Config>(this);
            flow.AddFlow(PrgCondition.Flow);
            flow.Add(x=>x.AlwaysOutPtPrgForDebug, false);
            return flow;
        }
    }

#endregion private

#region abstract ---------------------------------------------------------------

    /// <summary>検査</summary>
    public override void Validate() {
        PrgCondition.Validate();
    }

    protected override bool ReadInner(IniBase ini) {
        return Flow.Read(ini);
    }

    protected override bool WriteInner(IniBase ini, bool all) {
        return Flow.Write(ini, all);
    }

#endregion abstract
    
    public PrgCondition PrgCondition { get; set; } = new PrgCondition();
}
}

using System.Runtime.InteropServices;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>The object the logger configuration page reaches as "external": the screen that shows it</summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class ScriptingObject
    {
        readonly LoggerConfigWeb Seq;

        public ScriptingObject(LoggerConfigWeb seq) => Seq = seq;
    }
}

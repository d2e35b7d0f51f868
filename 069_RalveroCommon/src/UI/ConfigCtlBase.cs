using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Base of the controls that edit one settings object: the editor sets <see cref="Config"/>, then
    /// ConfigToCtl shows it, CtlToConfig writes the controls back and ValidateConfig checks it.
    /// </summary>
    public class ConfigCtlBase : UserControl
    {
        public ConfigBase Config { get; set; }

        public virtual void Init() { }

        public virtual void ConfigToCtl() { }

        public virtual void CtlToConfig() { }

        public virtual void ValidateConfig() { }
    }
}

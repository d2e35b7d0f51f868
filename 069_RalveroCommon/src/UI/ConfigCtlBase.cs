using System;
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

        /// <summary>A control of the page changed: its values are to be taken (DoCtlToConfig) and shown again</summary>
        public event EventHandler<ConfigCtlChangeEventArgs> CtlChange;

        /// <summary>Raises CtlChange</summary>
        protected void OnCtlChange(bool doCtlToConfig) => CtlChange?.Invoke(this, new ConfigCtlChangeEventArgs(doCtlToConfig));

        /// <summary>A control's change handler: passes a page's notice on as it is; any other change asks for its values to be taken</summary>
        protected void ctl_Change(object sender, EventArgs e) =>
            CtlChange?.Invoke(sender, e as ConfigCtlChangeEventArgs ?? new ConfigCtlChangeEventArgs(true));
    }
}

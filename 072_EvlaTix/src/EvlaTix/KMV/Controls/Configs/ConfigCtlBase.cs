using System;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Controls.Configs
{
    /// <summary>
    /// The settings pages' base: Ralvero.Common's ConfigCtlBase with the change notice the pages raise
    /// (CtlChange, which ConfigCtrl forwards and ConfigForm answers with editor.Update). Ralvero.Common's
    /// own ConfigCtlBase does not carry it yet; once it does, this file goes and the pages take that one.
    /// </summary>
    public class ConfigCtlBase : Ralvero.Common.UI.ConfigCtlBase
    {
        /// <summary>A control of the page changed: its values are to be taken (DoCtlToConfig) and shown again</summary>
        public event EventHandler<ConfigCtlChangeEventArgs> CtlChange;

        /// <summary>Raises CtlChange</summary>
        protected void OnCtlChange(bool doCtlToConfig) => CtlChange?.Invoke(this, new ConfigCtlChangeEventArgs(doCtlToConfig));

        /// <summary>A control's change handler: passes a page's notice on as it is; any other change asks for its values to be taken</summary>
        protected void ctl_Change(object sender, EventArgs e) =>
            CtlChange?.Invoke(sender, e as ConfigCtlChangeEventArgs ?? new ConfigCtlChangeEventArgs(true));
    }
}

/*
 * Holds a single Debug flag that is read from and written to the INI key Debug, falling back to
 * false when the key is absent; Validate has nothing to check.
 */
namespace EvlaTix.KML.Configs
{
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using System;
    using System.ComponentModel;

    [TypeConverter(typeof(CommentPropertyConverter))]
    public class BarcodeReaderConfig : ConfigBase
    {
        public Boolean Debug { get; set; }

        protected override String DefaultFilePath
        {
            get { return ""; }
        }

        protected override Boolean ReadInner(IniBase ini)
        {
            this.Debug = ini.GetValue("Debug", false);

            return true;
        }

        protected override Boolean WriteInner(IniBase ini, Boolean all)
        {
            ini.SetValue("Debug", this.Debug);

            return true;
        }

        public override void Validate()
        {
        }
    }
}

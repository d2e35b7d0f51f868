/*
 * Holds seven strings that identify a machine and its location, and converts them to and from
 * MachineInfoKey. It is saved and loaded as a ConfigBase: ReadInner and WriteInner both hand the
 * ini to the same field list, so reading and writing cover the same seven keys.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System.Linq.Expressions;

namespace GalleVio.Ai
{
    public class ModelMcInfo : ConfigBase, IMachineFullName
    {
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string Name { get; set; } = "";
        public string McId { get; set; } = "";

        public ModelMcInfo()
        {

        }

        /// <summary>
        /// A null key leaves every field as "", and so does any null field on the key.
        /// </summary>
        public ModelMcInfo(MachineInfoKey mc)
        {
            Country = mc?.Country ?? "";
            Company = mc?.Company ?? "";
            Factory = mc?.Factory ?? "";
            Building = mc?.Building ?? "";
            LineName = mc?.LineName ?? "";
            Name = mc?.Name ?? "";
            McId = mc?.McId ?? "";
        }

        /// <summary>
        /// The setters accept null, so each field is turned into "" again here before the key is
        /// built.
        /// </summary>
        public MachineInfoKey ToMachineInfoKey()
        {
            return new MachineInfoKey() { Country = Country ?? "", Company = Company ?? "", Factory = Factory ?? "", Building = Building ?? "", LineName = LineName ?? "", Name = Name ?? "", McId = McId ?? "" };
        }

        /// <summary>
        /// A new flow bound to this instance is built on every access. Each field is listed with ""
        /// as its default, and these Add calls are the fields that ReadInner and WriteInner use.
        /// </summary>
        IniFlow<ModelMcInfo> Flow
        {
            get
            {
                IniFlow<ModelMcInfo> flow = new IniFlow<ModelMcInfo>(this);
                flow.Add(x => x.Country, "");
                flow.Add(x => x.Company, "");
                flow.Add(x => x.Factory, "");
                flow.Add(x => x.Building, "");
                flow.Add(x => x.LineName, "");
                flow.Add(x => x.Name, "");
                flow.Add(x => x.McId, "");
                
                return flow;
            }
        }

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Validate does no checks, so any combination of field values is accepted.
        /// </summary>
        public override void Validate()
        {

        }
    }
}

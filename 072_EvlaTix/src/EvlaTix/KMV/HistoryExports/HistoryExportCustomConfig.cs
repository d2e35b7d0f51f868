/*
 * Holds custom history-export settings, an enabled flag and a list of ExportCustomInfo entries,
 * and reads and writes them through one IniFlow built in the constructor. Add, Edit and Delete
 * change that list through HistoryExportCustomInfoForm dialogs.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.Properties;
using System.Collections.Generic;

namespace EvlaTix.KMV.HistoryExports

{
    public class HistoryExportCustomConfig: ConfigBase
    {
        IniFlow<HistoryExportCustomConfig> Flow { get; }

        public bool Enabled { get; set; }
        public List<ExportCustomInfo> CustomInfos { get; set; } = new List<ExportCustomInfo>();
        public HistoryExportCustomConfig()
        {
            Flow = new IniFlow<HistoryExportCustomConfig>(this);

            Flow.AddSection("Custom");
            Flow.Add(x => x.Enabled, false);

            // The flow is given this list instance, so entries should be changed in place rather
            // than by assigning a new list to CustomInfos.
            Flow.AddChildConfigList(CustomInfos, "CustomInfos");

        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public override void Validate()
        {
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public void Add()
        {

            var form = new HistoryExportCustomInfoForm(this , null);

            form.ShowDialog().IfNotOkThenCancel();
            // Runs only if the preceding call returns normally.
            CustomInfos.Add(form.Info);
        }


        public void Edit(ExportCustomInfo info)
        {
            info.RefreshColumns(false);
            var form = new HistoryExportCustomInfoForm(this , info);

            form.ShowDialog().IfNotOkThenCancel();
            // Copies into the existing object so the list keeps the same reference.
            info.CopyFrom(form.Info);
        }

        public void Delete(ExportCustomInfo info)
        {
            CustomInfos.Remove(info);
        }
    }
}

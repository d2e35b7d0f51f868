/*
 * Holds the plugin's settings as three child sections, AppValues, ModelEdit and OperationForecast,
 * and reads, writes and validates them as one unit through a single IniFlow.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.OperationForecastPlugin.McProcessModelEdit;
using EvlaTix.OperationForecastPlugin.OperationForecast;
using System.ComponentModel;

namespace EvlaTix.OperationForecastPlugin
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : ConfigBase
    {
        protected override string DefaultFilePath => "";

        public AppValuesConfig AppValues { get; } = new AppValuesConfig();
        public ModelEditConfig ModelEdit { get; } = new ModelEditConfig();


        public OperationForecastConfig OperationForecast { get; } = new OperationForecastConfig();

        /// <summary>
        /// Flow reads and writes the child sections registered with it in the constructor.
        /// </summary>
        IniFlow<Config> Flow { get; }

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.AddChildConfig(AppValues, nameof(AppValues));
            Flow.AddChildConfig(ModelEdit, nameof(ModelEdit));
            Flow.AddChildConfig(OperationForecast, nameof(OperationForecast));
            // Clear runs last, after Flow exists and every child is registered.
            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        /// <summary>
        /// Has no checks of its own; each child validates in turn, starting with AppValues.
        /// </summary>
        public override void Validate()
        {
            AppValues.Validate();
            ModelEdit.Validate();
            OperationForecast.Validate();
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}

/*
 * Drives the sensor data window: it holds the working DataConfig, resolves the selected machine,
 * builds one DataResult per day over the configured date range, and chooses which result the form
 * shows. Config is first filled from the plugin-wide settings and is written back to them when the
 * form closes, so edits carry over to the next window. Refresh must run before Result, the trend
 * types or the graph settings mean anything, because they all read Results. The graph visibility
 * settings are kept limited to trend types present in the loaded results.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    public class DataSeq
    {
        private Pre<List<MachineInfo>> PreMcs { get; set; }
        private MachineInfo? _Mc { get; set; }

        private DataForm? Form { get; set; }

        public DataConfig Config { get; } = new DataConfig();

        public bool IsDayMode { get; set; } = false;

        public DateTime SelectedDate { get; set; }

        internal DataResults Results { get; set; } = new DataResults();

        internal DataResult Result
        {
            get
            {
                if (IsDayMode)
                {
                    // In day mode, a date with no loaded result gives an empty DataResult whose
                    // IsValid is false instead of null.
                    return Results.Items.FirstOrDefault(x => x.DateOnly == SelectedDate.Date) ?? new();
                }

                return GraphType switch
                {
                    GraphType.Total => Results.Total,
                    GraphType.Average => Results.Average,
                    GraphType.AllDays => new DataResult(),
                    _ => throw new ArgumentOutOfRangeException("GraphType")
                };
            }
        }

        public GraphType GraphType { get; set; } = GraphType.Average;

        public DataSeq(DataConfig? config = null)
        {
            Init(config);
        }

        /// <summary>
        /// Opens a single-day view: a clone of the global settings is narrowed to one machine and a
        /// range of exactly dateOnly.
        /// </summary>
        public DataSeq(string mcId, DateTime dateOnly)
        {
            var config = ViewerPlugin.Config.Data.CloneAndCast<DataConfig>();
            config.McId = mcId;
            IsDayMode = true;
            config.DateTo = config.DateFrom = dateOnly;
            SelectedDate = dateOnly;
            Init(config);
        }

        private void Init(DataConfig? config = null)
        {
            // The global settings are copied first and the given config is laid over them, so any
            // values the given config carries take precedence.
            Config.CopyFrom(ViewerPlugin.Config.Data);
            if (config != null)
            {
                Config.CopyFrom(config);
            }

            if (Config.McId.IsNullOrEmpty().Not())
            {
                _Mc = ViewerPluginBase.Program.Viewer.GetMachineInfo(Config.McId);
            }
            // The machine list is not read here; the delegate builds it when Mcs reads Value.
            PreMcs = new(() =>
            {
                var mcs = Program.Viewer.EmptyMachineInfos;
                mcs.ProgressEnabled = false;
                mcs.Refresh(isRefresh: false);
                return mcs.ToList();
            });
        }

        public void Validate()
        {
            Config.Validate();
        }

        public void Show()
        {
            if (Form == null)
            {
                // The form is created only when none exists; closing it clears Form so the next
                // Show builds a new one.
                Form = new(this);
            }
            Program.Viewer.AddChildForm(Form);
            Form.FormClosed += Form_FormClosed;
        }

        private void Form_FormClosed(object? sender, FormClosedEventArgs e)
        {
            if (Form != null)
            {
                Form.FormClosed -= Form_FormClosed;
                Form = null;
            }
            // Writes the window's settings back into the plugin-wide config.
            ViewerPlugin.Config.Data.CopyFrom(Config);
        }

        public List<MachineInfo> Mcs => PreMcs.Value;

        public MachineInfo? SelectedMc
        {
            get
            {
                // The cached machine is looked up again whenever its id no longer matches
                // Config.McId (compared ignoring case). The lookup in Mcs uses an exact
                // comparison, so it can return null.
                if (_Mc == null || _Mc.McId.EqualsIgnoreCase(Config.McId).Not())
                {
                    _Mc = Mcs.FirstOrDefault(x => x.McId == Config.McId);
                }

                return _Mc;
            }
            set
            {
                // Clearing the selection stores an empty McId.
                Config.McId = value?.McId ?? "";
                _Mc = value;
            }
        }

        public void Refresh()
        {
            Skin.CancelableProgress(ResStr(1), args =>
            {
                this.Validate();
                if (this.SelectedMc == null)
                {
                    Program.ThrowException(ResStr(2));
                }

                var results = new List<DataResult>();
                var prevResult = (DataResult?)null;

                // The range is inclusive: from the 1st to the 3rd builds three results, with
                // progress messages 1/3, 2/3 and 3/3. Each day receives the previous day's result
                // so its values continue across midnight.
                for (var dateOnly = this.Config.DateFrom; dateOnly <= this.Config.DateTo; dateOnly = dateOnly.AddDays(1))
                {
                    args.Message = $"{ResStr(1)} {results.Count + 1}/{(this.Config.DateTo - this.Config.DateFrom).Days + 1}";
                    if (args.CancellationPending)
                    {
                        // Cancelling returns before Results is replaced, so the earlier results
                        // stay in place.
                        return;
                    }
                    prevResult = new DataResult(this.SelectedMc, dateOnly, prevResult);
                    results.Add(prevResult);
                }

                this.Results = new DataResults(results);
                this.SelectedDate = Config.DateFrom;
                RefreshGraphSource();
            });
        }

        public void RefreshGraphSource()
        {
            RefreshGraphConfig();
            Form?.Draw(true);
        }

        private void RefreshGraphConfig()
        {
            // Existing visible graphs are left as they are; only when none is visible is the first
            // trend type in the results made visible. With no trend types, no config is found and
            // nothing changes.
            if (VisibleGraphItemConfigs.Any())
            {
                return;
            }

            var type = Results.TrendTypes.FirstOrDefault();
            var typeConfig = Config.Graph.ValueOrDefault(type);
            if (typeConfig == null)
            {
                return;
            }
            typeConfig.Visible = true;
        }

        /// <summary>
        /// Keeps only visible settings whose trend type appears in the loaded results.
        /// </summary>
        public List<GraphItemConfig> VisibleGraphItemConfigs => Config.Graph.Values
            .Where(x => x.Visible)
            .ToList()
            .Where(x => Results.TrendTypes.Contains(x.TrendType)).ToList();

        public void EditGraphConfig(Form owner)
        {
            var form = new GraphConfigForm();

            // The dialog edits clones, so cancelling leaves Config.Graph untouched; on OK each
            // item is stored back under its own TrendType.
            form.Items = Results.TrendTypes.ToList(type => (Results.NameAndUnit(type), Config.Graph[type].Clone()));
            if (form.ShowDialogAndDispose(owner).IsNotOk())
            {
                return;
            }

            foreach (var (name, item) in form.Items)
            {
                Config.Graph[item.TrendType] = item;
            }
        }

        public void SelectPrevDay()
        {
            var value = SelectedDate.AddDays(-1);
            // Wraps around: with a range of the 1st to the 3rd, stepping back from the 1st selects
            // the 3rd.
            SelectedDate = value < Config.DateFrom ? Config.DateTo : value;
        }

        public void SelectNextDay()
        {
            var value = SelectedDate.AddDays(+1);
            // Wraps forward: stepping on from the last date of the range returns to DateFrom.
            SelectedDate = value > Config.DateTo ? Config.DateFrom : value;
        }

        /// <summary>
        /// Looks up a numbered resource string in the DataSeq section.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DataSeq), no);
    }
}

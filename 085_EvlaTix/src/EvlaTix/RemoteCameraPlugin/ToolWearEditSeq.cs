/*
 * Drives editing of a tool-wear judge config through five pages and caches the data those pages
 * need. The machine's tool list is cached under the config's McId, and the photo under its
 * PhotoId; each reloads only when its key changes. Clear drops both caches and disposes the
 * bitmaps. SelectTool loads the tools, shows a picker, and writes the chosen number and name back
 * into Config.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.RemoteCameraPlugin.ToolWears;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin
{
    internal class ToolWearEditSeq : ConfigEditSeqBase
    {
        private string ToolsKey { get; set; } = "";
        private SortedList<int, Tool> Tools { get; set; }
        private string PhotoImageKey { get; set; } = "";
        public System.Drawing.Bitmap PhotoImage { get; private set; }
        public System.Drawing.Bitmap BinSrcImage { get; set; }
        public System.Drawing.Bitmap BinDestImage { get; set; }
        public int PixelCount { get; set; }

        public new ToolWearConfig Config
        {
            // The cast yields null when the base config is not a ToolWearConfig.
            get { return base.Config as ToolWearConfig; }
            set { base.Config = value; }
        }

        protected override IImageJudgeConfig CreateConfig() =>
            new ToolWearConfig();

        /// <summary>
        /// Null when no tool has been chosen, meaning ToolNo holds the invalid marker.
        /// </summary>
        public override Tool Tool =>
            Config.ToolNo == ToolHelper.InvalidNo
                ? null
                : new Tool {No = Config.ToolNo, Name = Config.ToolName};

        /// <summary>
        /// Saves by sending the config to the viewer service as a one-element list.
        /// </summary>
        protected override void UpdateConfigs(IImageJudgeConfig config) =>
            Program.Viewer.Service.UpdateToolWearConfigs(new UpdateToolWearConfigArgs
            {
                Configs = new List<ToolWearConfig> {config as ToolWearConfig}
            });

        protected override void Clear()
        {
            base.Clear();
            Tools = null;
            // Resetting the key to empty makes the next RefreshTools read the tools again.
            ToolsKey = "";
            this.PhotoImage.DisposeAfter(() => this.PhotoImage = null);
            PhotoImageKey = "";
            this.BinSrcImage.DisposeAfter(() => this.BinSrcImage = null);
            this.BinDestImage.DisposeAfter(() => this.BinDestImage = null);
        }

        public override void SelectTool(IWin32Window owner)
        {
            RefreshTools();
            // With no McId the tools were never loaded, so the picker gets an empty list; each
            // label joins the tool number and diameter with ":".
            var items = Tools?.Values
                    .ToList(x => Nameable.New(x.ToolNoStrWithToolDia(":"), x.No))
                ?? new List<Nameable<int>>();
            var form = new KmSelectForm<int>();
            form.SetItems(items);
            form.SelectedValue = Config.ToolNo;
            form.ShowDialogAndDispose(owner).IfNotOkThenCancel();
            Config.ToolNo = form.SelectedValue;
            // If the chosen number is not in the tool list, the name becomes empty.
            Config.ToolName = Tools?.ValueOrDefault(Config.ToolNo)?.Name ?? "";
        }

        private void RefreshTools()
        {
            if (Config.McId.IsNullOrEmpty())
                return;
            var key = Config.McId;
            // Cache hit: the same machine's tools are already loaded.
            if (ToolsKey == key) return;
            Skin.Progress(ResStr(1), () =>
            {
                // A failed read becomes an empty Tools, and a missing first entry becomes an empty
                // list, so Tools is never left null after a load.
                Tools = (Program.Viewer.DbManager.ReadTools(Config.McId, out var x) ? x : new Tools())
                    ?.First?.ToolNoKeyItems ?? new SortedList<int, Tool>();
                // The key is stored only once the load has finished, inside the progress call.
                ToolsKey = key;
            });
        }

        public System.Drawing.Bitmap RefreshImage()
        {
            // The base helper compares the PhotoId with the cached key and reports whether the
            // image must be replaced.
            var (refresh, image, key) = RefreshImage(Config.PhotoId, PhotoImage, PhotoImageKey);
            if (refresh)
            {
                // The old bitmap is disposed while the new one takes its place, so only one cached
                // photo stays alive.
                PhotoImage.DisposeAfter(() => PhotoImage = image);
                PhotoImageKey = key;
            }
            return image;
        }

        /// <summary>
        /// The order here sets the step numbers shown by the editor's step labels.
        /// </summary>
        public override List<(Type, string)> GetPages() =>
            new()
            {
                (typeof(TargetPage), ResStr(2)),
                (typeof(ToolWears.HistoryPage), ResStr(3)),
                (typeof(AreaPtsPage), ResStr(4)),
                (typeof(BinarizationPage), ResStr(5)),
                (typeof(ParamPage), ResStr(6)),
            };

        new private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get("ToolWearEditSeq", no);
    }
}

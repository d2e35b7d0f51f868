/*
 * Runs a remote-camera image-judge configuration screen, leaving the judge-type specifics to
 * subclasses. The constructor builds the subclass's edit sequence and links it to a ConfigForm.
 * ShowForm loads the machines that have remote camera enabled, copies the plugin's shared Config
 * into a working Config and opens the form. Configs is filled by RefreshConfigs through the
 * subclass fetch. Copy, Delete and EditEnabled look an entry up by id in Configs and save it
 * through the subclass hooks. The working Config is copied back to the plugin only when the form
 * closes.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLL.Configs;
using EvlaTix.RemoteCameraPlugin.Commons;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin
{
    abstract class ConfigSeqBase
    {
        /// <summary>
        /// CreateEditSeq is a virtual call, so the override runs before the derived constructor
        /// body and must not rely on derived fields.
        /// </summary>
        protected ConfigSeqBase()
        {
            EditSeq = CreateEditSeq();
            Form = new ConfigForm(this);
            // EditSeq gets its Form only here, because the form is built from this instance after
            // EditSeq already exists.
            EditSeq.Form = Form;
        }

        public void ShowForm()
        {
            Skin.Progress(ResStr(1), () =>
            {
                Mcs = Program.Viewer.GetMachineInfos(false).ToList();
                Mcs = Mcs.Where(x => x.IsRemoteCameraEnabled).ToList();
                // ToDictionary throws if two enabled machines share a McId.
                McDic = Mcs.ToDictionary(x => x.McId, x => x);
            });
            ViewerPlugin.Config.Validate();
            // Edits go to this working copy, so ViewerPlugin.Config stays unchanged until
            // Form_FormClosed.
            Config.CopyFrom(ViewerPlugin.Config);
            Form.FormClosing += Form_FormClosing;
            Form.FormClosed += Form_FormClosed;
            Program.Viewer.AddChildForm(Form);
        }

        private void Form_FormClosing(object? sender, FormClosingEventArgs e)
        {
            // Only a close started by the user can be stopped, and only while an edit is in
            // progress.
            if (e.CloseReason != CloseReason.UserClosing)
            {
                return;
            }
            if (!EditSeq.IsEditing)
            {
                return;
            }
            // Any answer other than OK cancels the close.
            e.Cancel = MsgBox.Show(ResStr(2), Program.Name, MsgBoxButtons.OkCancel).IsNotOk();
        }

        private void Form_FormClosed(object? sender, FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;
            // Whatever is in the working Config is written back on every close, because the close
            // already passed the confirmation.
            ViewerPlugin.Config.CopyFrom(Config);
        }
        /// <summary>
        /// Any id in Config.McIds that does not match a loaded machine is dropped.
        /// </summary>
        public List<MachineInfo> SelectedMcs => Mcs.Where(x => Config.McIds.Contains(x.McId)).ToList();


        public Config Config { get; } = new();
        public ConfigEditSeqBase EditSeq { get; }
        private ConfigForm Form { get; }

        public List<MachineInfo> Mcs { get; private set; } = new();
        private Dictionary<string, MachineInfo> McDic { get; set; } = new();

        public List<IImageJudgeConfig> Configs { get; private set; } = new();
        protected abstract ConfigEditSeqBase CreateEditSeq();
        /// <summary>
        /// This does nothing while editing, so the list is never replaced under an open edit. The
        /// results are gathered into a local list and assigned to Configs at the end, ordered by
        /// McId and then oldest UpdateDate first.
        /// </summary>
        public void RefreshConfigs()
        {
            if (EditSeq.IsEditing)
            {
                return;
            }
            var configs = new List<IImageJudgeConfig>();
            Program.Viewer.Service.CancelableProgress(ResStr(3), () =>
            {
                configs = GetConfigs(Config.McIds).ToList();
                configs = configs.OrderBy(x => x.McId).ThenBy(x => x.UpdateDate).ToList();
            });
            Configs = configs;
        }
        protected abstract IEnumerable<IImageJudgeConfig> GetConfigs(List<string> mcIds);

        public MachineInfo? GetMcInfo(string? mcId)
        {
            // A null or empty id returns null without a lookup. An unknown id goes to
            // ValueOrDefault.
            if (mcId.IsNullOrEmpty())
            {
                return null;
            }
            return McDic.ValueOrDefault(mcId);
        }
        /// <summary>
        /// The clone gets a new DateGuid id, judging turned off, the current time and a name built
        /// from resource 4. It is saved and the list reloaded, and its id is returned so the caller
        /// can select it.
        /// </summary>
        public string Copy(string id)
        {
            var config = Configs.FirstOrDefault(x => x.Id == id);
            if (config == null)
            {
                Program.ThrowCancel();
            }
            var copy = config!.Clone();
            copy.Id = DateGuid.NewStr();
            copy.JudgeEnabled = false;
            copy.UpdateDate = DateTimeOffset.Now;
            copy.Name = ResStr(4).FormatStr(copy.Name);
            copy.ResetState();
            UpdateConfigs(copy);
            RefreshConfigs();
            return copy.Id;
        }
        protected abstract void UpdateConfigs(IImageJudgeConfig config);
        public void Delete(string id)
        {
            var config = Configs.FirstOrDefault(x => x.Id == id);
            if (config == null)
            {
                Program.ThrowCancel();
            }
            // A non-OK answer ends the call here, so DeleteConfigs is never reached.
            MsgBox.Show(ResStr(5).FormatStr(config!.Name), Program.Name, MsgBoxButtons.OkCancel).IfNotOkThenCancel();
            DeleteConfigs(id);
            RefreshConfigs();
        }
        protected abstract void DeleteConfigs(string id);

        public bool ToolSupport => ImageJudgeType.ToolSupport();

        public abstract ImageJudgeType ImageJudgeType { get; }

        public virtual void ShowLeanResult(IImageJudgeConfig config) { }
        public virtual void CancelLean(IImageJudgeConfig config) { }
        public virtual bool AutoRefreshConfigsEnabled => false;

        public virtual void EditEnabled(string id)
        {
            var config = Configs.FirstOrDefault(x => x.Id == id);
            if (config == null)
            {
                Program.ThrowCancel();
            }
            // The dialog starts from the current flag. Only an OK result changes the config, and
            // the entry in Configs is changed in place and saved without a reload.
            var form = new EnabledForm() { IsEnabled = config!.JudgeEnabled };
            form.ShowDialog(Form).IfNotOkThenCancel();
            config.JudgeEnabled = form.IsEnabled;
            config.UpdateDate = DateTimeOffset.Now;
            UpdateConfigs(config);
        }

        #region Resources
        /// <summary>
        /// Strings are keyed by this class name plus a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ConfigSeqBase), no);
        }
        #endregion Resources
    }
}

/*
 * Drives the standard cutting condition editor: it searches conditions with arguments seeded from
 * the plugin's saved search settings, opens a server editing session, keeps that session alive
 * with a five-minute timer while the dialog is shown, and ends the session on save, cancel or
 * close. Conditions is the working list that edits change, SrcConditions is the snapshot taken
 * after each load, and the two are compared before a session is ended. On close the search
 * arguments are copied back to the plugin settings so the next instance starts from them.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.StandardCuttingConditionPlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.StandardCuttingConditions;
using System;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.StandardCuttingConditionPlugin
{
	public class StandardCuttingConditionSeq
	{
        public ConditionExcelSeq ExcelSeq { get; private set; } = new ConditionExcelSeq();

        public StandardCuttingConditionList Conditions { get; } = new StandardCuttingConditionList();

        public StandardCuttingConditionSearchArgs Config { get; set; } = new StandardCuttingConditionSearchArgs();

        private StandardCuttingConditionList SrcConditions { get; } = new StandardCuttingConditionList();

        public StandardCuttingConditionSeq() {
            Config.CopyFrom(ViewerPlugin.Config.Search);
            Form = new StandardCCEditForm(this);
        }

        private StandardCCEditForm Form { get; }

        private RemoteSessionId SessionId { get; set; }

        private TimerWork Work { get; set; }

        /// <summary>
        /// True while a server session id is held, that is, between a successful StartEditing and
        /// the EndEditing that resets the id to default.
        /// </summary>
        public bool Editing => SessionId.IsDefault.Not();

        public void AddCondition() {
            var newCondition = new StandardCuttingCondition();
            newCondition.UpdateDate = DateTimeOffset.UtcNow;
            Conditions.Items.Add(newCondition);
        }

        public void StartEditing()
            => StartEditing(Config);

        public bool CheckConditionsValidate() {
            if (Conditions.Items.Any(x => x.RequiredItemCheck().Count > 0)) {
                return false;
            }
            return true;
        }

        public void EditingComplete() {
            Skin.Progress(ResStr(1), () => {
                Program.Viewer.Service.UpdateStandardCuttingCondition(SessionId, Conditions);
                Config.EndDate = DateTime.Now;
                // Search runs before EndEditing so the snapshot EndEditing compares against is the
                // freshly reloaded list, not the one taken before the save.
                Search();
                EndEditing();
            });
        }

        private void StartEditing(StandardCuttingConditionSearchArgs config) {
            // Any open session is ended first, which may ask about unsaved changes; the snapshot
            // is taken only after the new list has been loaded.
            EndEditing();
            Skin.Progress(ResStr(2), () => {
                var res = Program.Viewer.Service.BeginEditingStandardCuttingCondition(config);
                if (res.IsErrorByLocked) {
                    Program.ThrowException(ResStr(3));
                }
                res.Conditions.SortItems();
                Conditions.CopyFrom(res.Conditions);
                SessionId = res.SessionId;
                Conditions.Validate();
            });
            SrcConditions.CopyFrom(Conditions);
		}

        public void DeleteCondition(string id) {
            // Only the first condition with a matching ID is removed; an unknown id leaves the
            // list unchanged.
            var original = Conditions.Items.FirstOrDefault(x => x.ID == id);
            if (original == null) {
                return;
            }
            Conditions.Items.Remove(original);
		}

        private void DoWork() {
            // Timer callback: refreshes the server session's lifetime only while a session is
            // open.
            if(SessionId.IsDefault.Not()) {
                Program.Viewer.Service.RecoverSessionLife(SessionId);
            }
        }

        public void CancelEditing() {
            EndEditing();
            // The working list is restored from the snapshot only after EndEditing returns.
            Conditions.CopyFrom(SrcConditions);
        }


        private void EndEditing() {
            if (SessionId.IsDefault) {
                return;
            }
            if (Editing && Conditions.ConfirmCancel(SrcConditions).Not()) {
                Program.ThrowCancel();
            }
            Skin.Progress(ResStr(4), () => {
                Program.Viewer.Service.EndSession(SessionId);
                SessionId = default;
            });
        }

        private void Form_FormClosed(object sender, FormClosedEventArgs e) {
            // Stops the keep-alive timer, waiting up to three seconds, before the search settings
            // are saved and the handlers detached.
            Work.CancelAndWait(3.Sec());
            ViewerPlugin.Config.Search.CopyFrom(Config);
            Form.FormClosing -= Form_FormClosing;
            Form.FormClosed -= Form_FormClosed;
		}

        private void Form_FormClosing(object sender, FormClosingEventArgs e) {
            EndEditing();
            Form.Draw();
        }

        public void Search() {
            Skin.Progress(ResStr(5), () => {
                var res = Program.Viewer.Service.SearchStandardCuttingCondition(Config);
                res.SortItems();
                Conditions.CopyFrom(res);
            });
            SrcConditions.CopyFrom(Conditions);
		}

        public void Show() {
            Work = new TimerWork(Ralvero.Common.Data.IntMixIn.Minute(5), false, DoWork);
            Form.FormClosing += Form_FormClosing;
            Form.FormClosed += Form_FormClosed;
            Form.ShowDialogAndDispose();
		}

        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get("StandardCuttingConditionSeq", no);
    }
}

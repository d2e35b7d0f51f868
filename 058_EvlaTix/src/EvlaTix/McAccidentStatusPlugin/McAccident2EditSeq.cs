/*
 * Edits one accident record through a modal form. The constructor loads the given record into
 * Info, validates it, keeps a snapshot in InfoOrg to detect changes, and passes Info to a
 * McAccident2DocsEditSeq for document edits. Save checks the target state and asks for
 * confirmation. It then adjusts the status fields and document edits, and sends the record and its
 * document edit in one service call. If another user saved first, it resends with overwrite only
 * after the user agrees. On success, Info is replaced with the record the service returns.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.McAccidentStatusPlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus2;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin
{
    public class McAccident2EditSeq
    {
        McAccident2Seq Seq
        {
            get;
            set;
        }
        public Config Config
        {
            get
            {
                return Seq.Config;
            }
        }
        public McAccident2Info Info
        {
            get;
        } = new McAccident2Info();
        McAccident2Info InfoOrg
        {
            get;
        } = new McAccident2Info();
        public MachineInfo Mc
        {
            get;
        }
        public McAccident2RequestInfo Request
        {
            get
            {
                return Info.Request;
            }
        }
        public McAccident2StatusInfo Status
        {
            get
            {
                return Info.Status;
            }
        }
        public bool DocsExist
        {
            get
            {
                // Based on the displayed documents, so pending adds and deletes are counted.
                return DocsEditSeq.DispDocs.RegistDocFiles.Any();
            }
        }
        public bool IsChanged
        {
            get
            {
                // Compares both the record fields and the documents, including pending edits,
                // against the snapshot.
                return InfoOrg.Equals(Info).Not() ||
                    InfoOrg.Docs.Equals(DocsEditSeq.DispDocs).Not();
            }
        }
        public McAccident2DocsEditSeq DocsEditSeq
        {
            get;
            set;
        } = new McAccident2DocsEditSeq();
        public McAccident2EditSeq(McAccident2Seq seq, McAccident2Info info)
        {
            Seq = seq;
            Info.CopyFrom(info);
            // Validate runs before the snapshot, so any values it adjusts are in both copies and
            // do not show as a change.
            Info.Validate();
            InfoOrg.CopyFrom(Info);
            // An unknown machine Id gives an empty MachineInfo rather than null.
            Mc = Seq.AllMcs.ValueOrDefault(Info.McId) ?? new MachineInfo();
            DocsEditSeq.Init(Info);
        }
        public void ShowEditOrCancel(Form owner)
        {
            var form = new McAccident2EditForm();
            form.Init(this);
            form.ShowDialogAndDispose(owner).IfNotOkThenCancel();
        }
        public void CheckValidate(McAccident2StateType next)
        {
            Info.Validate();
            if (next.Equals(McAccident2StateType.Paused))
            {
                // Pausing needs a pause reason; 0 means none has been chosen.
                if (Status.PauseReason == 0)
                {
                    Program.ThrowException(ResStr(1)/*中断理由を選択してください。*/);
                }
            }
        }
        public void Save(McAccident2StateType next)
        {
            var current = Info.State;
            Program.AddLog(this.Method("Save"), $"Save [{current.Name()}] -> [{next.Name()}]");
            CheckValidate(next);
            // The confirmation names the new state only when the state changes.
            MsgBox.Show(
                (next == Info.State)
                ? ResStr(2)/*更新してよいですか？*/
                : StringMixIn.FormatStr(ResStr(3)/*更新してよいですか？\n{0}になります。*/, next.Name()),
                    Program.Name,
                    MsgBoxButtons.OKCancel).IfNotOkThenCancel();
            // When leaving repair for the report step, only times still at InvalidHours are filled
            // in automatically; values already entered are kept.
            if (current.Equals(McAccident2StateType.Repairing)
                && next.Equals(McAccident2StateType.WaitingForReport))
            {
                if (Status.RepairingTime.NearlyEquals(McAccident2Info.InvalidHours))
                {
                    SetRepairingTimeByAuto();
                }
                if (Status.TotalHours.NearlyEquals(McAccident2Info.InvalidHours))
                {
                    SetTotalHoursByAuto();
                }
            }
            // The pause reason is cleared for every target state except Paused.
            if (next.Equals(McAccident2StateType.Paused).Not())
            {
                Status.PauseReason = McAccident2PauseReasonType.Unset;
            }
            // Moving to the report step or to closed removes the saved mail-attached files through
            // the document edit.
            if (next.EqualsAny(McAccident2StateType.WaitingForReport,
                McAccident2StateType.Closed))
            {
                DocsEditSeq.DeleteMailAttachFiles();
            }
            // State is set before the arguments are built, so the service receives the new state.
            Info.State = next;
            var arg = new UpdateMcAccident2InfoArgs()
            {
                Accident = Info,
                DocsEdit = DocsEditSeq.EditInfo,
            };
            // If the service reports that someone else saved first, the user must confirm. The
            // same arguments are then sent again with ForceOverwrite set.
            var result = Skin.Progress(ResStr(4), () =>
            {
                var res = Program.Viewer.Service.UpdateMcAccident2Info(arg);
                if (res.IsAlreadyEdited.Not())
                {
                    return res;
                }
                MsgBox.Show(ResStr(5)/*先に他のユーザーが更新しました。*/,
                    Program.Name,
                    MsgBoxButtons.OKCancel,
                    MessageBoxIcon.Warning).IfNotOkThenCancel();

                arg.ForceOverwrite = true;
                res = Program.Viewer.Service.UpdateMcAccident2Info(arg);

                return res;
            });
            // On failure, Info keeps the new State and the local changes.
            if (result.Success.Not())
            {
                return;
            }
            Info.CopyFrom(result.Accident);
        }
        public void SetRepairingTimeByAuto()
        {
            // Copies the record's automatic repairing time into the status.
            Status.RepairingTime = Info.RepairingTimeForAuto;
        }
        public void SetTotalHoursByAuto()
        {
            // Uses the staff total as the total hours.
            Status.TotalHours = Status.StaffTotalHours;
        }

        /// <summary>
        /// パスワードを入力させるメソッド
        /// </summary>
        public bool InputPassword()
        {
            var inputBox = new InputBox();
            inputBox.Message = ResStr(6);/*管理者用の処理です\nパスワードを入力してください*/
            inputBox.Title = Program.Name;
            inputBox.Buttons = MsgBoxButtons.OKCancel;
            inputBox.IsPassword = true;
            string text = "";
            var input = inputBox.Show(ref text);
            // Closing the box with anything but OK returns false without a message.
            if (input != MsgBoxButtons.OK)
            {
                return false;
            }
            // The password is compared as typed, letter case included.
            if (text == "ADMIN_PASSWORD_PLACEHOLDER")
            {
                return true;
            }
            Program.ShowErrMsgBox(ResStr(7)/*パスワードが間違っています*/);
            return false;
        }

        /// <summary>
        /// Looks up a message by this class's name and a number.
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(McAccident2EditSeq), no);
        }
    }

}

/*
 * Shows a dialog that collects one accident request and submits it through
 * Program.Viewer.Service.UpdateMcAccident2Info. The request covers the target, the client fields,
 * the subject, the operation type, the occurrence date, photos, notices and mail recipients. Init
 * must run before the dialog is used, because Config, the editing flow and the mail and target
 * lists all read Seq. Control changes go through the editor, whose ConfigToCtl, CtlToConfig and
 * Validate events call into Flow. Flow is rebuilt on every access, so it always binds to the
 * current Info.Request. Photos stay in a local list until OK, when they are sent as added
 * documents and the recipients are written back to Config.Mails.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.MailGroups;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.McAccidentStatus2;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    public partial class McAccident2RequestForm : KmDialogBase
    {
        McAccident2Seq Seq { get; set; }
        /// <summary>
        /// Reading Config before Init assigns Seq throws a NullReferenceException.
        /// </summary>
        Config Config => Seq.Config;

        /// <summary>
        /// Request follows Info, so it points at the server's copy once btnAdd_Click replaces Info.
        /// </summary>
        public McAccident2RequestInfo Request => Info.Request;

        public MachineInfo Mc { get; set; } = new MachineInfo();

        public McAccident2Info Info { get; set; } = new McAccident2Info();

        /// <summary>
        /// Both limits are passed to GetLimitedJpegBytes when a photo is added: the byte budget and
        /// the size argument.
        /// </summary>
        int PhotoLimitBytes => 1.Mega();
        int PhotoLimitSize => 1920;

        /// <summary>
        /// Sets both the grid row height and the generated thumbnail size, so each row fits its
        /// image.
        /// </summary>
        public int ThumbSize => 40;

        /// <summary>
        /// Pending attachments. They are not sent until the user confirms with OK.
        /// </summary>
        List<PhotoListItem> Photos { get; } = new();

        /// <summary>
        /// Photos.Remove depends on record equality, which compares Thumb and Info using their own
        /// Equals.
        /// </summary>
        private record PhotoListItem(Bitmap Thumb, McAccident2FileInfo Info);

        /// <summary>
        /// Runs InitializeComponent first. In design mode it returns before the runtime setup, so
        /// only the designer texts appear there. Otherwise it replaces every caption with a
        /// numbered resource string.
        /// </summary>
        public McAccident2RequestForm()
        {
            this.InitializeComponent();

            if (Program.IsDesignMode) return;

            this.RefreshTabIndex();
            this.ChangeFont();
            Gui.Init(this);

            InternalMixIn.AdjustWindowSize(this);

            pnlMails.Text = ResStr(1);
            linerPanel22.Header.Text = ResStr(2);
            linerPanel3.Header.Text = ResStr(3);
            btnAddPhoto.Text = ResStr(4);
            linerPanel1.Header.Text = ResStr(5);
            linerPanel2.Header.Text = ResStr(6);
            linerPanel11.Header.Text = ResStr(7);
            pnlClientInfo.Header.Text = ResStr(8);
            label4.Text = ResStr(9);
            lblClientName.Text = ResStr(10);
            lblClientCenter.Text = ResStr(11);
            lblClientGroup.Text = ResStr(12);
            label5.Text = ResStr(13);
            btnSelectMc.Text = ResStr(14);
            btnOk.Text = ResStr(15);
            btnCancel.Text = ResStr(16);
            this.Text = ResStr(17);
        }

        public void Init(McAccident2Seq seq)
        {
            Seq = seq;
            Mc = Seq.TargetMc;
            Info.OccuredDate = DateTime.Now;
            Info.Validate();

            Info.Request.Mails.CopyFrom(Config.Mails);
        }

        private void McAccident2RequestForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }

        /// <summary>
        /// Steps run in the order they are added. Info.McId is copied from Mc inside the first
        /// step, so it is only set when that step runs.
        /// </summary>
        EditorFlow<McAccident2RequestInfo> Flow
        {
            get
            {
                var flow = new EditorFlow<McAccident2RequestInfo>(Request);

                flow.AddConfigToCtl(() =>
                {
                    Info.McId = Mc.McId;
                    // When IsAllSelect(Mc) is true, the label shows resource text 18 instead of a
                    // short description.
                    lblMcInfo.Text = InternalMixIn.IsAllSelect(Mc) ? ResStr(18) : InternalMixIn.ShortMcStr(Mc);
                });
                flow.Add(txtClientCenter, x => x.ClientCenter);
                flow.Add(txtClientGroup, x => x.ClientGroup);
                flow.Add(txtClientName, x => x.ClientName);
                flow.Add(txtSubject, x => x.Subject);

                flow.Add(() =>
                {
                    // This step is added before the cboOperation binding so the combo box has its
                    // items when OpeType is applied.
                    cboOperation.Items.Set(McAccident2OperationTypeMixIn.GetAll(), x => x.Name());
                });
                flow.Add(cboOperation, x => x.OpeType);

                flow.Add(() =>
                {
                    lblOccuredDate.Text = Info.OccuredDate.ToDateStr();
                });

                flow.AddConfigToCtl(() =>
                {
                    colThumb.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    colThumb.ImageLayout = DataGridViewImageCellLayout.Zoom;
                    dgvPhotos.ColumnHeadersVisible = false;
                    dgvPhotos.RowTemplate.Height = ThumbSize;

                    dgvPhotos.RefreshRows(Photos,
                        (DataGridViewRow row, PhotoListItem item) =>
                        {
                            row.Cell(colThumb).Value = item.Thumb;
                            row.Cell(colFileName).Value = item.Info.Title;

                            row.Cell(colDel).AsButtonEx().Image = Properties.Resources.Delete20.Invert();
                        }
                        );
                });

                flow.Add(txtNotices, x => x.Notices);

                flow.AddConfigToCtl(() =>
                {
                    var list = new List<MailListItem>();

                    // Group ids that are missing from Seq.MailGroups become null and RemoveNull
                    // drops them. They stay in GroupIdList but no row is shown for them. Group
                    // rows are listed before plain address rows.
                    var groupNameList = Request.Mails.GroupIdList.ToList(x => Seq.MailGroups.ValueOrDefault(x)).RemoveNull();
                    list.AddRange(
                        groupNameList.ToList(x => new MailListItem(x.GroupNameWithHeader, x))
                        );

                    list.AddRange(
                        Request.Mails.AddressList.ToList(x => new MailListItem(x, null))
                        );

                    dgvMail.RefreshRows(list,
                        (DataGridViewRow row, MailListItem item) =>
                        {
                            row.Cell(clmMail).Value = item.Address;
                        }
                        );
                    dgvMail.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
                    dgvMail.ResizeAutoHeight();

                    // The delete button is only enabled while a mail row is selected. This keeps
                    // btnMailDel_Click from running with no item.
                    btnMailDel.Enabled = SelectedMailItem != null;
                });

                return flow;
            }
        }

        /// <summary>
        /// Wired to the Validated event of the text boxes and the combo box, so edits are pushed
        /// when focus leaves a control.
        /// </summary>
        private void ctl_Change(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        void editor_ConfigToCtl(object sender, EventArgs e) => Flow.ConfigToCtl();

        void editor_CtlToConfig(object sender, EventArgs e) => Flow.CtlToConfig();

        private void editor_Validate(object sender, EventArgs e) => Info.Validate();

        /// <summary>
        /// Throws through Program.ThrowException if no target id is set, or if any of the center,
        /// group or name fields is empty or whitespace.
        /// </summary>
        private void CheckValidate()
        {
            if (Info.McId.IsNullOrEmpty())
            {
                Program.ThrowException(ResStr(19));
            }

            if (new string[] { Request.ClientCenter, Request.ClientGroup, Request.ClientName }.Any(x => x.IsNullOrWhiteSpace()))
            {
                Program.ThrowException(ResStr(20));
            }
        }

        private void btnOccuredDate_Click(object sender, EventArgs e)
        {
            // The picker opens on the current date, or on now if none is set. The chosen value is
            // stored in Info and the editor is then refreshed.
            DateTimeSelectForm.ShowAndSelectDate(btnOccuredDate, () => Info.OccuredDate.OrNow().LocalDateTime,
                date => Info.OccuredDate = date,
                () => editor.Update(false)
                );
        }

        private void btnAddPhoto_Click(object sender, EventArgs e)
        {
            // For example, if MaxCount() returns 5 and five photos are listed, the message shows 5
            // and nothing is added.
            if (Photos.Count >= McAccident2DocumentType.Inspect.MaxCount())
            {
                MsgBox.Show(ResStr(21).FormatStr(McAccident2DocumentType.Inspect.MaxCount()), Program.Name);
                return;
            }
            string file = Utils.SelectReadFile(this, new List<string> { "png", "jpeg", "jpg", "bmp", "gif" }, $"{Environment.SpecialFolder.DesktopDirectory.Path()}\\", true);
            if (file.IsNullOrWhiteSpace()) return;

            // Converts the file to JPEG bytes within the limits. If the result is still larger
            // than 1.Mega(), it throws.
            byte[] bytes = file.GetLimitedJpegBytes(PhotoLimitBytes, PhotoLimitSize);
            if(bytes.Length > 1.Mega())
            {
                Program.ThrowException($"The image exceeds limit. ({PhotoLimitBytes / 1.Mega()}MB)");
            }

            // The title swaps the extension for ".jpg" to match the bytes, so "crack.png" becomes
            // "crack.jpg".
            var pfInfo = new McAccident2FileInfo()
            {
                CreatedDate = DateTimeOffset.Now,
                Type = McAccident2DocumentType.Inspect,
                DataBytes = bytes,
                Title = file.ToFile().NameWithoutExtension() + ".jpg",
            };
            var thumb = bytes.GetThumb(ThumbSize);

            Photos.Add(new PhotoListItem(thumb, pfInfo));
            editor.Update(false);
        }

        private void dgvPhotos_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            // Only clicks on the delete column act. A row whose tag is not a PhotoListItem is
            // ignored.
            if(e.ColumnIndex == this.colDel.Index)
            {
                var item = dgvPhotos.Rows[e.RowIndex].TagOrDefault<PhotoListItem>();
                if (item is null) return;
                Photos.Remove(item);
                editor.Update(false);
            }
        }

        /// <summary>
        /// Pushes the controls into Request before validation, so CheckValidate sees the typed
        /// values. The confirmation comes before any service call.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            editor.Update();
            CheckValidate();

            string mes = ResStr(22);
            var mesList2 = new List<string>();
            {
                // With no recipients the message gains a warning line. For example: resource 22, a
                // new line, resource 23, a new line, then "* " and the mail panel title.
                if (Request.Mails.IsEmpty)
                {
                    mesList2.Add(pnlMails.Text ?? "");
                }
            }
            if(mesList2.Any())
            {
                mes += "\n" + ResStr(23) + $"\n{mesList2.ToList(x => "* " + x).JoinCRLF()}";
            }

            MsgBox.Show(mes, Program.Name, MsgBoxButtons.OKCancel).IfNotOkThenCancel();

            UpdateMcAccident2InfoResult res = Skin.Progress(ResStr(24), () =>
            {
                McAccident2DocsEditInfo docsEdit = new McAccident2DocsEditInfo()
                {
                    AddDocs = Photos.ToList(x => x.Info),
                };
                UpdateMcAccident2InfoArgs args = new()
                {
                    Accident = Info,
                    DocsEdit = docsEdit,
                };
                return Program.Viewer.Service.UpdateMcAccident2Info(args);
            });
            // The service result replaces Info, so Request now refers to the returned request.
            Info = res.Accident;

            Config.Mails.CopyFrom(Request.Mails);

            // Setting DialogResult closes the modal dialog with OK.
            DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            MsgBox.Show(ResStr(25), Program.Name, MsgBoxButtons.OKCancel).IfNotOkThenCancel();

            DialogResult = DialogResult.Cancel;
        }

        private void btnMailAdd_Click(object sender, EventArgs e)
        {
            // Offers only the groups that are not already selected.
            var mailGroupList = Seq.MailGroups.Values.Where(x => !Request.Mails.GroupIdList.Contains(x.Id)).ToList();

            var frm = new MailAddressInputAndGroupSelectForm(Request.Mails.AddressList, mailGroupList);
            frm.ShowDialogAndDispose(this).IfNotOkThenCancel();
            // Returns if the user confirms without entering any address or group.
            if (frm.InputAddresses.IsNullOrEmpty() && frm.SelectedGroupIds.IsNullOrEmpty())
            {
                return;
            }

            Request.Mails.AddressList.AddRange(frm.InputAddresses);
            Request.Mails.GroupIdList.AddRange(frm.SelectedGroupIds);

            editor.Update();
        }

        private void btnMailDel_Click(object sender, EventArgs e)
        {
            var item = SelectedMailItem;
            if (MsgBox.Show(ResStr(26).FormatStr(item.Address), Program.Name, MsgBoxButtons.OKCancel).IsNotOk())
            {
                return;
            }

            // A group row is removed by its id and an address row by its text. List.Remove deletes
            // only the first match.
            if (item.IsGroup)
            {
                Request.Mails.GroupIdList.Remove(item.Group.Id);
            }
            else
            {
                Request.Mails.AddressList.Remove(item.Address);
            }

            editor.Update(false);
        }

        /// <summary>
        /// Returns the tag of the first selected row, or null when nothing is selected.
        /// </summary>
        private MailListItem SelectedMailItem => dgvMail.SelectedRows.ToList().FirstOrDefault()?.TagOrDefault<MailListItem>();

        private record MailListItem(string Address, MailGroupInfo Group)
        {
            public bool IsGroup => Group != null;
        }

        private void btnSelectMc_Click(object sender, EventArgs e)
        {
            var allList = Seq.AllMcs.Values.ToList();
            // When everything is selected no item is preselected. The list excludes machines whose
            // MajorType is virtual, and a cancelled selection leaves Mc unchanged.
            MachineInfo defMc = InternalMixIn.IsAllSelect(Mc).Not() ? Mc : null;
            if ((defMc = allList.SelectItem(this, defMc, true, mc => mc.MajorType.IsVirtual().Not()).IfNullThenCancel()) is null) return;

            this.Mc = defMc;
            editor.Update(false);
        }

            private static string ResStr(int no)
        {
            // Strings are looked up by this form's class name and the given number.
            return ViewerPlugin.ResStr.Get(nameof(McAccident2RequestForm), no);
        }
    }
}

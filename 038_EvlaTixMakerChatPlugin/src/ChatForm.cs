/*
 * A chat window (an MDI child) for one ChatSeq. The left list shows the sequence's threads, and
 * the main area shows the selected thread's machine and requester details and its messages. A
 * draft, MessageSendInfo, is bound to the editor controls through the EditorFlow that Flow builds;
 * the editor's ConfigToCtl, CtlToConfig and Validate events route into it. Editor.Update() is
 * called after user input and before sending, while Update(false) is called after the draft is
 * replaced or cleared. A TimerWork runs every 10 seconds to refresh the sequence and redraw. Draw
 * marshals onto the UI thread and suppresses its exceptions through Skin.ExceptionIgnore.
 */
using System;
using System.Linq;
using System.Windows.Forms;

using EvlaTix.KMLib.Forms;

using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Chats;
using Ralvero.Common;
using System.ComponentModel.Design;

namespace EvlaTix.MakerChatPlugin
{
    partial class ChatForm : MdiChildFormBase
    {
        #region Main

        /// <summary>
        /// Sequence whose threads, selected thread and messages are displayed; it is assigned once
        /// in the constructor.
        /// </summary>
        ChatSeq Seq { get; }
        ControlList<ThreadView> ThreadViews { get; }
        TimerWork Work { get; }
        /// <summary>
        /// Draft message the editor controls read from and write to; ClearEditor swaps in a new
        /// instance when the thread changes.
        /// </summary>
        MessageSendInfo MessageSendInfo { get; set; }
        /// <summary>
        /// Invoked at the start of the next editor_CtlToConfig and then set to null, so it runs at
        /// most once per assignment.
        /// </summary>
        System.Action CtlToConfigOnceAction { get; set; }

        #region Obsolete("Use another constructor!!!")
        [Obsolete("Use another constructor!!!")]
        public ChatForm() : this(null) { }
        #endregion

        /// <summary>
        /// In design mode the constructor returns right after InitializeComponent, leaving Seq,
        /// ThreadViews and Work unset. Seq must be assigned before MessageSendInfo is created and
        /// before Draw, because both read it.
        /// </summary>
        public ChatForm(ChatSeq seq)
        {
            InitializeComponent();

            // 2022/10/19 デザインモード時には動かさない。
            if (Program.IsDesignMode) { return; }

            // 2020/06/09 クリック音を出す
            Gui.Init(this);

            this.SetDoubleBuffered(true, true);
            this.ChangeFont();
            this.RefreshTabIndex();

            dgvAttachments.BorderColor = Gui.LightBackColor;

            // リソース文字列を入れる
            label10.Text = ResStr(4); // ||設備名||
            label9.Text = ResStr(5); // ||機番||
            label11.Text = ResStr(6); // ||版数||
            label2.Text = ResStr(7); // ||場所||
            label3.Text = ResStr(8); // ||依頼者TELL||
            label5.Text = ResStr(9); // ||依頼者メールアドレス||
            label7.Text = ResStr(10); // ||依頼者名||
            this.ConfigTitle = ResStr(11); // ||問い合わせ一覧||
            btnAttachmentsAdd.Text = ResStr(13); // ||添付ファイル選択||
            this.toolTip.SetToolTip(this.btnSend, ResStr(14)); // ||メッセージ送信||

            // The name comes from the static ChatSeq.GetName, not from the seq argument.
            Text = ChatSeq.GetName();
            ExInfo.TextJp = ChatSeq.GetName("JP");

            // 対象
            this.Seq = seq;

            // マスタは持たずに、都度設定情報を取り込む方式とする。2022/3/23
            this.MessageSendInfo = new MessageSendInfo(Seq);

            // 履歴
            this.ThreadViews = new ControlList<ThreadView>(this.pnlThreads);
            // Each pooled ThreadView is docked top with 3 px padding and gets the click handler;
            // CtlTermMathod detaches that handler when the control leaves the pool.
            this.ThreadViews.CtlInitMathod = (x) =>
            {
                x.Dock = DockStyle.Top;
                x.Padding = new Padding(3);
                x.Click += threadView_Click;
            };
            this.ThreadViews.CtlTermMathod = (x) =>
            {
                x.Click -= threadView_Click;
            };

            Draw();

            // エディタの初期化 2022/3/23
            this.editor.Update(false);

            // Calls DoWork every 10 seconds.
            Work = new TimerWork(10.Sec(), DoWork);
        }
        
        #region MenuId
        public override string MenuId => ViewerPlugin.MenuId;
        #endregion

        #region DoWork
        /// <summary>
        /// Skips refreshing entirely while this form is not among the viewer's active MDI children.
        /// </summary>
        void DoWork()
        {
            // アクティブでないときは処理しない。
            if (!Program.Viewer.ActiveMdiChildren.Contains(this)) { return; }

            // 問い合わせを最新化する
            Seq.Refresh();

            // 履歴を最新化する
            // 2021/09/04 問い合わせが追加されても、履歴リストビューの再描画をしない不具合対応
            Draw();
        }
        #endregion

        #region threadView_Click
        /// <summary>
        /// The ChatThread comes from the Tag that Draw sets on each ThreadView.
        /// </summary>
        void threadView_Click(object sender, EventArgs e)
        {
            var ctl = sender as ThreadView;
            if (ctl == null) { return; }

            // 選択中の問い合わせを変更する
            Seq.SetSelectedThread(ctl.TagOrDefault<ChatThread>(), false);
            Draw();
        }
        #endregion

        #region Draw
        /// <summary>
        /// Resizes the pooled ThreadViews to the thread count and rebinds each one in order. When
        /// the count already matches, the rebinding runs directly; otherwise it runs through
        /// doubleBufferPanel.Execute. It then fills the header labels, hides pnlMain while the
        /// selected thread is not Valid, and disables the editor when no message can be added.
        /// </summary>
        public void Draw()
        {
            this.InvokeIfRequired(() =>
            {
                Skin.ExceptionIgnore(() =>
                {
                    void action()
                    {
                        // 履歴を作る
                        this.ThreadViews.Resize(Seq.Threads.Count);
                        foreach (var (thread, i) in Seq.Threads.AndIndex())
                        {
                            var ctl = this.ThreadViews[i];
                            ctl.Tag = thread;
                            ctl.Thread = thread;
                            // Selection is matched by Id, so a different instance with the same Id
                            // is still highlighted.
                            ctl.IsSelected = thread.Id == Seq.SelectedThread.Id; // ユーザが変えることもできる
                            ctl.Draw();
                        }
                    }

                    if (this.ThreadViews.Count == Seq.Threads.Count)
                    {
                        action();
                    }
                    else
                    {
                        doubleBufferPanel.Execute(action);
                    }

                    var mcInfo = Seq.SelectedThread.McInfo;

                    // Location parts are joined with " - ".
                    lblLocation.Text = mcInfo.McStr(" - ");
                    lblMachineName.Text = mcInfo.Name;
                    lblSerialNo.Text = mcInfo.SerialNo;
                    lblControllerVersion.Text = mcInfo.ControllerVersion;

                    lblCreaterName.Text = Seq.SelectedThread.CreaterName;
                    lblCreaterMailAddress.Text = Seq.SelectedThread.CreaterMailAddress;
                    lblCreaterTell.Text = Seq.SelectedThread.CreaterTell;

                    // 2023/01/28 最初の問い合わせが入力されるまで、閲覧も投稿もできないようにする
                    pnlMain.Visible = Seq.SelectedThread.Valid;
                    messages.Draw(Seq.Messages, Seq.SelectedThread);

                    // 2021/10/02 追加発行できない場合は、編集不可にする
                    pnlEditor.Enabled = Seq.IsMessageAddable;
                });
            });
        }
        #endregion

        #region DrawAll
        /// <summary>
        /// Pulls the current editor state first, then redraws.
        /// </summary>
        public void DrawAll()
        {
            this.InvokeIfRequired(() =>
            {
                this.editor.Update();
                Draw();
            });
        }
        #endregion

        /// <summary>
        /// Order matters: Update() captures the text, state and attachments into the draft before
        /// AddMessage sends it. Update(false) then pushes the partly cleared draft back to the
        /// controls.
        /// </summary>
        private void btnSend_Click(object sender, EventArgs e)
        {
            this.editor.Update(); // 2022/03/23

            // メッセージを送信する
            Seq.AddMessage(this.MessageSendInfo);

            // Only Text and Attachments are reset; the chosen state carries over to the next
            // message.
            this.MessageSendInfo.Text = ""; // 文字列だけ初期化。2022/3/23
            this.MessageSendInfo.Attachments.Clear();

            this.editor.Update(false);
            Draw();
        }

        /// <summary>
        /// Replacing the draft also resets the state radio buttons, because the next ConfigToCtl
        /// reads the new instance.
        /// </summary>
        public void OnThreadChanged()
        {
            this.InvokeIfRequired(() =>
            {
                ClearEditor();
                this.editor.Update(false); // 2022/3/23 画面クリア
                Draw();
                this.Refresh();
            });
        }

        /// <summary>
        /// エディタの情報を初期化する。
        /// 特に、ラジオボタンの選択状態を初期化しておく、
        /// </summary>
        private void ClearEditor()
        {
            this.MessageSendInfo = new MessageSendInfo(Seq);
        }

        #region Flow
        /// <summary>
        /// Rebuilt on every access, so it always binds whichever MessageSendInfo is current.
        /// ConfigToCtl steps run in the order they are added.
        /// </summary>
        EditorFlow<MessageSendInfo> Flow
        {
            get
            {
                var flow = new EditorFlow<MessageSendInfo>(this.MessageSendInfo);

                flow.AddConfigToCtl(() =>
                {
                    foreach (var c in this.CreateControlList<StateRadioButton>(true))
                    {
                        // A button is checked only when its state equals the draft's state;
                        // CanChangeState decides whether it may be checked.
                        c.Checked = this.MessageSendInfo.State == c.State;
                        c.CanCheck = this.MessageSendInfo.CanChangeState(c.State);
                    }
                });

                flow.AddCtlToConfig(() =>
                {
                    // Only a checked button whose state differs from the previous one writes to
                    // the draft. An unchanged selection leaves State as it was.
                    var tmp = this.MessageSendInfo.State;
                    foreach (var c in this.CreateControlList<StateRadioButton>(true))
                    {
                        // ユーザが操作した時だけ代入する
                        if (!c.Checked) { continue; }
                        if (c.State == tmp) { continue; }

                        this.MessageSendInfo.State = c.State;
                    }
                });

                // 吹き出しをくっつけたいコントロールは集約する必要あり。
                flow.AddConfigToCtl(() =>
                {
                    var rdo = this.CreateControlList<StateRadioButton>(true).FirstOrDefault(x => x.Checked);
                    this.pnlMessageLine.Visible = rdo != null;

                    // Centers the pointer under the checked button. For example, with the parent
                    // height 15, rdoState2 at Left 195 and Width 170 gives 195 + 85 - 15 = 265.
                    // Width 30 then spans 265 to 295, centered on 280.
                    int left = rdo == null ? 0 : rdo.Left + rdo.Width / 2 - this.pnlMessageLine.Parent.Height;
                    this.pnlMessageLine.Location = new System.Drawing.Point(left, 0);
                    this.pnlMessageLine.Size = new System.Drawing.Size(pnlMessageLine.Parent.Height * 2, pnlMessageLine.Parent.Height);
                });

                flow.Add(txtMsg, x => x.Text);

                flow.AddConfigToCtl(() =>
                {
                    // Rows mirror Attachments by index; dgvAttachments_CellClick relies on that
                    // mapping.
                    this.dgvAttachments.RefreshRows(this.MessageSendInfo.Attachments, (row, attachment) =>
                    {
                        row.Cell(colFileName).Value = attachment.fileName;
                        row.Cell(colRemove).Value = Properties.Resources.Cancel20.Invert();
                    });
                });

                return flow;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// The one-shot action runs before the controls are copied into the draft.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // 一度だけ実行される
            CtlToConfigOnceAction?.Invoke();
            CtlToConfigOnceAction = null;

            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            this.MessageSendInfo.Validate();
        }

        /// <summary>
        /// Wired to txtMsg.Validated and to every state button's CheckedChanged.
        /// </summary>
        private void ctl_Changed(object sender, EventArgs e)
        {
            // エディタのところで Validated にしてるので、変更即時じゃないイベントもここに来る
            editor.Update();
        }
        #endregion


        #region ResStr
        /// <summary>
        /// Looks up a resource string keyed by this class's name and the given number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChatForm), no);
        #endregion

        private void btnAttachmentsAdd_Click(object sender, EventArgs e)
        {
            // 選択
            var files = Environment.SpecialFolder.Desktop.Dir().GetFile(" ").SelectReadFiles(this, "*", true);
            if (files.IsNullOrEmpty()) { return; }

            // Each file is read fully into memory and appended as a (name, bytes) pair; duplicates
            // are not checked.
            foreach (var file in files)
            {
                byte[] bytes = file.ReadAllBytes();
                this.MessageSendInfo.Attachments.Add((file.Name, bytes));
            }

            DrawAll();
        }

        private void dgvAttachments_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }

        /// <summary>
        /// RowIndex is -1 for the header row, hence the &gt;= 0 checks. A row's index is the
        /// attachment's index in the draft.
        /// </summary>
        private void dgvAttachments_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex >= 0 && e.ColumnIndex == colFileName.Index)
            {
                var (fileName, bytes) = this.MessageSendInfo.Attachments[e.RowIndex];

                Seq.OpenAttachment(fileName, bytes);
            }
            if (e.RowIndex >= 0 && e.ColumnIndex == colRemove.Index)
            {
                // After removal, DrawAll rebuilds the grid so that row indices match the list
                // again.
                this.MessageSendInfo.Attachments.RemoveAt(e.RowIndex);
                DrawAll();
            }
        }
        #endregion
    }
}

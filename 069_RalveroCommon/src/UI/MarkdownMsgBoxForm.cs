/*
 * Shows a MarkdownMsgBox as rendered markdown above a button row. On Load it copies the box's
 * title, style sheet, zoom, size and buttons into the controls. It writes the clicked button back
 * into MsgBox.Result before closing. TopMost is reapplied on Load, Shown, Activated and by the
 * one-second timer, so the window follows changes to MsgBox.TopMost.
 */
using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    internal partial class MarkdownMsgBoxForm : DialogBase
    {
        public MarkdownMsgBox MsgBox { get; set; } = new MarkdownMsgBox("", "", MsgBoxButtons.OK);

        
        public MarkdownMsgBoxForm()
        {
            InitializeComponent();
            this.ChangeFont();
        }

        private void MarkdownMsgBoxForm_Load(object sender, EventArgs e)
        {
            this.Text = MsgBox.Title;

            // Clearing first makes the next assignment a real change, so the window is raised
            // again even when TopMost was already true.
            this.TopMost = false;
            this.TopMost = MsgBox.TopMost;

            markdownView.StyleSheet = MsgBox.StyleSheet;
            markdownView.ScrollBarsEnabled = MsgBox.ScrollBarsEnabled;
            markdownView.Text = MsgBox.Message;
            markdownView.Zoom = MsgBox.Zoom;

            ButtonMenu.Visible = MsgBox.Buttons != MsgBoxButtons.None;
            ButtonMenu.Init(MsgBox.Buttons);
            // If the window is closed without a button click, MsgBox.Result keeps the value the
            // menu holds after Init.
            MsgBox.Result = ButtonMenu.Result;
            
            this.Size = MsgBox.Size;
            // Centred on the main screen, then on the window it is shown over (Mono's CenterToParent
            // moves a box with no Owner nowhere).
            this.MoveCenterToMainScreen();
            if(this.Owner != null || this.Modal)
            {
                this.CenterToParent();
            }
        }

        private void MarkdownMsgBoxForm_Activated(object sender, EventArgs e)
        {
            this.TopMost = MsgBox.TopMost;
        }

        private void MarkdownMsgBoxForm_Shown(object sender, EventArgs e)
        {
            this.TopMost = false;
            this.TopMost = MsgBox.TopMost;
        }

        private void tmrRefresh_Tick(object sender, EventArgs e)
        {
            // Only assigns on a mismatch, so the timer does not reapply TopMost every second.
            if (this.TopMost != MsgBox.TopMost) this.TopMost = MsgBox.TopMost;
        }

        private void ButtonMenu_ButtonClick(object sender, EventArgs e)
        {
            MsgBox.Result = ButtonMenu.Result;
            this.Close();
        }
    }
}

/*
 * A text box that cannot be edited but keeps a white background and an arrow cursor. Each time it
 * gains focus, it hides the caret through user32 HideCaret.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.ComponentModel;

namespace RobotRemoteControl.MyForm.Parts
{
    public class ReadOnlyTextBox : TextBox
    {
        private IContainer components;

        [DllImport("user32.dll")]
        private static extern bool HideCaret(nint hWnd);

        /// <summary>
        /// Adds nothing to the base painting.
        /// </summary>
        protected override void OnPaint(PaintEventArgs pe)
        {
            base.OnPaint(pe);
        }

        public ReadOnlyTextBox()
        {
            InitializeComponent();
            //テキストボックスを読み取り専用をONにして、入力できないようにする
            this.ReadOnly = true;
            // Overrides the grey background a read-only TextBox would otherwise get, so it looks
            // like an ordinary field.
            this.BackColor = System.Drawing.Color.White;
            this.GotFocus += new EventHandler(TextBoxGotFocus);
            //マウスポインタを矢印にする
            this.Cursor = Cursors.Arrow;
        }

        /// <summary>
        /// Runs on every focus gain because the caret is created again each time the box receives
        /// focus.
        /// </summary>
        private void TextBoxGotFocus(object sender, EventArgs args)
        {
            //テキストボックスを読み取り専用モードでも現れるキャレットをWindows APIを使って非表示にする
            HideCaret(this.Handle);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            components = new Container();
        }
    }
}

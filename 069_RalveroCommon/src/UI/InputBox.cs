/*
 * Shows a modal prompt with a message label, a text box and a button row, and returns which button
 * closed it, writing the typed text back to the caller's ref string only on OK. Show copies the
 * public settings onto a new InputBoxForm, sizes it around the message, and then blocks in the
 * dialog. Button_Click is the only path that records the text and result: an OK-type click must
 * first pass CheckTextFunc, or the dialog stays open. The generic overloads build CheckTextFunc
 * from a round trip through IniBase, so only text convertible to T is accepted.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public class InputBox
    {
        public InputBox()
        {
            // The title defaults to a string resource, and every input is accepted until a caller
            // sets CheckTextFunc.
            Title = ResStr(1);//タイトル
            CheckTextFunc = _ => true;
        }

        /// <summary>
        /// Starting with an empty handler lets Load be raised without a null check.
        /// </summary>
        public event EventHandler Load = (_, __) => { };

        private InputBoxForm mFrm;
        private MsgBoxButtons mResult;

        public bool IsPassword;
        public bool TopMost;
        public Func<string, bool> CheckTextFunc;

        private string mText = "";
        public string Message = "";
        public string Title = "";
        public MsgBoxButtons Buttons = MsgBoxButtons.OKCancel;
        public Color BackColor = ControlMixIn.DefaultControlColor;
        public Color ForeColor = Color.Black;
        /// <summary>
        /// 32767 is also the default limit of a WinForms TextBox.
        /// </summary>
        public int MaxLength = 32767;
        public bool EmptyEnabled{ get; set; } = true;

        /* メソッド */
        public MsgBoxButtons Show(ref string text)
        {
            // mText carries the text into the form here, and Button_Click brings it back.
            mText = text;
            InitForms();
            InitButtons();

            mFrm.lblMsg.PerformLayout();

            // The message panel is the label's measured height plus 10 px.
            mFrm.pnlMsgOuter.Height = mFrm.lblMsg.Height+10;
            // Adds the border width (Width - ClientSize.Width), the form padding, the label width
            // and a 10 px margin. With 16 px of border, 10 + 10 padding and a 700 px label, this
            // gives 746, so MinimumSize becomes 746 x 100.
            int workWidth = mFrm.Width - mFrm.ClientSize.Width+mFrm.Padding.Left+mFrm.Padding.Right+mFrm.lblMsg.Width+10;
            mFrm.MinimumSize = new Size(Math.Max(workWidth, 600), 100);

            // Auto sizing is turned off only after the measurements above have used the label's
            // size.
            mFrm.lblMsg.AutoSize = false;


            mFrm.ShowDialogAndDispose();
            // mResult is still the value InitButtons read if the dialog closed without
            // Button_Click accepting a click.
            if (mResult.IsOk())
            {
                text = mText;
            }
            return mResult;
        }
        public static MsgBoxButtons Show(string message, ref string text)
        {
            return new InputBox { Message = message }.Show(ref text);
        }
        public static MsgBoxButtons Show(string message, string title, ref string text)
        {
            return new InputBox { Message = message, Title=title }.Show(ref text);
        }
        public static MsgBoxButtons Show(string message, string title, MsgBoxButtons button, ref string text)
        {
            return new InputBox
            {
                Message = message,
                Title = title,
                Buttons = button
            }.Show(ref text);
        }
        public static MsgBoxButtons Show(string message, string title, MsgBoxButtons button, bool isPassword, ref string text)
        {
            return new InputBox
            {
                Message = message,
                Title = title,
                Buttons = button,
                IsPassword = isPassword
            }.Show(ref text);
        }


        /// <summary>引数で指定した値の文字が入力できるInputBoxを表示する</summary>
        /// <returns>OK(もしくは未入力)を押した場合は入力された値、キャンセルを押した場合は引数と同じ値が返る</returns>
        public static T Show<T>(T defaultValue, string message, string title = null)
        {
            InputBox inputbox = new InputBox();
            inputbox.Message = message;
            if (title != null) inputbox.Title = title;
            inputbox.CheckTextFunc = text =>
            {
                // The text counts as correct when Skin.ExceptionResult reports that converting it
                // to T succeeded. Otherwise a top-most message is shown, and Button_Click keeps
                // the dialog open.
                bool isCorrect = Skin.ExceptionResult(() => IniBase.StrToT<T>(text));
                if (BoolMixIn.Not(isCorrect)) MsgBox.ShowTopMost("入力内容に問題があります。");
                return isCorrect;
            };
            string txt = IniBase.TToStr(defaultValue);
            inputbox.Show(ref txt).IfNotOkThenCancel();
            // On OK, txt holds text that already passed CheckTextFunc, so this conversion repeats
            // one that was validated.
            return IniBase.StrToT<T>(txt);
        }

        /// <summary>
        /// Null until the first Show, and afterwards the form built by the latest Show.
        /// </summary>
        public Form Form { get { return mFrm; } }

        /* ToTopMost */
        public static MsgBoxButtons ShowTopMost(string message, ref string text)
        {
            return new InputBox
            {
                Message = message,
                TopMost = true
            }.Show(ref text);
        }
        public static MsgBoxButtons ShowTopMost(string message, string title, ref string text)
        {
            return new InputBox
            {
                Message = message,
                Title = title,
                TopMost = true
            }.Show(ref text);
        }
        public static MsgBoxButtons ShowTopMost(string message, string title, MsgBoxButtons button, ref string text)
        {
            return new InputBox
            {
                Message = message,
                Title = title,
                Buttons = button,
                TopMost = true
            }.Show(ref text);
        }
        public static MsgBoxButtons ShowTopMost(string message, string title, MsgBoxButtons button, bool isPassword, ref string text)
        {
            return new InputBox
            {
                Message = message,
                Title = title,
                Buttons = button,
                IsPassword = isPassword,
                TopMost = true
            }.Show(ref text);
        }
        public static T ShowTopMost<T>(T defaultValue, string message, string title = null)
        {
            var inputbox= new InputBox();
            inputbox.Message = message; ;
            // Unlike Show<T>, a null title is assigned as is.
            inputbox.Title = title;
            inputbox.TopMost = true;
            inputbox.CheckTextFunc = text =>
            {
                bool isCorrect = Skin.ExceptionResult(() => IniBase.StrToT<T>(text));
                if (BoolMixIn.Not(isCorrect)) MsgBox.ShowTopMost("入力内容に問題があります。");
                return isCorrect;
            };
            string txt = IniBase.TToStr(defaultValue);
            inputbox.Show(ref txt).IfNotOkThenCancel();
            return IniBase.StrToT<T>(txt);
        }

        /* 以降Private */
        private void InitForms()
        {
            mFrm = new InputBoxForm();
            mFrm.Load += mFrm_Load;
            mFrm.BackColor = BackColor;
            mFrm.TopMostFlag = TopMost;
            mFrm.Text = Title;
            mFrm.lblMsg.Text = Message;
            mFrm.lblMsg.ForeColor=ForeColor;
            // The character is cleared first so the text box shows plain text whenever IsPassword
            // is false.
            mFrm.txtInput.PasswordChar = '\0';
            if (IsPassword) mFrm.txtInput.PasswordChar = '*';
            mFrm.txtInput.UseSystemPasswordChar = IsPassword;
            mFrm.txtInput.Text = mText;
            mFrm.txtInput.MaxLength = MaxLength;
            mFrm.EmptyEnabled = EmptyEnabled;
        }
        private void mFrm_Load(object sender, EventArgs e)
        {
            // The handler removes itself, so the public Load fires once per form.
            mFrm.Load -= mFrm_Load;
            Load(this, EventArgs.Empty);
        }
        private void InitButtons()
        {
            mFrm.ButtonMenu.Init(Buttons);
            mFrm.ButtonMenu.ButtonClick += new EventHandler(Button_Click);
            mResult = mFrm.ButtonMenu.Result;
        }
        /// <summary>
        /// Each button click ends up here. An OK-type result whose text fails CheckTextFunc returns
        /// early, which leaves the form open and the handler attached, so the next click is checked
        /// again.
        /// </summary>
        private void Button_Click(object sender, EventArgs e)
        {
            mText = mFrm.txtInput.Text;
            if (mFrm.ButtonMenu.Result.IsOk() && !CheckTextFunc(mText)) return;
            mFrm.ButtonMenu.ButtonClick -= Button_Click;
            mResult = mFrm.ButtonMenu.Result;
            mFrm.Close();
        }
        /// <summary>
        /// Presses a button in code. mFrm exists only once Show has built the form, so this works
        /// from a Load handler or while the dialog is open.
        /// </summary>
        public void Click(MsgBoxButtons btn)
        {
            mFrm.ButtonMenu.ClickButton(btn);
        }


        private static string ResStr(int no)
        {
            return ResString.GetStr("UI_InputBox", no);
        }
    }
}

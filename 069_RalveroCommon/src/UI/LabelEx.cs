/*
 * Paints a WinForms label entirely by itself so that it can add a drop shadow, a two-colour
 * gradient on the text, and its own WordWrap switch. OnPaint draws the image, then the shadow,
 * then the text. Plain text goes through TextRenderer using the TextFormatFlags property. Gradient
 * text goes through GDI+ DrawString with a StringFormat that CreateStringFormat builds from the
 * same settings. The property setters repaint only when a value actually changes.
 */
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using Ralvero.Common.Data;
using System.Drawing.Text;
using System.ComponentModel;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class LabelEx : Label
    {
        /// <summary>
        /// Empty means no gradient, and so does a colour with the same ARGB as ForeColor.
        /// </summary>
        private Color mForeColor2 = Color.Empty;
        private LinearGradientMode mGradientMode = LinearGradientMode.ForwardDiagonal;
        /// <summary>
        /// Empty or Transparent means no shadow is drawn.
        /// </summary>
        private Color mShadowColor = Color.Empty;
        /// <summary>
        /// Moves the shadow 4 px right and 4 px down by default.
        /// </summary>
        private Point mShadowOffset = new Point(4,4);
        private bool _WordWrap = true;

        public LabelEx()
        {
            // UserPaint hands all drawing to the overrides below, and DoubleBuffer with
            // AllPaintingInWmPaint paints off-screen in a single pass to avoid flicker.
            this.SetStyle(ControlStyles.DoubleBuffer | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            // The base call runs first, and the solid fill then covers whatever it drew whenever a
            // real BackColor is set.
            base.OnPaintBackground(e);
            //■BackColorが透明なら親コントロールの描かれた背景を描く
            if (BackColor != Color.Transparent && BackColor != Color.Empty)
                using (SolidBrush backBrush = new SolidBrush(BackColor))
                    e.Graphics.FillRectangle(backBrush, this.ClientRectangle);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // Shrinks the drawing area by the padding: a 100 x 40 label with a padding of 5 gives
            // (5, 5, 90, 30).
            Rectangle clientRect = this.ClientRectangle;
            clientRect.X += Padding.Left;
            clientRect.Y += Padding.Top;
            clientRect.Width -= Padding.Horizontal;
            clientRect.Height -= Padding.Vertical;

            //画像の表示
            ImageAnimator.UpdateFrames();
            Image image = this.Image;
            if (image != null)
                DrawImage(e.Graphics, image, clientRect, RtlTranslateAlignment(ImageAlign));

            //文字の表示
            if (this.Enabled)
            {
                //影
                Rectangle shadowRect = clientRect;
                // The shadow is drawn before the text so that the text lands on top of it.
                shadowRect.Offset(mShadowOffset.X, mShadowOffset.Y);
                if (mShadowColor!=Color.Transparent && mShadowColor!=Color.Empty)
                    TextRenderer.DrawText(e.Graphics, this.Text, this.Font, shadowRect, mShadowColor, TextFormatFlags);
                //文字の表示
                if (mForeColor2 == Color.Empty || mForeColor2.ToArgb() == this.ForeColor.ToArgb())
                    TextRenderer.DrawText(e.Graphics, this.Text, this.Font, clientRect, this.ForeColor, TextFormatFlags);
                else
                {
                    // The gradient spans the whole ClientRectangle, not the padded one, and runs
                    // from ForeColor2 to ForeColor. TextRenderer cannot use a brush, so this
                    // branch uses DrawString.
                    using (StringFormat sf = CreateStringFormat())
                    using (LinearGradientBrush lgBrush = new LinearGradientBrush(ClientRectangle, mForeColor2, this.ForeColor, mGradientMode))
                        e.Graphics.DrawString(this.Text, this.Font, lgBrush, clientRect, sf);
                }
            }
            else
            {
                //文字の表示(無効)
                if (UseCompatibleTextRendering)
                    ControlPaint.DrawStringDisabled(e.Graphics, Text, Font, SystemColors.Control,clientRect,TextFormatFlags);
                else
                {
                    // Disabled text gets its colour from the background rather than from
                    // ForeColor.
                    Color disabledTextColor = DisabledTextColor(this.BackColor);
                    TextRenderer.DrawText(e.Graphics, this.Text, Font, clientRect, disabledTextColor, TextFormatFlags);
                }
            }
        }

        private static Color DisabledTextColor(Color backColor)
        {
            // High-contrast mode always uses the system GrayText colour.
            if (SystemInformation.HighContrast)
                return SystemColors.GrayText;
            
            Color disabledTextColor = SystemColors.ControlDark;
            // ControlDark is used unless the background's ColorXyz Y is lower than that of
            // SystemColors.Control, in which case a darkened shade of the background is used
            // instead.
            if (new ColorXyz(backColor).Y < new ColorXyz(SystemColors.Control).Y)
                disabledTextColor = ControlPaint.Dark(backColor);
            return disabledTextColor;
        }

        //文字の整形
        public TextFormatFlags TextFormatFlags
        {
            get
            {
                // Shared by the shadow, plain and disabled drawing, and it uses this class's
                // WordWrap.
                return TextAlign.ToTextFormatFlags(RightToLeft, AutoEllipsis, UseMnemonic, WordWrap);
            }
        }

        private StringFormat CreateStringFormat()
        {
            return CreateStringFormat(this, TextAlign, this.AutoEllipsis, this.UseMnemonic);
        }
        /// <summary>
        /// Mirrors the TextFormatFlags options in GDI+ terms for the gradient path: right-to-left,
        /// ellipsis with LineLimit so only whole lines are shown, no hotkey prefix, trailing spaces
        /// on AutoSize, and NoWrap.
        /// </summary>
        private StringFormat CreateStringFormat(Control ctl, ContentAlignment textAlign, bool showEllipsis, bool useMnemonic)
        {
            StringFormat stringFormat = StringFormatForAlignment(textAlign);
			if (ctl.RightToLeft == RightToLeft.Yes)
			{
                stringFormat.FormatFlags |= StringFormatFlags.DirectionRightToLeft;
			}
			if (showEllipsis)
			{
                stringFormat.Trimming = StringTrimming.EllipsisCharacter;
                stringFormat.FormatFlags |= StringFormatFlags.LineLimit;
			}
			if (!useMnemonic)
			{
                stringFormat.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.None;
			}
			if (ctl.AutoSize)
			{
				stringFormat.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
			}
            if (!WordWrap)
			{
                stringFormat.FormatFlags |= StringFormatFlags.NoWrap;
			}
			
                        
			return stringFormat;
        }

        private StringFormat StringFormatForAlignment(ContentAlignment align)
        {
            return new StringFormat
            {
                Alignment = this.TranslateAlignment(align),
                LineAlignment = this.TranslateLineAlignment(align)
            };
        }
        /// <summary>
        /// Maps the column of a ContentAlignment: Right gives Far, Center gives Center, and Left
        /// gives Near. With TranslateLineAlignment, MiddleRight becomes Far horizontally and Center
        /// vertically.
        /// </summary>
        private StringAlignment TranslateAlignment(ContentAlignment align)
        {
            if (align == ContentAlignment.BottomRight || align == ContentAlignment.MiddleRight || align == ContentAlignment.TopRight)
                return StringAlignment.Far;
            if (align == ContentAlignment.BottomCenter || align == ContentAlignment.MiddleCenter || align == ContentAlignment.TopCenter)
                return StringAlignment.Center;
            return StringAlignment.Near;
        }

        /// <summary>
        /// Maps the row the same way: Bottom gives Far, Middle gives Center, and Top gives Near.
        /// </summary>
        private StringAlignment TranslateLineAlignment(ContentAlignment align)
        {
            if (align == ContentAlignment.BottomCenter || align == ContentAlignment.BottomLeft || align == ContentAlignment.BottomRight)
                return StringAlignment.Far;
            if (align == ContentAlignment.MiddleCenter || align == ContentAlignment.MiddleLeft || align == ContentAlignment.MiddleRight)
                return StringAlignment.Center;
            return StringAlignment.Near;
        }

        public Color ForeColor2
        {
            get { return mForeColor2; }
            set
            {
                // Returning early on an unchanged value skips a needless repaint. The other
                // setters follow the same pattern.
                if (mForeColor2 == value) return;
                mForeColor2 = value;
                Invalidate();
            }
        }
        public LinearGradientMode GradientMode
        {
            get{ return mGradientMode; }
            set
            {
                if (mGradientMode == value) return;
                mGradientMode = value;
                this.Invalidate();
            }
        }
        public Color ShadowColor
        {
            get { return mShadowColor; }
            set
            {
                if (mShadowColor == value) return;
                mShadowColor = value;
                this.Invalidate();
            }
        }

        public Point ShadowOffset
        {
            get { return mShadowOffset; }
            set
            {
                if (mShadowOffset == value) return;
                mShadowOffset = value;
                this.Invalidate();
            }
        }
        public bool WordWrap
        {
            get { return _WordWrap; }
            set
            {
                if (_WordWrap == value) return;
                _WordWrap = value;
                Invalidate();
            }
        }

    }
}

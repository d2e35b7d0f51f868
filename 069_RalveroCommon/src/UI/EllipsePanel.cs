/*
 * Draws an ellipse across the panel's client area on a transparent, frameless panel, with a
 * linear-gradient fill and an optional solid or dashed outline. Each appearance property keeps its
 * value in a backing field and calls Invalidate only when the value changes, which makes WinForms
 * repaint through OnPaint. OnPaint derives the ellipse bounds from BorderWidth, fills them with a
 * brush built from the fill colors and GradientMode, then strokes the outline with antialiasing.
 * Setting FillColor3 turns the two-color gradient into a three-color blend.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Text;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Drawing2D = System.Drawing.Drawing2D;

namespace Ralvero.Common.UI
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class EllipsePanel : Panel
    {
        /// <summary>
        /// Border color
        /// </summary>
        private Color mBorderColor = Color.Black;
        /// <summary>
        /// default(DashStyle) is Solid, so the outline is solid until BorderStyle is set.
        /// </summary>
        private Drawing2D.DashStyle mBorderStyle = default(Drawing2D.DashStyle);
        /// <summary>
        /// Zero means no outline is drawn and the ellipse is not inset.
        /// </summary>
        private int mBorderWidth = 0;
        /// <summary>
        /// Fill color
        /// </summary>
        private Color mFillColor = Color.Transparent;
        /// <summary>
        /// While both FillColor and FillColor2 are transparent, OnPaint skips the fill entirely.
        /// </summary>
        private Color mFillColor2 = Color.Transparent;
        private Color mFillColor3 = Color.Empty;  // 新しく追加したフィールドの初期化
        private Drawing2D.LinearGradientMode mGradientMode = Drawing2D.LinearGradientMode.ForwardDiagonal;




        /// <summary>
        /// .NET component constructor
        /// </summary>
        public EllipsePanel()
        {
            // Background color is transparent
            base.BackColor = Color.Transparent;

            // No border
            base.BorderStyle = System.Windows.Forms.BorderStyle.None;

        }

        /// <summary>
        /// Drawing the component
        /// </summary>
        protected override void OnPaint(PaintEventArgs pe)
        {
            // If the component have space for drawing
            if (ClientRectangle.Width <= 0 || ClientRectangle.Height <= 0)
            {
                // Returning early also keeps LinearGradientBrush from being built on an empty
                // rectangle, which it rejects with an exception.
                return;
            }

            // Border rectangle
            Rectangle borderRect = BorderRect;

            // Draw fill
            if (FillColor2 != Color.Transparent || FillColor != Color.Transparent)
            {
                // FillColor3 alone does not cause a fill; at least one of FillColor and FillColor2
                // must be non-transparent.
                using (Brush brush = NewFillBrush())
                {
                    pe.Graphics.FillEllipse(brush, borderRect);
                }
            }

            // Draw border
            if (BorderWidth >= 1)
            {
                // The previous smoothing mode is saved and restored so antialiasing applies to the
                // outline only and does not carry over to later drawing on the same Graphics.
                Drawing2D.SmoothingMode oldSmoothingMode = pe.Graphics.SmoothingMode;
                pe.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias;
                using (Pen pen = NewBorderPen())
                {
                    pe.Graphics.DrawEllipse(pen, borderRect);
                }
                pe.Graphics.SmoothingMode = oldSmoothingMode;
            }
        }

        private Brush NewFillBrush()
        {
            // The gradient spans the whole client rectangle, not the inset ellipse, from
            // FillColor2 to FillColor; with ForwardDiagonal, FillColor2 sits top-left and
            // FillColor bottom-right.
            Drawing2D.LinearGradientBrush brush = new Drawing2D.LinearGradientBrush(ClientRectangle, FillColor2, FillColor, GradientMode);

            // 新しく追加した色プロパティに値が設定されているか確認し、グラデーションの色を変更します。
            if (mFillColor3 != Color.Empty)  // 新しい色プロパティが空でない場合のみ実行
            {
                // グラデーションに新しい色を含める
                Drawing2D.ColorBlend blend = new Drawing2D.ColorBlend(3);  // 3色のグラデーション
                blend.Colors[0] = mFillColor3;  // 新しい色を最初に設定
                blend.Colors[1] = mFillColor2;
                blend.Colors[2] = mFillColor;
                // Positions are fractions of the gradient axis: FillColor3 at the start,
                // FillColor2 halfway, FillColor at the end; InterpolationColors replaces the two
                // constructor colors.
                blend.Positions[0] = 0.0f;
                blend.Positions[1] = 0.5f;
                blend.Positions[2] = 1.0f;
                brush.InterpolationColors = blend;
            }
            return brush;
        }

        private Pen NewBorderPen()
        {
            return new Pen(BorderColor, BorderWidth)
            {
                DashStyle = mBorderStyle
            };
        }

        private Rectangle BorderRect
        {
            get
            {
                Rectangle r = ClientRectangle;
                // BorderWidth / 2 is integer division, so the offset is already rounded down; a
                // 100 by 60 client area with BorderWidth 5 gives X = Y = 2, Width 95, Height 55,
                // keeping the centred pen stroke roughly inside the panel.
                r.X = r.X + System.Convert.ToInt32(decimal.Floor(System.Convert.ToDecimal(this.BorderWidth / 2)));
                r.Y = r.Y + System.Convert.ToInt32(decimal.Floor(System.Convert.ToDecimal(this.BorderWidth / 2)));
                r.Width -= this.BorderWidth;
                r.Height -= this.BorderWidth;

                return r;
            }
        }

        protected override void OnScroll(ScrollEventArgs se)
        {
            base.OnScroll(se);
            this.Invalidate();  // フォームが少しずれるバグの暫定対応
        }
        /// <summary>
        /// Like every property setter below, an unchanged value returns early so no needless
        /// repaint is queued.
        /// </summary>
        public Color BorderColor
        {
            get
            {
                return mBorderColor;
            }
            set
            {
                if (mBorderColor == value)
                {
                    return;
                }
                mBorderColor = value;
                Invalidate();
            }
        }
        public Color FillColor
        {
            get
            {
                return mFillColor;
            }
            set
            {
                if (mFillColor == value)
                {
                    return;
                }
                mFillColor = value;
                Invalidate();
            }
        }
        public Color FillColor2
        {
            get
            {
                return mFillColor2;
            }
            set
            {
                if (mFillColor2 == value)
                {
                    return;
                }
                mFillColor2 = value;
                Invalidate();
            }
        }
        /// <summary>
        /// Setting Color.Empty switches the fill back to the plain two-color gradient.
        /// </summary>
        public Color FillColor3
        {
            get
            {
                return mFillColor3;
            }
            set
            {
                if (mFillColor3 == value)
                {
                    return;
                }
                mFillColor3 = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Hides Panel.BorderStyle: code typed as EllipsePanel sets the outline dash style, while
        /// code typed as Panel still reaches the frame the constructor set to None.
        /// </summary>
        public new Drawing2D.DashStyle BorderStyle
        {
            get
            {
                return mBorderStyle;
            }
            set
            {
                if (mBorderStyle == value)
                {
                    return;
                }
                mBorderStyle = value;
                Invalidate();
            }
        }
        /// <summary>
        /// Also sets the pen width and how far BorderRect insets the ellipse.
        /// </summary>
        public int BorderWidth
        {
            get
            {
                return mBorderWidth;
            }
            set
            {
                if (mBorderWidth == value)
                {
                    return;
                }
                mBorderWidth = value;
                Invalidate();
            }
        }
        public Drawing2D.LinearGradientMode GradientMode
        {
            get
            {
                return mGradientMode;
            }
            set
            {
                if (mGradientMode == value)
                {
                    return;
                }
                mGradientMode = value;
                Invalidate();
            }
        }
    }
}

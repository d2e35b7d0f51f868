/*
 * Draws a Windows Forms button with separately rounded corners, a filled bezel ring, an optional
 * clipped image and wrapped or ellipsized text, with body and text colours that change on hover
 * and press. It caches three pieces of geometry: the control Region, built from the full client
 * size, and the bezel and body GraphicsPaths, which are inset by padding and bezel width and
 * scaled by the size change since creation. Changes to size, padding, corner ratios, bezel width
 * or YOffset rebuild the affected geometry through UpdateRegion and UpdateBodyPath before
 * invalidating, and OnPaint only reads what was built. Mouse handlers swap separate drawing
 * colours instead of the public colour properties, so the configured colours stay intact across
 * state changes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Text;
using System.Windows.Forms;

namespace RobotRemoteControl.MyForm.Parts
{
    /// <summary>
    /// 丸いボタンを作成する
    /// </summary>
    public class RoundButton : Button
    {
        #region Variant
        /// <summary>左上の丸める割合(半径に対する扇の割合)</summary>
        private float _TopLeftRoundRatio = 0.25f;
        /// <summary>右上の丸める割合(半径に対する扇の割合)</summary>
        private float _TopRightRoundRatio = 0.25f;
        /// <summary>右下の丸める割合(半径に対する扇の割合)</summary>
        private float _BottomRightRoundRatio = 0.25f;
        /// <summary>左下の丸める割合(半径に対する扇の割合)</summary>
        private float _BottomLeftRoundRatio = 0.25f;
        /// <summary>ボタンの画像</summary>
        private Image _Image;
        /// <summary>ボタンの本体色</summary>
        private Color _BodyColor = Color.SteelBlue;
        /// <summary>ボタン本体を描画する色</summary>
        private Color _DrawingBodyColor;
        /// <summary>枠線の幅</summary>
        private float _BezelWidth = 1f;
        /// <summary>ボタンの文字色を描画する色</summary>
        private Color _DrawingForeColor;
        /// <summary>ボタンの枠線色を描画する色</summary>
        private Color _DrawingBezelColor;
        /// <summary>ハイライト表示時のオフセット</summary>
        private int _HighlightOffset = -30;
        /// <summary>押下時のオフセット</summary>
        private int _DownedOffset = -30;
        /// <summary>ボタンの本体窓を描くRect</summary>
        private GraphicsPath _BodyPath;
        /// <summary>ボタンの枠と本体窓を描くRect</summary>
        private GraphicsPath _BezelBodyPath;
        /// <summary>文字列を描く背景Rect</summary>
        private Rectangle _TextRectangle;
        /// <summary>Contorolのオリジナルサイズ</summary>
        private SizeF _OriginControlSize = SizeF.Empty;
        /// <summary>オリジナルのControlサイズからのスケール</summary>
        private SizeF _Scale = new SizeF(1f, 1f);
        /// <summary>コンポーネントのコンテナ</summary>
        private IContainer components;
        #endregion

        #region Parts
        #region Top Left Round Ratio
        /// <summary>
        /// 左上の丸める割合を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("左上丸める割合")]
        public float TopLeftRoundRatio
        {
            // The setter stores the raw value and the getter clamps it to 0..1, so a stored 1.5
            // reads back as 1 and all geometry sees the clamped value; a NaN compares below every
            // float and reads back as 0.
            get { return Clamp(_TopLeftRoundRatio, 0f, 1f); }
            set
            {
                // The comparison uses the raw field, so writing 2 after 1.5 still triggers a
                // rebuild even though both read back as 1.
                if (_TopLeftRoundRatio != value)
                {
                    _TopLeftRoundRatio = value;
                    // Both the outer Region and the inset paths are sized from this ratio, so both
                    // are rebuilt before the repaint is requested.
                    UpdateRegion();
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        #endregion

        #region Top Right Round Ratio
        /// <summary>
        /// 右上の丸める割合を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("右上丸める割合")]
        public float TopRightRoundRatio
        {
            // Same clamping and rebuild behaviour as TopLeftRoundRatio; this value sizes the
            // top-right arc square.
            get { return Clamp(_TopRightRoundRatio, 0f, 1f); }
            set
            {
                if (_TopRightRoundRatio != value)
                {
                    _TopRightRoundRatio = value;
                    UpdateRegion();
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        #endregion

        #region Bottom Right Round Ratio
        /// <summary>
        /// 右下の丸める割合を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("右下丸める割合")]
        public float BottomRightRoundRatio
        {
            // Same clamping and rebuild behaviour as TopLeftRoundRatio; this value sizes the
            // bottom-right arc square.
            get { return Clamp(_BottomRightRoundRatio, 0f, 1f); }
            set
            {
                if (_BottomRightRoundRatio != value)
                {
                    _BottomRightRoundRatio = value;
                    UpdateRegion();
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        #endregion

        #region Bottom Left Round Ratio
        /// <summary>
        /// 左下の丸める割合を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("左下丸める割合")]
        public float BottomLeftRoundRatio
        {
            // Same clamping and rebuild behaviour as TopLeftRoundRatio; this value sizes the
            // bottom-left arc square.
            get { return Clamp(_BottomLeftRoundRatio, 0f, 1f); }
            set
            {
                if (_BottomLeftRoundRatio != value)
                {
                    _BottomLeftRoundRatio = value;
                    UpdateRegion();
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        #endregion

        #region BodyColor
        /// <summary>
        /// ボタンの本体色を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("本体色")]
        public Color BodyColor
        {
            get { return _BodyColor; }
            set
            {
                _BodyColor = value;
                // Writing the drawing colour as well makes the change show at once, even in the
                // middle of a press, where it replaces the darkened colour until the next mouse
                // event.
                _DrawingBodyColor = value;
                Invalidate();
            }
        }
        #endregion

        #region Image
        /// <summary>
        /// ボタンの画像を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("画像")]
        public Image Image
        {
            get { return _Image; }
            set
            {
                // Only a different reference triggers a repaint; the previous image is not
                // disposed here.
                if (_Image != value)
                {
                    _Image = value;
                    Invalidate();
                }
            }
        }
        #endregion

        #region ForeColor
        /// <summary>
        /// 文字列の色を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("文字の色")]
        public new Color ForeColor
        {
            get
            {
                return base.ForeColor;
            }
            set
            {
                // While the button is disabled only the base colour changes, and the drawing
                // colour keeps its old value until a mouse handler or ButtonColorChange copies
                // ForeColor again. Because the property hides the base property rather than
                // overriding it, code that sets ForeColor through a Button or Control reference
                // bypasses this setter.
                if (Enabled)
                    _DrawingForeColor = value;
                base.ForeColor = value;
            }
        }
        #endregion

        #region BezelColor
        /// <summary>
        /// 枠線の色を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("枠の色")]
        public Color BezelColor
        {
            // The getter and setter both use the drawing colour directly, and no mouse handler
            // changes it, so the bezel keeps one colour in every state. Until it is set, it holds
            // default(Color), which is Color.Empty and fills with zero alpha.
            get { return _DrawingBezelColor; }
            set
            {
                _DrawingBezelColor = value;
                Invalidate();
            }
        }
        #endregion

        #region BezelWidth
        /// <summary>
        /// 枠線の幅を取得または設定
        /// </summary>
        [Category("表示")]
        [Description("枠の幅")]
        public float BezelWidth
        {
            get { return _BezelWidth; }
            set
            {
                if (_BezelWidth != value)
                {
                    _BezelWidth = value;
                    // Bezel width changes only the inset of the inner body, so the outer Region is
                    // left as it is.
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        #endregion

        #region HighlightOffset
        /// <summary>
        /// ハイライト表示の状態を取得または設定します
        /// </summary>
        [Category("表示")]
        [Description("ハイライトのオフセット")]
        public int HighlightOffset
        {
            get { return _HighlightOffset; }
            set
            {
                if (_HighlightOffset != value)
                {
                    // The new offset does not change the current colours; it takes effect on the
                    // next mouse enter.
                    _HighlightOffset = value;
                    Invalidate();
                }
            }
        }
        #endregion

        #region DownedOffset
        /// <summary>
        /// ボタン押下時の値を取得または設定します
        /// </summary>
        [Category("表示")]
        [Description("押下時のオフセット")]
        public int DownedOffset
        {
            get { return _DownedOffset; }
            set
            {
                if (_DownedOffset != value)
                {
                    // The new offset does not change the current colours; it takes effect on the
                    // next mouse down.
                    _DownedOffset = value;
                    Invalidate();
                }
            }
        }
        #endregion

        #region Ellipsis
        /// <summary>
        /// When true, the text is drawn on one line, centred and cut with an ellipsis; when false,
        /// DrawText wraps it by measuring character by character and aligns it by TextAlign.
        /// </summary>
        public bool EndEllipsis
        {
            get;
            set;
        }
        #endregion

        #region Y Offset
        /// <summary>
        /// 文字列Y座標のズレを取得示または設定
        /// </summary>
        [Category("表示")]
        [Description("Y座標のズレ具合")]
        public int YOffset
        {
            get
            {
                return _YOffset;
            }
            set
            {
                if (_YOffset != value)
                {
                    _YOffset = value;
                    // Of the geometry, only the height of the text rectangle depends on YOffset,
                    // but both rebuild methods run. A positive value makes the rectangle taller at
                    // the bottom, which moves vertically centred text down by half the value and
                    // bottom-aligned text down by the full value.
                    UpdateRegion();
                    UpdateBodyPath();
                    Invalidate();
                }
            }
        }
        private int _YOffset;
        #endregion

        #region ScaleEither
        /// <summary>
        /// 倍率をUnitに合わせて取得します
        /// </summary>
        private float ScaleEither
        {
            // Example: a control stretched to a scale of (2, 1.5) gives 1.5.
            get { return Math.Min(_Scale.Width, _Scale.Height); }
        }
        #endregion
        #endregion

        #region Constructor
        /// <summary>
        /// デフォルトのコンストラクタ
        /// </summary>
        public RoundButton()
        {
            // InitializeComponent runs first so the component container exists. UserPaint with
            // double buffering makes OnPaint the only renderer, and ResizeRedraw repaints after
            // every size change.
            InitializeComponent();            
            SetStyle
            (
                ControlStyles.UserPaint | ControlStyles.ResizeRedraw
                | ControlStyles.SupportsTransparentBackColor
                | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true
            );
            // The size at construction becomes the baseline for scaling; OnResize keeps replacing
            // it until the handle is created.
            _OriginControlSize = Size;
            UpdateRegion();
            UpdateBodyPath();
            // The drawing colours start equal to the configured colours, so the first paint shows
            // the idle state.
            _DrawingBodyColor = BodyColor;
            _DrawingForeColor = ForeColor;
            // BezelColor reads this same field, so this line leaves it at its default until the
            // property is assigned.
            _DrawingBezelColor = BezelColor;
        }
        #endregion

        #region Override
        /// <summary>
        /// サイズ変更時の矩形の更新
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            // Before the handle exists, and always in the designer, a resize replaces the baseline
            // size, so sizes set while the form is initialised count as scale 1. After creation
            // the scale is current size divided by baseline: a 100x40 baseline resized to 200x40
            // gives (2, 1), which doubles every horizontal inset that GetDrawRect and
            // GetDrawBezelRect take from padding and bezel width.
            if (!Created || DesignMode)
                _OriginControlSize = Size;
            else
            {
                _Scale.Width = Width / _OriginControlSize.Width;
                _Scale.Height = Height / _OriginControlSize.Height;
            }
            // The geometry is rebuilt before base.OnResize, so the ResizeRedraw invalidation there
            // paints the new shape.
            UpdateRegion();
            UpdateBodyPath();
            base.OnResize(e);
        }

        /// <summary>
        /// Padding変更時の矩形の更新
        /// </summary>
        protected override void OnPaddingChanged(EventArgs e)
        {
            // Padding insets the bezel and body paths and the text rectangle but not the Region,
            // so only UpdateBodyPath is needed.
            UpdateBodyPath();
            base.OnPaddingChanged(e);
        }

        /// <summary>
        /// マウスがコントロールの境界内に入ったときに発生するイベント
        /// </summary>
        /// <remarks>
        /// オーバーライドした場合は、基本クラスのOnMouseEnterメソッドを呼び出さないと、デリゲートを正しく呼び出せない恐れがある
        /// </remarks>
        protected override void OnMouseEnter(EventArgs e)
        {
            if (Enabled)
            {
                // On hover the body keeps its colour and only the red and green of the text shift
                // by HighlightOffset; with the default -30, white text becomes (225, 225, 255).
                _DrawingBodyColor = BodyColor;
                _DrawingForeColor = CorrectColor(ForeColor, HighlightOffset, HighlightOffset, 0);
            }

            base.OnMouseEnter(e);
        }

        /// <summary>
        /// マウスがコントロールの境界から離れたときに発生するイベント
        /// </summary>
        /// <remarks>
        /// オーバーライドした場合は、基本クラスのOnMouseLeaveメソッドを呼び出さないと、デリゲートを正しく呼び出せない恐れがある
        /// </remarks>
        protected override void OnMouseLeave(EventArgs e)
        {
            if (Enabled)
            {
                // Both drawing colours are restored, which also removes the pressed look if the
                // pointer leaves while the button is held.
                _DrawingBodyColor = BodyColor;
                _DrawingForeColor = ForeColor;
            }

            base.OnMouseLeave(e);
        }

        /// <summary>
        /// ユーザーがマウスのボタンを押したときに発生するイベント
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (Enabled)
            {
                // All three channels of both colours shift by the same amount, and each channel
                // clamps at 0 and 255; SteelBlue (70, 130, 180) with the default -30 becomes (40,
                // 100, 150).
                _DrawingBodyColor = CorrectColor(BodyColor, DownedOffset);
                _DrawingForeColor = CorrectColor(ForeColor, DownedOffset);
            }

            base.OnMouseDown(e);
        }

        /// <summary>
        /// マウスが押された後に発生するイベント
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (Enabled)
            {
                // Release resets to the configured colours, so the hover tint from OnMouseEnter is
                // not reapplied while the pointer stays inside.
                ButtonColorChange();
            }

            base.OnMouseUp(e);
        }

        /// <summary>
        /// ボタンの色を戻す
        /// </summary>
        public void ButtonColorChange()
        {
            // This method does not invalidate, so a call from outside shows its effect on the next
            // repaint.
            _DrawingBodyColor = BodyColor;
            _DrawingForeColor = ForeColor;
        }        

        /// <summary>
        /// マウスポインタがコントロールの上を通過したときに発生する
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            //クラス内でのドラッグ中はイベントを発生させない
            Point p = PointToScreen(new Point(0, 0));
            // The cursor is compared with the control's screen rectangle, with the edges counted
            // as inside. Only when the cursor is outside are the colours reset and
            // base.OnMouseMove called, so MouseMove subscribers get no events while the pointer is
            // within the button.
            if (p.X > Cursor.Position.X || p.X + this.Size.Width < Cursor.Position.X || p.Y > Cursor.Position.Y || p.Y + this.Size.Height < Cursor.Position.Y)
            {
                _DrawingBodyColor = BodyColor;
                _DrawingForeColor = ForeColor;

                base.OnMouseMove(e);
            }
        }
        #endregion

        #region Paint
        /// <summary>
        /// OnPaint
        /// </summary>
        /// <param name="pe"></param>
        protected override void OnPaint(PaintEventArgs pe)
        {
            // The order matters: the bezel path is filled first and the smaller body path over it,
            // so only the ring between them keeps the bezel colour; the image and the text then go
            // on top of the body.
            pe.Graphics.SmoothingMode = SmoothingMode.AntiAlias;            
            OnPaintBackground(pe);// システムの背景色を描画
            OnPaintBezelBody(pe); // 境界窓を描画
            OnPaintBody(pe);      // 本体窓を描画
            OnPaintImage(pe);     // 画像を描画
            DrawText(pe.Graphics);// テキストを描画            
        }

        /// <summary>
        /// 枠の本体と窓を描く
        /// </summary>
        protected virtual void OnPaintBezelBody(PaintEventArgs pe)
        {
            Color c = _DrawingBezelColor;
            // Drawing is skipped when the body path is null, which UpdateBodyPath sets only when
            // the inner draw rectangle is empty.
            if (_BodyPath == null) return;

            using (Brush b = new SolidBrush(c))
                pe.Graphics.FillPath(b, _BezelBodyPath);
        }

        /// <summary>
        /// 本体と窓を描く
        /// </summary>
        protected virtual void OnPaintBody(PaintEventArgs pe)
        {
            if (_BodyPath == null) return;

            using (Brush b = new SolidBrush(_DrawingBodyColor))
                pe.Graphics.FillPath(b, _BodyPath);
        }

        /// <summary>
        /// 画像を描く
        /// </summary>
        protected virtual void OnPaintImage(PaintEventArgs pe)
        {
            // The image is stretched over the whole client area but clipped to the rounded body.
            // The previous clip is put back afterwards so that the text drawn next is not limited
            // to the body.
            if (Image == null || _BodyPath == null) return;
            Rectangle destRect = new Rectangle(0, 0, Width, Height); // 描く範囲
            using (Region r = new Region(_BodyPath))
            {
                Region rr = pe.Graphics.Clip;
                pe.Graphics.Clip = r;
                pe.Graphics.DrawImage(Image, destRect);
                pe.Graphics.Clip = rr;
                rr.Dispose();
            }
        }

        /// <summary>
        /// 枠を描く
        /// </summary>
        protected virtual void OnPaintBezel(PaintEventArgs pe)
        {
        }
        #endregion

        #region Update
        /// <summary>
        /// コントロールの表示領域を更新する
        /// </summary>
        private void UpdateRegion()
        {
            // A null result means a corner ratio or the smaller side is zero, and the control then
            // becomes a plain rectangle.
            RectangleF[] rects = GetRegionArcRects();
            if (rects == null)
            {
                //四角を作る
                Region = new Region(new Rectangle(0, 0, Width, Height));
                return;
            }
            using (GraphicsPath path = new GraphicsPath())
            {
                // Each arc sweeps 90 degrees from a start of 180: top-left (180 to 270), top-right
                // (270 to 360), bottom-right (0 to 90) and bottom-left (90 to 180). GraphicsPath
                // joins consecutive arcs with straight edges, and CloseFigure adds the left edge.
                float startAngle = 180f;
                float sweepAngle = 90f;
                for (int i = 0; i < rects.Length; i++)
                {
                    path.AddArc(rects[i], startAngle, sweepAngle);
                    startAngle += sweepAngle;
                }
                path.CloseFigure();
                // The Region limits both painting and mouse hits to the rounded outline.
                Region = new Region(path);
            }
        }

        /// <summary>
        /// 表示領域を描くRectがnullまたは空であればnull, それ以外は各R.四隅をArcで描くためのRectを返す
        /// </summary>
        private RectangleF[] GetRegionArcRects()
        {
            RectangleF[] rects = new RectangleF[4];
            float x;
            float y;
            // The ratio turns the smaller side into the side of each arc's bounding square, that
            // is, the corner diameter. A 100x40 control with ratio 0.25 gets 10x10 squares and a 5
            // px radius, and ratio 1 gives 40 px squares, making both short ends full semicircles.
            float topLeftRound = (Math.Min(Width, Height) * TopLeftRoundRatio);
            float topRightRound = (Math.Min(Width, Height) * TopRightRoundRatio);
            float bottomRightRound = (Math.Min(Width, Height) * BottomRightRoundRatio);
            float bottomLeftRound = (Math.Min(Width, Height) * BottomLeftRoundRatio);
            // multi angles
            if (topLeftRound <= 0 || topRightRound <= 0 || bottomRightRound <= 0 || bottomLeftRound <= 0)
                return null;
            // top-left arc rectangle
            x = (y = 0);
            // The squares are anchored at the corners of the full client area, with no padding or
            // scaling applied.
            rects[0] = new RectangleF(x, y, topLeftRound, topLeftRound);
            // top-right arc rectangle
            x = (Width - topRightRound);
            rects[1] = new RectangleF(x, y, topRightRound, topRightRound);
            // bottom-right arc rectangle
            x = (Width - bottomRightRound);
            y = (Height - bottomRightRound);
            rects[2] = new RectangleF(x, y, bottomRightRound, bottomRightRound);
            // bottom-left arc rectangle
            x = 0;
            y = (Height - bottomLeftRound);
            rects[3] = new RectangleF(x, y, bottomLeftRound, bottomLeftRound);
            return rects;
        }

        /// <summary>
        /// ボタンの本体部分の矩形を更新
        /// </summary>
        private void UpdateBodyPath()
        {
            // BezelBodyPathを更新
            GraphicsPath path = new GraphicsPath();
            // When the bezel arcs cannot be built, a plain rectangle is used instead, and the
            // body path becomes null only when the draw rectangle is empty.
            RectangleF[] rects = GetBezelBodyArcRects();
            if (rects == null)
            {
                // The arcs are missing either because the bezel rectangle is empty or because a
                // ratio is zero; the inner draw rectangle decides whether anything is drawn at
                // all.
                RectangleF drawR = GetDrawRect();
                if (drawR.IsEmpty)
                {
                    path.Dispose();
                    // The old bezel path is kept, but a null body path makes OnPaintBezelBody,
                    // OnPaintBody and OnPaintImage skip, so only the background and the text are
                    // drawn.
                    if (_BodyPath != null) _BodyPath.Dispose();
                    _BodyPath = null;
                    return;
                }
                // With a zero ratio the bezel is filled as a square-cornered rectangle.
                path.AddRectangle(GetDrawBezelRect());
                if (_BezelBodyPath != null) _BezelBodyPath.Dispose();
                _BezelBodyPath = path;
            }
            else
            {
                // Same arc order as UpdateRegion, applied to the inset bezel rectangle, so the
                // corner size comes from that rectangle's own smaller side.
                float startAngle = 180;
                float sweepAngle = 90f;
                for (int i = 0; i < rects.Length; i++)
                {
                    path.AddArc(rects[i], startAngle, sweepAngle);
                    startAngle += sweepAngle;
                }
                path.CloseFigure();
                if (_BezelBodyPath != null) _BezelBodyPath.Dispose();
                _BezelBodyPath = path;
            }

            // BodyPathを更新
            path = new GraphicsPath();
            // When no arcs can be built, the body becomes a plain rectangle, or an empty path if
            // the draw rectangle is empty. The array is then replaced by an empty one so that the
            // arc loop below adds nothing.
            rects = GetBodyArtsRects();
            if (rects == null)
            {
                RectangleF bodyR = GetDrawRect();
                if (!bodyR.IsEmpty)
                    path.AddRectangle(bodyR);
                rects = new RectangleF[0];
            }
            float stAngle = 180;
            float swAngle = 90f;
            for (int i = 0; i < rects.Length; i++)
            {
                path.AddArc(rects[i], stAngle, swAngle);
                stAngle += swAngle;
            }
            path.CloseFigure();
            // The previous path is disposed only after the new one is complete, so the field never
            // points at a disposed path.
            if (_BodyPath != null) _BodyPath.Dispose();
            _BodyPath = path;

            // TextRectangleを更新
            _TextRectangle = new Rectangle(this.Padding.Left - 2, this.Padding.Top - 2, this.Width - this.Padding.Left - this.Padding.Right + 6, this.Height - this.Padding.Top - this.Padding.Bottom + 5 + _YOffset); //文字を描く矩形の最適化
        }

        /// <summary>
        /// ボタンの枠の外側の矩形を取得する
        /// </summary>        
        /// <returns>
        /// 操作可能な幅、高さが不足している場合はRectangleF.Emptyを返します
        /// </returns>
        private RectangleF GetDrawBezelRect()
        {
            // The bezel outline sits half a pixel inside the padding edge, scaled on each axis:
            // for 100x40 with no padding and scale 1 it is (0.5, 0.5, 99, 39).
            float x = ((0.5f + Padding.Left) * _Scale.Width);
            float y = ((0.5f + Padding.Top) * _Scale.Height);
            float width = Width - (1 + Padding.Horizontal) * _Scale.Width;
            float height = Height - (1 + Padding.Vertical) * _Scale.Height;
            // 細すぎる場合は描画不要
            if (width <= 0 || height <= 0)
                return RectangleF.Empty;
            return new RectangleF(x, y, width, height);
        }

        /// <summary>
        /// ボタンの枠を描くRectがnullまたは空であればnull, それ以外は各R.四隅をArcで描くためのRectを返す
        /// </summary>
        private RectangleF[] GetBezelBodyArcRects()
        {
            // Returns null for an empty bezel rectangle or any zero ratio, which sends
            // UpdateBodyPath into its rectangle branch.
            RectangleF drawR = GetDrawBezelRect();
            if (drawR.IsEmpty) return null;
            RectangleF[] rects = new RectangleF[4];
            float x = drawR.X;
            float y = drawR.Y;
            // The corner squares are sized from the smaller side of the bezel rectangle and
            // anchored at its corners, in the same way as GetRegionArcRects.
            float topLeftRound = (Math.Min(drawR.Width, drawR.Height) * TopLeftRoundRatio);
            float topRightRound = (Math.Min(drawR.Width, drawR.Height) * TopRightRoundRatio);
            float bottomRightRound = (Math.Min(drawR.Width, drawR.Height) * BottomRightRoundRatio);
            float bottomLeftRound = (Math.Min(drawR.Width, drawR.Height) * BottomLeftRoundRatio);
            if (topLeftRound <= 0 || topRightRound <= 0 || bottomRightRound <= 0 || bottomLeftRound <= 0)
                return null;
            // top-left arc rectangle
            rects[0] = new RectangleF(x, y, topLeftRound, topLeftRound);
            // top-right arc rectangle
            x = (drawR.Right - topRightRound);
            rects[1] = new RectangleF(x, y, topRightRound, topRightRound);
            // bottom-right arc rectangle
            x = (drawR.Right - bottomRightRound);
            y = (drawR.Bottom - bottomRightRound);
            rects[2] = new RectangleF(x, y, bottomRightRound, bottomRightRound);
            // bottom-left arc rectangle
            x = drawR.X;
            y = (drawR.Bottom - bottomLeftRound);
            rects[3] = new RectangleF(x, y, bottomLeftRound, bottomLeftRound);
            return rects;
        }

        /// <summary>
        /// ボタンのを描くRectがnullまたは空であればnull, それ以外は各R.四隅をArcで描くためのRectを返す
        /// </summary>
        private RectangleF[] GetBodyArtsRects()
        {
            // Built the same way on the smaller body rectangle, so the body corners come out
            // slightly smaller than the bezel corners: 38 * 0.25 = 9.5 against 39 * 0.25 = 9.75 at
            // the defaults.
            RectangleF drawR = GetDrawRect();
            if (drawR.IsEmpty)
                return null;

            RectangleF[] rects = new RectangleF[4];
            float x = drawR.X;
            float y = drawR.Y;
            float topLeftRound = Math.Min(drawR.Width, drawR.Height) * TopLeftRoundRatio;
            float topRightRound = Math.Min(drawR.Width, drawR.Height) * TopRightRoundRatio;
            float bottomRightRound = Math.Min(drawR.Width, drawR.Height) * BottomRightRoundRatio;
            float bottomLeftRound = Math.Min(drawR.Width, drawR.Height) * BottomLeftRoundRatio;
            if (topLeftRound <= 0 || topRightRound <= 0 || bottomRightRound <= 0 || bottomLeftRound <= 0)
                return null;

            // top-left arc rectangle
            rects[0] = new RectangleF(x, y, topLeftRound, topLeftRound);

            // top-right arc rectangle
            x = drawR.Right - topRightRound;
            rects[1] = new RectangleF(x, y, topRightRound, topRightRound);

            // bottom-right arc rectangle
            x = drawR.Right - bottomRightRound;
            y = drawR.Bottom - bottomRightRound;
            rects[2] = new RectangleF(x, y, bottomRightRound, bottomRightRound);

            // bottom-left arc rectangle
            x = drawR.X;
            y = drawR.Bottom - bottomLeftRound;
            rects[3] = new RectangleF(x, y, bottomLeftRound, bottomLeftRound);
            return rects;
        }

        /// <summary>
        /// ボタンの外枠の太さを考慮した描画する四角を取得
        /// </summary>        
        /// <returns>
        /// 操作可能な幅、高さが不足している場合はRectangleF.Emptyを返します
        /// </returns>
        private RectangleF GetDrawRect()
        {
            // The body is inset by the full bezel width plus padding, each scaled on its axis.
            // With BezelWidth 1 on a 100x40 control the rectangle is (1, 1, 98, 38), so at the
            // defaults the visible bezel ring is half a pixel wide.
            float x = ((BezelWidth + Padding.Left) * _Scale.Width);
            float y = ((BezelWidth + Padding.Top) * _Scale.Height);
            float width = Width - (BezelWidth * 2 + Padding.Horizontal) * _Scale.Width;
            float height = Height - (BezelWidth * 2 + Padding.Vertical) * _Scale.Height;
            // 細すぎる場合は描画不要
            if (width <= 0 || height <= 0)
                return RectangleF.Empty;
            return new RectangleF(x, y, width, height);
        }
        #endregion

        #region Other
        /// <summary>
        /// 色補正を行います
        /// </summary>        
        /// <param name="color">
        /// 色
        /// </param>
        /// <param name="offset">
        /// 色補正値
        /// </param>
        /// <returns>
        /// 色
        /// </returns>
        private Color CorrectColor(Color color, int offset)
        {
            // The same offset is applied to red, green and blue.
            return CorrectColor(color, offset, offset, offset);
        }
        private Color CorrectColor(Color color, int offsetR, int offsetG, int offsetB)
        {
            int min = 0;
            int max = 255;
            // Alpha is kept, and each channel is clamped after the offset is added, so a large
            // offset saturates at 0 or 255 and does not wrap around.
            int r = Clamp(color.R + offsetR, min, max);
            int g = Clamp(color.G + offsetG, min, max);
            int b = Clamp(color.B + offsetB, min, max);
            return Color.FromArgb(color.A, r, g, b);
        }

        /// <summary>
        /// 符号付き整数Y値を最小値と最大値の範囲内に固定
        /// </summary> 
        protected T Clamp<T>(T value, T min, T max) where T : IComparable<T>
        {
            // The checks compare with exactly -1 and 1, which the int and float CompareTo methods
            // used here return; for float, NaN compares below every value and so clamps to min.
            if (value.CompareTo(min) == -1) return min;
            else if (value.CompareTo(max) == 1) return max;
            return value;
        }
        #endregion

        #region DrawText
        /// <summary>
        /// テキストを描く
        /// </summary>
        private void DrawText(Graphics graphics)
        {
            StringBuilder sb = new StringBuilder();
            StringBuilder nrunsb = new StringBuilder();
            // Wrapping is done by hand: characters build up until the measured width of the
            // current line exceeds the text rectangle width minus Font.Size, and a line break is
            // inserted after the character that crossed that limit.
            if (!EndEllipsis)
            {
                string str = Text;
                for (int i = 0; i < str.Length; i++)
                {
                    char c = str[i];
                    nrunsb.Append(c);
                    // Example: with a text rectangle 106 wide and Font.Size 9, a line breaks once
                    // it measures over 97 pixels. Each check measures the whole current line.
                    if (TextRenderer.MeasureText(nrunsb.ToString(), Font).Width > _TextRectangle.Width - Font.Size)
                    {
                        // Removing and re-appending the same character leaves the run unchanged,
                        // so the overflowing character ends the line and the break comes after it.
                        nrunsb.Remove(nrunsb.Length - 1, 1);
                        nrunsb.Append(c);
                        nrunsb.AppendLine("");
                        sb.Append(nrunsb.ToString());
                        nrunsb = new StringBuilder();
                    }
                }
                // The last partial line is added after the loop; an empty Text produces an empty
                // string.
                sb.Append(nrunsb.ToString());
                // Alignment comes from TextAlign, and the line breaks are already in the string.
                TextFormatFlags tf = ToTextFormatFlags(this.TextAlign);
            TextRenderer.DrawText(graphics, sb.ToString(), this.Font, _TextRectangle, _DrawingForeColor, tf);
            }
            else
            {
                sb = new StringBuilder(this.Text);
                // This branch ignores TextAlign and always centres the text on both axes.
                TextFormatFlags tf = TextFormatFlags.EndEllipsis | TextFormatFlags.HorizontalCenter | TextFormatFlags.ModifyString | TextFormatFlags.VerticalCenter;
            TextRenderer.DrawText(graphics, sb.ToString(), this.Font, _TextRectangle, _DrawingForeColor, tf);
            }
        }

        private TextFormatFlags ToTextFormatFlags(ContentAlignment align)
        {
            // TextFormatFlags.Default is zero, meaning top-left, so TopLeft adds nothing and any
            // value outside the nine cases also draws at top-left.
            TextFormatFlags Flags = TextFormatFlags.Default;
            switch (align)
            {
                case ContentAlignment.TopLeft:
                    Flags |= TextFormatFlags.Default;
                    break;
                case ContentAlignment.TopCenter:
                    Flags |= TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.TopRight:
                    Flags |= TextFormatFlags.Right;
                    break;
                case ContentAlignment.MiddleLeft:
                    Flags |= TextFormatFlags.VerticalCenter;
                    break;
                case ContentAlignment.MiddleCenter:
                    Flags |= TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter;
                    break;
                case ContentAlignment.MiddleRight:
                    Flags |= TextFormatFlags.Right | TextFormatFlags.VerticalCenter;
                    break;
                case ContentAlignment.BottomLeft:
                    Flags |= TextFormatFlags.Bottom;
                    break;
                case ContentAlignment.BottomCenter:
                    Flags |= TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.BottomRight:
                    Flags |= TextFormatFlags.Bottom | TextFormatFlags.Right;
                    break;
            }
            return Flags;
        }
        #endregion

        protected override void Dispose(bool disposing)
        {
            // The designer container and the cached paths are disposed here. The region is
            // left to the base class.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            if (disposing)
            {
                // The paths are set to null after disposal, so a later paint skips them and a
                // later UpdateBodyPath does not dispose them again.
                if (_BodyPath != null) _BodyPath.Dispose();
                if (_BezelBodyPath != null) _BezelBodyPath.Dispose();
                _BodyPath = null;
                _BezelBodyPath = null;
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// デザイナーサポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

        #endregion
    }
}

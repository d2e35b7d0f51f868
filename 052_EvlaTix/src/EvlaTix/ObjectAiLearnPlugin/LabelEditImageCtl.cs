/*
 * Shows a bitmap in the image view and keeps its movable frames in step with a LabelEditSeq, which
 * must be set through Init before Draw or any click reaches Seq. Reset swaps the image, fits the
 * zoom and drops all frames. Draw then matches frames to Seq.LabelList by the LabelEditItem in
 * each frame's tag, adding and removing frames and focusing only the selected one. Mouse input
 * flows back to Seq: a left click selects the frame under the pointer, a left double click asks
 * Seq for a new item at that image point, and a drag selects the dragged frame.
 */
using EvlaTix.KMLib.Controls;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ObjectAiLearnPlugin
{
    internal partial class LabelEditImageCtl : UserControl
    {
        private LabelEditSeq Seq { get; set; }
        public Bitmap Image { get; private set; } = new Bitmap(1, 1);
        public MovableFrames MovableFrames { get { return imageView.MovableFrames; } }

        /// <summary>
        /// Set by a frame's Moved handler and read and cleared by the next left mouse-up, so the
        /// release that ends a drag does not select again.
        /// </summary>
        private bool IsRectMoving { get; set; }

        public LabelEditImageCtl()
        {
            InitializeComponent();
            Gui.Init(this);

            // ここからラベル編集の実装。

            // フレームの矩形上で、マウスを押して上げたとき、
            MovableFrames.Click += (sd, ss) =>
            {
                // The events pass plain EventArgs, so arguments that are not mouse arguments carry
                // no position and are ignored.
                var e = ss as MouseEventArgs;
                if (e == null) { return; }
                var pt = new Point(e.X, e.Y);
                if (e.Button == MouseButtons.Left)
                {
                    OnFrameLeftMouseUp(pt);
                }
            };
            MovableFrames.DoubleClick += (sd, ss) =>
            {
                var e = ss as MouseEventArgs;
                if (e == null) { return; }
                var pt = new Point(e.X, e.Y);
                if (e.Button == MouseButtons.Left)
                {
                    OnFrameLeftDoubleClick(pt);
                }
            };
            // ラベル編集実装ここまで。

            imageView.Visible = false;
        }
        public void Init(LabelEditSeq seq)
        {
            Seq = seq;
        }
        public void Reset(Bitmap bmp)
        {
            Image = bmp;
            imageView.Image = Image;
            VisibleAndAdjustZoomDelay();
            ClearFrames();
        }


        /// <summary>
        /// ★ Visibleを呼ばないとControlのサイズが確定されないので、フレームを描画すると、不適切な座標で描画されてしまう。
        /// </summary>
        private void VisibleAndAdjustZoomDelay()
        {
            // Zoom is fitted at once; while the view is still hidden it is shown on the first 1 ms
            // timer tick and fitted again, because the size is only settled once the view is
            // visible.
            imageView.AdjustZoom(imageView.Image.Size);
            if (imageView.Visible) return;
            var timer = new Timer() { Enabled = true, Interval = 1 };
            timer.Tick += (sd, ev) =>
            {
                // Disabling the timer on its first tick makes this run only once.
                timer.Enabled = false;
                imageView.Visible = true;
                imageView.AdjustZoom(imageView.Image.Size);
            };
        }

        public void Draw()
        {
            foreach (var item in MovableFrames.Items)
            {
                var lbl = item.TagOrDefault<LabelEditItem>();
                item.Name = lbl.DispName;
                item.Color = lbl.Color;
            }

            // Frames are matched to labels through their tags, so a frame tagged A, B against a
            // label list B, C loses A, gains C and keeps B with its name and color refreshed
            // above.
            var existItems = MovableFrames.Items.Select(x => x.TagOrDefault<LabelEditItem>()).ToList(); // いままであったもの全部。
            var addItems = Seq.LabelList.Except(existItems); // 画面上では追加。
            var delItems = existItems.Except(Seq.LabelList); // 画面上では削除。
            
            // ToList copies the matches first so that removing frames does not change the
            // collection being enumerated.
            foreach(var x in MovableFrames.Items.Where(x=> delItems.Contains(x.TagOrDefault<LabelEditItem>())).ToList()) // 画面では削除。
            {
                MovableFrames.Items.Remove(x);
            }
            foreach (var item in addItems) // 画面では追加。
            {
                AddItem(item);
            }

            // Every frame is unfocused first, so at most the frames tagged with SelectedItem stay
            // movable and resizable.
            MovableFrames.Items.ForEach(x => SetFocus(x, false)); // 前のアイテムのフォーカス解除、どんな場合でもフォーカス解除する。
            if (Seq.SelectedItem != null)
            {
                MovableFrames.Items.Where(x => x.TagOrDefault<LabelEditItem>() == Seq.SelectedItem).ToList().ForEach(x => SetFocus(x, true));// 選択アイテムにフォーカスが当たれば、
            }

            MovableFrames.Refresh();
        }

        private void OnFrameLeftMouseUp(Point pt)
        {
            // When no frame is hit, newItem stays null and null is passed to SelectItem.
            MovableFrames.IsHit(pt, out MovableItem newItem);
            var clickedMove = IsRectMoving;
            IsRectMoving = false;
            if (clickedMove) return; // ★ポリゴンの移動直後では無い場合の処理。

            Seq.SelectItem(newItem?.TagOrDefault<LabelEditItem>());
        }
        private void OnFrameLeftDoubleClick(Point pt)
        {
            // ClientToReal maps the control pixel to image coordinates before Seq gets it.
            Seq.AddNewItem(MovableFrames.ClientToReal(pt));
        }

        public void AddItem(LabelEditItem item)
        {
            var frame = MovableFrames.Add(item.Label.Rect);

            // The tag is the link Draw, the click handler and the Moved handler use to find the
            // label.
            frame.Tag = item;
            frame.Name = item.DispName;
            frame.Color = item.Color;
            frame.Style = MovableFrameStyle.Grip; // 四隅。
            frame.NameIsFill = true;
            frame.LineAlpha = 255;
            frame.FillAlpha = 0; // これで、塗りつぶし無し。
            frame.MaxGripSize = 15;
            // New frames start unfocused; Draw focuses the selected one afterwards.
            SetFocus(frame, false);

            // 移動したときの挙動。
            frame.Moved += (s, e) =>
            {
                var x = frame.TagOrDefault<LabelEditItem>();
                if (x == null) { return; }
                Seq.SelectItem(x);
                IsRectMoving = true;
            };
        }
        public void ClearFrames()
        {
            MovableFrames.Items.Clear();
        }
        /// <summary>
        /// A focused frame can move, resize and hit the image and is drawn 4 wide instead of 2.
        /// </summary>
        private void SetFocus(MovableItem item, bool isFocus)
        {
            (item as MovableFrame).IgnoreOutRangeClick = isFocus; 
            (item as MovableFrame).CanMove = isFocus;
            (item as MovableFrame).CanResize = isFocus;
            (item as MovableFrame).CanHitImage = isFocus; // これにより、ポインタがくっつく感じ。
            (item as MovableFrame).Width = isFocus ? 4 : 2;
        }
    }
}

/*
 * Holds the editing state for one image's labels and keeps its image and list controls in step.
 * Init must run first: it stores the CommonSeq and gives both controls this object. Load fills
 * LabelList from a fresh copy of the image config. Add, select and delete calls then change the
 * list and redraw. Apply writes frame rectangles, labels and the no-object flag back into the
 * config passed to it.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.SqlServerModel;

namespace EvlaTix.ObjectAiLearnPlugin
{
    class LabelEditSeq
	{
		public ObjectAiLearnCondition Cond { get; private set; } = new ObjectAiLearnCondition();

        public CommonSeq Seq { get; private set; }
        public LabelEditImageCtl ImageCtl { get; private set; }
        private LabelEditListCtl ListCtl { get; set; }
        public List<LabelEditItem> LabelList { get; set; } = new List<LabelEditItem>();
        public LabelEditItem SelectedItem { get; set; }
        public LabelEditItem LastSelectedItem { get; set; }
        public bool IsNoObject { get; set; }

        private Size DefaultRectSize => new Size(100, 100);

        public void Init(CommonSeq seq, LabelEditImageCtl ctl, LabelEditListCtl select)
        {
            Seq = seq;
            ImageCtl = ctl;
            ListCtl = select;
            ImageCtl.Init(this);
            ListCtl.Init(this);
        }

        public void Draw()
        {
            ListCtl.Draw();
            ImageCtl.Draw();
        }

        /// <summary>
        /// Edits act on the new ObjectAiLearnImageConfig filled here, not on the passed image; they
        /// reach a config only through Apply.
        /// </summary>
        public void Load(ObjectAiLearnImageConfig image)
        {
            // 条件をコピー
            Cond.CopyFrom(Seq.Project.LearnCond);

            // 画像の内容をコピー
            var select = new ObjectAiLearnImageConfig();
            select.CopyFrom(image);

            // アイテムをクリア
            SelectedItem = null;
            IsNoObject = select.AnnotInfo.IsNoObject;
            LabelList.Clear();
            foreach (var label in select.AnnotInfo.Labels)
            {
                var item = new LabelEditItem(this, label);
                // A label whose TagId matches no tag in the copied condition gets an empty
                // ObjectAiLearnTagInfo rather than null, so SetTag can still run.
                var tag = Cond.Tags.FirstOrDefault(x => x.TagId == label.TagId) ?? new ObjectAiLearnTagInfo();
                item.SetTag(tag);
                LabelList.Add(item);
            }

            RefreshNo();

            // 画像をロード
            var bmp = Seq.GetImage(select);
            ImageCtl.Reset(bmp);

            Draw();
        }

        /// <summary>
        /// Numbers items 1, 2, 3… in list order and runs after every add or remove. Deleting item 2
        /// of 3 renumbers the old third item to 2.
        /// </summary>
        private void RefreshNo()
        {
            foreach (var (item, index) in LabelList.AndIndex())
                item.No = index + 1;
        }

        public void Apply(ObjectAiLearnImageConfig image)
        {
            // Each movable frame carries its LabelEditItem as its tag, so frame positions dragged
            // on the image are copied into the labels before they are saved.
            foreach (var item in ImageCtl.MovableFrames.Items)
            {
                var label = item.TagOrDefault<LabelEditItem>();
                label.Label.Rect = item.Rect;
            }

            image.AnnotInfo.IsNoObject = IsNoObject;
            image.AnnotInfo.Labels = LabelList.Select(x=>x.Label).ToList();
            // Validation uses the project's current condition, not the Cond copy taken in Load.
            image.ValidateAll(Seq.Project.LearnCond);
        }

        // 重なりが無い位置を返す
        private Rectangle GetNotOverlapPoint(Rectangle rect)
        {
            // Walks diagonally from the requested corner in 6-pixel steps, keeping X and Y inside
            // the image. It returns the first position whose top-left corner is not within 3
            // pixels of any label's top-left corner. With rect at (10,10) and a label at (12,11),
            // step 0 is too close; step 6 gives (16,16), which is returned. If no step fits, the
            // original rect is returned.
            int margin = 3;
            var size = ImageCtl.Image.Size.ToRect();
            int xLimit = size.Width - rect.Width;
            int yLimit = size.Height - rect.Height;
            var points = LabelList.Select(x => new Point(x.Label.Rect.X, x.Label.Rect.Y)).ToList();
            var ret = rect;
            for(int index = 0; index < (xLimit, yLimit).Max(); index += margin * 2)
            {
                ret.X = (rect.X + index).ToBetween(0, xLimit);
                ret.Y = (rect.Y + index).ToBetween(0, yLimit);
                if(points.Any(x => x.X.IsBetween(ret.X - margin, ret.X + margin) && x.Y.IsBetween(ret.Y - margin, ret.Y + margin)).Not())
                    return ret;
            }
            return rect;
        }

        public void AddNewItem(Point pt)
        {
            // ラベルが無い場合は追加しない
            if (IsNoObject)
                return;

            // タグがない場合は追加しない
            if (Cond.Tags.IsNullOrEmpty())
                return;

            // ラベルを作成
            var r = new Rectangle(pt.X, pt.Y, DefaultRectSize.Width, DefaultRectSize.Height);
            r = GetNotOverlapPoint(r);


            var label = new ObjectAiLearnLabelInfo { Rect = r };
            var item = new LabelEditItem(this, label);

            // 最後に選んだタグを引っ張ってくる
            var tag = LastSelectedItem?.Tag ?? Cond.Tags.FirstOrDefault();
            item.SetTag(tag);

            LabelList.Add(item);

            RefreshNo();

            Draw();
            SelectItem(item);
        }

        /// <summary>
        /// Selecting the same item again returns without a redraw. Passing null clears the
        /// selection but keeps LastSelectedItem.
        /// </summary>
        public void SelectItem(LabelEditItem item)
        {
            if (SelectedItem == item)
                return;

            SelectedItem = item;
            Draw();

            if(SelectedItem != null)
                LastSelectedItem = SelectedItem;
        }

        public void DeleteLabel()
        {
            if(SelectedItem == null)
                return;

            // The item is held before removal so the toast can show its DispName. RefreshNo only
            // renumbers items still in the list, so it keeps its old number.
            var selected = SelectedItem;
            SelectedItem = null;
            LabelList.Remove(selected);
            RefreshNo();
            Draw();

            Toast.Show(ResStr(1).FormatStr(selected.DispName));
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("LabelEditSeq", no);
    }
}

/*
 * Runs the annotation step, showing one image at a time from the sequence and letting its labels
 * be edited through LabelEditSeq. Image holds the stored config of the current image. Edit is a
 * copy with the pending label edits applied, and IsEditing compares the two by config bytes. The
 * previous, next and delete buttons and the image list selection each call Save before moving,
 * except delete, which asks for confirmation first. SetTarget then clamps the index, loads the
 * labels, syncs the list selection, records the last annotated id and redraws.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using Color = System.Drawing.Color;
using Image = System.Drawing.Image;
using Point = System.Drawing.Point;
using Rectangle = System.Drawing.Rectangle;
using Size = System.Drawing.Size;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
	internal partial class AnnotationPage : PageBase
	{
		LabelEditSeq LabelEditSeq { get; } = new LabelEditSeq();

		/// <summary>
		/// Falls back to an empty list when Seq is null, so counting and index lookups still work.
		/// </summary>
		List<ObjectAiLearnImageConfig> Images => Seq?.Images ?? new();

		/// <summary>
		/// Built fresh on every read from the stored image plus the pending edits, so reading it
		/// never changes Image.
		/// </summary>
		ObjectAiLearnImageConfig Edit
		{
			get
			{
				var edit = new ObjectAiLearnImageConfig();
				edit.CopyFrom(Image);
				LabelEditSeq.Apply(edit);
				return edit;
			}
		}

		public override bool IsEditing => Edit
			.ToConfigBytes()
			.SequenceEqual(Image.ToConfigBytes())
			.Not();

		bool HasImages => Images.Any();

		ObjectAiLearnImageConfig Image { get; set; } = new();

		public AnnotationPage()
		{
			InitializeComponent();
			Gui.Init(this);

			btnDeleteFile.Text = ResStr(3);
			btnNextFile.Text = ResStr(4);
			btnPrevFile.Text = ResStr(5);

			label1.Text = ResStr(6);
			label2.Text = ResStr(7);

			imageListCtl.SelectionChanged += (_, _) =>
			{
				var item = imageListCtl.SelectedItem;

				if (item == null) return;
				// Ignores reselecting the current image, such as when SetTarget assigns
				// SelectedItem, so no extra save or reload runs.
				if (Image.ImageId == item.ImageId) return;

				Save();
				SetTarget(item.ImageId);
			};
		}

		public override bool CanUsePrevButton => true;
		public override bool CanUseNextButton => ExistNextPage && HasImages;

		protected override void OnNavigatingInner()
		{
			LabelEditSeq.Init(Seq, labelEditImageCtl, labelEditList);
			imageListCtl.Init(Seq, true);

			LoadAppValues();
		}

		void AnnotationPage_Load(object sender, EventArgs e)
		{
			Seq.RefreshAll();
			imageListCtl.Draw();

			SetTarget(Seq.Project.LastAnnotatedImageId);
		}

		public override void GoForward()
		{
			OnCtlChange(true);
			Save();

			if (Seq.UncompletedAnnotation)
			{
				MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.YesNo, MessageBoxIcon.Question).IfNotOkThenCancel();
			}

			NavigateNext();
			SaveAppValues();
		}

		public override bool CheckGoBack()
		{
			OnCtlChange(true);
			Save();
			SaveAppValues();

			return true;
		}

		new void Draw()
		{
			// An image not found gives IndexOf -1, so no becomes 0. With 3 images and the second
			// shown, the label reads "2 / 3" and both arrow buttons are enabled.
			var no = Images.IndexOf(Image) + 1;
			lblInfo.Text = $"{no} / {Images.Count} : {Image.LocalFileName}";

			btnNextFile.Enabled = HasImages && no < Images.Count;
			btnPrevFile.Enabled = HasImages && no > 1;
			btnDeleteFile.Enabled = HasImages;

			pnlAnnoMain.Visible = HasImages;
			pnlAnnoMainNoImage.Visible = !HasImages;

			imageListCtl.Draw();
			LabelEditSeq.Draw();

			base.Draw();
		}

		void btnPrevFile_Click(object sender, EventArgs e)
		{
			Save();

			int index = GetImageIndex(Image.ImageId);
			SetTarget(index - 1);
		}

		void btnDeleteFile_Click(object sender, EventArgs e)
		{
			MsgBox.Show(ResStr(2), Program.Name, MsgBoxButtons.YesNo, MessageBoxIcon.Question).IfNotOkThenCancel();

			// The index is taken before deletion, so the image that moves into the freed slot
			// becomes the target. Deleting index 4 of 5 leaves 4 images, and SetTarget clamps 4 to
			// 3.
			int no = GetImageIndex(Image.ImageId);
			Seq.DeleteImages(new() { Image.ImageId });
			Draw();

			SetTarget(no);
		}

		void btnNextFile_Click(object sender, EventArgs e)
		{
			Save();

			int index = GetImageIndex(Image.ImageId);
			SetTarget(index + 1);
		}

		void SetTarget(string imageId)
		{
			var index = GetImageIndex(imageId);

			SetTarget(index); // Draw

		}

		void SetTarget(int index)
		{
			// Clamping keeps prev/next at the ends from going out of range. When no item is found,
			// Image becomes a new empty config.
			index = index.ToBetween(0, Images.Count - 1);
			Image = Images.ValueOrDefault(index) ?? new();
			LabelEditSeq.Load(Image);

			imageListCtl.SelectedItem = Image;

			Seq.Project.LastAnnotatedImageId = Image.ImageId;

			Draw();
		}

		/// <summary>
		/// Lookup order is the exact id first, then the first unannotated image, then the last
		/// image. An empty list gives 0.
		/// </summary>
		int GetImageIndex(string imageId)
		{
			if (!HasImages) return 0;

			// find same image
			int index = Images.FindIndex(x => x.ImageId == imageId);
			if (index >= 0) return index;

			// find uncompleted
			index = Images.FindIndex(x => !x.IsAnnotated);
			if (index >= 0) return index;

			// find end
			return Images.Count - 1;
		}

		void Save()
		{
			// Read once before Image is overwritten, because after the copy the edit state no
			// longer differs. The flag is passed on to SaveProject.
			var editing = IsEditing;

			if (editing)
			{
				Image.CopyFrom(Edit);
				Seq.SaveAnnotation(Image);
			}

			Seq.SaveProject(!editing);
			Seq.RefreshProject();
		}

		void LoadAppValues()
		{
			// Restores the splitter-adjusted sizes, with defaults equal to the designer sizes of
			// 300 and 310.
			imageListCtl.Height = AppValues.Get(this, "imageListCtl.Height", 300);
			pnlList.Width = AppValues.Get(this, "pnlList.Width", 310);
		}

		void SaveAppValues()
		{
			AppValues.Set(this, "imageListCtl.Height", imageListCtl.Height);
			AppValues.Set(this, "pnlList.Width", pnlList.Width);
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AnnotationPage), no);
	}
}

/*
 * A user control for the parent history search form that shows the captured photo of the selected
 * grid row on the left and an image-judgement picture on the right. A selection change only
 * records the row. One background loop, started on the first selection, polls every 100 ms,
 * fetches files through two shared memoizing caches and hands the bitmaps to the UI thread. A
 * combo box lists the file types for the row's judge type, remembers the choice per judge type and
 * tells the form when it changes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLL.Configs;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using Action = Ralvero.Common.Action;

namespace EvlaTix.KMV.Forms {
	[DesignerCategory("UserControl")]
	public class HistoryDataSearchImageView : UserControl {
		IContainer components;
		LinerPanel linerPanel1;
		Panel pnlJudgeImage;
		Panel panel1;
		LinerPanelSeparator linerPanelSeparator1;
		ImageView judgeImageView;
		ImageView captireImageView;
		Label label1;
		LinerPanel linerPanel3;
		ComboBox cboJudgeType;
		Panel panel3;
		Label label2;
		LinerPanel linerPanel2;
		static Memoizer<GetPhotoFileArgs, GetPhotoFileResult> PhotoFileMemoizer { get; }
		static Memoizer<GetImageJudgeFilesArgs, GetImageJudgeFilesResult> ImageJudgeFilesMemoizer { get; }
		/// <summary>
		/// Written by the UI thread. RefreshedRow is the row the loop last began loading, so the
		/// loop has work whenever the two differ.
		/// </summary>
		DataGridViewRow SelectedRow { get; set; }
		DataGridViewRow RefreshedRow { get; set; }
		AsyncWork Work { get; set; }
		Dictionary<ImageJudgeFileType, Bitmap> JudgeImages { get; set; } = new();
		Dictionary<ImageJudgeType, ImageJudgeFileType> SelectedFileTypes { get; } = new();
		static HistoryDataSearchImageView() {
			// These caches are static, so every instance shares them. Keys are the args serialized
			// by data contract, so two arg objects with equal fields reach the same entry.
			PhotoFileMemoizer = new Memoizer<GetPhotoFileArgs, GetPhotoFileResult>(args => Program.Service.GetPhotoFile(args)) { MaxCount = 5, MaxTime = 10.Minute() };
			PhotoFileMemoizer.KeyCreater = x => x.ToStringByDataContractSerializer();
			ImageJudgeFilesMemoizer = new Memoizer<GetImageJudgeFilesArgs, GetImageJudgeFilesResult>(args => Program.Service.GetImageJudgeFiles(args)) { MaxCount = 5, MaxTime = 10.Minute() };
			ImageJudgeFilesMemoizer.KeyCreater = x => x.ToStringByDataContractSerializer();
		}
		public HistoryDataSearchImageView() {
			InitializeComponent();

			label2.Text = ResStr(1);
			label1.Text = ResStr(2);

			// Stops the loop when the control is disposed, waiting at most 3 seconds.
			Disposed += (_, _) => Work?.CancelAndWait(3.Sec());

			// Default file type for each judge type. GetSelectedFileType throws for a judge type
			// missing from this dictionary.
			SelectedFileTypes[ImageJudgeType.Pp] = ImageJudgeFileType.Hinshitsu;
			SelectedFileTypes[ImageJudgeType.Ssp] = ImageJudgeFileType.Delta;
			SelectedFileTypes[ImageJudgeType.Bsp] = ImageJudgeFileType.Ondo;
		}
		HistoryDataSearchForm Form => ParentForm as HistoryDataSearchForm;
		public void Draw() => pnlJudgeImage.Visible = Form?.LastDisplayMsgType == MessageType.ImageJudge;
		public void OnSelectionChanged(DataGridViewRow row) {
			// Ignores the selection when there is no parent form or its last message type cannot
			// show images.
			if (!(Form?.LastDisplayMsgType.CanImage() ?? false)) return;

			ResetImage();
			SelectedRow = row;

			// Only one loop is ever started. Later selections just replace SelectedRow, and the
			// running loop picks up the new row.
			if (Work == null) {
				Work = new AsyncWork();
				Work.Start(DoWork);
			}
		}
		void DoWork() {
			Work.CancelableWhile(100.MSec(), () => {
				Skin.ExceptionIgnore(() => {
					// Example: the user picks row A, then row B while A's photo is loading. The
					// check below sees B, not A, and skips A's judge images. The next tick sees
					// SelectedRow B differ from RefreshedRow A and loads B.
					if (SelectedRow == RefreshedRow) return;
					var row = SelectedRow;

					RefreshedRow = row;
					RefreshCaptureImage(row);

					if (row != SelectedRow) return;
					RefreshJudgeImage(row);
				});
			});
		}
		void RefreshCaptureImage(DataGridViewRow row) {
			if (!(row?.DataBoundItem is IPhotoColumns columns)) {
				SetCaptireImage(null);
				return;
			}
			var args = new GetPhotoFileArgs() {
				McId = columns.McId,
				PhotoId = columns.PhotoId,
			};
			var rs = PhotoFileMemoizer.Get(args);
			
			// Drops the result if the selection changed during the fetch, so a stale photo is not
			// shown.
			if (row != SelectedRow) return;

			var img = rs.Exist ? rs.Bytes.ToBitmap() : null;
			SetCaptireImage(img);
		}
		void RefreshJudgeImage(DataGridViewRow row) {
			if (!(row?.DataBoundItem is ImageJudgeColumns columns)) {
				SetJudgeImage(null);
				return;
			}
			var args = new GetImageJudgeFilesArgs() {
				McId = columns.McId,
				PhotoId = columns.PhotoId,
				ImageJudgeId = columns.Id,
			};
			var rs = ImageJudgeFilesMemoizer.Get(args);
			var dic = new Dictionary<ImageJudgeFileType, Bitmap>();
			foreach (var item in rs.Items) {
				// Files whose names map to no file type are skipped. If a type appears twice, the
				// last file wins.
				var (Ok, DT) = ImageJudgeFileTypeMixIn.FromFileName(item.FileName);
				if (Ok) dic[DT] = item.Bytes.ToBitmap();
			}
			// On the UI thread, disposes the previous bitmaps before swapping in the new set. It
			// then rebuilds the combo items for this row's judge type and reselects the remembered
			// file type.
			this.InvokeIfRequired(() => {
				JudgeImages.ClearAndDispose();
				JudgeImages = dic;
				var list = ImageJudgeFileTypeMixIn.GetAll().Where(x => x.ImageJudgeType() == columns.JudgeType).ToList();
				cboJudgeType.Items.Set(list, x => x.Name());
				cboJudgeType.SelectItem(GetSelectedFileType(columns.JudgeType));
				SetJudgeImage();
			});
		}
		public void ResetImage() {
			SelectedRow = null;
			RefreshedRow = null;
			JudgeImages.ClearAndDispose();
			SetCaptireImage(null);
			SetJudgeImage(null);
		}
		void SetCaptireImage(Bitmap img) => this.InvokeIfRequired(() => {
			// The old image is disposed after the new one is assigned.
			captireImageView.Image.DisposeAfter(() => captireImageView.Image = img);
			if (captireImageView.Image != null) captireImageView.AdjustZoom();
		});
		void SetJudgeImage() {
			var type = cboJudgeType.SelectedItem<ImageJudgeFileType>();

			//CacheのJudgeImagesは画像Controlから破棄され参照されることがあるのでディープ・コピー
			var img = JudgeImages.ValueOrDefault(type);
			var bmp = img?.CloneAndCast<Bitmap>();
			SetJudgeImage(bmp);
		}
		void SetJudgeImage(Bitmap img) => this.InvokeIfRequired(() => {
			judgeImageView.Image.DisposeAfter(() => judgeImageView.Image = img);
			if (judgeImageView.Image != null) judgeImageView.AdjustZoom();
		});
		void HistoryDataSearchImageView_Resize(object sender, EventArgs e) {
			if (captireImageView.Image != null) captireImageView.AdjustZoom();
			if (judgeImageView.Image != null) judgeImageView.AdjustZoom();
		}

		public ImageJudgeFileType GetSelectedFileType(ImageJudgeType type) => SelectedFileTypes[type];
		void cboJudgeType_SelectedIndexChanged(object sender, EventArgs e) {
			var selected = cboJudgeType.SelectedItem<ImageJudgeFileType>();
			//同じなら何もしない
			if (SelectedFileTypes[selected.ImageJudgeType()] == selected) return;

			//新たに選択されたら画像切り替え
			SelectedFileTypes[selected.ImageJudgeType()] = selected;
			SetJudgeImage();

			// The form is told only after the new choice is stored and its image is shown.
			Form?.OnSelectedFileTypeChanged();
		}
		static string ResStr(int no) => Program.ResStr.Get(nameof(HistoryDataSearchImageView), no);

		protected override void Dispose(bool disposing) {
			if (disposing && components != null) components.Dispose();
			base.Dispose(disposing);
		}
		/// <summary>
		/// Photo panel on the left, a separator, then the judgement panel, which Draw shows only
		/// for image-judge messages.
		/// </summary>
		void InitializeComponent() {
			linerPanel1 = new LinerPanel();
			pnlJudgeImage = new Panel();
			judgeImageView = new ImageView();
			linerPanel3 = new LinerPanel();
			cboJudgeType = new ComboBox();
			panel3 = new Panel();
			label2 = new Label();
			linerPanelSeparator1 = new LinerPanelSeparator();
			panel1 = new Panel();
			captireImageView = new ImageView();
			linerPanel2 = new LinerPanel();
			label1 = new Label();
			linerPanel1.SuspendLayout();
			pnlJudgeImage.SuspendLayout();
			linerPanel3.SuspendLayout();
			panel1.SuspendLayout();
			linerPanel2.SuspendLayout();
			SuspendLayout();
			// linerPanel1
			linerPanel1.Controls.Add(pnlJudgeImage);
			linerPanel1.Controls.Add(linerPanelSeparator1);
			linerPanel1.Controls.Add(panel1);
			linerPanel1.Dock = DockStyle.Fill;
			linerPanel1.Header.FontSize = 0F;
			linerPanel1.Header.ForeColor = SystemColors.ControlText;
			linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
			linerPanel1.Header.Text = "";
			linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel1.Header.Visible = false;
			linerPanel1.Header.Width = 150;
			linerPanel1.Location = new Point(0, 0);
			linerPanel1.Margin = new Padding(4);
			linerPanel1.Name = "linerPanel1";
			linerPanel1.Size = new Size(1282, 556);
			linerPanel1.TabIndex = 0;
			linerPanel1.UnderlineColor = SystemColors.ControlDark;
			linerPanel1.UnderlineVisible = false;
			// pnlJudgeImage
			pnlJudgeImage.Controls.Add(judgeImageView);
			pnlJudgeImage.Controls.Add(linerPanel3);
			linerPanel1.SetHorizontalDock(pnlJudgeImage, LinerPanelHorizontalDock.Fill);
			pnlJudgeImage.Location = new Point(643, 0);
			pnlJudgeImage.Margin = new Padding(4);
			pnlJudgeImage.Name = "pnlJudgeImage";
			pnlJudgeImage.Size = new Size(639, 556);
			pnlJudgeImage.TabIndex = 1;
			linerPanel1.SetVerticalDock(pnlJudgeImage, LinerPanelVerticalDock.Fill);
			// judgeImageView
			judgeImageView.BackColor = Color.Black;
			judgeImageView.Dock = DockStyle.Fill;
			judgeImageView.FormatMessage = "";
			judgeImageView.Image = null;
			judgeImageView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default;
			judgeImageView.Location = new Point(0, 30);
			judgeImageView.Margin = new Padding(4);
			judgeImageView.MessageAlign = ContentAlignment.MiddleRight;
			judgeImageView.MessageControlMaxHeight = 18;
			judgeImageView.MessageControlMaxWidth = 200;
			judgeImageView.Name = "judgeImageView";
			judgeImageView.Size = new Size(639, 526);
			judgeImageView.TabIndex = 1;
			judgeImageView.UiZoomRatio = 1D;
			judgeImageView.WheelZoomEnabled = true;
			judgeImageView.WheelZoomEnabledOnlyActive = false;
			judgeImageView.ZoomControlMaxHeight = 18;
			judgeImageView.ZoomControlMaxWidth = 200;
			judgeImageView.ZoomMax = 400;
			judgeImageView.ZoomMin = 5;
			// linerPanel3
			linerPanel3.Controls.Add(cboJudgeType);
			linerPanel3.Controls.Add(panel3);
			linerPanel3.Controls.Add(label2);
			linerPanel3.Dock = DockStyle.Top;
			linerPanel3.Header.FontSize = 0F;
			linerPanel3.Header.ForeColor = SystemColors.ControlText;
			linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
			linerPanel3.Header.Text = "";
			linerPanel3.Header.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel3.Header.Visible = false;
			linerPanel3.Header.Width = 150;
			linerPanel3.Location = new Point(0, 0);
			linerPanel3.Name = "linerPanel3";
			linerPanel3.Size = new Size(639, 30);
			linerPanel3.TabIndex = 3;
			linerPanel3.UnderlineColor = SystemColors.ControlDark;
			linerPanel3.UnderlineVisible = false;
			// cboJudgeType
			cboJudgeType.DropDownStyle = ComboBoxStyle.DropDownList;
			cboJudgeType.FormattingEnabled = true;
			linerPanel3.SetHorizontalDock(cboJudgeType, LinerPanelHorizontalDock.Fill);
			cboJudgeType.Location = new Point(81, 3);
			cboJudgeType.Name = "cboJudgeType";
			cboJudgeType.Size = new Size(558, 24);
			cboJudgeType.TabIndex = 3;
			linerPanel3.SetVerticalDock(cboJudgeType, LinerPanelVerticalDock.Center);
			cboJudgeType.SelectedIndexChanged += cboJudgeType_SelectedIndexChanged;
			// panel3
			linerPanel3.SetHorizontalDock(panel3, LinerPanelHorizontalDock.Left);
			panel3.Location = new Point(71, 0);
			panel3.Name = "panel3";
			panel3.Size = new Size(10, 30);
			panel3.TabIndex = 2;
			linerPanel3.SetVerticalDock(panel3, LinerPanelVerticalDock.Fill);
			// label2
			label2.AutoSize = true;
			linerPanel3.SetHorizontalDock(label2, LinerPanelHorizontalDock.Left);
			label2.Location = new Point(0, 7);
			label2.Margin = new Padding(4, 0, 4, 0);
			label2.Name = "label2";
			label2.Size = new Size(71, 16);
			label2.TabIndex = 1;
			label2.Text = "||判定画像||";
			label2.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel3.SetVerticalDock(label2, LinerPanelVerticalDock.Center);
			// linerPanelSeparator1
			linerPanel1.SetHorizontalDock(linerPanelSeparator1, LinerPanelHorizontalDock.Left);
			linerPanelSeparator1.Location = new Point(639, 0);
			linerPanelSeparator1.Margin = new Padding(4);
			linerPanelSeparator1.Name = "linerPanelSeparator1";
			linerPanelSeparator1.SeparatorColor = SystemColors.ControlDark;
			linerPanelSeparator1.SeparatorWidth = 0;
			linerPanelSeparator1.Size = new Size(4, 556);
			linerPanelSeparator1.TabIndex = 0;
			linerPanel1.SetVerticalDock(linerPanelSeparator1, LinerPanelVerticalDock.Fill);
			// panel1
			panel1.Controls.Add(captireImageView);
			panel1.Controls.Add(linerPanel2);
			linerPanel1.SetHorizontalDock(panel1, LinerPanelHorizontalDock.Fill);
			panel1.Location = new Point(0, 0);
			panel1.Margin = new Padding(4);
			panel1.Name = "panel1";
			panel1.Size = new Size(639, 556);
			panel1.TabIndex = 0;
			linerPanel1.SetVerticalDock(panel1, LinerPanelVerticalDock.Fill);
			// captireImageView
			captireImageView.BackColor = Color.Black;
			captireImageView.Dock = DockStyle.Fill;
			captireImageView.FormatMessage = "";
			captireImageView.Image = null;
			captireImageView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default;
			captireImageView.Location = new Point(0, 30);
			captireImageView.Margin = new Padding(4);
			captireImageView.MessageAlign = ContentAlignment.MiddleRight;
			captireImageView.MessageControlMaxHeight = 18;
			captireImageView.MessageControlMaxWidth = 200;
			captireImageView.Name = "captireImageView";
			captireImageView.Size = new Size(639, 526);
			captireImageView.TabIndex = 0;
			captireImageView.UiZoomRatio = 1D;
			captireImageView.WheelZoomEnabled = true;
			captireImageView.WheelZoomEnabledOnlyActive = false;
			captireImageView.ZoomControlMaxHeight = 18;
			captireImageView.ZoomControlMaxWidth = 200;
			captireImageView.ZoomMax = 400;
			captireImageView.ZoomMin = 5;
			// linerPanel2
			linerPanel2.Controls.Add(label1);
			linerPanel2.Dock = DockStyle.Top;
			linerPanel2.Header.FontSize = 0F;
			linerPanel2.Header.ForeColor = SystemColors.ControlText;
			linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
			linerPanel2.Header.Text = "";
			linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel2.Header.Visible = false;
			linerPanel2.Header.Width = 150;
			linerPanel2.Location = new Point(0, 0);
			linerPanel2.Name = "linerPanel2";
			linerPanel2.Size = new Size(639, 30);
			linerPanel2.TabIndex = 2;
			linerPanel2.UnderlineColor = SystemColors.ControlDark;
			linerPanel2.UnderlineVisible = false;
			// label1
			label1.AutoSize = true;
			linerPanel2.SetHorizontalDock(label1, LinerPanelHorizontalDock.Left);
			label1.Location = new Point(0, 7);
			label1.Margin = new Padding(4, 0, 4, 0);
			label1.Name = "label1";
			label1.Size = new Size(71, 16);
			label1.TabIndex = 1;
			label1.Text = "||撮影画像||";
			label1.TextAlign = ContentAlignment.MiddleLeft;
			linerPanel2.SetVerticalDock(label1, LinerPanelVerticalDock.Center);
			// HistoryDataSearchImageView
			AutoScaleMode = AutoScaleMode.None;
			Controls.Add(linerPanel1);
			Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
			Margin = new Padding(4);
			Name = "HistoryDataSearchImageView";
			Size = new Size(1282, 556);
			Resize += HistoryDataSearchImageView_Resize;
			linerPanel1.ResumeLayout(false);
			pnlJudgeImage.ResumeLayout(false);
			linerPanel3.ResumeLayout(false);
			linerPanel3.PerformLayout();
			panel1.ResumeLayout(false);
			linerPanel2.ResumeLayout(false);
			linerPanel2.PerformLayout();
			ResumeLayout(false);
		}
	}
}

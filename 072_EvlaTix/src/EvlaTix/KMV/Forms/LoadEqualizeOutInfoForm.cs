/*
 * Shows the errors and warnings collected for a load-equalize output run, lets the user choose an
 * output folder when writing files, and closes with OK only when output may go ahead. The caller
 * fills Config, OutInfos, IsFileOutput, OutputTarget, ConflictInfos and PrgNames before showing
 * the dialog, and the Load handler reads them to build the message text and to enable or disable
 * the output button. The editor component moves the folder path between Config.OutputDirectory and
 * the text box through its ConfigToCtl and CtlToConfig events, and its Validate event runs
 * Config.Validate.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.LoadEqualizeFuncs;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Common = Ralvero.Common;

namespace EvlaTix.KMV.Forms
{
	/// <summary>
	/// 荷重平準化 出力情報フォーム
	/// </summary>
	public class LoadEqualizeOutInfoForm : DialogBase
	{
		public LoadEqualizeConfig Config { get; set; }
		/// <summary>
		/// The int key is printed in each error or warning line; any entry with a non-empty Error
		/// list disables the output button.
		/// </summary>
		public Dictionary<int, LoadEqualizeOutInfo> OutInfos { get; set; }
		public bool IsFileOutput { get; set; }
		/// <summary>
		/// Read only when IsFileOutput is true, and must then be non-null, because Load calls
		/// Select on it.
		/// </summary>
		public List<int> OutputTarget { get; set; }
		/// <summary>
		/// Each inner list becomes one message line, with every number formatted by ResStr(13) and
		/// joined by commas.
		/// </summary>
		public Dictionary<string, Dictionary<int, List<int>>> ConflictInfos { get; set; } // 実行中のプログラム番号との重複の情報
		/// <summary>
		/// Compared exactly, and case-sensitively, with folder file names without extension, so
		/// "ABC" clashes with "ABC.dat" but not with "abc.dat".
		/// </summary>
		public List<string> PrgNames { get; set; }		// 出力先で同名ファイルを検出する対象のプログラム名

		/// <summary>
		/// The collections start empty so Load can run when the caller sets none of them; Config
		/// and OutputTarget get no default.
		/// </summary>
		public LoadEqualizeOutInfoForm()
		{
			InitializeComponent();
			this.ChangeFont();
			Gui.Init(this);

			OutInfos = new Dictionary<int, LoadEqualizeOutInfo>();
			ConflictInfos = new Dictionary<string, Dictionary<int, List<int>>>();
			PrgNames = new List<string>();

			label1.Text = ResStr(15);
			btnOutput.Text = ResStr(16);
			btnCancel.Text = ResStr(17);
			caption1.Text = ResStr(18);
			this.Text = ResStr(19);
		}

		static string ResStr(int no)
		{
			return Program.ResStr.Get(nameof(LoadEqualizeOutInfoForm), no);
		}

		//---------------------------------------------------------------------

		private void btnOutput_Click(object sender, EventArgs e)
		{
			// 出力先に同名のファイルがあれば続行するか確認する
			if (IsFileOutput)
			{
				// The message box appears only when a name clash was found; an answer counting as
				// cancel returns without setting DialogResult, so the dialog stays open.
				if (!this.CheckOutputDirectory(Config.OutputDirectory) && MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.YesNo).IsCancel())
				{
					return;
				}
			}

			// Setting DialogResult closes the modal dialog; the Cancel button closes it through
			// its own designer-set DialogResult.
			DialogResult = DialogResult.OK;
		}

		//---------------------------------------------------------------------

		private void btnSaveFolder_Click(object sender, EventArgs e)
		{
			var path = Common.Utils.SelectFolder2(this, Config.OutputDirectory);
			// A null or empty path means no folder was chosen, so Config keeps its old directory.
			if (path.IsNullOrEmpty())
			{
				return;
			}

			Config.OutputDirectory = path;

			// Config is changed first so the editor refresh can fill the text box from it through
			// editor_ConfigToCtl.
			editor.Update(false);
			return;
		}

		//---------------------------------------------------------------------

		/// <summary>
		/// 出力先にあるファイルと，読み込んだ対象ファイルの名前が
		/// 重複しているかを判定する
		/// </summary>
		/// <param name="outputDirectory">出力先ディレクトリ</param>
		/// <returns>true: 重複なし false: 重複あり</returns>
		public bool CheckOutputDirectory(string outputDirectory)
		{
			// A folder that does not exist counts as having no clash and returns true.
			if (Directory.Exists(outputDirectory))
			{
				// Only files directly in the folder are checked, not subfolders.
				var dirFiles = Directory.GetFiles(outputDirectory).Select(Path.GetFileNameWithoutExtension);
				if (PrgNames.Any(key => dirFiles.Any(x => x == key)))
				{
					return false;
				}
			}

			return true;
		}

		//---------------------------------------------------------------------

		/// <summary>入力内容の確定時、エディタを更新する
		/// </summary>
		public void Ctrl_Change(object sender, EventArgs e)
		{
			// Wired to the folder text box's Validated event, so a typed path reaches Config when
			// the box loses focus.
			editor.Update();
		}

		//---------------------------------------------------------------------
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			txtDataSaveFolder.Text = Config.OutputDirectory;
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			Config.OutputDirectory = txtDataSaveFolder.Text;
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			Config.Validate();
		}
		//---------------------------------------------------------------------
		private void LoadEqualizeOutInfoForm_Load(object sender, EventArgs e)
		{
			editor.Update(false);

			// ファイル出力時のみ出力先を表示する
			this.lpOutputDir.Visible = IsFileOutput;
			btnOutput.Text = IsFileOutput ? ResStr(3) : "OK";

			// エラーがなければ出力ボタンを押せるようにする
			btnOutput.Enabled = !OutInfos.Values.Any(x => x.Error.Count > 0);

			// 検出したエラー・警告を表示する
			txtMesseges.ForeColor = Gui.TextColor;
			txtMesseges.Clear();

			// Each error becomes its own line, prefixed by ResStr(5) formatted with the entry key;
			// for key 3 with two errors, both lines carry 3.
			if (OutInfos.Values.Any(x => x.Error.Count > 0))
			{
				// エラー
				txtMesseges.SelectionColor = Color.Red.Blend(Color.White, 0.3);
				txtMesseges.SelectedText = ResStr(4);
				foreach (var info in OutInfos.Where(x => x.Value.Error.Count > 0))
				{
					txtMesseges.SelectedText = "\n\n" +
						info.Value.Error.Select(x => ResStr(5).FormatStr(info.Key) + x).JoinStr("\n");
				}
			}
			else
			{
				// 正常な場合は出力対象行の一覧を表示する
				if (IsFileOutput)
				{
					// Targets 1 and 4 give ResStr(7)+"1", then ResStr(8), then ResStr(7)+"4",
					// placed into ResStr(6).
					txtMesseges.SelectedText = ResStr(6).FormatStr(OutputTarget.Select(x => ResStr(7) + x).JoinStr(ResStr(8)));
				}

				// Warnings and conflicts appear only when there are no errors.
				if (OutInfos.Values.Any(x => x.Warning.Count > 0) || ConflictInfos.Count > 0)
				{
					txtMesseges.SelectionColor = Gui.TextColor;
					txtMesseges.SelectedText = (IsFileOutput ? ResStr(9) : ResStr(10)) + ResStr(11);

					foreach (var info in OutInfos.Where(x => x.Value.Warning.Count > 0))
					{
						txtMesseges.SelectedText = "\n\n" +
							info.Value.Warning.Select(x => ResStr(12).FormatStr(info.Key) + x).JoinStr("\n");
					}

					if (ConflictInfos.Count > 0)
					{
						// Conflictの重複行はフィルタリングする
						var conflicts = new List<string>();
						foreach (var prgNo in ConflictInfos.Keys)
						{
							conflicts.AddRange(ConflictInfos[prgNo].Keys.Select(
								rowNo => ConflictInfos[prgNo][rowNo].Select(x => ResStr(13).FormatStr(x)).JoinStr(",")));
						}

						// Distinct drops identical row lines that come from different program
						// keys.
						conflicts = conflicts.Distinct().ToList();

						txtMesseges.SelectedText =
							ResStr(14) + conflicts.JoinStr("\n");
					}
				}
			}
		}

		// 以下、デザイナＰＧにより生成されたコード

		/// <summary> 
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合は true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			// Only the designer container is disposed here, along with the base form.
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナで生成されたコード

		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources =
				new System.ComponentModel.ComponentResourceManager(typeof(LoadEqualizeOutInfoForm));
			this.panel1 = new System.Windows.Forms.Panel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.txtMesseges = new System.Windows.Forms.RichTextBox();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.panelEx1 = new Ralvero.Common.UI.PanelEx();
			this.lpOutputDir = new Ralvero.Common.UI.LinerPanel();
			this.txtDataSaveFolder = new System.Windows.Forms.TextBox();
			this.label1 = new System.Windows.Forms.Label();
			this.btnSaveFolder = new EvlaTix.KMLib.Controls.KmButton();
			this.panel3 = new System.Windows.Forms.Panel();
			this.btnOutput = new EvlaTix.KMLib.Controls.KmButton();
			this.panel4 = new System.Windows.Forms.Panel();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.panel1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.lpOutputDir.SuspendLayout();
			this.panel3.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.panel2);
			this.panel1.Controls.Add(this.panelEx1);
			this.panel1.Controls.Add(this.lpOutputDir);
			this.panel1.Controls.Add(this.panel3);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel1.Location = new System.Drawing.Point(3, 3);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(778, 405);
			this.panel1.TabIndex = 0;
			// 
			// panel2
			// 
			this.panel2.AutoScroll = true;
			this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.panel2.Controls.Add(this.txtMesseges);
			this.panel2.Controls.Add(this.caption1);
			this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel2.Location = new System.Drawing.Point(0, 0);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(778, 321);
			this.panel2.TabIndex = 1;
			// 
			// txtMesseges
			// 
			this.txtMesseges.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.txtMesseges.Dock = System.Windows.Forms.DockStyle.Fill;
			this.txtMesseges.Font = new System.Drawing.Font("Meiryo UI", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.txtMesseges.Location = new System.Drawing.Point(0, 24);
			this.txtMesseges.Name = "txtMesseges";
			this.txtMesseges.ReadOnly = true;
			this.txtMesseges.Size = new System.Drawing.Size(776, 295);
			this.txtMesseges.TabIndex = 0;
			this.txtMesseges.Text = "";
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(776, 24);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Center;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||警告、エラー一覧||";
			// 
			// panelEx1
			// 
			this.panelEx1.AutoScrollControlIntoView = true;
			this.panelEx1.BackColor = System.Drawing.Color.Transparent;
			this.panelEx1.BorderColor = System.Drawing.Color.Black;
			this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx1.BorderWidth = 0;
			this.panelEx1.Curvature = 0;
			this.panelEx1.Cutting = 0;
			this.panelEx1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panelEx1.FillColor = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx1.FillColor2Position = 0.5F;
			this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx1.Location = new System.Drawing.Point(0, 321);
			this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx1.MouseWheelEnabled = true;
			this.panelEx1.Name = "panelEx1";
			this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx1.SeparatorWidth = 1;
			this.panelEx1.ShowHSeparator = false;
			this.panelEx1.ShowVSeparator = false;
			this.panelEx1.Size = new System.Drawing.Size(778, 3);
			this.panelEx1.TabIndex = 2;
			this.panelEx1.UseCurvatureLeftBottom = true;
			this.panelEx1.UseCurvatureLeftTop = true;
			this.panelEx1.UseCurvatureRightBottom = true;
			this.panelEx1.UseCurvatureRightTop = true;
			this.panelEx1.UseCuttingLeftBottom = true;
			this.panelEx1.UseCuttingLeftTop = true;
			this.panelEx1.UseCuttingRightBottom = true;
			this.panelEx1.UseCuttingRightTop = true;
			// 
			// lpOutputDir
			// 
			this.lpOutputDir.Controls.Add(this.txtDataSaveFolder);
			this.lpOutputDir.Controls.Add(this.label1);
			this.lpOutputDir.Controls.Add(this.btnSaveFolder);
			this.lpOutputDir.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lpOutputDir.Location = new System.Drawing.Point(0, 324);
			this.lpOutputDir.Name = "lpOutputDir";
			this.lpOutputDir.Padding = new System.Windows.Forms.Padding(1);
			this.lpOutputDir.Size = new System.Drawing.Size(778, 38);
			this.lpOutputDir.TabIndex = 45;
			this.lpOutputDir.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.lpOutputDir.UnderlineVisible = false;
			// 
			// txtDataSaveFolder
			// 
			this.lpOutputDir.SetHorizontalDock(this.txtDataSaveFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.txtDataSaveFolder.Location = new System.Drawing.Point(121, 5);
			this.txtDataSaveFolder.Name = "txtDataSaveFolder";
			this.txtDataSaveFolder.Size = new System.Drawing.Size(626, 28);
			this.txtDataSaveFolder.TabIndex = 0;
			this.lpOutputDir.SetVerticalDock(this.txtDataSaveFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Fit);
			this.txtDataSaveFolder.Validated += new System.EventHandler(this.Ctrl_Change);
			// 
			// label1
			// 
			this.lpOutputDir.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.Location = new System.Drawing.Point(1, 1);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(120, 36);
			this.label1.TabIndex = 2;
			this.label1.Text = "||出力フォルダ||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.lpOutputDir.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// btnSaveFolder
			// 
			this.btnSaveFolder.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSaveFolder.BackgroundImage")));
			this.btnSaveFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSaveFolder.BackgroundSize = 0;
			this.btnSaveFolder.DisabledImage = null;
			this.btnSaveFolder.EnabledImage = null;
			this.btnSaveFolder.FillColor = System.Drawing.Color.Transparent;
			this.btnSaveFolder.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSaveFolder.FlatAppearance.BorderSize = 0;
			this.btnSaveFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.lpOutputDir.SetHorizontalDock(this.btnSaveFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnSaveFolder.Image = global::EvlaTix.KMV.Properties.Resources.Folder;
			this.btnSaveFolder.Location = new System.Drawing.Point(747, 1);
			this.btnSaveFolder.Name = "btnSaveFolder";
			this.btnSaveFolder.Size = new System.Drawing.Size(30, 36);
			this.btnSaveFolder.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSaveFolder.TabIndex = 38;
			this.btnSaveFolder.UseVisualStyleBackColor = true;
			this.lpOutputDir.SetVerticalDock(this.btnSaveFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.btnSaveFolder.Click += new System.EventHandler(this.btnSaveFolder_Click);
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.btnOutput);
			this.panel3.Controls.Add(this.panel4);
			this.panel3.Controls.Add(this.btnCancel);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel3.Location = new System.Drawing.Point(0, 362);
			this.panel3.Name = "panel3";
			this.panel3.Size = new System.Drawing.Size(778, 43);
			this.panel3.TabIndex = 46;
			// 
			// btnOutput
			// 
			this.btnOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutput.BackgroundImage")));
			this.btnOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnOutput.BackgroundSize = 0;
			this.btnOutput.DisabledImage = null;
			this.btnOutput.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnOutput.EnabledImage = null;
			this.btnOutput.FillColor = System.Drawing.Color.Transparent;
			this.btnOutput.FillColor2 = System.Drawing.Color.Transparent;
			this.btnOutput.Location = new System.Drawing.Point(535, 0);
			this.btnOutput.Name = "btnOutput";
			this.btnOutput.Size = new System.Drawing.Size(120, 43);
			this.btnOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnOutput.TabIndex = 1;
			this.btnOutput.Text = "||出力||";
			this.btnOutput.UseVisualStyleBackColor = true;
			this.btnOutput.Click += new System.EventHandler(this.btnOutput_Click);
			// 
			// panel4
			// 
			this.panel4.Dock = System.Windows.Forms.DockStyle.Right;
			this.panel4.Location = new System.Drawing.Point(655, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(3, 43);
			this.panel4.TabIndex = 2;
			// 
			// btnCancel
			// 
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Location = new System.Drawing.Point(658, 0);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(120, 43);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnCancel.TabIndex = 0;
			this.btnCancel.Text = "||キャンセル||";
			this.btnCancel.UseVisualStyleBackColor = true;
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// LoadEqualizeOutInfoForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(784, 411);
			this.Controls.Add(this.panel1);
			this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.Name = "LoadEqualizeOutInfoForm";
			this.Padding = new System.Windows.Forms.Padding(3);
			this.Text = "||出力情報||";
			this.Load += new System.EventHandler(this.LoadEqualizeOutInfoForm_Load);
			this.panel1.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.lpOutputDir.ResumeLayout(false);
			this.lpOutputDir.PerformLayout();
			this.panel3.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		#endregion

		/// <summary>
		/// Container that the editor component is created with, disposed in Dispose.
		/// </summary>
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Panel panel1;
		private Caption caption1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.RichTextBox txtMesseges;
		private System.Windows.Forms.Panel panel3;
		private KmButton btnOutput;
		private Panel panel4;
		private KmButton btnCancel;
		private LinerPanel lpOutputDir;
		private System.Windows.Forms.TextBox txtDataSaveFolder;
		private System.Windows.Forms.Label label1;
		private KmButton btnSaveFolder;
		private Editor editor;
		private Common.UI.PanelEx panelEx1;
	}
}

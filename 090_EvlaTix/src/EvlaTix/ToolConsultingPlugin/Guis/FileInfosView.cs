using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
	/// <summary>
	/// The files of a page (theme, proposal, trial): the list of the stored ones, add and remove; the changes go to
	/// the server when the page is left (UpdateFilesToServer), double click opens a stored file.
	/// </summary>
	class FileInfosView : UserControl
	{
		public ConsultingSeq Seq { get; set; }

		readonly List<ToolConsultingFileInfo> Files = new List<ToolConsultingFileInfo>();
		readonly Dictionary<Guid, FileInfo> AddedFiles = new Dictionary<Guid, FileInfo>();
		readonly List<ToolConsultingFileInfo> RemovedFiles = new List<ToolConsultingFileInfo>();

		readonly ListBox lstFiles = new ListBox { Dock = DockStyle.Fill, Name = "lstFiles", IntegralHeight = false };
		readonly KmButton btnAdd = new KmButton { Dock = DockStyle.Top, Name = "btnAdd", Height = 28 };
		readonly KmButton btnRemove = new KmButton { Dock = DockStyle.Top, Name = "btnRemove", Height = 28 };

		public FileInfosView()
		{
			var pnlButtons = new Panel { Dock = DockStyle.Right, Width = 90 };
			pnlButtons.Controls.Add(btnRemove);
			pnlButtons.Controls.Add(btnAdd);
			Controls.Add(lstFiles);
			Controls.Add(pnlButtons);
			btnAdd.Text = "+";
			btnRemove.Text = "-";
			btnAdd.Click += (s, e) => AddFile();
			btnRemove.Click += (s, e) => RemoveFile(lstFiles.SelectedIndex);
			lstFiles.DoubleClick += (s, e) => OpenFile(lstFiles.SelectedIndex);
		}

		public void SetFiles(List<ToolConsultingFileInfo> files)
		{
			Files.Clear();
			Files.AddRange(files);
			Draw();
		}

		public List<ToolConsultingFileInfo> GetFiles() => Files.ToList();

		public void AddFile(string path)
		{
			var id = Guid.NewGuid();
			AddedFiles[id] = new FileInfo(path);
			Files.Add(new ToolConsultingFileInfo { Id = id.ToString(), Name = Path.GetFileName(path) });
			Draw();
			OnValidated(EventArgs.Empty);
		}

		void AddFile()
		{
			using var dlg = new OpenFileDialog();
			if (dlg.ShowDialog(this) != DialogResult.OK) return;
			AddFile(dlg.FileName);
		}

		public void RemoveFile(int index)
		{
			if (index < 0 || index >= Files.Count) return;
			var file = Files[index];
			Files.RemoveAt(index);
			// A file added on this page and not yet sent is only forgotten
			if (!AddedFiles.Remove(Guid.Parse(file.Id))) RemovedFiles.Add(file);
			Draw();
			OnValidated(EventArgs.Empty);
		}

		void OpenFile(int index)
		{
			if (index < 0 || index >= Files.Count) return;
			if (AddedFiles.TryGetValue(Guid.Parse(Files[index].Id), out var local)) System.Diagnostics.Process.Start(local.FullName);
			else Seq.OpenFile(Files[index]);
		}

		public void UpdateFilesToServer()
		{
			if (AddedFiles.Count == 0 && RemovedFiles.Count == 0) return;
			Seq.UpdateFilesToServer(AddedFiles, RemovedFiles);
			AddedFiles.Clear();
			RemovedFiles.Clear();
		}

		void Draw()
		{
			lstFiles.Items.Clear();
			lstFiles.Items.AddRange(Files.Select(x => (object)x.Name).ToArray());
			if (Files.Count == 0) lstFiles.Items.Add(ResStr(1));
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(FileInfosView), no);
	}
}

/*
 * Moves an OPC server configuration file (dxp) between the user's disk and a machine's remote
 * Config folder, staging copies under the temp Plc directory. Import copies the chosen file to the
 * edited staging path, uploads it and notifies the service. Export downloads the edited
 * configuration, or the original when the edited one is not found, and copies it to a file the
 * user picks. Both public methods lock on the instance and run inside Skin.Log.
 */
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.KMLib;
using System;
using System.ComponentModel.Design;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace EvlaTix.KomMicsWebView2
{
	internal class OpcServerConfig
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		public void Import(IWin32Window owner, string mcId)
		{
			Skin.Log(this.Method(nameof(Import)), "", () =>
			{
				FileInfo file;
				// A cancelled file dialog ends the import with no upload and no toast.
				if ((file = FileInfoMixIn.SelectReadFile(SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop).GetFile(" "), owner, "dxp", true)) == null) return;
				this.UploadToServer(file, mcId);
				Ralvero.Common.UI.Toast.Show(OpcServerConfig.ResStr(1));
			});
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		public void Export(IWin32Window owner, string mcId, string defaultFileName)
		{
			Skin.Log(this.Method(nameof(Export)), "", () =>
			{
				// Order matters: the edited configuration wins over the original when both exist
				// remotely.
				var targetFiles = new[]
				{
					(RemoteFiles.OpcServerEditedConfig(mcId), EditedFile),
					(RemoteFiles.OpcServerConfig(mcId), File),
				};

				FileInfo src = null;
				foreach (var (remoteFile, localFile) in targetFiles)
				{
					if (App.Service.ReadFile(remoteFile, localFile.Directory.FullName, true).Exists == false) continue;

					src = localFile;
					break;
				}
				if (src == null)
				{
					App.ThrowException(OpcServerConfig.ResStr(2));
				}
				FileInfo file;
				if ((file = FileInfoMixIn.SelectWriteFile(SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop).GetFile(defaultFileName), owner, "dxp")) == null) return;
				src.CopyTo(file, true);
				Ralvero.Common.UI.Toast.Show(OpcServerConfig.ResStr(3));
			});
		}

		private void UploadToServer(FileInfo file, string mcId)
		{
			// The Plc directory is created first so that CopyTo has a target folder.
			EditedFile.Directory.Create();
			file.CopyTo(EditedFile, true);
			App.Service.WriteFile(GalleVio.RemoteFiles.OpcServerEditedConfig(), EditedFile.Directory.FullName, GalleVio.RemoteFolders.Config(mcId));
			App.Service.NotifySetOpcServerConfig(mcId);
		}

		private static FileInfo File =>
			KMLib.App.TempDir.ToDir()
				.GetDirectory("Plc")
				.GetFile(GalleVio.RemoteFiles.OpcServerConfig());
		private static FileInfo EditedFile =>
			KMLib.App.TempDir.ToDir()
				.GetDirectory("Plc")
				.GetFile(GalleVio.RemoteFiles.OpcServerEditedConfig());

		private static string ResStr(int no) { return App.ResStr.Get(nameof(OpcServerConfig), no); }
	}
}

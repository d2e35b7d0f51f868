// Stand-in for Microsoft.WindowsAPICodePack.Dialogs.CommonOpenFileDialog (Windows API Code Pack,
// not served by a registry): the folder picker its callers use, shown through WinForms'
// FolderBrowserDialog.
using System;
using System.Windows.Forms;

namespace Microsoft.WindowsAPICodePack.Dialogs
{
    public enum CommonFileDialogResult
    {
        None = 0,
        Ok = 1,
        Cancel = 2
    }

    public sealed class CommonOpenFileDialog : IDisposable
    {
        public bool IsFolderPicker { get; set; }
        public bool EnsureReadOnly { get; set; }
        public bool AllowNonFileSystemItems { get; set; }
        public string Title { get; set; } = "";
        public string InitialDirectory { get; set; } = "";
        public string FileName { get; private set; } = "";

        private class OwnerWindow : IWin32Window
        {
            public IntPtr Handle { get; set; }
        }

        /// <summary>Shows the folder dialog over the owner window; Ok with FileName set to the chosen folder</summary>
        public CommonFileDialogResult ShowDialog(IntPtr ownerWindowHandle)
        {
            using (var dialog = new FolderBrowserDialog { Description = Title, SelectedPath = InitialDirectory, ShowNewFolderButton = !EnsureReadOnly })
            {
                var result = ownerWindowHandle == IntPtr.Zero
                    ? dialog.ShowDialog()
                    : dialog.ShowDialog(new OwnerWindow { Handle = ownerWindowHandle });
                if (result != DialogResult.OK) return CommonFileDialogResult.Cancel;
                FileName = dialog.SelectedPath;
                return CommonFileDialogResult.Ok;
            }
        }

        public CommonFileDialogResult ShowDialog() => ShowDialog(IntPtr.Zero);

        public void Dispose()
        {
        }
    }
}

/*
 * Receives FileOpen and ShowByMenuId calls from IpcClient, logs each one and brings the main form
 * forward. Window work is queued to the main form with BeginInvoke, so the caller does not wait
 * for the window to respond.
 */
using System;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.DataShareFuncs
{
    internal class IpcServer : Ralvero.Common.IpcServerBase<IpcServer, IpcClient>
    {
        public IpcServer()
            : base("ShareServer", "Obj1")
        {
        }
        /// <summary>
        /// FileOpenコマンドを受け取る
        /// </summary>
        /// <param name="filePath">ファイルパス</param>
        public void FileOpen(string filePath)
        {
            Program.AddLog(this.Method("FileOpen"), filePath, false);
            ActivateMainForm();
            // OpenForm is called directly on the calling thread, not through BeginInvoke like the
            // window activation above it.
            ShareFileMng.OpenForm(filePath);
        }
        /// <summary>
        /// ShowByMenuIdコマンドを受け取る
        /// </summary>
        /// <param name="menuId">メニューID</param>
        public void ShowByMenuId(string menuId)
        {
            Program.AddLog(this.Method("ShowByMenuId"), menuId, false);
            ActivateMainForm();
            // This is queued on the same form after the activation request, so the window is
            // restored and activated before the menu is shown; nothing is shown if MenuForm is
            // null.
            Program.MainForm.BeginInvoke(
                new Action(
                    () =>
                    {
                        Program.MainForm.MenuForm?.BeginShowByMenuId(menuId);
                    }));
        }
        private void ActivateMainForm()
        {
            Program.MainForm.BeginInvoke(
                new Action(
                    () =>
                    {
                        Program.MainForm.RestoreMinimizedWindow();
                        Program.MainForm.Activate();
                    }));
        }
    }
}

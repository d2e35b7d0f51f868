/*
 * Client side of an inter-process link: Connect opens it with the same two names that IpcServer
 * passes to its base constructor. After that, FileOpen and ShowByMenuId hand their argument
 * unchanged to the matching methods of the server object.
 */
using System.Runtime.Remoting;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.DataShareFuncs
{
    internal class IpcClient : Ralvero.Common.IpcClientBase<IpcServer, IpcClient>
    {
        /// <summary>
        /// IpcServerに接続を行う
        /// </summary>
        public void Connect()
        {
            base.Connect("ShareServer", "Obj1");
        }
        /// <summary>
        /// FileOpenコマンドをサーバーに送信する
        /// </summary>
        /// <param name="filePath">ファイルパス</param>
        public void FileOpen(string filePath)
        {
            Server.FileOpen(filePath);
        }
        /// <summary>
        /// ShowByMenuIdコマンドをサーバーに送信する
        /// </summary>
        /// <param name="menuId">メニューID</param>
        public void ShowByMenuId(string menuId)
        {
            Server.ShowByMenuId(menuId);
        }
    }
}

/*
 * Tracks the remote desktop record of one machine as a two-entry list, where Prev is the first
 * entry and Latest the last. StartRemoteDesktop resets the list and asks the service for a
 * session. Poll fetches the current record for the machine and appends it, so comparing Prev with
 * Latest shows what changed. RemoteDesktopSeq reads IsSessionIdChanged and Latest after each Poll.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.RemoteDesktopPlugin
{
    /// <summary>
    /// Webサーバに同時接続する端末は１台だけへの対応。Webサーバ上でロックしていない。
    /// </summary>
    class SessionId
    {
        #region プロパティなど

        public MachineInfo Mc { get; private set; } = new MachineInfo();

        /// <summary>
        /// Starting with two blank records means Prev and Latest are never null before the first
        /// Poll.
        /// </summary>
        List<RemoteDesktopInfo> StatList { get; set; } = new List<RemoteDesktopInfo>
        {
            new RemoteDesktopInfo(),
            new RemoteDesktopInfo(),
        };

        public RemoteDesktopInfo Latest => StatList.LastOrDefault();

        public RemoteDesktopInfo Prev => StatList.FirstOrDefault();

        /// <summary>
        /// Only the session id counts here. InfoChanged also compares date, machine and message,
        /// but it only decides whether Poll logs.
        /// </summary>
        public bool IsSessionIdChanged => Prev.SessionId != Latest.SessionId;

        public bool InfoChanged => Latest.UpdateDate != Prev.UpdateDate
                                || Latest.McId != Prev.McId
                                || Latest.StateMessage != Prev.StateMessage
                                || Latest.SessionId != Prev.SessionId;

        public void Clear()
        {
            Mc = new MachineInfo();
            StatList = new List<RemoteDesktopInfo>
            {
                new RemoteDesktopInfo(),
                new RemoteDesktopInfo(),
            };
        }

        #endregion プロパティなど

        #region メイン処理

        public void StartRemoteDesktop(MachineInfo mc)
        {
            // Clearing first keeps records of an earlier machine from being compared with the new
            // one.
            Clear();

            Mc = mc;

            if (Program.Viewer.Service.IsConnected.Not())
            {
                // Mc is already set when this check runs, so a later Poll still has a valid
                // machine to use.
                Program.ThrowException(ResStr(4));
            }

            Program.Viewer.Service.RequestRemoteDesktop(Mc.McId);
        }

        public void Poll()
        {
            // Poll does nothing until StartRemoteDesktop has set a valid machine, and does nothing
            // again after Clear.
            if (Mc.ValidMcId.Not())
            {
                return;
            }

            if (Program.Viewer.Service.IsConnected.Not())
            {
                return;
            }

            RemoteDesktopInfo latest = Program.Viewer.Service.GetRemoteDesktopInfo(Mc.McId);

            // The fetched record is appended so it becomes Latest. Pop then trims the list.
            StatList.Add(latest);
            StatList.Pop();

            if (InfoChanged)
            {
                Program.AddLog(this.Method(), new
                {
                    Latest.UpdateDate,
                    Latest.McId,
                    Latest.StateMessage,
                    Latest.SessionId,
                }.GetDump());
            }
        }

        #endregion メイン処理

        #region 文字列リソースに関連する処理

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(RemoteDesktopSeq), no);

        #endregion 文字列リソースに関連する処理
    }
}

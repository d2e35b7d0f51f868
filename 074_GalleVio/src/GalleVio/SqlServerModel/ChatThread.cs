/*
 * Maps a chat thread row to the ChatThreads table and decides which state change a logged-in user
 * may make. CanChangeState dispatches on the requested state to CanEstimate, CanOrder, CanApproval
 * or CanCancel, each of which combines the current State with whether the login id matches the
 * creator. Empty builds a sentinel thread, and Valid tests a thread's Id against it.
 */
using System;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.Chats;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "ChatThreads")]
    public class ChatThread
    {
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "NVarChar(128) NOT NULL")]
        public string Id { get; set; } = Guid.NewGuid().ToString();
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterId { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterMailAddress { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterTell { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string PartnerId { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL DEFAULT''")]
        public string PartnerMailAddress { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string McId { get; set; } = "";
        /// <summary>
        /// McInfo has no Column attribute, so it is not mapped to the table; it starts as a new
        /// MachineInfoKey.
        /// </summary>
        public MachineInfoKey McInfo { get; set; } = new MachineInfoKey();
        [System.Data.Linq.Mapping.Column(DbType = "INT DEFAULT 0 NOT NULL")]
        public ChatThreadState State { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset LastModifiedDate { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "INT DEFAULT 0 NOT NULL")]
        public ChatThreadType Type { get; set; }

        /// <summary>
        /// Builds a new instance on every read, so callers never share one object; only its Id
        /// differs from a default thread, set from Guid.Empty.
        /// </summary>
        public static ChatThread Empty
        {
            get
            {
                var i = new ChatThread();
                i.Id = Guid.Empty.ToString();
                return i;
            }
        }
        public string Title => ResStr(1);
        /// <summary>
        /// Builds a fresh Empty on each call and compares only the Id strings.
        /// </summary>
        public bool Valid => Id != Empty.Id;

        public bool IsCreater(string loginId)
        {
            // The comparison ignores case, so "ABC" and "abc" count as the same creator.
            return CreaterId.EqualsIgnoreCase(loginId);
        }

        public bool CanEstimate(string loginId)
        {
            // Only the non-creator may estimate, and only while the thread is in EstimationWait.
            return !IsCreater(loginId) && State == ChatThreadState.EstimationWait;
        }

        public bool CanOrder(string loginId)
        {
            // Only the creator may order, and only once the thread is Estimated.
            return IsCreater(loginId) && State == ChatThreadState.Estimated;
        }

        public bool CanApproval(string loginId)
        {
            // The non-creator may approve from EstimationWait as well as from Ordered, so approval
            // can come without an estimate or an order.
            return !IsCreater(loginId) && State.EqualsAny(ChatThreadState.EstimationWait, ChatThreadState.Ordered);
        }

        public bool CanCancel()
        {
            // Ignores who is logged in: any user may cancel until the thread is Cancel or
            // Approval.
            return !State.EqualsAny(ChatThreadState.Cancel, ChatThreadState.Approval);
        }

        /// <summary>
        /// 状態の変更が可能かどうか。
        /// </summary>
        /// <param name="nextState">操作する状態。</param>
        /// <returns>変更可能かどうか。</returns>
        public bool CanChangeState(ChatThreadState nextState, string loginId)
        {
            // Any target state other than the four handled here returns false; for example, moving
            // to EstimationWait is never allowed through this method.
            if (nextState == ChatThreadState.Estimated)
            {
                return CanEstimate(loginId);
            }
            else if (nextState == ChatThreadState.Ordered)
            {
                return CanOrder(loginId);
            }
            else if (nextState == ChatThreadState.Approval)
            {
                return CanApproval(loginId);
            }
            else if (nextState == ChatThreadState.Cancel)
            {
                return CanCancel();
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Looks up entry no of the "ChatThread" resource group; Title uses entry 1.
        /// </summary>
        private static string ResStr(int no) { return PipeApp.ResStr.Get("ChatThread", no); }
    }
}

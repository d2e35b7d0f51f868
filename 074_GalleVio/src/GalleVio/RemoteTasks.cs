/*
 * Defines a state record for a remote task and a Guid-wrapping id for that task. RemoteTaskState
 * only carries flags, a result and messages that callers fill in; the class does not tie the three
 * flags together. RemoteTaskId mirrors the other id structs but has no string constructor, so ids
 * come from Create or from converting a Guid.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;
using System.Threading.Tasks;

namespace GalleVio
{
    /// <summary>
    /// タスク状態
    /// </summary>
    /// <typeparam name="TResult">結果を含めるなら <see cref="Task.Result"/> 相当型</typeparam>
    public class RemoteTaskState<TResult>
    {
        /// <summary>処理が正常終了したか</summary>
        public bool IsCompleted { get; set; }
        /// <summary>処理がキャンセルされたか</summary>
        public bool IsCanceled { get; set; }
        /// <summary>例外発生しているか</summary>
        public bool IsFaulted { get; set; }
        /// <summary>結果</summary>
        public TResult Result { get; set; }
        /// <summary>例外メッセージ</summary>
        public string ExceptionMessage { get; set; } = "";
        /// <summary>ステート文字列</summary>
        public string StateMessage { get; set; } = "";
    }

    /// <summary>
    /// 依頼管理識別ID
    /// </summary>
    public struct RemoteTaskId
    {
        /// <summary>識別ID</summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public Guid Id { get; set; }

        /// <inheritdoc cref="RemoteBatchId"/>
        public static RemoteTaskId Create()
        {
            // Returns a random id. A RemoteTaskId made with new or default holds Guid.Empty
            // instead.
            return new RemoteTaskId() { Id = Guid.NewGuid() };
        }

        // 文字列
        /// <inheritdoc />
        public override string ToString()
        {
            return this.Id.ToString();
        }

        // Guid-RemoteTaskId
        /// <summary><see cref="Guid"/>から暗黙キャスト</summary>
        public static implicit operator RemoteTaskId(Guid value)
        {
            return new RemoteTaskId() { Id = value };
        }

        /// <summary><see cref="Guid"/>への暗黙キャスト</summary>
        public static implicit operator Guid(RemoteTaskId value)
        {
            return value.Id;
        }

        /// <summary>
        /// Delegates to the IsDefault extension on Guid from Ralvero.Common.Data; no separate flag
        /// is stored.
        /// </summary>
        public bool IsDefault
        {
            get { return this.Id.IsDefault(); }
        }
    }
}

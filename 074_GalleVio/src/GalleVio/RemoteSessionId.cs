/*
 * Wraps a Guid as a session id, with the same shape as RemoteBatchId: a parsing constructor, a
 * random Create, string output and implicit conversions to and from Guid. It has no well-known ids
 * and no Offset, and default(RemoteSessionId) holds Guid.Empty.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;

namespace GalleVio
{
    /// <summary>
    /// セッションID
    /// </summary>
    public struct RemoteSessionId
    {
        /// <summary>識別ID</summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public Guid Id { get; set; }

        /// <inheritdoc cref="RemoteBatchId"/>
        public RemoteSessionId(string id)
        {
            // Throws FormatException when id is not valid Guid text and ArgumentNullException when
            // it is null.
            Id = new Guid(id);
        }

        /// <inheritdoc cref="RemoteBatchId"/>
        public static RemoteSessionId Create()
        {
            return new RemoteSessionId() { Id = Guid.NewGuid() };
        }

        // 文字列
        /// <inheritdoc />
        public override string ToString()
        {
            return Id.ToString();
        }

        // Guid-RemoteSessionId
        /// <summary><see cref="Guid"/>から暗黙キャスト</summary>
        public static implicit operator RemoteSessionId(Guid value)
        {
            return new RemoteSessionId() { Id = value };
        }

        /// <summary><see cref="Guid"/>への暗黙キャスト</summary>
        public static implicit operator Guid(RemoteSessionId value)
        {
            return value.Id;
        }

        public bool IsDefault
        {
            get { return this.Id.IsDefault(); }
        }
    }
}

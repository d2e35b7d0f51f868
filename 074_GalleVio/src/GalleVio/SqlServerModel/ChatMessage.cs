/*
 * Maps a chat message row to the ChatMessages table and stores its attachments as two parallel
 * '|'-delimited columns, one of names and one of ids. SetAttachments fills both columns from a
 * list of name/id pairs, and GetAttachments splits them again and pairs entries by position.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "ChatMessages")]
    public class ChatMessage
    {
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "NVarChar(128) NOT NULL")]
        public string Id { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string ThreadId { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(MAX) NOT NULL")]
        public string Text { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterId { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterCompany { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string CreaterName { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string CreaterMailAddress { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset CreateDate { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(MAX) NOT NULL DEFAULT ''")]
        public string AttachmentNamesStr { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(MAX) NOT NULL DEFAULT ''")]
        public string AttachmentIdsStr { get; set; }

        /// <summary>
        /// Returns an empty list when either column is empty. Otherwise the i-th name is paired
        /// with the i-th id, and Zip stops at the shorter array: names "a|b|c" with ids "1|2" give
        /// only (a,1) and (b,2).
        /// </summary>
        public List<(string Name, string Id)> GetAttachments()
        {
            if (AttachmentNamesStr.IsNullOrEmpty() || AttachmentIdsStr.IsNullOrEmpty())
            {
                return new List<(string Name, string Id)>();
            }
            var names = AttachmentNamesStr.Split('|');
            var ids = AttachmentIdsStr.Split('|');
            return names.Zip(ids, (name, id) => (name, id)).ToList();
        }

        /// <summary>
        /// Names and ids must not contain '|', because GetAttachments splits on it and pairs by
        /// position, so an extra separator would shift every later pair.
        /// </summary>
        public void SetAttachments(List<(string Name, string Id)> items)
        {
            AttachmentNamesStr = items.Select(x => x.Name).ToList().JoinStr("|");
            AttachmentIdsStr = items.Select(x => x.Id).ToList().JoinStr("|");
        }
    }
}

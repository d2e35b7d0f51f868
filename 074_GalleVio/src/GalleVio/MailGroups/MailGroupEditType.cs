/*
 * Edits a mail group can take: Edit (0) or Delete (1).
 */
using Ralvero.Common.Data;

namespace GalleVio.MailGroups
{
    public enum MailGroupEditType
    {
        [KeyValue("Name", 1)]
        Edit = 0,

        [KeyValue("Name", 2)]
        Delete = 1,
    }
}

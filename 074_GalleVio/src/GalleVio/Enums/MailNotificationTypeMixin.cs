using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>
    /// Lists and names MailNotificationType values using the MailNotificationType texts of GalleVio's string table.
    /// </summary>
    public static class MailNotificationTypeMixin
    {
        public static List<MailNotificationType> GetAll() => Info.GetAll();
        public static string Name(this MailNotificationType type) => Info[type].GetName();

        /// <summary>The kinds sent per process, limited to the processes (program names or [part number],[process]) listed</summary>
        public static bool IsProcessListType(this MailNotificationType type) =>
            type == MailNotificationType.ProcessStart || type == MailNotificationType.ProcessEnd;

        private static EnumInfo<MailNotificationType> Info { get; } = new EnumInfo<MailNotificationType>(PipeApp.ResStr, nameof(MailNotificationType));
    }
}

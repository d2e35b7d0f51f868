namespace GalleVio.SqlServerModel
{
    public partial class MailGroupInfo
    {
        /// <summary>The group's name as listed among mail addresses, marked as a group</summary>
        public string GroupNameWithHeader => "[Group] " + GroupName;
    }
}

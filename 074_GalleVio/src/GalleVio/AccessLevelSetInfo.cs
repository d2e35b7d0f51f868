using GalleVio.Resources;

namespace GalleVio
{
    /// <summary>
    /// Holds an access level, which starts at 1, together with an admin password that starts empty.
    /// </summary>
    public class AccessLevelSetInfo
    {
        /// <summary>
        /// アクセスレベル
        /// </summary>
        public int Level { get; set; } = 1;
        /// <summary>
        /// 管理者パスワード
        /// </summary>
        public string AdminPassword { get; set; } = "";
    }
}

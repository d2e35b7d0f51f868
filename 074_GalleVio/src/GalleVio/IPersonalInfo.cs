namespace GalleVio
{
    /// <summary>
    /// ユーザ情報を返す機能を提供するインターフェース。
    /// </summary>
    public interface IPersonalInfo
    {

        /// <summary>
        /// 登録申請ユーザの所属する会社名
        /// </summary>
        string UserCompanyName { get; set; }

        /// <summary>
        /// 登録申請ユーザの所属する場所(事業所)などを設定する
        /// </summary>
        string Place { get; set; }

        /// <summary>
        /// 登録申請ユーザの所属する部名を設定する
        /// </summary>
        string Department { get; set; }

        /// <summary>
        /// 登録申請ユーザの所属する課名を設定する
        /// </summary>
        string Group { get; set; }

        /// <summary>
        /// 登録申請ユーザの所属する係名を設定する
        /// </summary>
        string Division { get; set; }

        /// <summary>
        /// 登録申請ユーザの氏名
        /// </summary>
        string PersonalName { get; set; }

        /// <summary>
        /// 登録申請ユーザのメールアドレス
        /// </summary>
        string UserMailAddress { get; set; }
    }

    public static class PersonalInfoMixIn
    {
        /// <summary>Copies the user's company, place, department, group, division, name and mail address</summary>
        public static void CopyPersonalInfoFrom(this IPersonalInfo to, IPersonalInfo from)
        {
            to.UserCompanyName = from.UserCompanyName;
            to.Place = from.Place;
            to.Department = from.Department;
            to.Group = from.Group;
            to.Division = from.Division;
            to.PersonalName = from.PersonalName;
            to.UserMailAddress = from.UserMailAddress;
        }
    }
}

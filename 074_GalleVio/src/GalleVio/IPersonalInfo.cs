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
}

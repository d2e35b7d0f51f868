using System;

namespace GalleVio
{
    /// <summary>
    /// PC認証情報とユーザ情報オブジェクトのプロパティを提供するインターフェース
    /// </summary>
    public interface IPcAuthenticationInfo : IPersonalInfo
    {

        /// <summary>
        /// 認証キー
        /// </summary>
        string AuthenticationKey { get; set; }

        /// <summary>
        /// 認証ユーザ
        /// </summary>
        string OperationUser { get; set; }

        /// <summary>
        /// 認証日
        /// </summary>
        DateTime AuthenticationDate { get; set; }

        /// <summary>
        /// トークン
        /// </summary>
        string Token { get; set; }

        /// <summary>
        /// 最終アクセス日付
        /// </summary>
        DateTime LastAccessDate { get; set; }

        /// <summary>
        /// クライアントのIPアドレス
        /// </summary>
        string ClientIpAddress { get; set; }

        /// <summary>
        /// 国名
        /// </summary>
        string Country { get; set; }

        /// <summary>
        /// PC名
        /// </summary>
        string PcName { get; set; }

        /// <summary>
        /// PCのIPアドレス
        /// </summary>
        string IpAddress { get; set; }

        /// <summary>
        /// 無線IPアドレス
        /// </summary>
        string WirelessIpAddress { get; set; }

        /// <summary>
        /// PC認証向け生成キー
        /// </summary>
        string PcKey { get; set; }

        /// <summary>
        /// 有効化した日
        /// </summary>
        DateTime ApprovalDate { get; set; }

        /// <summary>
        /// ユーザが認可申請をした際の管理者宛メッセージ
        /// </summary>
        string MsgToAdmin { get; set; }

        /// <summary>
        /// 認可申請日
        /// </summary>
        DateTime RequestDate { get; set; }

        /// <summary>
        /// 各フィールド編集済み項目をセミコロンで区切った項目名称文字列
        /// </summary>
        string DataEdited { get; set; }

        /// <summary>
        /// 内部接続かどうか
        /// </summary>
        bool IsInternalConnection { get; set; }

        /// <summary>
        /// PCのOSバージョン番号
        /// </summary>
        string PcOsVersionNo { get; set; }

        /// <summary>
        /// PCのOSのバージョン
        /// </summary>
        string PcOsVersion { get; set; }
    }
}

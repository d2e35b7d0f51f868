using GalleVio.Enums;
using System;
using System.Collections.Generic;

namespace GalleVio
{

    /// <summary>
    /// 管理者権限を持つサーバ接続ユーザを表すインターフェース
    /// </summary>
    public interface IAdmin
    {

        /// <summary>
        /// サーバ接続ユーザのログインID
        /// </summary>
        string OperationUser { get; set; }

        /// <summary>
        /// サーバ接続ユーザの認証(暗号化)パスワード
        /// </summary>
        string Password { get; set; }

        /// <summary>
        /// サーバ接続ユーザのメールアドレスリスト
        /// </summary>
        List<string> MailAddresses { get; set; }


        /// <summary>
        /// IP アドレスによるアクセス制限有効化設定
        /// </summary>
        bool IpAddressCheckEnabled { get; set; }

        /// <summary>
        /// サーバ接続ユーザが接続する事が出来るIPアドレスリスト
        /// </summary>
        List<string> IpAddresses { get; set; }

        /// <summary>
        /// アクセス可能ユーザ
        /// </summary>
        List<string> AccessableUsers { get; set; }

        /// <summary>
        /// どの会社向けの Admin ユーザか
        /// </summary>
        string CompanyName { get; set; }

        /// <summary>
        /// 国名
        /// </summary>
        string CountryName { get; set; }

        /// <summary>
        /// AD サーバによる認証ドメイン
        /// その会社に属しているかを AD サーバで認証する
        /// </summary>
        string AuthorizedDomain { get; set; }

        /// <summary>
        /// 許可設備リスト(加工機 / ロボット)の表示属性(デフォルト値すべてオン)
        /// </summary>
        AccountAttributeType AccountAttributeType { get; set; }

        /// <summary>
        /// Azure Event Hub を使ったデータ送信機能を使うか否か
        /// </summary>
        bool EventHubEnabled { get; set; }

        
        /// <summary>
        /// 機械の登録上限数。0 もしくは負の数は制限無しを示す。
        /// </summary>
        int MachineryLimit { get; set; }


        /// <summary>
        /// ATC（工具管理システム）名称。Event Hub の名称。
        /// </summary>
        string AtcEventHubName { get; set; }

        /// <summary>
        /// ATC（工具管理システム）接続先の設定。Event Hub の connection string。
        /// </summary>
        string AtcEventHubConnectionString { get; set; }

        /// <summary>
        /// ATC向けの工具カタログID
        /// </summary>
        string CuttingToolCatalogId { get; set; }

        /// <summary>
        /// ATC向けの工具カタログパスワード
        /// </summary>
        string CuttingToolCatalogPassword { get; set; }

        /// <summary>
        /// BIによる3Dモデルダウンロード機能向けのID
        /// </summary>
        string Model3DWebLoginId { get; set; }

        /// <summary>
        /// BIによる3Dモデルダウンロード機能向けのパスワード
        /// </summary>
        string Model3DWebLoginPassword { get; set; }

        /// <summary>
        /// データ参照権限を持つすべてのアプリケーションユーザ
        /// </summary>
        List<string> AllDataAccessUsers { get; set; }


        /// <summary>
        /// 長さの単位種別(mm/inch等)
        /// </summary>
        LengthUnitType LengthUnitType { get; set; }

        /// <summary>
        /// 取引先工作機械メーカーIDリスト
        /// </summary>
        List<int> MachineMakerIds { get; set; }

        /// <summary>
        /// 取引先工具(溶接トーチ)メーカー
        /// </summary>
        List<int> ToolMakerIds { get; set; }

        /// <summary>
        /// MES 向け Event Hub の名称
        /// </summary>
        string MesEventHubName { get; set; }

        /// <summary>
        /// MES 向け Event Hub の接続先 connection string
        /// </summary>
        string MesEventHubConnectionString { get; set; }

        /// <summary>
        /// データベースレプリケーションの接続文字列の暗号化した値 (1台目に送る分)
        /// </summary>
        string DbReplicationCryptoStr { get; set; }

        /// <summary>
        /// 工具メーカー：情報開示範囲を全社＝全部 OFF に設定するメーカー
        /// </summary>
        bool ToolMakerDisclosureAllOff { get; set; }

        /// <summary>
        /// レプリケーションエラーを通知するためにカウントするエラー回数
        /// </summary>
        int RepErrCount { get; set; }

        /// <summary>
        /// レプリケーションエラー通知のエラー件数を週報として通知する日時を決めるための日付
        /// </summary>
        DateTimeOffset RepSummaryCountDate { get; set; }

        /// <summary>
        /// レプリケーションエラー通知の即時通知(メール通知)の前回通知日
        /// </summary>
        DateTimeOffset RepAlarmMailDate { get; set; }

        /// <summary>
        /// コンサルタントのアカウントか
        /// </summary>
        bool IsConsultant { get; set; }

        /// <summary>
        /// BRIDAVEL ( MC-TCH ) に指令値を配信可能か否か
        /// </summary>
        bool BridavelDistributionEnabled { get; set; }

        /// <summary>
        /// BRIDAVEL ( MC-TCH ) に指令値を配信可能か否か
        /// </summary>
        bool Bridavel2DistributionEnabled { get; set; }

        /// <summary>
        /// SnowFlake DB 向けにデータベースレプリケーションをするか否か
        /// </summary>
        bool RepIsSnowflake { get; set; }

        /// <summary>
        /// データベースレプリケーションの接続文字列の暗号化した値 (2台目に送る分)
        /// </summary>
        string DbReplicationCryptoStr2 { get; set; }

        /// <summary>
        /// Snowflake DB 向けにデータベースレプリケーションをするか(2台目に送る分)
        /// </summary>
        bool Rep2IsSnowflake { get; set; }

        /// <summary>
        /// レプリケーション(自動で行われるバックアップ)をするか否か
        /// </summary>
        bool RepEnabled { get; set; }

        /// <summary>
        /// レプリケーション(自動で行われるバックアップ)をするか否か(2台目に送る)
        /// </summary>
        bool Rep2Enabled { get; set; }

        /// <summary>
        /// Azure Event Hub を使ったデータ送信機能（工具管理向け）を使うか否か
        /// </summary>
        bool AtcEventHubEnabled { get; set; }

        /// <summary>
        /// Azure Event Hub を使ったデータ送信機能で、データを送る機器の絞り込みの設定値。
        /// （例：“xx,yy,zz”の3機器を対象としたい場合は”xx,yy,zz”、すべてを対象としたい場合は”@all”、1機器に絞りたい場合は”xx”。）
        /// </summary>
        string EventHubTargetMcIdStr { get; set; }

        /// <summary>
        /// ATC 向けデータ送信機能。データを送る機器の絞り込みの設定値。
        /// “xx,yy,zz”の3機器を対象としたい場合は”xx,yy,zz”、すべてを対象としたい場合は”@all”、1機器に絞りたい場合は”xx”。
        /// </summary>
        string AtcTargetMcIdStr { get; set; }
    }
}

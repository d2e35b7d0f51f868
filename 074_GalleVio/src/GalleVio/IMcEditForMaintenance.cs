using GalleVio.Enums;
using GalleVio.SqlServerModel;

namespace GalleVio
{

    /// <summary>
    /// 機械の管理画面で使うデータ型を示すインターフェース
    /// </summary>
    public interface IMcEditForMaintenance
    {

        /// <summary>
        /// 無効化フラグ
        /// </summary>
        bool IsDisable { get; set; }

        /// <summary>
        /// 国名
        /// </summary>
        string Country { get; set; }

        /// <summary>
        /// 会社名
        /// </summary>
        string Company { get; set; }

        /// <summary>
        /// 工場名
        /// </summary>
        string Factory { get; set; }

        /// <summary>
        /// 建屋名
        /// </summary>
        string Building { get; set; }

        /// <summary>
        /// ライン名
        /// </summary>
        string LineName { get; set; }

        /// <summary>
        /// 機械名称
        /// </summary>
        string Name { get; set; }

        /// <summary>
        /// 備考
        /// </summary>
        string Remarks { get; set; }

        /// <summary>
        /// 機体の製造会社名
        /// </summary>
        string MachineMakerName { get; set; }

        /// <summary>
        /// 機械タイプ
        /// </summary>
        string McType { get; set; }

        /// <summary>
        /// 機械タイプを示す ID
        /// </summary>
        int? McTypeId { get; set; }

        /// <summary>
        /// この機械を最後に編集した者の ID
        /// </summary>
        string EditUser { get; set; }

        /// <summary>
        /// PC撤去日付
        /// </summary>
        System.DateTimeOffset PcRemovalDate { get; set; }

        /// <summary>
        /// 機械廃棄日付
        /// </summary>
        System.DateTimeOffset MachineDisposalDate { get; set; }

        /// <summary>
        /// どのような形態の機械か
        /// </summary>
        MachineryAttributeType MachineryAttribute { get; set; }

        /// <summary>
        /// 管理者による認可チェックの日付
        /// </summary>
        System.DateTimeOffset AdminAttCheckDate { get; set; }

        /// <summary>
        /// 管理者による認可が有効か否か
        /// </summary>
        bool AdminAttEnabled { get; set; }

        /// <summary>
        /// 機体の製造番号。
        /// Serial Number。 Ultimate 4001 / Regius 3001/かえで指定。
        /// </summary>
        string SerialNo { get; set; }

        /// <summary>
        /// 溶接電源の製造番号。
        /// Kinoko は指定無し。
        /// </summary>
        string WelderSerialNo { get; set; }

        /// <summary>
        /// 機体製造会社の担当エンジニアの名前
        /// </summary>
        string MachineMakerStaffName { get; set; }

        /// <summary>
        /// 機体製造会社の担当エンジニアのメールアドレス
        /// </summary>
        string MachineMakerMail { get; set; }

        /// <summary>
        /// 機体製造会社の担当エンジニアの電話番号
        /// </summary>
        string MachineMakerTell { get; set; }

        /// <summary>
        /// 機体製造会社向けのこのシステムのご利用先企業の国名
        /// </summary>
        CountryType MachineMakerCountry { get; set; }

        /// <summary>
        /// MC-TCH を納入した際に配布された製品コード
        /// </summary>
        string MachineMakerCode { get; set; }

        /// <summary>
        /// 使用している溶接電源。空文字禁止（Ultimate 4001）
        /// </summary>
        string WeldingPowerSupply { get; set; }

        /// <summary>
        /// 溶接ワイヤ名。空文字禁止（Ultimate 4001）
        /// </summary>
        string WireName { get; set; }

        /// <summary>
        /// 溶接ワイヤの径。空文字禁止（Ultimate 4001）
        /// </summary>
        string WireDiameter { get; set; }

        /// <summary>
        /// 溶接に使う溶接ワイヤの種類。空文字禁止（Ultimate 4001）
        /// </summary>
        string WireType { get; set; }

        /// <summary>
        /// 溶接に使うガスの種類。空文字禁止（Ultimate 4001）
        /// </summary>
        string Gas { get; set; }

        /// <summary>
        /// 溶接ワイヤの突き出し長さ。空文字禁止（Ultimate 4001）
        /// </summary>
        string ProtrudingLength { get; set; }

        /// <summary>
        /// 使用している溶接トーチの名称（溶接トーチメーカーが指定したモデル名）。空文字禁止（Ultimate 4001）
        /// </summary>
        string TorchName { get; set; }

        /// <summary>
        /// サーバ接続を無効にするか
        /// </summary>
        bool ServerConnectionDisabled { get; set; }
    }
}

namespace GalleVio
{
    /// <summary>
    /// 単一機器の機能の一部を提供するインターフェース。
    /// </summary>
    public interface IMachineInfoLite : IMachineFullName
    {

        /// <summary>
        /// 対象機器の機器ID
        /// </summary>
        string McId { get; set; }

        /// <summary>
        /// 機械の種別
        /// </summary>
        MachineMajorType MajorType { get; set; }


        /// <summary>
        /// 無効化されているかどうか
        /// </summary>
        bool IsDisable { get; set; }

        /// <summary>
        /// PC撤去日付
        /// </summary>
        System.DateTimeOffset PcRemovalDate { get; set; }

        /// <summary>
        /// 機械撤去日付
        /// </summary>
        System.DateTimeOffset MachineDisposalDate { get; set; }
    }
}

/*
 * Holds plain data classes for retry counts, running time, software enablement, drive space and
 * driver entries. SoftEnabledInfo and DriverInfo sort by ordinal name comparison. DriverInfo also
 * converts to and from a three-column CSV row, writing and reading the columns in the same fixed
 * order. DriveInfo copies a snapshot of System.IO.DriveInfo into a class of the same name, which
 * is why its constructor spells out the System.IO type.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// リトライ情報
    /// </summary>
    public sealed class RetryInfo
    {
        /// <inheritdoc />
        public double Time { get; set; }

        /// <inheritdoc />
        public int Count { get; set; }

        /// <inheritdoc />
        public int SuccessCount { get; set; }

        /// <inheritdoc />
        public int FailCount { get; set; }
    }

    /// <summary>
    /// 稼働日と稼動時間情報
    /// </summary>
    public class RunningTimeFromStopInfo
    {
        /// <inheritdoc />
        public string McId { get; set; }

        /// <inheritdoc />
        public string ProcessStr { get; set; }

        /// <inheritdoc />
        public DateTime ProcessStartTime { get; set; }

        /// <inheritdoc />
        public int StopNum { get; set; }

        /// <inheritdoc />
        public int RunningTime { get; set; }
    }

    /// <summary>
    /// ソフト有効化情報
    /// </summary>
    public class SoftEnabledInfo : IComparable, IEquatable<SoftEnabledInfo>
    {
        /// <inheritdoc />
        public string SoftName { get; set; }

        /// <inheritdoc />
        public bool Enabled { get; set; }

        /// <inheritdoc />
        public SoftEnabledInfo(string name, bool enabled)
        {
            SoftName = name;
            Enabled = enabled;
        }

        /// <inheritdoc />
        public SoftEnabledInfo()
        {
        }

        /// <inheritdoc />
        public int CompareTo(object obj)
        {
            // Anything that is not a SoftEnabledInfo, null included, compares as equal (0) rather
            // than throwing.
            if (!(obj is SoftEnabledInfo))
                return 0;

            if (ReferenceEquals(this, obj))
                return 0;
            var result = obj as SoftEnabledInfo;
            // Only SoftName orders instances; Enabled is ignored. The comparison is ordinal, so
            // uppercase sorts before lowercase and "Zeta" comes before "alpha".
            if (this.SoftName != result.SoftName)
                return string.Compare(SoftName, result.SoftName, StringComparison.Ordinal);

            return 0;
        }

        /// <inheritdoc />
        public bool Equals(SoftEnabledInfo other)
        {
            if (other == null)
                return false;

            if (ReferenceEquals(this, other))
                return true;

            // Equality looks at SoftName alone, compared ordinally. Two entries for the same
            // software with different Enabled values are therefore equal.
            return string.Equals(this.SoftName, other.SoftName);
        }
    }

    /// <summary>
    /// ドライブ情報
    /// </summary>
    public class DriveInfo
    {
        /// <inheritdoc />
        public long FreeByte { get; set; }

        /// <inheritdoc />
        public long TotalByte { get; set; }

        /// <inheritdoc />
        public string DriveName { get; set; }

        /// <inheritdoc />
        public bool IsReady { get; set; }

        /// <inheritdoc />
        public DriveInfo(System.IO.DriveInfo info)
        {
            // TotalSize and TotalFreeSpace throw IOException when the drive is not ready, so they
            // are read only for a ready drive and left at zero otherwise.
            this.IsReady = info.IsReady;
            this.TotalByte = this.IsReady ? info.TotalSize : 0;
            this.FreeByte = this.IsReady ? info.TotalFreeSpace : 0;
            // The name is copied even when the drive is not ready, so an unready drive still
            // appears, with zero sizes.
            this.DriveName = info.Name;
        }

        /// <inheritdoc />
        public DriveInfo()
        {
        }
    }

    /// <summary>
    /// ドライバ情報
    /// </summary>
    public class DriverInfo : IComparable
    {
        /// <summary>工作機械メーカー名</summary>
        public string Name { get; set; }

        /// <summary>ドライバのルートフォルダ</summary>
        public string RootFolder { get; set; }

        /// <summary>ドライバーの実行ファイル名</summary>
        public string ExeName { get; set; }

        /// <inheritdoc cref="DriverInfo"/>
        public DriverInfo() { }

        /// <summary>CSVデータに変換</summary>
        public List<string> ToCsvData()
        {
            // Columns go out as Name, RootFolder, ExeName. FromCsvData reads the same positions,
            // so a row written here reads back into the same fields.
            return new List<string>() { this.Name, this.RootFolder, this.ExeName };
        }

        /// <summary>CSVデータからの変換</summary>
        public void FromCsvData(List<string> infoStrs)
        {
            // A short row fills only the columns it has: with two entries, ExeName keeps whatever
            // it held before. Entries after the third are ignored.
            if (infoStrs.Count >= 1) this.Name = infoStrs[0];
            if (infoStrs.Count >= 2) this.RootFolder = infoStrs[1];
            if (infoStrs.Count >= 3) this.ExeName = infoStrs[2];
        }

        /// <inheritdoc cref="IComparable" />
        public int CompareTo(object obj)
        {
            if (!(obj is DriverInfo))
                return 0;

            if (ReferenceEquals(this, obj))
                return 0;
            var result = obj as DriverInfo;
            // Entries are ordered by Name, then RootFolder, then ExeName, all ordinal. Equal names
            // are ordered by folder, and ExeName decides only when both name and folder match.
            if (this.Name != result.Name)
                return string.Compare(Name, result.Name, StringComparison.Ordinal);

            if (this.RootFolder != result.RootFolder)
                return string.Compare(RootFolder, result.RootFolder, StringComparison.Ordinal);

            return string.Compare(ExeName, result.ExeName, StringComparison.Ordinal);
        }
    }
}

/*
 * Holds the parsed forms of the two teach point file kinds behind a base type that exposes only
 * the robot number. Each form keeps that number and its points in file order, as filled by
 * PTXTReader.
 */
using System.Collections.Generic;
using OpenTK;

namespace SysaDex
{
    /// <summary>
    /// TeachPointFileはPTXTFileとWPTXTFileのベースとなる抽象クラス
    /// </summary>
    public abstract class TeachPointFile
    {
        /// <summary>
        /// ロボット番号
        /// </summary>
        /// <returns></returns>
        public abstract int GetRobotNo();
    }

    /// <summary>
    /// .ptxtファイル全体が含んでいる情報を格納するクラス
    /// </summary>
    public class PTXTFile : TeachPointFile
    {
        public int RobotNo; // ロボット番号
        /// <summary>
        /// Holds one entry per accepted line in file order; PTXTReader keeps the step numbers
        /// unique.
        /// </summary>
        public List<PTXTData> Points; // 1つ1つのティーチング点を格納するリスト

        public PTXTFile(int robotNo)
        {
            this.RobotNo = robotNo;
            Points = new List<PTXTData>();
        }

        public override int GetRobotNo()
        {
            return RobotNo;
        }
    }
    /// <summary>
    /// .wptxtファイル全体が含んでいる情報を格納するクラス
    /// </summary>
    public class WPTXTFile : TeachPointFile
    {
        public int RobotNo; // ロボット番号
        /// <summary>
        /// Holds one entry per accepted line in file order; PTXTReader keeps the step numbers
        /// unique.
        /// </summary>
        public List<WPTXTData> Points; // 1つ1つのティーチング点を格納するリスト

        public WPTXTFile(int robotNo)
        {
            this.RobotNo = robotNo;
            Points = new List<WPTXTData>();
        }

        public override int GetRobotNo()
        {
            return RobotNo;
        }
    }
}

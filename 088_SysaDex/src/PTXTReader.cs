/*
 * Reads a teach point text file and picks the .ptxt or .wptxt layout from its extension. Each data
 * line becomes a numbered point with an interpolation method and position values. Both parsers
 * follow the same flow: CheckRobotNo finds the robot number from an #AXIS line. Then, for each
 * non-comment line with enough tab-separated columns, ParseInterpolation splits the first column
 * and looks up its second token in the ITL settings given to the constructor. Lines yielding no
 * method are skipped, while repeated step numbers and unparsable numbers take the error path.
 * Joint-angle columns are also kept in jointValues, but only when dumpJointValue is set.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OpenTK;
using SysaDex.Properties;

namespace SysaDex
{
    /// <summary>
    /// .ptxt/.wptxtを読み、TeachPointFileクラスの形にパースするクラス
    /// </summary>
    public class PTXTReader
    {
        /// <summary>
        /// The entries map in order onto the values array used by ParsePTXT: 0–2 position, 3–5
        /// Euler angles in degrees, 6–8 traveling axis, and 9–10 positioner angles.
        /// </summary>
        public static readonly int[] ValueIndexForPTXT_R1 = { 2, 3, 4, 5, 6, 7, 14, 15, 16, 17, 18 }; // robo1の.ptxt内の各値の、タブ区切りしたときの列番号
        /// <summary>
        /// Robot 2 uses the same layout shifted by 22 columns. Its largest index, 40, is why
        /// ParsePTXT requires at least 41 columns.
        /// </summary>
        public static readonly int[] ValueIndexForPTXT_R2 = { 24, 25, 26, 27, 28, 29, 36, 37, 38, 39, 40 }; // robo2の.ptxt内の各値の、タブ区切りしたときの列番号
        /// <summary>
        /// The eight .wptxt values are 0–2 position, 3–5 Euler angles in degrees, and 6–7
        /// positioner angles. Together with the joint table below, column 18 is the highest one
        /// read, hence the minimum of 19 columns.
        /// </summary>
        public static readonly int[] ValueIndexForWPTXT = { 2, 3, 4, 5, 6, 7, 17, 18};// .wptxt内の各値の、タブ区切りしたときの列番号

        // 角度情報なので、単位を変換する可能性あり
        public static readonly int[] ValueIndexForPTXTAxisValue_R1 = { 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18 }; // robo1の.ptxt内の関節角度値の、タブ区切りしたときの列番号
        /// <summary>
        /// The last five entries repeat the traveling-axis and positioner columns of the robot 2
        /// position table, so those columns appear in both arrays.
        /// </summary>
        public static readonly int[] ValueIndexForPTXTAxisValue_R2 = { 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40 }; // robo2の.ptxt内の関節角度値の、タブ区切りしたときの列番号
        /// <summary>
        /// Columns 17 and 18 are read here as joint values and also as positioner angles in
        /// ValueIndexForWPTXT.
        /// </summary>
        public static readonly int[] ValueIndexForWPTXTAxisValue = { 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18 }; // .wptxt内の関節角度値の、タブ区切りしたときの列番号

        // ITL設定を取り込むクラス。補間法を割り出すために利用する
        private ITLSetting itlSetting = null;

        /// <summary>
        /// 各ティーチ点の関節角度値を捉える
        /// </summary>
        public List<double[]> jointValues;

        /// <summary>
        /// 関節角度値を捉えるかどうか。
        /// </summary>
        bool dumpJointValue;

        /// <summary>
        /// PTXTReaderのインスタンスを生成する
        /// </summary>
        public PTXTReader(ITLSetting itlSetting)
        {
            // A null setting is accepted. ParseInterpolation then finds no method for any line, so
            // both parsers return files with no points.
            this.itlSetting = itlSetting;
            // jointValues is only created by a parser when this flag is true.
            dumpJointValue = false;
        }

        /// <summary>
        /// .ptxt/.wptxtファイルを読み込み、TeachPointFileクラスの型にして返す
        /// </summary>
        /// <param name="path"></param>
        public TeachPointFile ReadPTXT(string path)
        {
            // The extension test ignores case. Any other extension takes the error path.
            bool isWPTXT = false;
            if (path.EndsWith(".ptxt", StringComparison.OrdinalIgnoreCase))
            {
                isWPTXT = false;
            }
            else if (path.EndsWith(".wptxt", StringComparison.OrdinalIgnoreCase))
            {
                isWPTXT = true;
            }
            else
            {
                Logger.SetErrorMessageAndThrow(Resources.ErrTeachFileExtension);
            }

            List<string> lines = new List<string>();
            try
            {
                // The whole file is read into memory using the encoding named by
                // Consts.PTXTFileEncoding, and lines keep their original spacing. A read failure
                // logs a message and rethrows the original exception.
                System.IO.StreamReader sr = new System.IO.StreamReader(path, System.Text.Encoding.GetEncoding(Consts.PTXTFileEncoding));
                while (sr.Peek() > -1)
                {
                    string str = sr.ReadLine();
                    string strModify = str.Trim();
                    lines.Add(str);
                }
                sr.Close();
            }
            catch (Exception)
            {
                Logger.SetErrorMessage(Resources.ErrReadTeachFile);
                throw;
            }

            if (isWPTXT) // .wptxtファイルのパース
            {
                return ParseWPTXT(lines);
            }
            else // (通常のティーチ点ファイル)
            {
                return ParsePTXT(lines);
            }
        }

        /// <summary>
        /// PTXTファイルをテキストで受け取り、PTXT型にする
        /// </summary>
        private PTXTFile ParsePTXT(List<string> lines)
        {
            // jointValues is recreated for each parse. It holds one array per accepted point, in
            // point order.
            if (dumpJointValue)
            {
                jointValues = new List<double[]>();
            }

            // The robot number selects the column table: 1 uses the R1 columns, and any other
            // value uses the R2 columns.
            int robotNo = CheckRobotNo(lines);

            PTXTFile ptxt = new PTXTFile(robotNo);

            List<int> stepNoList = new List<int>(); // STEP番号
            // lineNo counts every line, including comments and skipped lines, so messages give the
            // 1-based position in the file.
            int lineNo = 0;
            foreach (string line in lines)
            {
                lineNo++;
                if (line.StartsWith("#")) // コメント
                    continue;

                string[] items = line.Split('\t');
                if (items == null || items.Length < 41) // 最後に参照する列が40列目である為。
                    continue;

                int tpStepNo;
                // A line whose first column has no matching ITL rule comes back empty and is
                // skipped without an error.
                string interpolation = ParseInterpolation(items[0], out tpStepNo, lineNo);
                if (interpolation == "")
                    continue;

                // Step numbers must be unique across all accepted lines of the file.
                if (stepNoList.Contains(tpStepNo))
                {
                    Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrTeachFileStepDuplicate, tpStepNo));
                }
                stepNoList.Add(tpStepNo);

                double[] values = null;
                double[] axisValues = null;

                // Any failure while reading numbers, including a missing column or a bad value,
                // logs this line's number and rethrows.
                try
                {
                    if (robotNo == 1)
                    {
                        values = new double[ValueIndexForPTXT_R1.Length];
                        for (int i = 0; i < ValueIndexForPTXT_R1.Length; i++)
                        {
                            values[i] = double.Parse(items[ValueIndexForPTXT_R1[i]].Trim());
                        }

                        if (dumpJointValue)
                        {
                            axisValues = new double[ValueIndexForPTXTAxisValue_R1.Length];
                            for (int i = 0; i < ValueIndexForPTXTAxisValue_R1.Length; i++)
                            {
                                axisValues[i] = double.Parse(items[ValueIndexForPTXTAxisValue_R1[i]].Trim());
                            }
                        }

                    }
                    else
                    {
                        values = new double[ValueIndexForPTXT_R2.Length];
                        for (int i = 0; i < ValueIndexForPTXT_R2.Length; i++)
                        {
                            values[i] = double.Parse(items[ValueIndexForPTXT_R2[i]].Trim());
                        }

                        if (dumpJointValue)
                        {
                            axisValues = new double[ValueIndexForPTXTAxisValue_R2.Length];
                            for (int i = 0; i < ValueIndexForPTXTAxisValue_R2.Length; i++)
                            {
                                axisValues[i] = double.Parse(items[ValueIndexForPTXTAxisValue_R2[i]].Trim());
                            }
                        }
                    }
                }
                catch (Exception)
                {
                    Logger.SetErrorMessage(string.Format(Resources.ErrTeachFileInvalidLine, lineNo));
                    throw;
                }
                PTXTData d = new PTXTData();
                d.No = tpStepNo;
                d.Interpolation = interpolation;

                // The rotation is built from the three Euler angles converted to radians. The
                // position is then written into Row3's XYZ, which is the translation row of an
                // OpenTK matrix; for example, values 100, 0, 50 give translation (100, 0, 50).
                d.Point.RobotCoord = MathUtil.EulerToMatrix(MathUtil.DegreeToRadian(values[3]), MathUtil.DegreeToRadian(values[4]), MathUtil.DegreeToRadian(values[5]));
                d.Point.RobotCoord.Row3.Xyz = new Vector3d(values[0], values[1], values[2]);
                d.Point.TravelingAxis = new Vector3d(values[6], values[7], values[8]);
                d.Point.PositionerAngle = new Vector2d(values[9], values[10]);
                ptxt.Points.Add(d);

                if (dumpJointValue)
                {
                    jointValues.Add(axisValues);
                }
            }
            return ptxt;
        }

        // ロボット番号チェック
        private int CheckRobotNo(List<string> lines)
        {// #axis A B の組み合わせでロボット番号を決める。
            // The first #AXIS line whose two integers are 1 0 gives robot 1, and 0 1 gives robot
            // 2; other pairs are passed over and the scan continues. Example: "#AXIS", "0", "1" in
            // tab-separated columns gives 2.
            foreach (string line in lines)
            {
                string[] items = line.Split('\t');
                int a;
                int b;
                if (items != null && items.Length >= 3 && items[0].Trim().ToUpper() == "#AXIS" && int.TryParse(items[1].Trim(), out a) && int.TryParse(items[2].Trim(), out b) )
                {
                    if (a == 1 && b == 0)
                    {// robo1
                        return 1;
                    }
                    else if (a == 0 && b == 1)
                    {// robo2
                        return 2;
                    }
                }
            }
            // No #AXIS line gave a recognized pair.
            Logger.SetErrorMessageAndThrow(Resources.ErrPTXTUnknownRobot);

            return 0;
        }

        /// <summary>
        /// .wptxtファイルをテキストで受け取り、WPTXT型にする
        /// </summary>
        private WPTXTFile ParseWPTXT(List<string> lines)
        {
            if (dumpJointValue)
            {
                jointValues = new List<double[]>();
            }

            // values is allocated once and reused for every line. Each accepted line overwrites
            // all eight entries before any are read.
            double[] values = new double[ValueIndexForWPTXT.Length];

            WPTXTFile wtxt = new WPTXTFile(CheckRobotNo(lines));

            List<int> stepNoList = new List<int>(); // ティーチポイント番号

            int lineNo = 0;
            foreach (string line in lines)
            {
                lineNo++;
                if (line.StartsWith("#")) // コメント
                    continue;

                string[] items = line.Split('\t');
                if (items == null || items.Length < 19) // 最後に参照する列が18列目である為。
                    continue;

                int tpStepNo;
                string interpolation = ParseInterpolation(items[0], out tpStepNo, lineNo);
                if (interpolation == "") // 補間法が得られなければ次の行へ
                    continue;

                if (stepNoList.Contains(tpStepNo))
                {
                    Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrTeachFileStepDuplicate, tpStepNo));
                }
                stepNoList.Add(tpStepNo);

                double[] axisValues = null;

                try
                {
                    for (int i = 0; i < ValueIndexForWPTXT.Length; i++)
                    {
                        values[i] = double.Parse(items[ValueIndexForWPTXT[i]].Trim());
                    }

                    if (dumpJointValue)
                    {
                        axisValues = new double[ValueIndexForWPTXTAxisValue.Length];
                        for (int i = 0; i < ValueIndexForWPTXTAxisValue.Length; i++)
                        {
                            axisValues[i] = double.Parse(items[ValueIndexForWPTXTAxisValue[i]].Trim());
                        }
                    }
                }
                catch (Exception)
                {
                    Logger.SetErrorMessage(string.Format(Resources.ErrTeachFileInvalidLine, lineNo));
                    throw;
                }

                WPTXTData d = new WPTXTData();
                d.No = tpStepNo;
                d.Interpolation = interpolation;
                // The matrix is built the same way as in ParsePTXT, from Euler angles in degrees
                // and a translation row; this format has no traveling axis.
                d.Point.TorchMatrix = MathUtil.EulerToMatrix(MathUtil.DegreeToRadian(values[3]), MathUtil.DegreeToRadian(values[4]), MathUtil.DegreeToRadian(values[5]));
                d.Point.TorchMatrix.Row3.Xyz = new Vector3d(values[0], values[1], values[2]);
                d.Point.PositionerAngle = new Vector2d(values[6], values[7]);

                wtxt.Points.Add(d);

                if (dumpJointValue)
                {
                    jointValues.Add(axisValues);
                }
            }
            return wtxt;
        }

        /// <summary>
        /// ティーチ点ファイル行の先頭列の解析。空白で区切り、点番号と、ITL設定のルールから補間法文字列を求める
        /// </summary>
        /// <param name="str"></param>
        /// <param name="tpNo"></param>
        /// <param name="lineNo"></param>
        /// <returns></returns>
        string ParseInterpolation(string str, out int tpNo, int lineNo)
        {
            // tpNo stays -1 whenever no method is returned.
            tpNo = -1;

            str = str.Trim();
            string interpolation = "";
            // Splitting on single spaces leaves empty tokens where spaces repeat; these are
            // skipped, so only the first two non-empty tokens count. Example: "12  ABC" makes 12
            // the step number and looks up ABC as the rule.
            string[] parts = str.Split(' ');
            int i = 0;
            foreach (string part in parts)
            {
                if (part == "") continue;
                i++;
                if (i == 1)
                {
                    interpolation = part.Trim();
                }
                else if (i == 2)
                {
                    if (itlSetting == null)
                    {
                        break;
                    }
                    ITLRule rule = itlSetting.SearchRule(part.Trim());
                    // The step number is parsed only after a rule matches, so a line with an
                    // unknown second token is skipped even when its first token is not a number.
                    if (rule == null)
                    {
                        break;
                    }
                    int tmp;
                    if (int.TryParse(interpolation, out tmp))
                    {
                        tpNo = tmp;
                    }
                    else
                    {
                        Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrTeachFileInvalidLine, lineNo));
                    }

                    // int.TryParse accepts a leading minus sign, so a step such as -3 reaches this
                    // check.
                    if (tpNo < 0)
                    {
                        Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrTeachFileInvalidStep, lineNo, tpNo));
                    }

                    return rule.Method;
                }
            }
            // A column with fewer than two tokens also ends here and returns an empty method.
            return "";

        }
    }
}

/*
 * Loads robot definitions from a comma-separated file. ReadRobotCSV reads every line with the
 * configured encoding. Parse turns each non-comment line that has a robot name into a
 * RobotDefinition holding six axis ranges, speeds, accelerations and L values. A malformed line
 * stops the whole read and reports its line number. A file that yields no definitions takes the
 * error path.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using SysaDex.Properties; // リソースファイル

namespace SysaDex
{
    /// <summary>
    /// ロボットCSVファイルを解析するクラス
    /// </summary>
    public class RobotCSVReader
    {
        /// <summary>
        /// ロボットCSVファイルを読み、RobotDefinition一覧として返す
        /// </summary>
        public List<RobotDefinition> ReadRobotCSV(string path)
        {
            List<string> lines = new List<string>();
            try
            {
                // A read failure logs a message and rethrows the original exception.
                System.IO.StreamReader sr = new System.IO.StreamReader(path, System.Text.Encoding.GetEncoding(Consts.RobotCSVFileEncoding));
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
                Logger.SetErrorMessage(Resources.ErrReadRobotCSV);
                throw;
            }

            return Parse(lines);
        }

        /// <summary>
        /// ロボットCSVをテキストとして受け取り、RobotDefinition一覧にする
        /// </summary>
        /// <param name="lines"></param>
        List<RobotDefinition> Parse(List<string> lines)
        {
            List<RobotDefinition> robotDefs = new List<RobotDefinition>();

            int lineNo = 0;
            foreach (string line in lines)
            {
                // lineNo counts every line, including comments, so messages give the 1-based
                // position in the file.
                lineNo++;
                if (line.StartsWith("#"))  // コメント行
                    continue;

                // A blank line splits into a single empty item and is dropped by the name check
                // below.
                string[] items = line.Split(',');
                if (items == null || items.Length < 1) // 先頭列がなければ読み込みはスキップ
                    continue;

                string name = items[0].Trim();
                if (name == "") // ロボット名なしはスキップ
                    continue;

                try
                {
                    RobotDefinition robotDef = new RobotDefinition();
                    robotDef.RobotName = name;
                    // Columns 12–23 hold min/max pairs for axes 1 to 6 in order; for example, axis
                    // 3 reads columns 16 and 17. Index 53 is the highest column read, so a line
                    // needs at least 54 columns, or the first missing index throws inside this try
                    // block.
                    robotDef.AxisLimits[0].Min = double.Parse(items[12].Trim());
                    robotDef.AxisLimits[0].Max = double.Parse(items[13].Trim());
                    robotDef.AxisLimits[1].Min = double.Parse(items[14].Trim());
                    robotDef.AxisLimits[1].Max = double.Parse(items[15].Trim());
                    robotDef.AxisLimits[2].Min = double.Parse(items[16].Trim());
                    robotDef.AxisLimits[2].Max = double.Parse(items[17].Trim());
                    robotDef.AxisLimits[3].Min = double.Parse(items[18].Trim());
                    robotDef.AxisLimits[3].Max = double.Parse(items[19].Trim());
                    robotDef.AxisLimits[4].Min = double.Parse(items[20].Trim());
                    robotDef.AxisLimits[4].Max = double.Parse(items[21].Trim());
                    robotDef.AxisLimits[5].Min = double.Parse(items[22].Trim());
                    robotDef.AxisLimits[5].Max = double.Parse(items[23].Trim());

                    // Columns 42–53 hold speed/acceleration pairs for axes 1 to 6 in order.
                    robotDef.AxisLimits[0].Speed = double.Parse(items[42].Trim()); 
                    robotDef.AxisLimits[0].Acceleration = double.Parse(items[43].Trim());
                    robotDef.AxisLimits[1].Speed = double.Parse(items[44].Trim());
                    robotDef.AxisLimits[1].Acceleration = double.Parse(items[45].Trim());
                    robotDef.AxisLimits[2].Speed = double.Parse(items[46].Trim());
                    robotDef.AxisLimits[2].Acceleration = double.Parse(items[47].Trim());
                    robotDef.AxisLimits[3].Speed = double.Parse(items[48].Trim());
                    robotDef.AxisLimits[3].Acceleration = double.Parse(items[49].Trim());
                    robotDef.AxisLimits[4].Speed = double.Parse(items[50].Trim());
                    robotDef.AxisLimits[4].Acceleration = double.Parse(items[51].Trim());
                    robotDef.AxisLimits[5].Speed = double.Parse(items[52].Trim());
                    robotDef.AxisLimits[5].Acceleration = double.Parse(items[53].Trim());

                    // L1 to L5 come from columns 24–28, and L8 and L9 from columns 31 and 32;
                    // columns 29, 30 and 33–41 are not read.
                    robotDef.L1 = double.Parse(items[24].Trim());
                    robotDef.L2 = double.Parse(items[25].Trim());
                    robotDef.L3 = double.Parse(items[26].Trim());
                    robotDef.L4 = double.Parse(items[27].Trim());
                    robotDef.L5 = double.Parse(items[28].Trim());
                    robotDef.L8 = double.Parse(items[31].Trim());
                    robotDef.L9 = double.Parse(items[32].Trim());
                    robotDefs.Add(robotDef);
                }
                catch (Exception)
                {
                    // The exception is rethrown, so one bad line stops the whole parse and no
                    // definitions are returned.
                    Logger.SetErrorMessage(string.Format(Resources.ErrParseRobotCSV, lineNo));
                    throw;
                }
            }

            // A file holding only comments or nameless lines ends up here.
            if (robotDefs.Count == 0)
            {
                Logger.SetErrorMessageAndThrow(Resources.ErrRobotCSVEmpty);
            }

            return robotDefs;
        }
    }
}

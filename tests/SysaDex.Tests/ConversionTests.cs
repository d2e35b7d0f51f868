using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using Xunit;

namespace SysaDex.Tests
{
    public class ConversionTests
    {
        static readonly Encoding ShiftJis = Encoding.GetEncoding("shift_jis");

        static string Part(string name, int mount, int kind, int axis, int layer, int robotNo, string pos, string vec)
        {
            return string.Join(",", "0", name, mount, kind, axis, 0, 1, layer, 0, 0, 0, 0, robotNo, pos, vec);
        }

        // a square of two triangles: points (21) and two faces (20)
        const string Square = "21,0,0,0,10,0,0,10,10,0,0,10,0\n20,0,1,2,-1,0,2,3,-1";

        static string RobotModel()
        {
            var lines = new List<string> { "robot", Part("Base", 0, 0, 0, 0, 0, "0,0,0", "0,1,0"), "'###RobotInfo###TESTBOT,0,0,0,0,0,0,0", Square };
            string[] vecs = { "0,1,0", "1,0,0", "1,0,0", "0,0,1", "1,0,0", "0,0,1" };
            for (int i = 1; i <= 6; i++)
            {
                lines.Add(Part("J" + i, i, 1, i, 1, 1, "0," + (100 * i) + ",0", vecs[i - 1]));
            }
            lines.Add(Part("Torch", 7, 4, 0, 0, 0, "0,700,0", "0,0,1"));
            return string.Join("\n", lines) + "\n";
        }

        static string WorkModel()
        {
            return string.Join("\n", "work", Part("Floor", 0, 0, 0, 1, 0, "0,0,0", "0,1,0"), Square,
                Part("Plate", 0, 0, 0, 2, 0, "500,0,0", "0,1,0"), Square) + "\n";
        }

        static string Ptxt()
        {
            var sb = new StringBuilder("#Axis\t1\t0\n");
            foreach (string[] p in new[] { new[] { "1 MOVJ", "800", "0", "500", "0", "0", "0" }, new[] { "2 MOVL", "810", "20", "450", "10", "20", "30" } })
            {
                sb.AppendLine(string.Join("\t", new[] { p[0], "100" }.Concat(p.Skip(1)).Concat(Enumerable.Repeat("0", 33))));
            }
            return sb.ToString();
        }

        static string RobotCsv()
        {
            var cols = new List<string> { "TESTBOT" };
            cols.AddRange(Enumerable.Repeat("0", 11));
            cols.AddRange(new[] { "-170", "170", "-90", "150", "-80", "190", "-180", "180", "-130", "130", "-360", "360" });
            cols.AddRange(new[] { "300", "250", "600", "100", "90", "0", "0", "80", "60" });
            cols.AddRange(Enumerable.Repeat("0", 9));
            for (int i = 0; i < 6; i++) cols.AddRange(new[] { "200", "800" });
            return "# robots\n" + string.Join(",", cols) + "\n";
        }

        /// <summary>
        /// Bridavel's batch start: SysaDex.exe with a conf file naming the inputs, robot type, layers
        /// and work part writes the project XML, the BTX files and the ITL job into the output folder.
        /// </summary>
        [Fact]
        public void BatchConversionFromConfWritesProjectFiles()
        {
            string dir = Path.Combine(Path.GetTempPath(), "sysadex-" + Guid.NewGuid().ToString("N"));
            string exeDir = Path.Combine(dir, "exe");
            string outDir = Path.Combine(dir, "Proj");
            Directory.CreateDirectory(exeDir);
            Directory.CreateDirectory(outDir);
            string bin = AppDomain.CurrentDomain.BaseDirectory;
            foreach (string pattern in new[] { "SysaDex.exe*", "LitJSON.dll", "OpenTK.dll", "System.*.dll", "ITLSetting.*" })
            {
                foreach (string f in Directory.GetFiles(bin, pattern))
                {
                    File.Copy(f, Path.Combine(exeDir, Path.GetFileName(f)));
                }
            }
            File.WriteAllText(Path.Combine(exeDir, "robot.csv"), RobotCsv(), ShiftJis);
            File.WriteAllText(Path.Combine(dir, "robot.mdl"), RobotModel(), ShiftJis);
            File.WriteAllText(Path.Combine(dir, "work.mdl"), WorkModel(), ShiftJis);
            File.WriteAllText(Path.Combine(dir, "job.ptxt"), Ptxt(), ShiftJis);
            string conf = Path.Combine(dir, "SysaDex.conf");
            File.WriteAllText(conf, "{ \"RobotFile\": \"" + dir + "/robot.mdl\", \"WorkFile\": \"" + dir + "/work.mdl\", "
                + "\"TeachingFile\": \"" + dir + "/job.ptxt\", \"ITLSetting\": \"ITLSetting.V2_6DMoveJ\", \"OutputFolder\": \"" + outDir + "\", "
                + "\"RobotType\": \"testbot\", \"RobotLayers\": [\"1\"], \"WorkLayers\": [\"1\", \"2\"], \"WorkPartName\": \"Plate\" }");

            Process process = Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(exeDir, "SysaDex.exe") + "\" \"" + conf + "\"") { UseShellExecute = false });
            string log = "";
            try
            {
                for (int i = 0; i < 600 && !log.Contains("Conversion finished") && !log.Contains("Error:"); i++)
                {
                    Thread.Sleep(100);
                    string logPath = Path.Combine(exeDir, "output.log");
                    log = File.Exists(logPath) ? File.ReadAllText(logPath) : "";
                }
            }
            finally
            {
                process.Kill();
            }
            Assert.Contains("Conversion finished", log);

            XElement project = XElement.Load(Path.Combine(outDir, "Proj.xml"));
            Assert.Equal("TESTBOT", project.Element("Robot").Attribute("name").Value);
            Assert.Equal(6, project.Element("Robot").Elements("Axis").Count());
            Assert.Equal("-90", project.Element("Robot").Elements("Axis").ElementAt(1).Attribute("min").Value);
            var points = project.Element("Points").Elements("Point").Select(p => p.Attribute("no").Value + " " + p.Attribute("method").Value
                + " " + p.Attribute("pos").Value + " " + p.Attribute("rot").Value).ToList();
            Assert.Equal(new[] { "1 MOVJ 800 0 500 0 0 0", "2 MOVL 810 20 450 10 20 30" }, points);

            // parts on the chosen layers with triangles get a BTX file of their triangles
            var btx = project.Element("Parts").Elements("Part").Select(p => p.Attribute("btx").Value).Where(b => b != "").ToList();
            Assert.Equal(new[] { "Proj_R0.btx", "Proj_W0.btx", "Proj_W1.btx" }, btx);
            Assert.Equal(4 + 2 * 9 * 4, new FileInfo(Path.Combine(outDir, "Proj_W1.btx")).Length);
            Assert.Equal("Plate", project.Element("Work").Attribute("part").Value);

            string[] itl = File.ReadAllLines(Path.Combine(outDir, "Proj.V2_6DMoveJ.itl"));
            Assert.Contains("1 MOVJ AXES=6", itl);
            Assert.Contains("2 MOVL AXES=6", itl);
            Directory.Delete(dir, true);
        }
    }
}

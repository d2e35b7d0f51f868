using System;
using System.Globalization;
using System.IO;
using System.Linq;
using EltaVex;
using Kinematics;
using Xunit;

public class LanmevelCnvTests
{
    static readonly float[] Lengths = { 450, 600, 150, 640, 100, 0, 0, 150, 0, 0, 10, 180 };
    static readonly float[] Joints = { 10, 20, -15, 30, 40, 50 };

    // robot.csv row: name, kinematics code 12 (CKinematicS), ten unused columns,
    // six min/max pairs, twelve link lengths, six self-check values.
    static string RobotCsvRow() =>
        string.Join(",", new[] { "ARM1", "12" }
            .Concat(Enumerable.Repeat("0", 10))
            .Concat(Enumerable.Range(0, 6).SelectMany(_ => new[] { "-170", "170" }))
            .Concat(Lengths.Select(l => l.ToString(CultureInfo.InvariantCulture)))
            .Concat(new[] { "0", "100000", "0", "0", "0", "0" }));

    [Fact]
    public void ConvertWritesOneRowPerPointWithTheForwardKinematicsPose()
    {
        var dir = Path.Combine(Path.GetTempPath(), "eltavex-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        var oldDir = Directory.GetCurrentDirectory();
        Directory.SetCurrentDirectory(dir);
        try
        {
            File.WriteAllText("robot.csv", RobotCsvRow() + "\n");
            // Axis rows: header 0, kind 1, axis 1..6; then the robot's name and tool offsets.
            File.WriteAllLines("arm.robo", Enumerable.Range(1, 6).Select(i => $"0,,,1,{i}")
                .Concat(new[] { "'###RobotInfo###ARM1,0,0,0,0,0,0,0" }));
            // The work carries a T axis, read from the trajectory just before joint 1.
            File.WriteAllLines("table.work", new[] { "0,,,2,9" });
            // Values: U, V, T, joints 1..6.
            var values = "5,6,7," + string.Join(",", Joints.Select(j => j.ToString(CultureInfo.InvariantCulture)));
            File.WriteAllText("motion.json",
                "[{\"description\":\"TP3\",\"statevalues\":[{\"dof\":9,\"values\":[" + values + "]}]," +
                "\"data\":{\"count\":1,\"data\":[" + values + "]}," +
                "\"groups\":[{\"type\":\"joint_values\",\"offset\":0,\"dof\":9,\"joint_indices\":[0,1,2,3,4,5,6,7,8]}]}]");

            Assert.Equal(0, new LanmevelCnv().Convert("arm.robo", "table.work", "motion.json"));

            var lines = File.ReadAllLines("Lanmevel_cnv.PTXT");
            Assert.StartsWith("#Asix", lines[0]);
            Assert.StartsWith("#Name", lines[1]);
            // The interpolated point, then the teaching point TP3.
            Assert.Equal(4, lines.Length);
            var arm = new CKinematicS();
            for (short i = 0; i < 12; i++) arm.set_jiku(i, Lengths[i]);
            for (short i = 0; i < 6; i++) arm[i] = Joints[i];
            arm.Cptob();
            foreach (var line in lines.Skip(2))
            {
                var cols = line.Split('\t').Select(c => double.Parse(c)).ToArray();
                Assert.Equal(arm.sp, cols[1]);
                Assert.Equal(new double[] { arm.x, arm.y, arm.z }, cols.Skip(2).Take(3), new Near());
                Assert.Equal(Joints.Select(j => (double)j), cols.Skip(8).Take(6));
                Assert.Equal(new double[] { 0, 0, 7, 5, 6 }, cols.Skip(14).Take(5));
            }
            Assert.Equal(new[] { "-9999", "3" }, lines.Skip(2).Select(l => l.Split('\t')[0]));
        }
        finally
        {
            Directory.SetCurrentDirectory(oldDir);
        }
    }

    class Near : System.Collections.Generic.IEqualityComparer<double>
    {
        public bool Equals(double a, double b) => Math.Abs(a - b) < 0.01;
        public int GetHashCode(double d) => 0;
    }

    [Fact]
    public void ConvertReportsFailureForAMissingRobotFile()
    {
        Assert.Equal(-1, new LanmevelCnv().Convert("no-such.robo", "no-such.work", "no-such.json"));
    }
}

using System.IO;
using System.Linq;
using RenreLor;
using Xunit;

public class JSONParseTests
{
    // Two teaching records: TP7 with two interpolated points before it, then one without a TP number.
    const string Trajectory = @"[
 {""description"":""TP7 approach"",""statevalues"":[{""dof"":2,""values"":[1.5,2.5],""bodyname"":""robot""}],
  ""data"":{""count"":2,""data"":[0,0,10,11,0,0,20,21]},
  ""groups"":[{""type"":""transform"",""offset"":0,""dof"":2},{""type"":""joint_values"",""offset"":2,""dof"":2,""joint_indices"":[1,0]}]},
 {""description"":""home"",""statevalues"":[{""dof"":2,""values"":[3.0,4.0],""bodyname"":""robot""}],
  ""data"":{""count"":1,""data"":[30,31]},
  ""groups"":[{""type"":""joint_values"",""offset"":0,""dof"":2,""joint_indices"":[0,1]}]}
]";

    static string WriteTrajectory()
    {
        var path = Path.GetTempFileName();
        File.WriteAllText(path, Trajectory);
        return path;
    }

    [Fact]
    public void GetTeachPointReadsStepNumbersAndAngles()
    {
        var points = new JSONParse().getTeachPoint(WriteTrajectory());
        Assert.Equal(new[] { 7, -1 }, points.Select(p => p.stepNo));
        Assert.Equal(2.5, points[0].axisDic[1]);
        Assert.Equal(3.0, points[1].axisDic[0]);
    }

    [Fact]
    public void GetAllPointPutsInterpolatedPointsBeforeTheirTeachingPoint()
    {
        var points = new JSONParse().getAllPoint(WriteTrajectory());
        Assert.Equal(new[] { -9999, -9999, 7, -9999, -1 }, points.Select(p => p.stepNo));
        Assert.Equal(new[] { 0, 1, 2, 3, 4 }, points.Select(p => p.renban));
        // joint_indices [1,0]: the first value of a record belongs to joint 1.
        Assert.Equal(10, points[0].axisDic[1]);
        Assert.Equal(11, points[0].axisDic[0]);
        Assert.Equal(21, points[1].axisDic[0]);
        Assert.Equal(31, points[3].axisDic[1]);
    }

    [Fact]
    public void GetAllPointReadsATeachingPointWithoutInterpolatedPoints()
    {
        var path = Path.GetTempFileName();
        File.WriteAllText(path, @"[{""description"":""TP4"",""statevalues"":[{""dof"":2,""values"":[5.0,6.0]}],""data"":{""count"":0,""data"":[]},
  ""groups"":[{""type"":""joint_values"",""offset"":0,""dof"":2,""joint_indices"":[0,1]}]}]");
        var point = Assert.Single(new JSONParse().getAllPoint(path));
        Assert.Equal((4, 6.0), (point.stepNo, point.axisDic[1]));
    }
}

using System.Linq;
using EvlaTix.KMLib.ToolRelated;
using GalleVio;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class ToolAndMachineInfoTests
    {
        [Fact]
        public void A_tools_file_keeps_the_tools_head_process_and_wear_values_and_required_items_follow_the_machine_type()
        {
            var tools = new Tools();
            tools.AddDefaultPath();
            tools.Paths[0][12] = new Tool { No = 12, Name = "EM10", Dia = 10, ToolCategory = 3, ToolHeadType = ToolHeadType.Solid, ProcessType = ProcessType.Roughing, AngleHeadEnabled = true, WearDist = 1.5, WorkNum = 40 };
            var read = new Tools();
            read.FromConfigString(tools.ToConfigString());
            var tool = read.GetPathTools(0).Find(12);
            Assert.Equal((ToolHeadType.Solid, ProcessType.Roughing, true, 1.5, 40), (tool.ToolHeadType, tool.ProcessType, tool.AngleHeadEnabled, tool.WearDist, tool.WorkNum));
            Assert.Equal("T12(φ10) EM10", tool.ToName(true, false));

            var turning = new Tool { Name = "", ToolCategory = 3 };
            Assert.Equal(new[] { nameof(Tool.Name) }, turning.RequiredItemCheck2(MtType.LATHE).Select(x => x.Item2));
            Assert.Equal(new[] { nameof(Tool.Name), nameof(Tool.Dia) }, turning.RequiredItemCheck2(MtType.MC).Select(x => x.Item2));
            Assert.True(Tool.ContainsNotValidStr("EM,10").Success);
            Assert.False(Tool.ContainsNotValidStr("EM10").Success);
        }

        [Fact]
        public void A_machines_copy_keeps_its_cnc_and_test_machines_are_told_apart()
        {
            var mc = new MachineInfo { McId = "mc-1", McType = "Test", CncTypeForFanuc = CncType.S31, CncModel = "MODEL B", LoggerVersion = "2.1.0" };
            var copy = MachineInfo.FromInfoKey(mc);
            Assert.True(copy.IsTest());
            Assert.True(copy.CncTypeForFanuc.Is3x && !copy.CncTypeForFanuc.Is0i);
            Assert.Equal(("MODEL B", "2.1.0"), (copy.CncModel, copy.LoggerVersion));
            Assert.False(new MachineInfo { McId = "mc-2", McType = "MC" }.IsTest());
        }
    }
}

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

            // a machine registered without a logger: crane data stays only on cranes; the server gets its key
            var lathe = new MachineInfo { McId = "mc-3", Name = "L-1", McType = "Lathe", McTypeId = 4, CraneSpanLength = "12", CraneHoistType = GalleVio.MachineInfos.CraneHoistType.Wire };
            var crane = MachineInfo.FromInfoKey(new MachineInfo { McId = "mc-4", McType = "Crane", CraneSpanLength = "20" });
            lathe.ValidateForNoLogger();
            crane.ValidateForNoLogger();
            Assert.Equal(("", default(GalleVio.MachineInfos.CraneHoistType), "20"), (lathe.CraneSpanLength, lathe.CraneHoistType, crane.CraneSpanLength));
            Assert.Equal((4, (int?)null), (MachineInfo.FromInfoKey(lathe).McTypeId, crane.McTypeId));
            Assert.Equal(("mc-3", "L-1", "Lathe"), (lathe.ToInfoKey().McId, lathe.ToInfoKey().Name, lathe.ToInfoKey().McType));
        }
    }
}

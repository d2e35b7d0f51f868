using System.IO;
using Xunit;

namespace SysaDex.Tests
{
    public class ConfigDataTests
    {
        /// <summary>
        /// The conf file as Bridavel writes it (Newtonsoft, indented, layers as strings, non-ASCII
        /// path characters as \u escapes).
        /// </summary>
        [Fact]
        public void ReadSettingBRIDAVELReadsBridavelsJson()
        {
            string path = Path.GetTempFileName();
            File.WriteAllText(path, @"{
  ""RobotFile"": ""C:\\\u30C6\u30B9\u30C8\\robot.mdl"",
  ""WorkFile"": ""C:\\data\\work.mdl"",
  ""TeachingFile"": ""C:\\Bridavel\\BRIDAVELtoLANMEVEL\\Job.PTXT"",
  ""MachineDataFile"": ""C:\\Bridavel\\BRIDAVELtoLANMEVEL\\Job50000.txt"",
  ""ITLSetting"": ""ITLSetting.V2_6DMoveJ"",
  ""OutputFolder"": """",
  ""LANMEVEL_URL"": ""http://127.0.0.1:8765"",
  ""LANMEVEL_User"": ""robotuser"",
  ""LANMEVEL_Password"": ""secret"",
  ""UVChangeThreshold"": 0.0,
  ""RobotType"": """",
  ""RobotLayers"": [""1"", ""3""],
  ""WorkLayers"": [],
  ""WorkPartName"": """",
  ""R1TravelingAxis"": {
    ""R"": { ""Min"": 0.5, ""Max"": 0.6, ""Speed"": 100.0, ""Acceleration"": 2.0 },
    ""S"": { ""Min"": 0.0, ""Max"": 0.0, ""Speed"": 0.0, ""Acceleration"": 0.0 },
    ""T"": { ""Min"": -43.3, ""Max"": 0.0, ""Speed"": 0.0, ""Acceleration"": 0.0 }
  },
  ""R2TravelingAxis"": {
    ""R"": { ""Min"": 0.0, ""Max"": 0.0, ""Speed"": 0.0, ""Acceleration"": 0.0 },
    ""S"": { ""Min"": 0.0, ""Max"": 0.0, ""Speed"": 0.0, ""Acceleration"": 0.0 },
    ""T"": { ""Min"": 0.0, ""Max"": 0.0, ""Speed"": 0.0, ""Acceleration"": 0.0 }
  },
  ""UVAxis"": {
    ""U"": { ""Min"": -180.0, ""Max"": 180.0, ""Speed"": 60.0, ""Acceleration"": 1.2 },
    ""V"": { ""Min"": -90.0, ""Max"": 90.0, ""Speed"": 60.0, ""Acceleration"": 1.2 }
  }
}");
            string err;
            ConfigData config = ConfigData.ReadSettingBRIDAVEL(path, out err);
            File.Delete(path);

            Assert.Equal("", err);
            Assert.Equal("C:\\\u30C6\u30B9\u30C8\\robot.mdl", config.RobotFile);
            Assert.Equal("C:\\Bridavel\\BRIDAVELtoLANMEVEL\\Job50000.txt", config.MachineDataFile);
            Assert.Equal("robotuser", config.LANMEVEL_User);
            Assert.Equal(new[] { 1, 3 }, config.RobotLayers);
            Assert.Empty(config.WorkLayers);
            Assert.Equal(0.5, config.R1TravelingAxis.R.Min);
            Assert.Equal(100.0, config.R1TravelingAxis.R.Speed);
            Assert.Equal(-43.3, config.R1TravelingAxis.T.Min);
            Assert.Equal(-90.0, config.UVAxis.V.Min);
        }

        [Fact]
        public void ReadSettingBRIDAVELRefusesMissingAndInvalidFiles()
        {
            string path = Path.GetTempFileName();
            string err;
            File.WriteAllText(path, "{ \"RobotFile\": ");
            Assert.Null(ConfigData.ReadSettingBRIDAVEL(path, out err));
            Assert.Equal(string.Format(Properties.Resources.ErrConfigBRIDAVELInvalidJSON, path), err);
            File.Delete(path);
            Assert.Null(ConfigData.ReadSettingBRIDAVEL(path, out err));
            Assert.Equal(string.Format(Properties.Resources.ErrConfigBRIDAVELNotExist, path), err);
        }

        /// <summary>The settings dialog's check: a limit pair with min above max is refused.</summary>
        [Fact]
        public void CheckConfigRefusesMinAboveMax()
        {
            ConfigData config = new ConfigData();
            string err;
            Assert.True(ConfigData.CheckConfig(config, false, true, false, out err));

            config.R2TravelingAxis.S.Min = 10;
            config.R2TravelingAxis.S.Max = 5;
            Assert.False(ConfigData.CheckConfig(config, false, true, false, out err));
            Assert.Equal(Properties.Resources.ErrInputRSTNotNumber, err);

            config = new ConfigData();
            config.UVAxis.V.Min = 400;
            Assert.False(ConfigData.CheckConfig(config, false, true, false, out err));
            Assert.Equal(Properties.Resources.ErrInputUVNotNumber, err);
        }

        /// <summary>Conversion is refused when an input file is missing, naming the file.</summary>
        [Fact]
        public void CheckConfigRefusesMissingInputFile()
        {
            string robot = Path.GetTempFileName();
            ConfigData config = new ConfigData { RobotFile = robot, WorkFile = robot + ".missing" };
            string err;
            Assert.False(ConfigData.CheckConfig(config, true, true, false, out err));
            Assert.Equal(string.Format(Properties.Resources.ErrWorkFileNotExist, robot + ".missing"), err);
            File.Delete(robot);
        }
    }
}

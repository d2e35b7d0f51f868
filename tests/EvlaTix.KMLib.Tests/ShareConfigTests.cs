using System;
using System.Collections.Generic;
using System.IO;
using EvlaTix.KMLib.ShareConfigs;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class ShareConfigTests
    {
        /// <summary>A plug-in's share config, written as the plug-ins write theirs</summary>
        class PluginShareConfig : DataShareConfigBase
        {
            public const string GUID = "D6A2A8D2-2CFD-4500-8840-9E765C0AAD37";
            public string Id { get; set; } = "";
            protected override TargetFormType DefaultTargetType => TargetFormType.InspectionAnalysis;
            protected override string DefaultPluginGuid => GUID;
            public override string FileNameHeader => "ProgramEvaluation";

            IniFlow<PluginShareConfig> Flow
            {
                get
                {
                    var f = new IniFlow<PluginShareConfig>(this);
                    f.Add(x => x.Id, "");
                    return f;
                }
            }

            protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && Flow.Read(ini);
            protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) && Flow.Write(ini, all);
        }

        /// <summary>What the viewer reads first to learn which view opens the file</summary>
        class AnyShareConfig : DataShareConfigBase
        {
        }

        [Fact]
        public void A_share_file_is_read_back_with_its_target_plugin_machines_and_own_values()
        {
            var path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + DataShareConfigBase.Extension);
            try
            {
                var written = new PluginShareConfig { Id = "share-7", McIds = new List<string> { "mc-001", "mc-003" } };
                Assert.True(written.Write(path));

                var read = new PluginShareConfig();
                Assert.True(read.Read(path));
                Assert.Equal("share-7", read.Id);
                Assert.Equal(new[] { "mc-001", "mc-003" }, read.McIds);

                var any = new AnyShareConfig();
                Assert.True(any.Read(path));
                Assert.Equal(TargetFormType.InspectionAnalysis, any.TargetType);
                Assert.Equal(PluginShareConfig.GUID, any.PluginGuid);
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void McAccessCheck_fails_for_a_machine_the_user_cannot_see_and_throws_when_asked()
        {
            var mine = new List<string> { "mc-001", "mc-002" };
            Assert.True(ShareFileMngLib.McAccessCheck(new[] { "mc-002" }, mine));
            Assert.False(ShareFileMngLib.McAccessCheck(new[] { "mc-002", "mc-101" }, mine));
            var ex = Assert.ThrowsAny<Exception>(() => ShareFileMngLib.McAccessCheck(new[] { "mc-101" }, mine, true));
            Assert.Contains("mc-101", ex.Message);
        }
    }
}

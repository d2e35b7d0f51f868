using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using Moq;
using Ralvero.Common;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The plug-in manager of Ralvero.Common loads the viewer's plug-in DLLs by the key "Viewer"</summary>
    [Collection("Viewer")]
    public class PluginLoadTests : IDisposable
    {
        readonly string Dir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));

        public PluginLoadTests()
        {
            Directory.CreateDirectory(Path.Combine(Dir, "plugins"));
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.EdgeDeviceStatusPlugin.dll"), Path.Combine(Dir, "plugins", "EvlaTix.EdgeDeviceStatusPlugin.dll"));
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.TempPath).Returns(Path.Combine(Dir, "temp"));
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Directory.Delete(Dir, true);
        }

        [Fact]
        public void Init_with_the_viewer_key_loads_the_plugin_dll_and_its_menu_item_comes_through_the_base_class()
        {
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(Path.Combine(Dir, "plugins"), "Viewer", new FileInfo(Path.Combine(Dir, "hint", "ViewerPlugin.hint")));

            var plugin = Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins));
            Assert.Equal("EvlaTix.EdgeDeviceStatusPlugin", plugin.Name);

            var item = Assert.Single(plugin.GetMenuItems());
            Assert.Equal("Device status", item.Text);
            Assert.Equal("EdgeDeviceStatusPlugin", item.MenuId);
            Assert.NotNull(item.Icon);
            mng.Term();
        }

        [Fact]
        public void Another_key_loads_nothing_and_what_the_plugin_does_not_offer_answers_empty_lists_and_not_supported()
        {
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(Path.Combine(Dir, "plugins"), "Nc");
            Assert.Empty(mng.Plugins);

            mng.Init(Path.Combine(Dir, "plugins"), "Viewer");
            var plugin = (ViewerPluginBase)mng.Plugins.Single();
            // The viewer adds these up over all plug-ins without a null check
            Assert.Empty(plugin.GetExperimentalMenuItems());
            Assert.Empty(plugin.GetProcessResultMenuItem(GalleVio.MachineMajorType.Unknown, null));
            Assert.Empty(plugin.AddCutResultExcelSheet(null, null));
            Assert.False(plugin.WelderProductivitySupport);
            Assert.Null(plugin.ReadShareConfig("any", "file"));
            Assert.Equal((false, System.Windows.Forms.DialogResult.None), plugin.ShowTermsForm(""));
            mng.Term();
        }
    }
}

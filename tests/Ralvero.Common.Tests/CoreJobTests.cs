using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Xunit;

namespace Ralvero.Common.Tests
{
    /// <summary>A settings class written the way the library's own configs are (InitHint)</summary>
    public class SampleItemConfig : ConfigBase
    {
        public string Name { get; set; } = "";
        public List<int> Values { get; set; } = new List<int>();

        private IniFlow<SampleItemConfig> Flow
        {
            get
            {
                var flow = new IniFlow<SampleItemConfig>(this);
                flow.Add(x => Name, "");
                flow.Add(x => Values, new List<int>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    public class SampleConfig : ConfigBase
    {
        public string Title { get; set; } = "";
        public int Count { get; set; }
        public DateTime Date { get; set; }
        public List<SampleItemConfig> Items { get; } = new List<SampleItemConfig>();

        protected override IniBase CreateIni(string path) => new IniOnMemory(path);

        private IniFlow<SampleConfig> Flow
        {
            get
            {
                var flow = new IniFlow<SampleConfig>(this);
                flow.Add(x => Title, "untitled");
                flow.Add(x => Count, 7);
                flow.Add(x => Date, default(DateTime));
                flow.AddConfigList(Items, nameof(Items));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    public enum SampleOperator
    {
        [KeyValue("Name", "and")]
        [KeyValue("Symbol", "&")]
        And,
        [KeyValue("Name", "or")]
        [KeyValue("Symbol", "|")]
        Or
    }

    /// <summary>Plug-ins the loader finds when this assembly is copied into a plug-in folder</summary>
    public class SamplePlugin : PluginBase
    {
        public override string Name => "Sample";
        public override string AuthenticationKey => "KEY-A";
        public override bool Init() => true;
        public override bool Term() => true;
    }

    public class OtherKeyPlugin : PluginBase
    {
        public override string Name => "OtherKey";
        public override string AuthenticationKey => "KEY-B";
        public override bool Init() => true;
        public override bool Term() => true;
    }

    public class CoreJobTests : IDisposable
    {
        private readonly DirectoryInfo _dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "RalveroCommonTests_" + Guid.NewGuid().ToString("N")));

        public void Dispose()
        {
            try { _dir.Delete(true); } catch (IOException) { } catch (UnauthorizedAccessException) { }
        }

        [Fact]
        public void Config_is_written_to_an_ini_file_and_read_back_with_nested_lists()
        {
            var path = Path.Combine(_dir.FullName, "sample.ini");
            var config = new SampleConfig { Title = "line 1\nline 2", Count = 42, Date = new DateTime(2024, 5, 6, 7, 8, 9) };
            config.Items.Add(new SampleItemConfig { Name = "first", Values = { 1, 2, 3 } });
            config.Items.Add(new SampleItemConfig { Name = "second" });
            Assert.True(config.Write(path));

            var read = new SampleConfig();
            Assert.True(read.Read(path));
            Assert.Equal("line 1\nline 2", read.Title);
            Assert.Equal(42, read.Count);
            Assert.Equal(config.Date, read.Date);
            Assert.Equal(new[] { "first", "second" }, read.Items.Select(x => x.Name));
            Assert.Equal(new[] { 1, 2, 3 }, read.Items[0].Values);
            Assert.Empty(read.Items[1].Values);

            // A missing file leaves the defaults the flow names.
            var fresh = new SampleConfig();
            Assert.True(fresh.Read(Path.Combine(_dir.FullName, "none.ini")));
            Assert.Equal("untitled", fresh.Title);
            Assert.Equal(7, fresh.Count);
        }

        [Fact]
        public void Config_round_trips_through_the_sqlite_store()
        {
            var path = Path.Combine(_dir.FullName, "sample.db");
            var config = new SampleConfig { Title = "db", Count = 3 };
            config.Items.Add(new SampleItemConfig { Name = "only", Values = { 9 } });
            using (var ini = new IniOnSQLite(path)) Assert.True(config.Write(ini, true));

            var read = new SampleConfig();
            using (var ini = new IniOnSQLite(path)) Assert.True(read.Read(ini));
            Assert.Equal("db", read.Title);
            Assert.Equal(3, read.Count);
            Assert.Equal(new[] { 9 }, read.Items.Single().Values);
        }

        [Fact]
        public void PluginMng_loads_plugins_of_its_key_and_trusts_the_hint_file_on_the_next_start()
        {
            var pluginDir = _dir.CreateSubdirectory("plugins");
            var dll = new FileInfo(typeof(SamplePlugin).Assembly.Location);
            dll.CopyTo(Path.Combine(pluginDir.FullName, dll.Name));
            var hintFile = new FileInfo(Path.Combine(_dir.FullName, "hint", "plugins.hint"));

            var mng = new PluginMng();
            mng.Init(pluginDir.FullName, "KEY-A", hintFile);
            Assert.Equal(new[] { "Sample" }, mng.Plugins.Select(x => x.Name));
            mng.Term();

            var hintText = File.ReadAllText(hintFile.FullName);
            Assert.Contains(dll.Name, hintText);
            Assert.Contains(typeof(SamplePlugin).FullName, hintText);

            // A hint that matches the file and lists no classes says the file holds no plug-ins,
            // so the next start loads nothing from it.
            File.WriteAllText(hintFile.FullName, hintText
                .Replace(typeof(SamplePlugin).FullName, "")
                .Replace(typeof(OtherKeyPlugin).FullName, ""));
            mng.Init(pluginDir.FullName, "KEY-A", hintFile);
            Assert.Empty(mng.Plugins);
        }

        [Fact]
        public void ResString_gives_the_text_of_the_language_set()
        {
            var language = ResString.Language;
            try
            {
                ResString.Language = "EN";
                var en = ResString.GetStr("ConfigBase", 2);
                ResString.Language = "JP";
                var jp = ResString.GetStr("ConfigBase", 2);
                Assert.False(string.IsNullOrEmpty(en));
                Assert.False(string.IsNullOrEmpty(jp));
                Assert.NotEqual(en, jp);
                Assert.Equal(en, ResString.GetStr("ConfigBase", 2, "EN"));
            }
            finally
            {
                ResString.Language = language;
            }
        }

        [Fact]
        public void KeyValue_tags_of_an_enum_are_read_through_EnumInfo()
        {
            var info = new EnumInfo<SampleOperator>();
            Assert.Equal("&", info[SampleOperator.And].GetValue<string>("Symbol"));
            Assert.Equal("or", info[SampleOperator.Or].GetName());
            Assert.Equal(SampleOperator.Or, info.FromName("OR"));

            var dic = KeyValueAttribute.GetDictionary(SampleOperator.Or);
            Assert.Equal("|", dic["Symbol"]);
            Assert.Equal(2, dic.Count);
        }
    }
}

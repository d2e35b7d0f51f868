/*
 * Keeps a cache of the plug-in classes found in each DLL, stored as in-memory ini data and read or
 * written through an IniFlow built fresh on each access. PluginMng looks up a file's entry by
 * name, then checks its write time and length, so it can skip scanning the assembly's types again.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace Ralvero.Common.Data;

internal class PluginInitHint : ConfigBase {
  public List<PluginFileInitHint> Files { get; } = new();

  protected override IniBase CreateIni(string path) => new IniOnMemory(path);

  private IniFlow<PluginInitHint> Flow {
    get {
      var flow = new IniFlow<PluginInitHint>(this);
      flow.AddConfigList(Files, nameof(Files));
      return flow;
    }
  }

  protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

  protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
}

internal class PluginFileInitHint : ConfigBase {
  public string FileName { get; set; } = "";
  public DateTime Date { get; set; }
  public long Length { get; set; }
  public List<string> ClassNames { get; set; } = new();

  public PluginFileInitHint() { }

  /// <summary>
  /// Keeps the defaults when the file is null or missing; ClassNames stays empty until the caller
  /// fills it after scanning.
  /// </summary>
  public PluginFileInitHint(FileInfo file) {
    if (file == null || !file.Exists) return;
    FileName = file.Name;
    Date = file.LastWriteTime;
    Length = file.Length;
  }

  private IniFlow<PluginFileInitHint> Flow {
    get {
      var flow = new IniFlow<PluginFileInitHint>(this);
      flow.Add(x => ClassNames, []);
      flow.Add(x => FileName, "");
      flow.Add(x => Date, default(DateTime), false);
      flow.Add(x => Length, 0);
      return flow;
    }
  }

  protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

  protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
}

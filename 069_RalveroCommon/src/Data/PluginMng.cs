/*
 * Loads plug-ins from DLLs and keeps only those whose authentication key matches and whose Init
 * succeeds. Folder loading scans every *.dll in name order. It reuses a cached PluginInitHint
 * entry when the name, the write time (within 2 seconds) and the length all match, so the
 * assembly's types need not be enumerated again. When a hint file is given, the rebuilt hint is
 * written back to it. Every Init overload first calls Term, so plug-ins already loaded are
 * terminated and replaced. The generic subclass then terminates and drops any plug-in that is not
 * a TPlugin.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Reflection;

namespace Ralvero.Common.Data;

public class PluginMng {
  protected List<PluginBase> _Plugins { get; } = new();

  public ReadOnlyCollection<PluginBase> Plugins => _Plugins.AsReadOnly();

  public virtual void Init(string folder, string authenticationKey) {
    Init(folder, authenticationKey, new PluginInitHint());
  }

  public virtual void Init(string folder, string authenticationKey, FileInfo hintFile) {
    // Creates the hint file's folder so the later Write has a place to put the file.
    hintFile.Directory!.Create();
    var hint = new PluginInitHint();
    hint.Read(hintFile);
    // The returned hint lists only the DLLs found in this scan, so entries for removed files
    // disappear from the written file.
    hint = Init(folder, authenticationKey, hint);
    hint.Write(hintFile);
  }

  private PluginInitHint Init(string folder, string authenticationKey, PluginInitHint hint) => Skin.Log(this.Method(), "", () => {
    var res = new PluginInitHint();
    Term();
    if (!Directory.Exists(folder)) return res;
    // Name order fixes the load order, which is also the order of Plugins.
    foreach (var file in StringMixIn.ToDir(folder).GetFiles("*.dll").OrderBy(x => x.Name).ToList()) {
      var itemHint = hint.Files.FirstOrDefault(x => x.FileName == file.Name);
      itemHint = Add(file, authenticationKey, itemHint);
      res.Files.Add(itemHint);
    }
    return res;
  });

  public virtual void Init(FileInfo file, string authenticationKey) {
    Init(List.New(file), authenticationKey);
  }

  public virtual void Init(IEnumerable<FileInfo> files, string authenticationKey) {
    Term();
    foreach (var file in files) {
      Add(file, authenticationKey, null);
    }
  }

  private PluginFileInitHint Add(FileInfo file, string authenticationKey, PluginFileInitHint? hint) {
    // Starts from a copy of the cached entry, or a new one built from the file when there is none;
    // if loading throws, this copy is what gets returned.
    var newHint = hint?.CloneAndCast<PluginFileInitHint>() ?? new PluginFileInitHint(file);
    // ファイル読み込みエラーは握りつぶす。Init ロジックがバグってるときはまともに使わないだろうし。
    Skin.ExceptionIgnore(() => {
      if (file == null || !file.Exists) return;
      // Example: a cached Date of 10:00:00.5 and a file write time of 10:00:01.9 differ by 1.4 s,
      // so with the same name and length the cache is a hit.
      var isHitHint = hint is { } && hint.FileName == file.Name && (hint.Date - file.LastWriteTime).Abs() < 2.Sec()
        && hint.Length == file.Length;
      // A hit with no class names means the DLL held no plug-ins, so it is not loaded at all.
      if (isHitHint && hint!.ClassNames.IsNullOrEmpty()) return;
      Log.Add(this.Method(), $"AssemblyLoad {file.Name}", false);
      var asm = Assembly.LoadFrom(file.FullName);
      if (isHitHint) {
        foreach (var className in hint!.ClassNames) Add(className, asm, authenticationKey);
      } else {
        // A miss rebuilds the entry from the file and records every public, concrete PluginBase
        // subclass found.
        newHint = new(file);
        foreach (var type in LoadableTypes(asm)) {
          if (type.IsClass && type.IsPublic && !type.IsAbstract && type.IsSubclassOf(typeof(PluginBase))) {
            var className1 = type.FullName ?? "";
            newHint.ClassNames.Add(className1);
            Add(className1, asm, authenticationKey);
          }
        }
      }
    });
    return newHint;
  }

  /// <summary>
  /// The assembly's types; under Mono a plug-in that also holds WPF views (no WPF there) gives the types that load.
  /// </summary>
  private static IEnumerable<Type> LoadableTypes(Assembly asm) {
    try {
      return asm.GetTypes();
    } catch (ReflectionTypeLoadException ex) {
      return ex.Types.Where(x => x != null);
    }
  }

  private void Add(string className, Assembly asm, string authenticationKey) {
    var plugin = asm.CreateInstance(className) as PluginBase;
    // A plug-in whose key differs is dropped without Init or Term being called.
    if (plugin!.AuthenticationKey != authenticationKey) return;
    Log.Add(this.Method(), plugin.Name, false);
    try {
      if (!plugin.Init()) {
        Log.Add(this.Method(), $"{plugin.Name} Error", false);
        return;
      }
    } catch (Exception ex) {
      // An Init that throws is recorded as an error and the plug-in is not kept; one that returns
      // false is only logged.
      Err.Common.SetErr(ex);
      return;
    }
    _Plugins.Add(plugin);
  }

  public void Term() {
    foreach (var plugin in _Plugins) {
      Log.Add(this.Method(), plugin.Name, false);
      if (!plugin.Term()) Log.Add(this.Method(), $"{plugin.Name} Error", false);
    }
    // Clears the list even when a plug-in's Term reports failure.
    _Plugins.Clear();
  }
}

public class PluginMng<TPlugin> : PluginMng where TPlugin : PluginBase {
  /// <summary>
  /// Casts every entry; this holds because each override below removes the non-TPlugin entries
  /// after loading.
  /// </summary>
  public new ReadOnlyCollection<TPlugin> Plugins => base.Plugins.Cast<TPlugin>().ToList().AsReadOnly();

  public override void Init(string folder, string authenticationKey) {
    base.Init(folder, authenticationKey);
    // These plug-ins have already passed Init, so they are terminated before being dropped.
    foreach (var plugin in _Plugins.Where(x => x is not TPlugin)) plugin.Term();
    _Plugins.Initialize(_Plugins.Where(x => x is TPlugin).ToList());
  }

  public override void Init(string folder, string authenticationKey, FileInfo hintFile) {
    base.Init(folder, authenticationKey, hintFile);
    foreach (var plugin in _Plugins.Where(x => x is not TPlugin)) plugin.Term();
    _Plugins.Initialize(_Plugins.Where(x => x is TPlugin).ToList());
  }

  public override void Init(FileInfo file, string authenticationKey) {
    base.Init(file, authenticationKey);
    foreach (var plugin in _Plugins.Where(x => x is not TPlugin)) plugin.Term();
    _Plugins.Initialize(_Plugins.Where(x => x is TPlugin).ToList());
  }

  public override void Init(IEnumerable<FileInfo> files, string authenticationKey) {
    base.Init(files, authenticationKey);
    foreach (var plugin in _Plugins.Where(x => x is not TPlugin)) plugin.Term();
    _Plugins.Initialize(_Plugins.Where(x => x is TPlugin).ToList());
  }
}

using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>A tool of a machine's tool data (the tool data file's entries)</summary>
    public class Tool : ToolBase
    {
    }

    /// <summary>The tools of one path (NC channel) of a machine, by number</summary>
    public class PathTools : SortedDictionary<int, Tool>
    {
        /// <summary>The tool of that number, or null</summary>
        public Tool Find(int no) => TryGetValue(no, out var tool) ? tool : null;
    }

    /// <summary>
    /// A machine's tool data: the tools of each path. Read from and written to the machine's
    /// tool data file, one section per path and tool.
    /// </summary>
    public class Tools : ConfigBase
    {
        /// <summary>Tools of each path, by path index (0 first)</summary>
        public SortedDictionary<int, PathTools> Paths { get; } = new SortedDictionary<int, PathTools>();

        /// <summary>The tools of a path; a path not in the data gives an empty list</summary>
        public PathTools GetPathTools(int pathIndex) => Paths.TryGetValue(pathIndex, out var ret) ? ret : new PathTools();

        /// <summary>Adds path 0 when the data holds no path</summary>
        public void AddDefaultPath()
        {
            if (Paths.Any().Not())
            {
                Paths.Add(0, new PathTools());
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            Paths.Clear();
            var pathCount = ini.GetValue("PathCount", 0);
            for (int p = 0; p < pathCount; p++)
            {
                var tools = new PathTools();
                var ok = ini.DoChild($"Path{p}", () =>
                {
                    var count = ini.GetValue("Count", 0);
                    for (int i = 0; i < count; i++)
                    {
                        var tool = new Tool();
                        if (tool.ReadChild(ini, $"Tool{i}").Not())
                        {
                            return false;
                        }
                        tools[tool.No] = tool;
                    }
                    return true;
                });
                if (ok.Not())
                {
                    return false;
                }
                Paths.Add(p, tools);
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue("PathCount", Paths.Count == 0 ? 0 : Paths.Keys.Max() + 1);
            foreach (var path in Paths)
            {
                var ok = ini.DoChild($"Path{path.Key}", () =>
                {
                    ini.SetValue("Count", path.Value.Count);
                    var i = 0;
                    foreach (var tool in path.Value.Values)
                    {
                        if (tool.WriteChild(ini, all, $"Tool{i++}").Not())
                        {
                            return false;
                        }
                    }
                    return true;
                });
                if (ok.Not())
                {
                    return false;
                }
            }
            return true;
        }
    }
}

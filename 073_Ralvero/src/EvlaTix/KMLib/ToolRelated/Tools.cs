using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>A tool of a machine's tool data (the tool data file's entries)</summary>
    public class Tool : ToolBase
    {
        /// <summary>The tool maker's name as registered with the tool</summary>
        public string Maker { get; set; } = "";
        /// <summary>The macro variable the tool's life is linked to (0: none)</summary>
        public int ToolLifeMacroNo { get; set; }
        /// <summary>The wear record of the tool since its last change</summary>
        public double CutForceIntegralValue { get; set; }
        public double CutForceDistanceIntegralValue { get; set; }
        public double SumProcessTime { get; set; }
        public double WearDist { get; set; }
        public int WorkNum { get; set; }
        /// <summary>The cutter head's maker (a ToolInfos maker number), model, the holder's and arbor's models and the arbor's connection diameter</summary>
        public int CutterHeadMaker { get; set; }
        public string CutterHeadNum { get; set; } = "";
        public string HolderNum { get; set; } = "";
        public string ArborNum { get; set; } = "";
        public double ConnectionArborDia { get; set; }
        /// <summary>Length by diameter (0 without a diameter)</summary>
        public double LengthDia => Dia == 0 ? 0 : Length / Dia;

        /// <summary>"T12 name", with "(φdia)" after the number when withDia</summary>
        public string ToName(bool withDia, bool isH)
            => $"{NoToStr(No, isH)}{(withDia && Dia != DiaDefault ? $"(φ{Dia})" : "")} {Name}".Trim();

        /// <summary>Takes every value of src but keeps this tool's number</summary>
        public void CopyPropertiesFrom(ToolBase src)
        {
            var no = No;
            var isH = IsH;
            CopyFrom(src);
            if (no != InvalidNo)
            {
                No = no;
                IsH = isH;
            }
        }

        /// <summary>Characters a tool's texts may not hold (they separate the values of the tool files)</summary>
        public static readonly char[] NotValidChars = { ',', '=', '\t', '\r', '\n', '[', ']' };

        /// <summary>Success is true when str holds one of NotValidChars; Chars lists them</summary>
        public static (bool Success, string Chars) ContainsNotValidStr(string str)
        {
            var found = (str ?? "").Where(x => NotValidChars.Contains(x)).Distinct().ToArray();
            return (found.Any(), new string(found));
        }

        /// <summary>The required items that are not filled for a tool of a machine of mtType: (item name, property name)</summary>
        public List<(string, string)> RequiredItemCheck2(MtType mtType)
        {
            var ret = new List<(string, string)>();
            if (Name.IsNullOrWhiteSpace()) ret.Add((App.ResStr.Get(nameof(Tool), 1), nameof(Name)));
            if (ToolCategory == DbItemDefault) ret.Add((App.ResStr.Get(nameof(Tool), 3), nameof(ToolCategory)));
            // A turning tool has no diameter and no cutter count
            if (mtType.IsLathe().Not() && Dia <= DiaDefault) ret.Add((App.ResStr.Get(nameof(Tool), 2), nameof(Dia)));
            if (mtType.IsLathe().Not() && CutterCount < CutterCountRange.Min) ret.Add((App.ResStr.Get(nameof(Tool), 4), nameof(CutterCount)));
            return ret;
        }

        IniFlow<Tool> Flow
        {
            get
            {
                var f = new IniFlow<Tool>(this);
                f.Add(x => x.Maker, "");
                f.Add(x => x.CutForceIntegralValue, 0d);
                f.Add(x => x.CutForceDistanceIntegralValue, 0d);
                f.Add(x => x.SumProcessTime, 0d);
                f.Add(x => x.WearDist, 0d);
                f.Add(x => x.WorkNum, 0);
                f.Add(x => x.CutterHeadMaker, 0);
                f.Add(x => x.CutterHeadNum, "");
                f.Add(x => x.HolderNum, "");
                f.Add(x => x.ArborNum, "");
                f.Add(x => x.ConnectionArborDia, 0d);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) && Flow.Write(ini, all);
    }

    /// <summary>The tools of one path (NC channel) of a machine, by number</summary>
    public class PathTools : SortedDictionary<int, Tool>
    {
        /// <summary>The tool numbers in order</summary>
        public List<int> SortedNos => Keys.ToList();

        /// <summary>The tool of that number; a number not registered gives an empty tool of that number</summary>
        public Tool Find(int no) => TryGetValue(no, out var tool) ? tool : new Tool { No = no };
        public bool Contains(int no) => ContainsKey(no);
        /// <summary>The tools by number</summary>
        public PathTools Items => this;
        public SortedList<int, Tool> ToolNoKeyItems => new SortedList<int, Tool>(this);
        /// <summary>The tools of a program or process (a key other than the common one), by number</summary>
        public Dictionary<ToolsKey, PathTools> OnumTools { get; } = new Dictionary<ToolsKey, PathTools>();

        /// <summary>Whether the key's tools are held (the common tools always are)</summary>
        public bool ContainsToolsKey(ToolsKey key) => key.KeyIsCommon() || OnumTools.ContainsKey(key);

        /// <summary>Whether the key's tools hold that number</summary>
        public bool Contains(ToolsKey key, int no)
            => key.KeyIsCommon() ? Values.Any(x => x.No == no) : OnumTools.TryGetValue(key, out var tools) && tools.ContainsKey(no);

        /// <summary>Makes the key's entry (empty when it had none), stored under this key with its save date</summary>
        public void InitOnumToolsValue(ToolsKey key)
        {
            if (OnumTools.TryGetValue(key, out var tools).Not()) tools = new PathTools();
            OnumTools.Remove(key);
            OnumTools[key] = tools;
        }
        public ToolExcel Excel(ToolInfos toolInfos) => new ToolExcel(this, toolInfos);

        /// <summary>The path's number in its Tools.Paths</summary>
        public int PathNo { get; set; }

        /// <summary>Stores the tool under its number; with the life macro link its life macro is its place in the path</summary>
        public void AddOrUpdateTool(int order, Tool tool, bool toolLifeMacroLinkEnable)
        {
            if (toolLifeMacroLinkEnable) tool.ToolLifeMacroNo = order;
            this[tool.No] = tool;
        }
    }

    /// <summary>
    /// A machine's tool data: the tools of each path. Read from and written to the machine's
    /// tool data file, one section per path and tool.
    /// </summary>
    public class Tools : ConfigBase
    {
        /// <summary>The most tools of one machine a list shows</summary>
        public const int PageToolLimit = 50;

        /// <summary>Tools of each path, by path index (0 first)</summary>
        public SortedDictionary<int, PathTools> Paths { get; } = new SortedDictionary<int, PathTools>();

        /// <summary>The first path's tools (an empty list when there is none)</summary>
        public PathTools First => Paths.Values.FirstOrDefault() ?? new PathTools();

        /// <summary>The tools of a path; a path not in the data gives an empty list</summary>
        public PathTools GetPathTools(int pathIndex) => Paths.TryGetValue(pathIndex, out var ret) ? ret : new PathTools();

        /// <summary>Whether the machine's tools are numbered as H (turret) tools</summary>
        public bool ToolIsH => Paths.Values.SelectMany(x => x.Values).Any(x => x.IsH);

        /// <summary>Adds path 0 when the data holds no path</summary>
        public void AddDefaultPath()
        {
            if (Paths.Any().Not())
            {
                Paths.Add(0, new PathTools { PathNo = 0 });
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
                    var onumCount = ini.GetValue("OnumCount", 0);
                    for (int k = 0; k < onumCount; k++)
                    {
                        var onum = new PathTools();
                        ToolsKey key = null;
                        var read = ini.DoChild($"Onum{k}", () =>
                        {
                            key = ToolsKey.Read(ini);
                            var n = ini.GetValue("Count", 0);
                            for (int i = 0; i < n; i++)
                            {
                                var tool = new Tool();
                                if (tool.ReadChild(ini, $"Tool{i}").Not()) return false;
                                onum[tool.No] = tool;
                            }
                            return true;
                        });
                        if (read.Not()) return false;
                        tools.OnumTools[key] = onum;
                    }
                    return true;
                });
                if (ok.Not())
                {
                    return false;
                }
                tools.PathNo = p;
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
                    ini.SetValue("OnumCount", path.Value.OnumTools.Count);
                    var k = 0;
                    foreach (var onum in path.Value.OnumTools)
                    {
                        var written = ini.DoChild($"Onum{k++}", () =>
                        {
                            onum.Key.Write(ini);
                            ini.SetValue("Count", onum.Value.Count);
                            var j = 0;
                            return onum.Value.Values.All(tool => tool.WriteChild(ini, all, $"Tool{j++}"));
                        });
                        if (written.Not())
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

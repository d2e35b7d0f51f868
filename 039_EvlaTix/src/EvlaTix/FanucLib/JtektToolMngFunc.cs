using System.Collections.Generic;
using EvlaTix.KMLib;

namespace EvlaTix.FanucLib
{
    /// <summary>The tool life management of JTEKT machines: the logger's tool numbers with their management info</summary>
    public class JtektToolMngFunc
    {
        public bool Debug { get; set; }
        public Dictionary<int, ToolAutoManageInfo> ToolNoMngSet { get; } = new Dictionary<int, ToolAutoManageInfo>();

        public void CreateToolNoSetForJTEKT(List<int> toolNos)
        {
            ToolNoMngSet.Clear();
            foreach (var toolNo in toolNos) ToolNoMngSet[toolNo] = new ToolAutoManageInfo();
        }

        /// <summary>JTEKT keeps its tool lives outside FOCAS's tool management, which this library does not read: the set stays as created</summary>
        public void ReadJtektToolLife(ushort hndl) { }
    }
}

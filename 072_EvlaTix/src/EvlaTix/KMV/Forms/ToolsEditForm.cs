using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The tool management screen of a machine: its edited tool data (DbManager's file, first taken from the
    /// machine's settings folder on the server) in KMLib's ToolsEditor, one path; the numbers to add come in as
    /// new tools, and Save writes the data back and sends it to the server.
    /// </summary>
    public class ToolsEditForm : MdiChildFormBase
    {
        internal readonly ToolsEditor toolsEditor = new ToolsEditor { Dock = DockStyle.Fill, Name = "toolsEditor" };
        internal readonly Button btnSave = new Button { Name = "btnSave", Dock = DockStyle.Top };
        internal readonly Button btnWeb = new Button { Name = "btnWeb", Dock = DockStyle.Top };
        readonly ToolInfos toolInfos = new ToolInfos();
        readonly MachineInfo mc;

        ToolsEditForm(MachineInfo mc, int pathNo, List<int> addNos, Action<(ToolInfos ToolInfos, Tool Tool)> openWeb)
        {
            this.mc = mc;
            Text = $"{ResStr(1)} {mc.Name}";
            ConfigPanelVisible = false;
            ToolPanelVisible = false;
            btnSave.Text = ResStr(2);
            btnWeb.Text = ResStr(3);
            btnWeb.Visible = openWeb != null;
            pnlMain.Controls.Add(toolsEditor);
            pnlMain.Controls.Add(btnWeb);
            pnlMain.Controls.Add(btnSave);
            btnSave.Click += (s, e) => Save();
            btnWeb.Click += (s, e) => { if (toolsEditor.SelectedTool != null) openWeb((toolInfos, toolsEditor.SelectedTool)); };

            toolInfos.GetFromServer(Program.Service);
            var tools = Program.DbManager.ReadTools(mc.McId, out var read) ? read : new Tools();
            tools.AddDefaultPath();
            var pathTools = tools.Paths.TryGetValue(pathNo, out var found) ? found : tools.Paths[pathNo] = new PathTools();
            foreach (var no in (addNos ?? new List<int>()).Where(x => pathTools.Contains(x).Not()))
                pathTools[no] = new Tool { No = no };
            toolsEditor.McInfo = mc;
            toolsEditor.PathNo = pathNo;
            toolsEditor.CurrentTools = tools;
            toolsEditor.ToolExportDelegate = (file, t, path) => t.GetPathTools(path).Excel(toolInfos).Export(file, mc);
            toolsEditor.Initialize(toolInfos);
        }

        /// <summary>Writes the tool data to the edited file and sends it to the machine's settings folder</summary>
        void Save()
        {
            var path = Program.DbManager.EditedToolsPath(mc.McId);
            if (toolsEditor.CurrentTools.Write(path).Not() || Program.DbManager.SendTools(mc.McId, path).Not())
                Program.ShowErrMsgBox();
        }

        /// <summary>Shows the machine's tool management screen (autoSoftKey: the on-screen keyboard, which this viewer lacks)</summary>
        public static void ShowToolMngFrm(MachineInfo mc, Action<Form> addChildForm, bool autoSoftKey, List<int> addNos, Action<(ToolInfos ToolInfos, Tool Tool)> openWeb)
            => ShowToolMngFrmAndEdit(mc, 0, addChildForm, autoSoftKey, addNos, openWeb);

        /// <summary>Shows the tool management screen of the machine's path with the tool numbers addNos added</summary>
        public static void ShowToolMngFrmAndEdit(MachineInfo mc, int pathNo, Action<Form> addChildForm, bool autoSoftKey, List<int> addNos, Action<(ToolInfos ToolInfos, Tool Tool)> openWeb)
            => addChildForm(new ToolsEditForm(mc, pathNo, addNos, openWeb));

        static string ResStr(int no) => Program.ResStr.Get(nameof(ToolsEditForm), no);
    }
}

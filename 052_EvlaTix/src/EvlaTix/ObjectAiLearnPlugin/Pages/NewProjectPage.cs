using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
    /// <summary>The new project's first page: its name; «Next» stores the project on the server and goes on to the upload</summary>
    internal class NewProjectPage : PageBase
    {
        readonly TextBox txtProjectName = new TextBox { Name = "txtProjectName", Left = 20, Top = 70, Width = 400 };

        public NewProjectPage()
        {
            var lblHeader = new Label { Left = 20, Top = 10, AutoSize = true, Text = ResStr(1) };
            var lblName = new Label { Left = 20, Top = 45, AutoSize = true, Text = ResStr(2) };
            var lblDesc = new Label { Left = 20, Top = 100, AutoSize = true, Text = ResStr(3) };
            pnlMain.Controls.AddRange(new Control[] { lblHeader, lblName, txtProjectName, lblDesc });
            txtProjectName.TextChanged += (_, _) => { if (!Editor.Updating) OnCtlChange(true); };
            Gui.Init(this);
        }

        public override bool CanUsePrevButton => false;

        public override bool CanUseNextButton => ExistNextPage;

        public override bool IsEditing => Seq != null && Seq.Project.ProjectName.IsNullOrEmpty().Not() && Seq.Project.IsSaved.Not();

        protected override void OnNavigatingInner()
        {
            Seq.Project = new GalleVio.SqlServerModel.ObjectAiLearnProjectConfig();
        }

        protected override EditorFlow<CommonSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<CommonSeq>(Seq);
                flow.Add(txtProjectName, x => x.Project.ProjectName);
                return flow;
            }
        }

        /// <summary>A name is needed, and no other project may have it</summary>
        public override void GoForward()
        {
            OnCtlChange(true);
            var name = Seq.Project.ProjectName.Trim();
            if (name.IsNullOrEmpty())
                Program.ThrowException(ResStr(4));
            if (Seq.Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Any(x => x.ProjectName == name && x.ProjectId != Seq.Project.ProjectId))
                Program.ThrowException(ResStr(5).FormatStr(name));
            Seq.Project.ProjectName = name;
            Seq.SaveProject();
            Seq.RefreshProject();
            Toast.Show(ResStr(6));
            NavigateNext();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(NewProjectPage), no);
    }
}

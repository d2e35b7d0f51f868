/*
 * Shows saved projects, each paired with its learning result, in a grid filtered by the name typed
 * in the search box, and lets the user edit, open results for, or delete the selected project.
 * SearchRefresh loads Projects from Seq using SearchName and then calls OnCtlChange(false), which
 * runs Flow; Flow's config-to-control step redraws the rows and sets which buttons are enabled
 * from SelectedItem. Edit copies the chosen project into Seq.Project and moves to the next page.
 * Grid selection changes and leaving the search box also trigger OnCtlChange.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
    partial class ManageProjectPage : PageBase
    {
        /// <summary>
        /// Rows shown in the grid; each search replaces the whole list.
        /// </summary>
        private List<ProjectResultPair> Projects { get; set; } = new List<ProjectResultPair>();

        /// <summary>
        /// Name filter passed to Seq.SearchResults; starts empty and is tied to the search box
        /// through Flow.
        /// </summary>
        private string SearchName { get; set; } = "";

        public ManageProjectPage()
        {
            InitializeComponent();
            // The designer texts are replaced below by strings looked up by number.
            Gui.Init(this);
            btnSearch.Text = ResStr(1);
            label4.Text = ResStr(2);
            label2.Text = ResStr(3);
            btnDelete.Text = ResStr(4);
            btnResult.Text = ResStr(5);
            btnEdit.Text = ResStr(6);
            colProjectName.HeaderText = ResStr(7);
            colCreateDate.HeaderText = ResStr(8);
            colUpdateDate.HeaderText = ResStr(9);
            colImageCount.HeaderText = ResStr(10);
            colAnnotated.HeaderText = ResStr(11);
            colState.HeaderText = ResStr(12);
            colBeginDate.HeaderText = ResStr(13);
            colCompDate.HeaderText = ResStr(14);
        }

        public override bool CanUsePrevButton => false;

        public override bool CanUseNextButton => false;

        protected override void OnNavigatingInner()
        {
            // Navigating here starts from a new project config, so the CopyFrom in btnEdit_Click
            // fills a fresh object.
            Seq.Project = new ObjectAiLearnProjectConfig();
        }

        private void ManageProjectPage_Load(object sender, EventArgs e)
        {
            SearchRefresh();
        }
        
        public override void GoForward()
        {
            NavigateNext();
        }

        protected override EditorFlow<CommonSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<CommonSeq>(Seq);
                flow.Add(txtSearchName, x => SearchName);
                flow.AddConfigToCtl(() =>
                {
                    dgv.RefreshRows(Projects, (row, item) =>
                    {
                        row.Tag = item;
                        row.Cell(colProjectName).Value = item.Project.ProjectName;
                        row.Cell(colCreateDate).Value = item.Project.CreateDate.DateStr();
                        row.Cell(colUpdateDate).Value = item.Project.UpdateDate.DateStr();
                        row.Cell(colImageCount).Value = item.Project.ImageCount;
                        // Integer division truncates the percentage: 7 annotated of 30 images
                        // gives 700 / 30 = 23%.
                        row.Cell(colAnnotated).Value = $"{item.Project.AnnotatedCount * 100 / item.Project.ImageCount.ToOver(1)}%";
                        row.Cell(colState).Value = item.Result.StateText;
                        row.Cell(colBeginDate).Value = item.Result.BeginDate.DateStr();
                        row.Cell(colCompDate).Value = item.Result.CompleteDate.DateStr();
                    });
                    dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                    // Delete stays disabled while the project's learning state is Execute, and
                    // Result stays disabled while the state is 0.
                    btnDelete.Enabled = SelectedItem != null && SelectedItem.Result.State != ObjectAiLearnState.Execute;
                    btnEdit.Enabled = SelectedItem != null;
                    btnResult.Enabled = SelectedItem != null && SelectedItem?.Result.State != 0;
                });
                return flow;
            }
        }
        
        /// <summary>
        /// Tag of the first selected row, which the row callback in Flow sets; null when no row is
        /// selected.
        /// </summary>
        public ProjectResultPair SelectedItem => dgv.SelectedRows.ToList().FirstOrDefault()?.TagOrDefault<ProjectResultPair>();

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange(true);
        }


        /// <summary>
        /// When base.Seq is not a ManageProjectSeq, every access to this property creates a new
        /// instance.
        /// </summary>
        private ManageProjectSeq Seq => base.Seq as ManageProjectSeq ?? new ManageProjectSeq();

        private void SearchRefresh()
        {
            Projects = Seq.SearchResults(SearchName);
            OnCtlChange(false);
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            SearchRefresh();
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            if (SelectedItem == null) return;

            Seq.Project.CopyFrom(SelectedItem.Project);
            NavigateNext();
        }

        private void btnResult_Click(object sender, EventArgs e)
        {
            if (SelectedItem == null) return;


            ResultForm.Show(SelectedItem.Project.ProjectId);
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            if (SelectedItem == null) return;

            Seq.DeleteProject(SelectedItem.Project);
            // Reloading drops the deleted project from Projects and from the grid.
            SearchRefresh();
        }
        
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Redraws only when a row with a valid index is selected.
            if (dgv.SelectedRows.Count <= 0) return;
            if (dgv.SelectedRows[0].Index < 0) return;

            OnCtlChange(false);
        }

        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (SelectedItem == null) return;

            // Double-click takes the same path as the edit button.
            btnEdit.PerformClick();
        }

        private void txtSearchName_KeyDown(object sender, KeyEventArgs e)
        {
            // Enter runs the search, and SuppressKeyPress keeps the key from reaching the text
            // box.
            if (e.KeyCode != Keys.Return) return;
            e.SuppressKeyPress = true;
            btnSearch.PerformClick();
        }

        private static string ResStr(int no)
        {
            // Looks up strings by this page's class name and a number.
            return ViewerPlugin.ResStr.Get(nameof(ManageProjectPage), no);
        }
    }
}

/*
 * A dialog for picking ProcessStart entries from a checkbox grid. The caller fills TargetStarts
 * and SelectedList before showing it. On Load, duplicates in TargetStarts are removed using
 * EqualsInfo, and each remaining row is checked if SelectedList holds a match. On OK, the checked
 * rows are collected into ResultList, which the caller reads afterwards.
 */
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;
using Ralvero.Common;
using Ralvero.Common.UI;

namespace EvlaTix.McIndicatorMakePlugin.Forms
{
    public partial class ProcessSelectForm : KMLib.Forms.KmDialogBase
    {
        internal List<ProcessStart> TargetStarts { get; set; } = new List<ProcessStart>();
        internal List<ProcessStart> SelectedList { get; set; } = new List<ProcessStart>();
        internal List<ProcessStart> ResultList { get; private set; } = new List<ProcessStart>();

        public ProcessSelectForm()
        {
            InitializeComponent();
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            this.RefreshTabIndex();

            btnCancel.Text = ResStr(1);
            label1.Text = ResStr(2);
            clmChk.HeaderText = ResStr(3);
            clmProcessName.HeaderText = ResStr(4);
            this.Text = ResStr(5);
            
        }

        private void ProcessSelectForm_Load(object sender, EventArgs e)
        {
            var distinctStarts = DistinctStart();
            // Sizing the grid first lets the loop fill cells by row index.
            dgv.RowCount = distinctStarts.Count;

            for (var i = 0; i < distinctStarts.Count; i++)
            {
                var dist = distinctStarts[i];
                // Matching uses EqualsInfo, so SelectedList items need not be the same instances
                // as the rows.
                dgv[clmChk.Index, i].Value = SelectedList.Any(x => x.EqualsInfo(dist));
                dgv[clmProcessName.Index, i].Value = dist.GetProcessStrWithPartsName(" : ");
                // The Tag keeps the ProcessStart itself, so OK can return it without re-resolving
                // the name text.
                dgv.Rows[i].Tag = dist;
            }
        }

        /// <summary>
        /// 上がりの重複を除いたリスト。
        /// </summary>
        List<ProcessStart> DistinctStart()
        {
            // Keeps the first occurrence of each group in its original order. Example: A, B, A2,
            // where A2 EqualsInfo A, gives A, B.
            var distinctStarts = new List<ProcessStart>();
            foreach (var start in TargetStarts)
            {
                if (distinctStarts.Any(x => x.EqualsInfo(start)) == false)
                {
                    distinctStarts.Add(start);
                }
            }
            return distinctStarts;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // Cleared first so a second OK does not add the same entries twice.
            ResultList.Clear();
            for (var i = 0; i < dgv.RowCount; i++)
            {
                if (!((bool)dgv[clmChk.Index, i].AsCheckEx().Value)) continue;
                var process = dgv.Rows[i].Tag as ProcessStart;
                // Rows whose Tag is not a ProcessStart are skipped.
                if (process == null) continue;
                ResultList.Add(process);
            }
            base.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            base.DialogResult = DialogResult.Cancel;
        }

        private void dgv_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ProcessSelectForm), no);
        }


    }
}

/*
 * A dialog that lists every part collected from a work model and lets the user pick one eligible
 * part. Rows are built on load in the same order as WorkParts, and IsCandidate records each row's
 * eligibility at the same index, so these must stay aligned. Eligible rows are green and the
 * others red. The selection handler deselects red rows, and OK checks again before storing the
 * part in SelectedWork, which otherwise stays null.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using SysaDex.Properties;

namespace SysaDex
{
    public partial class FormSelectWorkPart : Form
    {
        public OLTPart SelectedWork;
        private OLTPart WorkModel;
        private List<OLTPart> WorkParts;
        /// <summary>
        /// There is one flag per row, at the same index as WorkParts and the list view items.
        /// </summary>
        private List<bool> IsCandidate;
        private List<int> TargetWorkLayers;

        public FormSelectWorkPart(OLTPart workModel, List<int> targetWorkLayers)
        {
            SelectedWork = null;
            WorkModel = workModel;
            WorkParts = new List<OLTPart>();
            WorkModel.GetParts(WorkParts);
            TargetWorkLayers = targetWorkLayers;
            IsCandidate = new List<bool>();
            InitializeComponent();
        }

        private void ShowPartNames()
        {
            listViewParts.View = View.Details;
            listViewParts.Columns.Add(Resources.UIWorkListHeaderName);
            listViewParts.Columns.Add(Resources.UIWorkListHeaderMount);
            listViewParts.Columns.Add(Resources.UIWorkListHeaderKind);
            listViewParts.Columns.Add(Resources.UIWorkListHeaderAxis);
            listViewParts.Columns.Add(Resources.UIWorkListHeaderLayer);
            listViewParts.Columns[0].Width = 240;

            // When the model yields a joint list, eligibility is narrowed to the parts gathered
            // under its last entry, with that entry itself removed. When the list is null,
            // condition1 is skipped.
            IsCandidate.Clear();
            // calc candidates
            List<OLTPart> candidates = null;
            List<OLTPart> joints = WorkModel.GetSingleJointList();
            if (joints != null)
            {
                OLTPart leaf = joints[joints.Count - 1];
                candidates = new List<OLTPart>();
                leaf.GetParts(candidates);
                candidates.Remove(leaf);
            }
            // list up
            foreach (OLTPart part in WorkParts)
            {
                string partName = part.PartInfo.Name;
                if (string.IsNullOrEmpty(partName))
                {
                    partName = "-";
                }
                string partMount = part.PartInfo.Mount.ToString();
                int partKind = part.PartInfo.Kind;
                int partAxis = part.PartInfo.Axis;
                string kind = Resources.UIWorkListKindFix;
                string axis = "-";
                // Kind 1 with axis 10 or 11 is shown as a rotating part on U or V. Any other
                // nonzero kind or axis is shown raw in parentheses, so kind 2 and axis 3 give
                // "(2)" and "(3)", while zeros keep the fixed label and "-".
                if (partKind == 1 && (partAxis == 10 || partAxis == 11))
                {
                    kind = Resources.UIWorkListKindRotate;
                    axis = ((partAxis == 10) ? "U" : "V") + Resources.UIWorkListAxis;
                }
                else
                {
                    if (partKind != 0)
                    {
                        kind = "(" + partKind.ToString() + ")";
                    }
                    if (partAxis != 0)
                    {
                        axis = "(" + partAxis.ToString() + ")";
                    }
                }
                string partLayer = part.PartInfo.Layer.ToString();
                // A part is eligible only if all three conditions hold, and each failure clears
                // the flag on its own.
                bool candidate = true;
                // condition1
                if (candidates != null && !candidates.Contains(part))
                {
                    candidate = false;
                }
                // condition2
                if (part.HasTriangle() == false)
                {
                    candidate = false;
                }
                // condition3
                if (part.MeetsLayer(TargetWorkLayers) == false)
                {
                    candidate = false;
                }
                // The flag and the row are appended in the same iteration, which keeps their
                // indices equal.
                IsCandidate.Add(candidate);
                ListViewItem item = new ListViewItem(new string[] { partName, partMount, kind, axis, partLayer });
                listViewParts.Items.Add(item);
                if (candidate)
                {
                    item.BackColor = Color.LightGreen;
                }
                else
                {
                    item.BackColor = Color.Red;
                }
            }
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            // Exactly one eligible row must be selected; otherwise the click is ignored and the
            // dialog stays open.
            ListView.SelectedIndexCollection selected = listViewParts.SelectedIndices;
            if (selected.Count != 1)
            {
                return;
            }
            if (IsCandidate[selected[0]] == false)
            {
                return;
            }
            SelectedWork = WorkParts[selected[0]];
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void FormSelectWorkPart_Load(object sender, EventArgs e)
        {
            ShowPartNames();
        }

        private void listViewParts_ItemSelectionChanged(object sender, ListViewItemSelectionChangedEventArgs e)
        {
            // A selected red row is deselected at once, so only an eligible row can stay selected.
            if (e.IsSelected && IsCandidate[e.ItemIndex] == false)
            {
                e.Item.Selected = false;
            }
        }
    }
}

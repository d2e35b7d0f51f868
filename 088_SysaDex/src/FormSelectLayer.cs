/*
 * A dialog for ticking robot and work layers 1 to 6, limited to the layers passed to the
 * constructor. On load each box is cleared and enabled only if its layer is in the matching list,
 * and OK builds both result lists from the ticked boxes before closing. The helpers take a type of
 * 0 for the robot group and any other value for the work group.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace SysaDex
{
    public partial class FormSelectLayer : Form
    {
        private List<int> LayersRobot;
        private List<int> LayersWork;
        /// <summary>
        /// These stay null until OK is pressed; after that they hold the chosen layers in ascending
        /// order.
        /// </summary>
        public List<int> SelectedLayersRobot;
        public List<int> SelectedLayersWork;

        public FormSelectLayer(List<int> layersRobot, List<int> layersWork)
        {
            InitializeComponent();
            this.DialogResult = DialogResult.Cancel;
            LayersRobot = layersRobot;
            LayersWork = layersWork;
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            MakeResult();
            this.Close();
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// A null input list leaves all six boxes of that group disabled.
        /// </summary>
        private void EnableCheckBox()
        {
            for (int layer = 1; layer <= 6; layer++)
            {
                CheckBox checkBox = GetCheckBox(0, layer);
                bool contains = ContainLayer(0, layer);
                checkBox.Checked = false;
                checkBox.Enabled = contains;
            }
            for (int layer = 1; layer <= 6; layer++)
            {
                CheckBox checkBox = GetCheckBox(1, layer);
                bool contains = ContainLayer(1, layer);
                checkBox.Checked = false;
                checkBox.Enabled = contains;
            }
        }

        /// <summary>
        /// Both membership and the tick are checked, so only offered layers are returned. For
        /// example, robot layers {5, 2} with both boxes ticked yield {2, 5}, because the loop runs
        /// over 1 to 6 rather than the input order.
        /// </summary>
        private void MakeResult()
        {
            SelectedLayersRobot = new List<int>();
            for (int layer = 1; layer <= 6; layer++) 
            {
                if (ContainLayer(0, layer) && GetCheckBox(0, layer).Checked)
                {
                    SelectedLayersRobot.Add(layer);
                }
            }
            SelectedLayersWork = new List<int>();
            for (int layer = 1; layer <= 6; layer++)
            {
                if (ContainLayer(1, layer) && GetCheckBox(1, layer).Checked)
                {
                    SelectedLayersWork.Add(layer);
                }
            }
        }

        private bool ContainLayer(int type, int layer)
        {
            List<int> layers = (type == 0) ? LayersRobot : LayersWork;
            if (layers != null)
            {
                if (layers.Contains(layer))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Layer must be 1 to 6 because it maps to array index layer - 1, so layer 3 returns
        /// checkBoxR3 or checkBoxW3.
        /// </summary>
        private CheckBox GetCheckBox(int type, int layer)
        {
            CheckBox[] cbs = null;
            if (type == 0)
            {
                cbs = new CheckBox[] { checkBoxR1, checkBoxR2, checkBoxR3, checkBoxR4, checkBoxR5, checkBoxR6 };
            }
            else
            {
                cbs = new CheckBox[] { checkBoxW1, checkBoxW2, checkBoxW3, checkBoxW4, checkBoxW5, checkBoxW6 };
            }
            return cbs[layer - 1];
        }

        private void FormSelectLayer_Load(object sender, EventArgs e)
        {
            EnableCheckBox();
        }
    }
}

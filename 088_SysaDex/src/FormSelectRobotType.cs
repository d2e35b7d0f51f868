/*
 * A dialog that lists robot definition names in a drop-down and reports the chosen position. On
 * load the list is filled in definition order and preselected. OK copies the selected index into
 * SelectedRobotIndex, which otherwise stays -1.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace SysaDex
{
    public partial class FormSelectRobotType : Form
    {
        public int SelectedRobotIndex;
        private List<RobotDefinition> RobotDefs;
        private string DefaultRobot;

        public FormSelectRobotType(List<RobotDefinition> robotDefs, string defaultRobot)
        {
            DefaultRobot = defaultRobot;
            InitializeComponent();
            this.DialogResult = DialogResult.Cancel;
            SelectedRobotIndex = -1;
            RobotDefs = robotDefs;
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            // The index lines up with the constructor's list because items were added in that same
            // order; it is -1 if the list was empty.
            SelectedRobotIndex = comboBox1.SelectedIndex;
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void ShowRobotTypes()
        {
            comboBox1.Items.Clear();
            foreach (RobotDefinition def in RobotDefs) 
            {
                comboBox1.Items.Add(def.RobotName);
            }
            // With no definitions nothing is selected. Otherwise the first name that matches
            // DefaultRobot, ignoring case, wins, so a default of "abc" picks an entry named "ABC".
            // If nothing matches or the default is empty, index 0 is kept.
            if (RobotDefs.Count > 0)
            {
                // default is serial No.0
                int index = 0;
                // set default robot type
                if (!String.IsNullOrEmpty(DefaultRobot))
                {
                    for (int i = 0; i < RobotDefs.Count; i++)
                    {
                        if (RobotDefs[i].RobotName.Equals(DefaultRobot, StringComparison.OrdinalIgnoreCase))
                        {
                            index = i;
                            break;
                        }
                    }
                }
                comboBox1.SelectedIndex = index;

            }
        }

        private void FormSelectRobotType_Load(object sender, EventArgs e)
        {
            ShowRobotTypes();
        }
    }
}

/*
 * Edits the MachineInfoKey held in Config through a dialog whose field controls are bound to it by
 * an EditorFlow. The editor component raises ConfigToCtl, CtlToConfig and Validate events. Their
 * handlers build a new flow on each call and run it in one direction, or call Config.Validate.
 * Text box Validated and combo box SelectedIndexChanged events both call editor.Update. OK calls
 * it one more time, then calls ValidateWelder before closing.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using System;
using System.Windows.Forms;


namespace EvlaTix.KMV.Forms
{
    public partial class WelderInfoEditForm : KmDialogBase
    {
        public GalleVio.MachineInfoKey Config { get; } = new GalleVio.MachineInfoKey();

        public WelderInfoEditForm()
        {
            InitializeComponent();
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            // Designer texts are replaced with strings 1 to 10 from the "WelderInfoEditForm"
            // resource section.
            btnCancel.Text = ResStr(1);
            lblTorchName.Text = ResStr(2);
            lblProtrudingLength.Text = ResStr(3);
            lblGasMargin.Text = ResStr(4);
            label20.Text = ResStr(5);
            lblWireDiameter.Text = ResStr(6);
            lblWireName.Text = ResStr(7);
            lblWeldingPowerSupply.Text = ResStr(8);
            Text = ResStr(9);
            label2.Text = ResStr(10);
        }

        /// <summary>
        /// A new flow is built on every access, so item lists and visibility follow Config's
        /// current values each time it runs. Each Set step comes before its combo binding, so a
        /// DropDownList combo already holds its items when its selection is applied.
        /// </summary>
        EditorFlow<GalleVio.MachineInfoKey> Flow{
            get{
             var flow = new EditorFlow<GalleVio.MachineInfoKey>
                (Config);
             flow.Add(txtWeldingPowerSupply, x=>x.WeldingPowerSupply);
             flow.Add(txtWireName, x=>x.WireName);
             flow.Add(()=>{
                    ComboBoxMixIn.Set(cboWireDiameter.Items,Config.WireDiameters);
             });
             flow.Add(cboWireDiameter, x=>x.WireDiameter);
             flow.Add(()=>{
                    ComboBoxMixIn.Set(cboWireType.Items,Config.WireTypeNames);
              });

              flow.Add(cboWireType, x=>x.WireTypeName);
                    flow.Add(()=>{
                    ComboBoxMixIn.Set(cboGas.Items,Config.GasNames);
              });

              flow.Add(cboGas, x=>x.GasName);
               flow.Add(()=>{
                  // The protruding-length row is shown only when Config.MajorType passes
                  // IsArcWelder.
                  lpProtrudingLength.Visible = GalleVio.MachineMajorTypeMixIn.IsArcWelder(Config.MajorType);              
               });
               flow.Add(()=>{
                    ComboBoxMixIn.Set(cboProtrudingLength.Items,Config.ProtrudingLengths);
              });
                flow.Add(cboProtrudingLength, x=>x.ProtrudingLength);
                flow.Add(txtTorchName, x=>x.TorchName);
                flow.Add(txtSerialNo,x=>x.WelderSerialNo);
                return flow;
            }
        }

        void CutPathGraphConfigForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
        }



        private void btnOk_Click(object sender, EventArgs e)
        {
            editor.Update();
            Config.ValidateWelder();
            DialogResult=DialogResult.OK;
            Close();
        }



        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult=DialogResult.Cancel;
            Close();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
         
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Config.Validate();
        }

        /// <summary>
        /// Text boxes use this handler for Validated and combo boxes for SelectedIndexChanged, so a
        /// text edit triggers an update only when focus leaves the box.
        /// </summary>
        private void ctl_Change(object s, EventArgs e)
        {
            editor.Update();
        }   
        static string ResStr(int no)
        {
            return Program.ResStr.Get("WelderInfoEditForm",no);
        }
    }
}

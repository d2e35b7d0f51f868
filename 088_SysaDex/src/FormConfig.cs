/*
 * Lets the user edit a ConfigData object in a tabbed dialog of text boxes. The Load event copies
 * each setting into its box as text. OK parses every box as a double into local arrays, builds a
 * scratch ConfigData from them and the trimmed connection strings, and checks it with
 * ConfigData.CheckConfig. Only if every parse and the check succeed are the values written into
 * Config and the dialog closed with OK. Any failure shows a message, leaves Config untouched and
 * keeps the dialog open.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

using SysaDex.Properties;

namespace SysaDex
{
	/*---------------------------------------------------------------------- */
	public class FormConfig : System.Windows.Forms.Form
	{
		/// <summary>
		/// The settings object passed to the constructor; ShowValues reads it and ApplyValues
		/// writes into it only after validation succeeds.
		/// </summary>
		private ConfigData Config;
		private IContainer components;


		/*------------------------------------*/
		public FormConfig(ConfigData config)
		{
			// The controls must exist before Load runs ShowValues, which fills their Text.
			InitializeComponent();

			// Cancel is the default result, so closing the dialog any way other than a successful
			// OK reports Cancel.
			DialogResult = DialogResult.Cancel;

			Config = config;
		}

		/*------------------------------------*/
		private void buttonOK_Click(object sender, EventArgs e)
		{
			// A failed ApplyValues has already shown its own error box; the dialog then stays open
			// so the user can correct the input.
			if (ApplyValues())
			{
				DialogResult = DialogResult.OK;
				Close();
			}
		}

		/*------------------------------------*/
		private void buttonCancel_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
			Close();
		}

		/*------------------------------------*/
		private void ShowValues()
		{
			textBoxLANMEVEL_URL.Text      = Config.LANMEVEL_URL;
			textBoxLANMEVEL_User.Text     = Config.LANMEVEL_User;
			textBoxLANMEVEL_Password.Text = Config.LANMEVEL_Password;

			// Each boxes array is paired by index with the values array below it, so both lists
			// must keep the same order and length; a values array shorter than its boxes array
			// throws IndexOutOfRangeException.
			TextBox[] boxes = new TextBox[] {
				textBoxUVChange
			};
			double[] values = new double[] {
				Config.UVChangeThreshold
			};
			for (int i = 0; i < boxes.Length; i++)
			{
				// ToString and the double.TryParse in ApplyValues both use the current culture, so
				// a shown value such as 1.5 parses back to the same number.
				boxes[i].Text = values[i].ToString();
			}

			boxes = new TextBox[] {
				textBoxR1RMin, textBoxR1RMax, textBoxR1RSpeed, textBoxR1RAccel,
				textBoxR1SMin, textBoxR1SMax, textBoxR1SSpeed, textBoxR1SAccel,
				textBoxR1TMin, textBoxR1TMax, textBoxR1TSpeed, textBoxR1TAccel,
				textBoxR2RMin, textBoxR2RMax, textBoxR2RSpeed, textBoxR2RAccel,
				textBoxR2SMin, textBoxR2SMax, textBoxR2SSpeed, textBoxR2SAccel,
				textBoxR2TMin, textBoxR2TMax, textBoxR2TSpeed, textBoxR2TAccel
			};
			// Twelve values per traveling axis group, ordered R, S, T, and within each letter Min,
			// Max, Speed, Acceleration; ApplyValues reads rStValues in this same order.
			values = new double[] {
				Config.R1TravelingAxis.R.Min, Config.R1TravelingAxis.R.Max, Config.R1TravelingAxis.R.Speed, Config.R1TravelingAxis.R.Acceleration,
				Config.R1TravelingAxis.S.Min, Config.R1TravelingAxis.S.Max, Config.R1TravelingAxis.S.Speed, Config.R1TravelingAxis.S.Acceleration,
				Config.R1TravelingAxis.T.Min, Config.R1TravelingAxis.T.Max, Config.R1TravelingAxis.T.Speed, Config.R1TravelingAxis.T.Acceleration,

				Config.R2TravelingAxis.R.Min, Config.R2TravelingAxis.R.Max, Config.R2TravelingAxis.R.Speed, Config.R2TravelingAxis.R.Acceleration,
				Config.R2TravelingAxis.S.Min, Config.R2TravelingAxis.S.Max, Config.R2TravelingAxis.S.Speed, Config.R2TravelingAxis.S.Acceleration,
				Config.R2TravelingAxis.T.Min, Config.R2TravelingAxis.T.Max, Config.R2TravelingAxis.T.Speed, Config.R2TravelingAxis.T.Acceleration
			};
			for (int i = 0; i < boxes.Length; i++)
			{
				boxes[i].Text = values[i].ToString();
			}

			boxes = new TextBox[] {
				textBoxUMin, textBoxUMax, textBoxUSpeed, textBoxUAccel,
				textBoxVMin, textBoxVMax, textBoxVSpeed, textBoxVAccel
			};
			values = new double[] {
				Config.UVAxis.U.Min, Config.UVAxis.U.Max, Config.UVAxis.U.Speed, Config.UVAxis.U.Acceleration,
				Config.UVAxis.V.Min, Config.UVAxis.V.Max, Config.UVAxis.V.Speed, Config.UVAxis.V.Acceleration
			};
			for (int i = 0; i < boxes.Length; i++)
			{
				boxes[i].Text = values[i].ToString();
			}
		}

		/*------------------------------------*/
		private bool ApplyValues()
		{
			// Trim removes leading and trailing spaces from all three strings, including the
			// password.
			string http   = textBoxLANMEVEL_URL.Text.Trim();
			string user   = textBoxLANMEVEL_User.Text.Trim();
			string passwd = textBoxLANMEVEL_Password.Text.Trim();

			TextBox[] boxes = new TextBox[] {
				textBoxUVChange
			};
			// Parsing stops at the first box that is not a number; nothing has been written to
			// Config at that point.
			double[] values = new double[boxes.Length];
			for (int i = 0; i < boxes.Length; i++)
			{
				double value;
				if (double.TryParse(boxes[i].Text.Trim(), out value))
				{
					values[i] = value;
				}
				else
				{
					// The message is picked by box index; the list holds one box, so only index 0
					// occurs, and a box at any other index would show the empty string.
					string format = "";
					if (i == 0)
					{
						format = Resources.ErrInputUVChange;
					}
					MessageUtil.ShowErrorMessageBox(format);
					return false;
				}
			}

			boxes = new TextBox[] {
				textBoxR1RMin, textBoxR1RMax, textBoxR1RSpeed, textBoxR1RAccel,
				textBoxR1SMin, textBoxR1SMax, textBoxR1SSpeed, textBoxR1SAccel,
				textBoxR1TMin, textBoxR1TMax, textBoxR1TSpeed, textBoxR1TAccel,
				textBoxR2RMin, textBoxR2RMax, textBoxR2RSpeed, textBoxR2RAccel,
				textBoxR2SMin, textBoxR2SMax, textBoxR2SSpeed, textBoxR2SAccel,
				textBoxR2TMin, textBoxR2TMax, textBoxR2TSpeed, textBoxR2TAccel
			};
			// The fixed size of 24 must equal the count of boxes above; a longer boxes list would
			// overflow this array.
			double[] rStValues = new double[24];
			for (int i = 0; i < boxes.Length; i++)
			{
				double value;
				if (double.TryParse(boxes[i].Text.Trim(), out value))
				{
					rStValues[i] = value;
				}
				else
				{
					MessageUtil.ShowErrorMessageBox(Resources.ErrInputRSTNotNumber);
					return false;
				}
			}

			boxes = new TextBox[] {
				textBoxUMin, textBoxUMax, textBoxUSpeed, textBoxUAccel,
				textBoxVMin, textBoxVMax, textBoxVSpeed, textBoxVAccel
			};
			// Index layout: 0 to 3 are U Min, Max, Speed, Acceleration and 4 to 7 the same for V.
			double[] uvValues = new double[8];
			for (int i = 0; i < boxes.Length; i++)
			{
				double value;
				if (double.TryParse(boxes[i].Text.Trim(), out value))
				{
					uvValues[i] = value;
				}
				else
				{
					MessageUtil.ShowErrorMessageBox(Resources.ErrInputUVNotNumber);
					return false;
				}
			}

			//----------
			ConfigData configWork = new ConfigData();

			configWork.LANMEVEL_URL      = http;
			configWork.LANMEVEL_User     = user;
			configWork.LANMEVEL_Password = passwd;

			configWork.UVChangeThreshold = values[0];

			// rStValues index = group*12 + letter*4 + field, with group R1=0, R2=1, letter R=0,
			// S=1, T=2, field Min=0, Max=1, Speed=2, Acceleration=3; for example R2.S.Speed is 12
			// + 4 + 2 = 18.
			configWork.R1TravelingAxis.R.Min          = rStValues[0];
			configWork.R1TravelingAxis.R.Max          = rStValues[1];
			configWork.R1TravelingAxis.R.Speed        = rStValues[2];
			configWork.R1TravelingAxis.R.Acceleration = rStValues[3];
			configWork.R1TravelingAxis.S.Min          = rStValues[4];
			configWork.R1TravelingAxis.S.Max          = rStValues[5];
			configWork.R1TravelingAxis.S.Speed        = rStValues[6];
			configWork.R1TravelingAxis.S.Acceleration = rStValues[7];
			configWork.R1TravelingAxis.T.Min          = rStValues[8];
			configWork.R1TravelingAxis.T.Max          = rStValues[9];
			configWork.R1TravelingAxis.T.Speed        = rStValues[10];
			configWork.R1TravelingAxis.T.Acceleration = rStValues[11];

			configWork.R2TravelingAxis.R.Min          = rStValues[12];
			configWork.R2TravelingAxis.R.Max          = rStValues[13];
			configWork.R2TravelingAxis.R.Speed        = rStValues[14];
			configWork.R2TravelingAxis.R.Acceleration = rStValues[15];
			configWork.R2TravelingAxis.S.Min          = rStValues[16];
			configWork.R2TravelingAxis.S.Max          = rStValues[17];
			configWork.R2TravelingAxis.S.Speed        = rStValues[18];
			configWork.R2TravelingAxis.S.Acceleration = rStValues[19];
			configWork.R2TravelingAxis.T.Min          = rStValues[20];
			configWork.R2TravelingAxis.T.Max          = rStValues[21];
			configWork.R2TravelingAxis.T.Speed        = rStValues[22];
			configWork.R2TravelingAxis.T.Acceleration = rStValues[23];

			configWork.UVAxis.U.Min          = uvValues[0];
			configWork.UVAxis.U.Max          = uvValues[1];
			configWork.UVAxis.U.Speed        = uvValues[2];
			configWork.UVAxis.U.Acceleration = uvValues[3];
			configWork.UVAxis.V.Min          = uvValues[4];
			configWork.UVAxis.V.Max          = uvValues[5];
			configWork.UVAxis.V.Speed        = uvValues[6];
			configWork.UVAxis.V.Acceleration = uvValues[7];

			//----
			string errMsg = "";
			// On failure CheckConfig returns its reason in errMsg, which is shown as given; a
			// false return ends ApplyValues before any write to Config.
			if (! ConfigData.CheckConfig(configWork, false, true, false, out errMsg))
			{
				MessageUtil.ShowErrorMessageBox(errMsg);
				return false;
			}

			// The connection strings come from the locals, which hold the same values that went
			// into configWork.
			Config.LANMEVEL_URL      = http;
			Config.LANMEVEL_User     = user;
			Config.LANMEVEL_Password = passwd;

			Config.UVChangeThreshold = configWork.UVChangeThreshold;

			// The three axis groups are replaced as whole members rather than field by field;
			// members of Config not written in this method keep their previous values.
			Config.R1TravelingAxis = configWork.R1TravelingAxis;
			Config.R2TravelingAxis = configWork.R2TravelingAxis;
			Config.UVAxis          = configWork.UVAxis;

			return true;
		}

		/*------------------------------------*/
		private void FormConfig_Load(object sender, EventArgs e)
		{
			// Load fires before the form is first shown, so the boxes show the current settings on
			// opening.
			ShowValues();
		}
		
		/*------------------------------------*/
		protected override void Dispose(bool disposing)
		{
			// components is only disposed when Dispose is called with disposing true and a
			// container exists; base.Dispose runs in every case.
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// Builds the control tree with layout suspended, and takes each control's text, position
		/// and size from the form's resource file by control name. The tab order is connection,
		/// parameters, traveling axes, then U and V axes. The OK and Cancel buttons are wired to
		/// their click handlers and the Load event to FormConfig_Load.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormConfig));
			this.tabControl = new System.Windows.Forms.TabControl();
			this.tabPageConnect = new System.Windows.Forms.TabPage();
			this.groupBoxLANMEVEL = new System.Windows.Forms.GroupBox();
			this.labelLANMEVEL_URL = new System.Windows.Forms.Label();
			this.textBoxLANMEVEL_URL = new System.Windows.Forms.TextBox();
			this.labelLANMEVEL_User = new System.Windows.Forms.Label();
			this.textBoxLANMEVEL_User = new System.Windows.Forms.TextBox();
			this.labelLANMEVEL_Password = new System.Windows.Forms.Label();
			this.textBoxLANMEVEL_Password = new System.Windows.Forms.TextBox();
			this.tabPageParams = new System.Windows.Forms.TabPage();
			this.tabPageTraveling = new System.Windows.Forms.TabPage();
			this.groupBoxTraveling = new System.Windows.Forms.GroupBox();
			this.groupBoxR1 = new System.Windows.Forms.GroupBox();
			this.groupBoxR1R = new System.Windows.Forms.GroupBox();
			this.textBoxR1RMin = new System.Windows.Forms.TextBox();
			this.labelR1RMin = new System.Windows.Forms.Label();
			this.textBoxR1RMax = new System.Windows.Forms.TextBox();
			this.labelR1RMax = new System.Windows.Forms.Label();
			this.textBoxR1RSpeed = new System.Windows.Forms.TextBox();
			this.labelR1RSpeed = new System.Windows.Forms.Label();
			this.textBoxR1RAccel = new System.Windows.Forms.TextBox();
			this.labelR1RAccel = new System.Windows.Forms.Label();
			this.groupBoxR1S = new System.Windows.Forms.GroupBox();
			this.textBoxR1SMin = new System.Windows.Forms.TextBox();
			this.labelR1SMin = new System.Windows.Forms.Label();
			this.textBoxR1SMax = new System.Windows.Forms.TextBox();
			this.labelR1SMax = new System.Windows.Forms.Label();
			this.textBoxR1SSpeed = new System.Windows.Forms.TextBox();
			this.labelR1SSpeed = new System.Windows.Forms.Label();
			this.textBoxR1SAccel = new System.Windows.Forms.TextBox();
			this.labelR1SAccel = new System.Windows.Forms.Label();
			this.groupBoxR1T = new System.Windows.Forms.GroupBox();
			this.textBoxR1TMin = new System.Windows.Forms.TextBox();
			this.labelR1TMin = new System.Windows.Forms.Label();
			this.textBoxR1TMax = new System.Windows.Forms.TextBox();
			this.labelR1TMax = new System.Windows.Forms.Label();
			this.textBoxR1TSpeed = new System.Windows.Forms.TextBox();
			this.labelR1TSpeed = new System.Windows.Forms.Label();
			this.textBoxR1TAccel = new System.Windows.Forms.TextBox();
			this.labelR1TAccel = new System.Windows.Forms.Label();
			this.groupBoxR2 = new System.Windows.Forms.GroupBox();
			this.groupBoxR2R = new System.Windows.Forms.GroupBox();
			this.textBoxR2RMin = new System.Windows.Forms.TextBox();
			this.labelR2RMin = new System.Windows.Forms.Label();
			this.textBoxR2RMax = new System.Windows.Forms.TextBox();
			this.labelR2RMax = new System.Windows.Forms.Label();
			this.textBoxR2RSpeed = new System.Windows.Forms.TextBox();
			this.labelR2RSpeed = new System.Windows.Forms.Label();
			this.textBoxR2RAccel = new System.Windows.Forms.TextBox();
			this.labelR2RAccel = new System.Windows.Forms.Label();
			this.groupBoxR2S = new System.Windows.Forms.GroupBox();
			this.textBoxR2SMin = new System.Windows.Forms.TextBox();
			this.labelR2SMin = new System.Windows.Forms.Label();
			this.textBoxR2SMax = new System.Windows.Forms.TextBox();
			this.labelR2SMax = new System.Windows.Forms.Label();
			this.textBoxR2SSpeed = new System.Windows.Forms.TextBox();
			this.labelR2SSpeed = new System.Windows.Forms.Label();
			this.textBoxR2SAccel = new System.Windows.Forms.TextBox();
			this.labelR2SAccel = new System.Windows.Forms.Label();
			this.groupBoxR2T = new System.Windows.Forms.GroupBox();
			this.textBoxR2TMin = new System.Windows.Forms.TextBox();
			this.labelR2TMin = new System.Windows.Forms.Label();
			this.textBoxR2TMax = new System.Windows.Forms.TextBox();
			this.labelR2TMax = new System.Windows.Forms.Label();
			this.textBoxR2TSpeed = new System.Windows.Forms.TextBox();
			this.labelR2TSpeed = new System.Windows.Forms.Label();
			this.textBoxR2TAccel = new System.Windows.Forms.TextBox();
			this.labelR2TAccel = new System.Windows.Forms.Label();
			this.tabPageUV = new System.Windows.Forms.TabPage();
			this.groupBoxUV = new System.Windows.Forms.GroupBox();
			this.groupBoxU = new System.Windows.Forms.GroupBox();
			this.textBoxUMin = new System.Windows.Forms.TextBox();
			this.labelUMin = new System.Windows.Forms.Label();
			this.textBoxUMax = new System.Windows.Forms.TextBox();
			this.labelUMax = new System.Windows.Forms.Label();
			this.textBoxUSpeed = new System.Windows.Forms.TextBox();
			this.labelUSpeed = new System.Windows.Forms.Label();
			this.textBoxUAccel = new System.Windows.Forms.TextBox();
			this.labelUAccel = new System.Windows.Forms.Label();
			this.groupBoxV = new System.Windows.Forms.GroupBox();
			this.textBoxVMin = new System.Windows.Forms.TextBox();
			this.labelVMin = new System.Windows.Forms.Label();
			this.textBoxVMax = new System.Windows.Forms.TextBox();
			this.labelVMax = new System.Windows.Forms.Label();
			this.textBoxVSpeed = new System.Windows.Forms.TextBox();
			this.labelVSpeed = new System.Windows.Forms.Label();
			this.textBoxVAccel = new System.Windows.Forms.TextBox();
			this.labelVAccel = new System.Windows.Forms.Label();
			this.buttonOK = new System.Windows.Forms.Button();
			this.buttonCancel = new System.Windows.Forms.Button();
			this.labelUVChange = new System.Windows.Forms.Label();
			this.textBoxUVChange = new System.Windows.Forms.TextBox();
			this.tabControl.SuspendLayout();
			this.tabPageConnect.SuspendLayout();
			this.groupBoxLANMEVEL.SuspendLayout();
			this.tabPageParams.SuspendLayout();
			this.tabPageTraveling.SuspendLayout();
			this.groupBoxTraveling.SuspendLayout();
			this.groupBoxR1.SuspendLayout();
			this.groupBoxR1R.SuspendLayout();
			this.groupBoxR1S.SuspendLayout();
			this.groupBoxR1T.SuspendLayout();
			this.groupBoxR2.SuspendLayout();
			this.groupBoxR2R.SuspendLayout();
			this.groupBoxR2S.SuspendLayout();
			this.groupBoxR2T.SuspendLayout();
			this.tabPageUV.SuspendLayout();
			this.groupBoxUV.SuspendLayout();
			this.groupBoxU.SuspendLayout();
			this.groupBoxV.SuspendLayout();
			this.SuspendLayout();
			//
			// tabControl
			//
			this.tabControl.Controls.Add(this.tabPageConnect);
			this.tabControl.Controls.Add(this.tabPageParams);
			this.tabControl.Controls.Add(this.tabPageTraveling);
			this.tabControl.Controls.Add(this.tabPageUV);
			resources.ApplyResources(this.tabControl, "tabControl");
			this.tabControl.Name = "tabControl";
			this.tabControl.SelectedIndex = 0;
			//
			// tabPageConnect
			//
			this.tabPageConnect.Controls.Add(this.groupBoxLANMEVEL);
			resources.ApplyResources(this.tabPageConnect, "tabPageConnect");
			this.tabPageConnect.Name = "tabPageConnect";
			this.tabPageConnect.UseVisualStyleBackColor = true;
			//
			// groupBoxLANMEVEL
			//
			this.groupBoxLANMEVEL.Controls.Add(this.labelLANMEVEL_URL);
			this.groupBoxLANMEVEL.Controls.Add(this.textBoxLANMEVEL_URL);
			this.groupBoxLANMEVEL.Controls.Add(this.labelLANMEVEL_User);
			this.groupBoxLANMEVEL.Controls.Add(this.textBoxLANMEVEL_User);
			this.groupBoxLANMEVEL.Controls.Add(this.labelLANMEVEL_Password);
			this.groupBoxLANMEVEL.Controls.Add(this.textBoxLANMEVEL_Password);
			resources.ApplyResources(this.groupBoxLANMEVEL, "groupBoxLANMEVEL");
			this.groupBoxLANMEVEL.Name = "groupBoxLANMEVEL";
			this.groupBoxLANMEVEL.TabStop = false;
			//
			// labelLANMEVEL_URL
			//
			resources.ApplyResources(this.labelLANMEVEL_URL, "labelLANMEVEL_URL");
			this.labelLANMEVEL_URL.Name = "labelLANMEVEL_URL";
			//
			// textBoxLANMEVEL_URL
			//
			resources.ApplyResources(this.textBoxLANMEVEL_URL, "textBoxLANMEVEL_URL");
			this.textBoxLANMEVEL_URL.Name = "textBoxLANMEVEL_URL";
			//
			// labelLANMEVEL_User
			//
			resources.ApplyResources(this.labelLANMEVEL_User, "labelLANMEVEL_User");
			this.labelLANMEVEL_User.Name = "labelLANMEVEL_User";
			//
			// textBoxLANMEVEL_User
			//
			resources.ApplyResources(this.textBoxLANMEVEL_User, "textBoxLANMEVEL_User");
			this.textBoxLANMEVEL_User.Name = "textBoxLANMEVEL_User";
			//
			// labelLANMEVEL_Password
			//
			resources.ApplyResources(this.labelLANMEVEL_Password, "labelLANMEVEL_Password");
			this.labelLANMEVEL_Password.Name = "labelLANMEVEL_Password";
			//
			// textBoxLANMEVEL_Password
			//
			resources.ApplyResources(this.textBoxLANMEVEL_Password, "textBoxLANMEVEL_Password");
			this.textBoxLANMEVEL_Password.Name = "textBoxLANMEVEL_Password";
			//
			// tabPageParams
			//
			this.tabPageParams.Controls.Add(this.textBoxUVChange);
			this.tabPageParams.Controls.Add(this.labelUVChange);
			resources.ApplyResources(this.tabPageParams, "tabPageParams");
			this.tabPageParams.Name = "tabPageParams";
			this.tabPageParams.UseVisualStyleBackColor = true;
			//
			// tabPageTraveling
			//
			this.tabPageTraveling.Controls.Add(this.groupBoxTraveling);
			resources.ApplyResources(this.tabPageTraveling, "tabPageTraveling");
			this.tabPageTraveling.Name = "tabPageTraveling";
			this.tabPageTraveling.UseVisualStyleBackColor = true;
			//
			// groupBoxTraveling
			//
			this.groupBoxTraveling.Controls.Add(this.groupBoxR1);
			this.groupBoxTraveling.Controls.Add(this.groupBoxR2);
			resources.ApplyResources(this.groupBoxTraveling, "groupBoxTraveling");
			this.groupBoxTraveling.Name = "groupBoxTraveling";
			this.groupBoxTraveling.TabStop = false;
			//
			// groupBoxR1
			//
			this.groupBoxR1.Controls.Add(this.groupBoxR1R);
			this.groupBoxR1.Controls.Add(this.groupBoxR1S);
			this.groupBoxR1.Controls.Add(this.groupBoxR1T);
			resources.ApplyResources(this.groupBoxR1, "groupBoxR1");
			this.groupBoxR1.Name = "groupBoxR1";
			this.groupBoxR1.TabStop = false;
			//
			// groupBoxR1R
			//
			this.groupBoxR1R.Controls.Add(this.textBoxR1RMin);
			this.groupBoxR1R.Controls.Add(this.labelR1RMin);
			this.groupBoxR1R.Controls.Add(this.textBoxR1RMax);
			this.groupBoxR1R.Controls.Add(this.labelR1RMax);
			this.groupBoxR1R.Controls.Add(this.textBoxR1RSpeed);
			this.groupBoxR1R.Controls.Add(this.labelR1RSpeed);
			this.groupBoxR1R.Controls.Add(this.textBoxR1RAccel);
			this.groupBoxR1R.Controls.Add(this.labelR1RAccel);
			resources.ApplyResources(this.groupBoxR1R, "groupBoxR1R");
			this.groupBoxR1R.Name = "groupBoxR1R";
			this.groupBoxR1R.TabStop = false;
			//
			// textBoxR1RMin
			//
			resources.ApplyResources(this.textBoxR1RMin, "textBoxR1RMin");
			this.textBoxR1RMin.Name = "textBoxR1RMin";
			//
			// labelR1RMin
			//
			resources.ApplyResources(this.labelR1RMin, "labelR1RMin");
			this.labelR1RMin.Name = "labelR1RMin";
			//
			// textBoxR1RMax
			//
			resources.ApplyResources(this.textBoxR1RMax, "textBoxR1RMax");
			this.textBoxR1RMax.Name = "textBoxR1RMax";
			//
			// labelR1RMax
			//
			resources.ApplyResources(this.labelR1RMax, "labelR1RMax");
			this.labelR1RMax.Name = "labelR1RMax";
			//
			// textBoxR1RSpeed
			//
			resources.ApplyResources(this.textBoxR1RSpeed, "textBoxR1RSpeed");
			this.textBoxR1RSpeed.Name = "textBoxR1RSpeed";
			//
			// labelR1RSpeed
			//
			resources.ApplyResources(this.labelR1RSpeed, "labelR1RSpeed");
			this.labelR1RSpeed.Name = "labelR1RSpeed";
			//
			// textBoxR1RAccel
			//
			resources.ApplyResources(this.textBoxR1RAccel, "textBoxR1RAccel");
			this.textBoxR1RAccel.Name = "textBoxR1RAccel";
			//
			// labelR1RAccel
			//
			resources.ApplyResources(this.labelR1RAccel, "labelR1RAccel");
			this.labelR1RAccel.Name = "labelR1RAccel";
			//
			// groupBoxR1S
			//
			this.groupBoxR1S.Controls.Add(this.textBoxR1SMin);
			this.groupBoxR1S.Controls.Add(this.labelR1SMin);
			this.groupBoxR1S.Controls.Add(this.textBoxR1SMax);
			this.groupBoxR1S.Controls.Add(this.labelR1SMax);
			this.groupBoxR1S.Controls.Add(this.textBoxR1SSpeed);
			this.groupBoxR1S.Controls.Add(this.labelR1SSpeed);
			this.groupBoxR1S.Controls.Add(this.textBoxR1SAccel);
			this.groupBoxR1S.Controls.Add(this.labelR1SAccel);
			resources.ApplyResources(this.groupBoxR1S, "groupBoxR1S");
			this.groupBoxR1S.Name = "groupBoxR1S";
			this.groupBoxR1S.TabStop = false;
			//
			// textBoxR1SMin
			//
			resources.ApplyResources(this.textBoxR1SMin, "textBoxR1SMin");
			this.textBoxR1SMin.Name = "textBoxR1SMin";
			//
			// labelR1SMin
			//
			resources.ApplyResources(this.labelR1SMin, "labelR1SMin");
			this.labelR1SMin.Name = "labelR1SMin";
			//
			// textBoxR1SMax
			//
			resources.ApplyResources(this.textBoxR1SMax, "textBoxR1SMax");
			this.textBoxR1SMax.Name = "textBoxR1SMax";
			//
			// labelR1SMax
			//
			resources.ApplyResources(this.labelR1SMax, "labelR1SMax");
			this.labelR1SMax.Name = "labelR1SMax";
			//
			// textBoxR1SSpeed
			//
			resources.ApplyResources(this.textBoxR1SSpeed, "textBoxR1SSpeed");
			this.textBoxR1SSpeed.Name = "textBoxR1SSpeed";
			//
			// labelR1SSpeed
			//
			resources.ApplyResources(this.labelR1SSpeed, "labelR1SSpeed");
			this.labelR1SSpeed.Name = "labelR1SSpeed";
			//
			// textBoxR1SAccel
			//
			resources.ApplyResources(this.textBoxR1SAccel, "textBoxR1SAccel");
			this.textBoxR1SAccel.Name = "textBoxR1SAccel";
			//
			// labelR1SAccel
			//
			resources.ApplyResources(this.labelR1SAccel, "labelR1SAccel");
			this.labelR1SAccel.Name = "labelR1SAccel";
			//
			// groupBoxR1T
			//
			this.groupBoxR1T.Controls.Add(this.textBoxR1TMin);
			this.groupBoxR1T.Controls.Add(this.labelR1TMin);
			this.groupBoxR1T.Controls.Add(this.textBoxR1TMax);
			this.groupBoxR1T.Controls.Add(this.labelR1TMax);
			this.groupBoxR1T.Controls.Add(this.textBoxR1TSpeed);
			this.groupBoxR1T.Controls.Add(this.labelR1TSpeed);
			this.groupBoxR1T.Controls.Add(this.textBoxR1TAccel);
			this.groupBoxR1T.Controls.Add(this.labelR1TAccel);
			resources.ApplyResources(this.groupBoxR1T, "groupBoxR1T");
			this.groupBoxR1T.Name = "groupBoxR1T";
			this.groupBoxR1T.TabStop = false;
			//
			// textBoxR1TMin
			//
			resources.ApplyResources(this.textBoxR1TMin, "textBoxR1TMin");
			this.textBoxR1TMin.Name = "textBoxR1TMin";
			//
			// labelR1TMin
			//
			resources.ApplyResources(this.labelR1TMin, "labelR1TMin");
			this.labelR1TMin.Name = "labelR1TMin";
			//
			// textBoxR1TMax
			//
			resources.ApplyResources(this.textBoxR1TMax, "textBoxR1TMax");
			this.textBoxR1TMax.Name = "textBoxR1TMax";
			//
			// labelR1TMax
			//
			resources.ApplyResources(this.labelR1TMax, "labelR1TMax");
			this.labelR1TMax.Name = "labelR1TMax";
			//
			// textBoxR1TSpeed
			//
			resources.ApplyResources(this.textBoxR1TSpeed, "textBoxR1TSpeed");
			this.textBoxR1TSpeed.Name = "textBoxR1TSpeed";
			//
			// labelR1TSpeed
			//
			resources.ApplyResources(this.labelR1TSpeed, "labelR1TSpeed");
			this.labelR1TSpeed.Name = "labelR1TSpeed";
			//
			// textBoxR1TAccel
			//
			resources.ApplyResources(this.textBoxR1TAccel, "textBoxR1TAccel");
			this.textBoxR1TAccel.Name = "textBoxR1TAccel";
			//
			// labelR1TAccel
			//
			resources.ApplyResources(this.labelR1TAccel, "labelR1TAccel");
			this.labelR1TAccel.Name = "labelR1TAccel";
			//
			// groupBoxR2
			//
			this.groupBoxR2.Controls.Add(this.groupBoxR2R);
			this.groupBoxR2.Controls.Add(this.groupBoxR2S);
			this.groupBoxR2.Controls.Add(this.groupBoxR2T);
			resources.ApplyResources(this.groupBoxR2, "groupBoxR2");
			this.groupBoxR2.Name = "groupBoxR2";
			this.groupBoxR2.TabStop = false;
			//
			// groupBoxR2R
			//
			this.groupBoxR2R.Controls.Add(this.textBoxR2RMin);
			this.groupBoxR2R.Controls.Add(this.labelR2RMin);
			this.groupBoxR2R.Controls.Add(this.textBoxR2RMax);
			this.groupBoxR2R.Controls.Add(this.labelR2RMax);
			this.groupBoxR2R.Controls.Add(this.textBoxR2RSpeed);
			this.groupBoxR2R.Controls.Add(this.labelR2RSpeed);
			this.groupBoxR2R.Controls.Add(this.textBoxR2RAccel);
			this.groupBoxR2R.Controls.Add(this.labelR2RAccel);
			resources.ApplyResources(this.groupBoxR2R, "groupBoxR2R");
			this.groupBoxR2R.Name = "groupBoxR2R";
			this.groupBoxR2R.TabStop = false;
			//
			// textBoxR2RMin
			//
			resources.ApplyResources(this.textBoxR2RMin, "textBoxR2RMin");
			this.textBoxR2RMin.Name = "textBoxR2RMin";
			//
			// labelR2RMin
			//
			resources.ApplyResources(this.labelR2RMin, "labelR2RMin");
			this.labelR2RMin.Name = "labelR2RMin";
			//
			// textBoxR2RMax
			//
			resources.ApplyResources(this.textBoxR2RMax, "textBoxR2RMax");
			this.textBoxR2RMax.Name = "textBoxR2RMax";
			//
			// labelR2RMax
			//
			resources.ApplyResources(this.labelR2RMax, "labelR2RMax");
			this.labelR2RMax.Name = "labelR2RMax";
			//
			// textBoxR2RSpeed
			//
			resources.ApplyResources(this.textBoxR2RSpeed, "textBoxR2RSpeed");
			this.textBoxR2RSpeed.Name = "textBoxR2RSpeed";
			//
			// labelR2RSpeed
			//
			resources.ApplyResources(this.labelR2RSpeed, "labelR2RSpeed");
			this.labelR2RSpeed.Name = "labelR2RSpeed";
			//
			// textBoxR2RAccel
			//
			resources.ApplyResources(this.textBoxR2RAccel, "textBoxR2RAccel");
			this.textBoxR2RAccel.Name = "textBoxR2RAccel";
			//
			// labelR2RAccel
			//
			resources.ApplyResources(this.labelR2RAccel, "labelR2RAccel");
			this.labelR2RAccel.Name = "labelR2RAccel";
			//
			// groupBoxR2S
			//
			this.groupBoxR2S.Controls.Add(this.textBoxR2SMin);
			this.groupBoxR2S.Controls.Add(this.labelR2SMin);
			this.groupBoxR2S.Controls.Add(this.textBoxR2SMax);
			this.groupBoxR2S.Controls.Add(this.labelR2SMax);
			this.groupBoxR2S.Controls.Add(this.textBoxR2SSpeed);
			this.groupBoxR2S.Controls.Add(this.labelR2SSpeed);
			this.groupBoxR2S.Controls.Add(this.textBoxR2SAccel);
			this.groupBoxR2S.Controls.Add(this.labelR2SAccel);
			resources.ApplyResources(this.groupBoxR2S, "groupBoxR2S");
			this.groupBoxR2S.Name = "groupBoxR2S";
			this.groupBoxR2S.TabStop = false;
			//
			// textBoxR2SMin
			//
			resources.ApplyResources(this.textBoxR2SMin, "textBoxR2SMin");
			this.textBoxR2SMin.Name = "textBoxR2SMin";
			//
			// labelR2SMin
			//
			resources.ApplyResources(this.labelR2SMin, "labelR2SMin");
			this.labelR2SMin.Name = "labelR2SMin";
			//
			// textBoxR2SMax
			//
			resources.ApplyResources(this.textBoxR2SMax, "textBoxR2SMax");
			this.textBoxR2SMax.Name = "textBoxR2SMax";
			//
			// labelR2SMax
			//
			resources.ApplyResources(this.labelR2SMax, "labelR2SMax");
			this.labelR2SMax.Name = "labelR2SMax";
			//
			// textBoxR2SSpeed
			//
			resources.ApplyResources(this.textBoxR2SSpeed, "textBoxR2SSpeed");
			this.textBoxR2SSpeed.Name = "textBoxR2SSpeed";
			//
			// labelR2SSpeed
			//
			resources.ApplyResources(this.labelR2SSpeed, "labelR2SSpeed");
			this.labelR2SSpeed.Name = "labelR2SSpeed";
			//
			// textBoxR2SAccel
			//
			resources.ApplyResources(this.textBoxR2SAccel, "textBoxR2SAccel");
			this.textBoxR2SAccel.Name = "textBoxR2SAccel";
			//
			// labelR2SAccel
			//
			resources.ApplyResources(this.labelR2SAccel, "labelR2SAccel");
			this.labelR2SAccel.Name = "labelR2SAccel";
			//
			// groupBoxR2T
			//
			this.groupBoxR2T.Controls.Add(this.textBoxR2TMin);
			this.groupBoxR2T.Controls.Add(this.labelR2TMin);
			this.groupBoxR2T.Controls.Add(this.textBoxR2TMax);
			this.groupBoxR2T.Controls.Add(this.labelR2TMax);
			this.groupBoxR2T.Controls.Add(this.textBoxR2TSpeed);
			this.groupBoxR2T.Controls.Add(this.labelR2TSpeed);
			this.groupBoxR2T.Controls.Add(this.textBoxR2TAccel);
			this.groupBoxR2T.Controls.Add(this.labelR2TAccel);
			resources.ApplyResources(this.groupBoxR2T, "groupBoxR2T");
			this.groupBoxR2T.Name = "groupBoxR2T";
			this.groupBoxR2T.TabStop = false;
			//
			// textBoxR2TMin
			//
			resources.ApplyResources(this.textBoxR2TMin, "textBoxR2TMin");
			this.textBoxR2TMin.Name = "textBoxR2TMin";
			//
			// labelR2TMin
			//
			resources.ApplyResources(this.labelR2TMin, "labelR2TMin");
			this.labelR2TMin.Name = "labelR2TMin";
			//
			// textBoxR2TMax
			//
			resources.ApplyResources(this.textBoxR2TMax, "textBoxR2TMax");
			this.textBoxR2TMax.Name = "textBoxR2TMax";
			//
			// labelR2TMax
			//
			resources.ApplyResources(this.labelR2TMax, "labelR2TMax");
			this.labelR2TMax.Name = "labelR2TMax";
			//
			// textBoxR2TSpeed
			//
			resources.ApplyResources(this.textBoxR2TSpeed, "textBoxR2TSpeed");
			this.textBoxR2TSpeed.Name = "textBoxR2TSpeed";
			//
			// labelR2TSpeed
			//
			resources.ApplyResources(this.labelR2TSpeed, "labelR2TSpeed");
			this.labelR2TSpeed.Name = "labelR2TSpeed";
			//
			// textBoxR2TAccel
			//
			resources.ApplyResources(this.textBoxR2TAccel, "textBoxR2TAccel");
			this.textBoxR2TAccel.Name = "textBoxR2TAccel";
			//
			// labelR2TAccel
			//
			resources.ApplyResources(this.labelR2TAccel, "labelR2TAccel");
			this.labelR2TAccel.Name = "labelR2TAccel";
			//
			// tabPageUV
			//
			this.tabPageUV.Controls.Add(this.groupBoxUV);
			resources.ApplyResources(this.tabPageUV, "tabPageUV");
			this.tabPageUV.Name = "tabPageUV";
			this.tabPageUV.UseVisualStyleBackColor = true;
			//
			// groupBoxUV
			//
			this.groupBoxUV.Controls.Add(this.groupBoxU);
			this.groupBoxUV.Controls.Add(this.groupBoxV);
			resources.ApplyResources(this.groupBoxUV, "groupBoxUV");
			this.groupBoxUV.Name = "groupBoxUV";
			this.groupBoxUV.TabStop = false;
			//
			// groupBoxU
			//
			this.groupBoxU.Controls.Add(this.textBoxUMin);
			this.groupBoxU.Controls.Add(this.labelUMin);
			this.groupBoxU.Controls.Add(this.textBoxUMax);
			this.groupBoxU.Controls.Add(this.labelUMax);
			this.groupBoxU.Controls.Add(this.textBoxUSpeed);
			this.groupBoxU.Controls.Add(this.labelUSpeed);
			this.groupBoxU.Controls.Add(this.textBoxUAccel);
			this.groupBoxU.Controls.Add(this.labelUAccel);
			resources.ApplyResources(this.groupBoxU, "groupBoxU");
			this.groupBoxU.Name = "groupBoxU";
			this.groupBoxU.TabStop = false;
			//
			// textBoxUMin
			//
			resources.ApplyResources(this.textBoxUMin, "textBoxUMin");
			this.textBoxUMin.Name = "textBoxUMin";
			//
			// labelUMin
			//
			resources.ApplyResources(this.labelUMin, "labelUMin");
			this.labelUMin.Name = "labelUMin";
			//
			// textBoxUMax
			//
			resources.ApplyResources(this.textBoxUMax, "textBoxUMax");
			this.textBoxUMax.Name = "textBoxUMax";
			//
			// labelUMax
			//
			resources.ApplyResources(this.labelUMax, "labelUMax");
			this.labelUMax.Name = "labelUMax";
			//
			// textBoxUSpeed
			//
			resources.ApplyResources(this.textBoxUSpeed, "textBoxUSpeed");
			this.textBoxUSpeed.Name = "textBoxUSpeed";
			//
			// labelUSpeed
			//
			resources.ApplyResources(this.labelUSpeed, "labelUSpeed");
			this.labelUSpeed.Name = "labelUSpeed";
			//
			// textBoxUAccel
			//
			resources.ApplyResources(this.textBoxUAccel, "textBoxUAccel");
			this.textBoxUAccel.Name = "textBoxUAccel";
			//
			// labelUAccel
			//
			resources.ApplyResources(this.labelUAccel, "labelUAccel");
			this.labelUAccel.Name = "labelUAccel";
			//
			// groupBoxV
			//
			this.groupBoxV.Controls.Add(this.textBoxVMin);
			this.groupBoxV.Controls.Add(this.labelVMin);
			this.groupBoxV.Controls.Add(this.textBoxVMax);
			this.groupBoxV.Controls.Add(this.labelVMax);
			this.groupBoxV.Controls.Add(this.textBoxVSpeed);
			this.groupBoxV.Controls.Add(this.labelVSpeed);
			this.groupBoxV.Controls.Add(this.textBoxVAccel);
			this.groupBoxV.Controls.Add(this.labelVAccel);
			resources.ApplyResources(this.groupBoxV, "groupBoxV");
			this.groupBoxV.Name = "groupBoxV";
			this.groupBoxV.TabStop = false;
			//
			// textBoxVMin
			//
			resources.ApplyResources(this.textBoxVMin, "textBoxVMin");
			this.textBoxVMin.Name = "textBoxVMin";
			//
			// labelVMin
			//
			resources.ApplyResources(this.labelVMin, "labelVMin");
			this.labelVMin.Name = "labelVMin";
			//
			// textBoxVMax
			//
			resources.ApplyResources(this.textBoxVMax, "textBoxVMax");
			this.textBoxVMax.Name = "textBoxVMax";
			//
			// labelVMax
			//
			resources.ApplyResources(this.labelVMax, "labelVMax");
			this.labelVMax.Name = "labelVMax";
			//
			// textBoxVSpeed
			//
			resources.ApplyResources(this.textBoxVSpeed, "textBoxVSpeed");
			this.textBoxVSpeed.Name = "textBoxVSpeed";
			//
			// labelVSpeed
			//
			resources.ApplyResources(this.labelVSpeed, "labelVSpeed");
			this.labelVSpeed.Name = "labelVSpeed";
			//
			// textBoxVAccel
			//
			resources.ApplyResources(this.textBoxVAccel, "textBoxVAccel");
			this.textBoxVAccel.Name = "textBoxVAccel";
			//
			// labelVAccel
			//
			resources.ApplyResources(this.labelVAccel, "labelVAccel");
			this.labelVAccel.Name = "labelVAccel";
			//
			// buttonOK
			//
			resources.ApplyResources(this.buttonOK, "buttonOK");
			this.buttonOK.Name = "buttonOK";
			this.buttonOK.UseVisualStyleBackColor = true;
			this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
			//
			// buttonCancel
			//
			resources.ApplyResources(this.buttonCancel, "buttonCancel");
			this.buttonCancel.Name = "buttonCancel";
			this.buttonCancel.UseVisualStyleBackColor = true;
			this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
			//
			// labelUVChange
			//
			resources.ApplyResources(this.labelUVChange, "labelUVChange");
			this.labelUVChange.Name = "labelUVChange";
			//
			// textBoxUVChange
			//
			resources.ApplyResources(this.textBoxUVChange, "textBoxUVChange");
			this.textBoxUVChange.Name = "textBoxUVChange";
			//
			// FormConfig
			//
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.buttonCancel);
			this.Controls.Add(this.buttonOK);
			this.Controls.Add(this.tabControl);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormConfig";
			this.Load += new System.EventHandler(this.FormConfig_Load);
			this.tabControl.ResumeLayout(false);
			this.tabPageConnect.ResumeLayout(false);
			this.groupBoxLANMEVEL.ResumeLayout(false);
			this.groupBoxLANMEVEL.PerformLayout();
			this.tabPageParams.ResumeLayout(false);
			this.tabPageParams.PerformLayout();
			this.tabPageTraveling.ResumeLayout(false);
			this.groupBoxTraveling.ResumeLayout(false);
			this.groupBoxR1.ResumeLayout(false);
			this.groupBoxR1R.ResumeLayout(false);
			this.groupBoxR1R.PerformLayout();
			this.groupBoxR1S.ResumeLayout(false);
			this.groupBoxR1S.PerformLayout();
			this.groupBoxR1T.ResumeLayout(false);
			this.groupBoxR1T.PerformLayout();
			this.groupBoxR2.ResumeLayout(false);
			this.groupBoxR2R.ResumeLayout(false);
			this.groupBoxR2R.PerformLayout();
			this.groupBoxR2S.ResumeLayout(false);
			this.groupBoxR2S.PerformLayout();
			this.groupBoxR2T.ResumeLayout(false);
			this.groupBoxR2T.PerformLayout();
			this.tabPageUV.ResumeLayout(false);
			this.groupBoxUV.ResumeLayout(false);
			this.groupBoxU.ResumeLayout(false);
			this.groupBoxU.PerformLayout();
			this.groupBoxV.ResumeLayout(false);
			this.groupBoxV.PerformLayout();
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Fields for the controls that InitializeComponent creates; ShowValues and ApplyValues
		/// read the text boxes by these names in fixed index order.
		/// </summary>
		private TabControl tabControl;
		private TabPage tabPageConnect;
		private TabPage tabPageTraveling;
		private Button buttonOK;
		private Button buttonCancel;
		private GroupBox groupBoxLANMEVEL;
		private TextBox textBoxLANMEVEL_URL;
		private Label labelLANMEVEL_URL;
		private TextBox textBoxLANMEVEL_Password;
		private Label labelLANMEVEL_Password;
		private TextBox textBoxLANMEVEL_User;
		private Label labelLANMEVEL_User;
		private GroupBox groupBoxTraveling;
		private GroupBox groupBoxR1;
		private GroupBox groupBoxR1R;
		private TextBox textBoxR1RAccel;
		private Label labelR1RAccel;
		private TextBox textBoxR1RSpeed;
		private Label labelR1RSpeed;
		private TextBox textBoxR1RMax;
		private Label labelR1RMax;
		private TextBox textBoxR1RMin;
		private Label labelR1RMin;
		private GroupBox groupBoxR1S;
		private TextBox textBoxR1SAccel;
		private Label labelR1SAccel;
		private TextBox textBoxR1SSpeed;
		private Label labelR1SSpeed;
		private TextBox textBoxR1SMax;
		private Label labelR1SMax;
		private TextBox textBoxR1SMin;
		private Label labelR1SMin;
		private GroupBox groupBoxR1T;
		private TextBox textBoxR1TAccel;
		private Label labelR1TAccel;
		private TextBox textBoxR1TSpeed;
		private Label labelR1TSpeed;
		private TextBox textBoxR1TMax;
		private Label labelR1TMax;
		private TextBox textBoxR1TMin;
		private Label labelR1TMin;
		private GroupBox groupBoxR2;
		private GroupBox groupBoxR2T;
		private TextBox textBoxR2TAccel;
		private Label labelR2TAccel;
		private TextBox textBoxR2TSpeed;
		private Label labelR2TSpeed;
		private TextBox textBoxR2TMax;
		private Label labelR2TMax;
		private TextBox textBoxR2TMin;
		private Label labelR2TMin;
		private GroupBox groupBoxR2S;
		private TextBox textBoxR2SAccel;
		private Label labelR2SAccel;
		private TextBox textBoxR2SSpeed;
		private Label labelR2SSpeed;
		private TextBox textBoxR2SMax;
		private Label labelR2SMax;
		private TextBox textBoxR2SMin;
		private Label labelR2SMin;
		private GroupBox groupBoxR2R;
		private TextBox textBoxR2RAccel;
		private Label labelR2RAccel;
		private TextBox textBoxR2RSpeed;
		private Label labelR2RSpeed;
		private TextBox textBoxR2RMax;
		private Label labelR2RMax;
		private TextBox textBoxR2RMin;
		private Label labelR2RMin;
		private TabPage tabPageUV;
		private GroupBox groupBoxU;
		private TextBox textBoxUMin;
		private Label labelUMin;
		private TextBox textBoxUMax;
		private Label labelUMax;
		private TextBox textBoxUSpeed;
		private Label labelUSpeed;
		private TextBox textBoxUAccel;
		private Label labelUAccel;
		private GroupBox groupBoxUV;
		private GroupBox groupBoxV;
		private TextBox textBoxVMin;
		private Label labelVMin;
		private TextBox textBoxVMax;
		private Label labelVMax;
		private TextBox textBoxVSpeed;
		private Label labelVSpeed;
		private TextBox textBoxVAccel;
		private Label labelVAccel;
		private TabPage tabPageParams;
		private TextBox textBoxUVChange;
		private Label labelUVChange;
	}
}

/*
 * A WinForms control for entering a tool's life value directly, shown in the unit of the edited
 * target's change type. The Flow property builds steps over the shared edit sequence: they set the
 * unit label, convert the stored value into the numeric box and back, and redraw the tool view.
 * Init must run first, since every step reads Seq.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.ToolLifeMonitor.Forms {	

	internal partial class ToolLifeValueDirectCtrl : UserControl {
		internal ToolLifeValueEditSeq Seq {
			get;
			set;
		}
		public event EventHandler CtlChange = delegate {};

		public ToolLifeValueDirectCtrl() {
			InitializeComponent();
			this.label1.Text = ResStr(1);
			this.label2.Text = ResStr(2);
		}

		public void Init(ToolLifeValueEditSeq seq) {
			this.Seq =seq;
			this.toolItemView.Init(Seq);
		}

		/// <summary>
		/// The flow is rebuilt on each access, so every call works against the current Seq.
		/// </summary>
		private EditorFlow<ToolLifeValueEditSeq> Flow {
			get {
				var ret = new EditorFlow<ToolLifeValueEditSeq>(Seq);
				ret.Add(() => {
					this.lblUnit.Text = StringMixIn.AddBracket(this.Seq.TargetEdited.DisplayChangeType.LifeUnit(), "[");
				});
				ret.AddConfigToCtl(() => {
					var convVal = ToolChangeValueTypeMixin.LifeConvertValue(this.Seq.TargetEdited.ToolLifeType);
					// With a factor of 60, a stored 125 shows as 2.1, and saving that back gives
					// 126.
					var convLifeVal =DoubleMixIn.Round(this.Seq.TargetEdited.ToolLifeValue / convVal, 1);

					this.numValue.SetValue(convLifeVal, new Range<double>(0, 99999999d, 0.1));
				});

				ret.AddCtlToConfig(() => {
					var convVal =this.Seq.TargetEdited.ToolLifeType.LifeConvertValue();
					this.Seq.TargetEdited.ToolLifeValue = this.numValue.Value.ToDbl() * convVal;
				});
				ret.AddConfigToCtl(() => {
					this.toolItemView.ToolLife =this.Seq.Target;
					this.toolItemView.Draw();
				});

				return ret;
			}
		}

		public void ConfigToCtl() {
			Flow.ConfigToCtl();
		}
		public void CtlToConfig() {
			Flow.CtlToConfig();
		}

		private void ctrl_change(object sender, EventArgs e) {
			// CtlChange starts with an empty handler, so raising it needs no null check.
			this.CtlChange(sender, e);
		}

		private static string ResStr(int no) {
			return ViewerPlugin.ResStr.Get("ToolLifeValueDirectCtrl", no);
		}
	}
}

/*
 * Step 0 placeholder page: it claims step number 0, turns off sub-steps and both the previous and
 * next buttons, and runs Gui.Init once the designer controls exist.
 */
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Work;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	/// <summary>
	/// ステップ0
	/// </summary>
	internal partial class EmptyPage : ResultPageBase
	{
		public EmptyPage()
		{
			InitializeComponent();

			Gui.Init( this );
		}

		public override bool CanUseStep { get { return true; } }

		public override int StepNo { get { return 0; } }

		public override bool CanUseSubStep { get { return false; } }

		public override bool CanUsePrevButton { get { return false; } }

		public override bool CanUseNextButton { get { return false; } }
	}
}

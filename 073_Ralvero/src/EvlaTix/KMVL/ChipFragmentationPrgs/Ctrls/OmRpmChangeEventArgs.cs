/*
 * Event arguments that carry one settable boolean flag to handlers.
 */
using System;
using System.Windows.Forms;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls
{
	public class OmRpmChangeEventArgs : EventArgs
	{
		/// <summary>
		/// Stays false unless the raiser sets it.
		/// </summary>
		public bool Is10Times { get; set; }
	}
}

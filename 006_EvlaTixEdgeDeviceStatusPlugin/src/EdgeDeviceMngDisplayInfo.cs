/*
 * Holds one device's display status: text, background color, idle time, and a foreground color
 * derived from the background.
 */
using System;
using System.Drawing;
using Ralvero.Common.Data;


namespace EvlaTix.EdgeDeviceStatusPlugin
{
	/// <summary>
	/// 表示情報クラス
	/// </summary>
	internal class EdgeDeviceMngDisplayInfo
	{
		public string StateText { get; set; }

		public Color BackColor { get; set; }

		public Color ForeColor => BackColor.BackToFore();

		public TimeSpan NotWorkingTime { get; set; }
	}
}

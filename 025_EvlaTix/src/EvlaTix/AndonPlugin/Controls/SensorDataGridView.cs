/*
 * Shows the selected machine's sensor data for the current day as a grid, refreshed every ten
 * minutes. DrawInner builds a DataResultFor10MinuteSteps for now and passes it to DrawGrid, which
 * rebuilds the columns (time, operation status, then one per trend type) and fills one row per
 * elapsed 10-minute step.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorDataPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
	internal partial class SensorDataGridView : AndonViewBase
	{
		/// <summary> 
		/// 必要なデザイナー変数です。
		/// </summary>
		private IContainer components = null;
	
		public SensorDataGridView()
		{
			InitializeComponent();
	
			// In design mode the method stops here, so Gui.Init and the resource header texts run
			// only at run time.
			if(Program.IsDesignMode) return;
	
			Gui.Init(this);
	
			colDateTime.HeaderText = ResStr(2);
			colOpeType .HeaderText = ResStr(3);
		}
	
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public override string Name {get{return ResStr(1);}}
	
		protected override TimeSpan RefreshInterval { get {return TimeSpan.FromMinutes(10);} }
	
		protected override async Task DrawInner()
		{
			await Task.Delay(0);
	
			var data = new DataResultFor10MinuteSteps(Andon.SelectedMc.Info, DateTime.Now);
	
			DrawGrid(data);
		}
	
		private void DrawGrid(DataResultFor10MinuteSteps result)
		{
			// Keeps one header name per trend type; the first name seen for a type wins.
			var trendNameDic = new Dictionary<CutResultTrendType, string>();
			foreach(var(type,data) in result.Items)
			{
				if(trendNameDic.ContainsKey(type))continue;
	
				trendNameDic[type] = data.NameAndUnit;
			}
	
			// Both fixed columns are re-added after the clear, so only the trend columns change
			// between draws.
			dgv.Columns.Clear();
			dgv.Columns.Add(colDateTime);
			dgv.Columns.Add(colOpeType );
	
			foreach(var(type, name) in trendNameDic)
			{
				var colTrend = new DataGridViewTextBoxColumn()
				{
					AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill,
					HeaderText = name,
					MinimumWidth = 100,
					ReadOnly = true,
					Resizable = DataGridViewTriState.False,
					SortMode = DataGridViewColumnSortMode.NotSortable,
					Tag = type
				};
	
				dgv.Columns.Add(colTrend);
			}
	
			var times = result.ValidTimes;
	
			dgv.RowCount = times.Count;
			// rowIndex is the same index sequence reversed, so with three times the first (pos 0)
			// lands in row 2 and the latest in row 0, putting the newest step on top.
			foreach(var(time,pos,rowIndex) in times.Zip(times.Count.Times(), times.Count.Times().AsEnumerable().Reverse()))
			{
				dgv[colDateTime, rowIndex].Tag = time;
	
				var dateTime = result.DateOnly + time;
				dgv[colDateTime, rowIndex].Value = dateTime.ToYYYYMMDD() + "\n" + dateTime.ToHHMMSS();
	
				// A step with no recorded operation is shown as NoSend.
				var ope = (result.StepOperations.ValueOrDefault(pos)?.Type ?? OperationType.NoSend).Name();
				dgv[colOpeType, rowIndex].Value = ope;
	
				foreach(var type in trendNameDic.Keys)
				{
					var colTrend = dgv.Columns.ToList().Find(x => (x.Tag as CutResultTrendType?) == type);
					if(!result.Items.ContainsKey(type))continue;
	
					var value = result.Items[type].Values.ValueOrDefault(pos);
					// Non-values show as an empty cell; the rest are rounded to 6 digits.
					var valueStr = value.IsValue() ? value.RoundByDigit(6).ToString() : "";
	
					dgv[colTrend, rowIndex].Value = valueStr;
				}
			}
		}
	
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("SensorDataGridView", no);
	
		protected override void Dispose(bool disposing)
		{
			if(disposing && (components != null))
				components.Dispose();
	
			base.Dispose(disposing);
		}
	}
}

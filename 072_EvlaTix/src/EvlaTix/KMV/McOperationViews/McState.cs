/*
 * Holds one machine's operating state for WPF binding and raises PropertyChanged so bound views
 * refresh. Update copies the values from a McStateDetail whose McId matches this machine, and it
 * ignores any other detail. The status text is rebuilt whenever the operation type or the elapsed
 * minutes change. Category, McName, HasAlarm and the two colour brushes are worked out each time
 * they are read, and change notices for them are raised when their source property changes.
 * CopyFrom rebuilds a copy by replaying the other instance's last stored detail.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Windows.Media;
using System.Windows;
using System.Windows.Media.Imaging;

using GalleVio;
using GalleVio.Mobile;
using EvlaTix.KMLib;
using EvlaTix.KMV.Remotes;
using EvlaTix.KMV.LoadResultForms;
using EvlaTix.KMLib.Work;

using Ralvero.Common.Data;
using Ralvero.Common.Wpf;

namespace EvlaTix.KMV.McOperationViews
{
	// 稼働状態
	public class McState : IDisposable, INotifyPropertyChanged
	{
		public string McId
		{
			// Reads through MachineInfo, so this throws if MachineInfo has been set to null.
			get { return MachineInfo.McId; }
		}

		// IDisposable.Dispose
		public void Dispose()
		{
			// Only the image reference is dropped; the backing field is written directly, so no
			// change notice is raised.
			_Image = null;
		}

		public McState()
		{
			MachineInfo = new MachineInfo();
		}

		public McState(MachineInfo machineInfo)
		{
			MachineInfo = machineInfo;
		}

		public void ShowTimeChart()
		{
			// Opens a seven-day time chart for this machine, with the load-result settings taken
			// from the program-wide configuration.
			var conf = new LoadResult();
			conf.Config.CopyFrom(Program.Config.LoadResultConfig);
			// A fresh MachineInfo is filled from this machine's info, rather than this instance's
			// own object being assigned as the target.
			conf.Config.TargetMc = new MachineInfo();
			conf.Config.TargetProcess.PrgName = "-";
			conf.Config.TargetMc.CopyFrom(MachineInfo);
			conf.Config.EndDate = DateTime.Today;
			// The range counts both end days, so today is included. If today is the 10th,
			// BeginDate is the 4th, which gives seven days.
			conf.Config.BeginDate = conf.Config.EndDate.AddDays(-6);
			conf.Config.GraphType = GalleVio.LoadViews.LoadGraphType.Time;
			conf.Config.AggregateType = GalleVio.LoadViews.LoadAggregateType.Days;
			LoadResultFormSeq.ShowAndDraw(conf, true);
		}

		public void ShowRemote()
		{
			RemoteView.Show(McId);
		}

		public MachineInfo MachineInfo
		{
			get { return _MachineInfo; }
			set
			{
				// Category and McName are computed from MachineInfo and have no setters, so their
				// notices must be raised here.
				if(SetProperty(ref _MachineInfo, value)) {
					RaisePropertyChanged(nameof(Category));
					RaisePropertyChanged(nameof(McName));
				}
			}
		}
		MachineInfo _MachineInfo = null;

		public string No
		{
			get { return _No; }
			set { SetProperty(ref _No, value); }
		}
		public string Category
		{
			get { return GetCategory(MachineInfo); }
		}
		string _No = "";

		public string McName
		{
			get { return MachineInfo.Name; }
		}

		bool IsNotViewableData = false;

		public bool HasAlarm 
		{
			get { return _Alarm.IsNullOrWhiteSpace().Not(); }
		}

		public OperationType OperationType
		{
			get { return _OperationType; }
			set
			{
				if(SetProperty(ref _OperationType, value)) {
					OperationTypeText = GetOperationText();
					RaisePropertyChanged(nameof(OperationTypeBackColor));
					RaisePropertyChanged(nameof(OperationTypeTextColor));
				}
			}
		}
		OperationType _OperationType = OperationType.NoData;

		public string OperationTypeText
		{
			get { return _OperationTypeText; }
			set { SetProperty(ref _OperationTypeText, value); }
		}
		string _OperationTypeText = "";

		public SolidColorBrush OperationTypeBackColor
		{
			get {
				// A new brush is made on every read and then frozen, which makes it read-only so
				// bindings can share it.
				var c = OperationType.GraphColor().ToSolidColorBrush();
				c.Freeze();
				return c;
			}
		}

		public SolidColorBrush OperationTypeTextColor
		{
			get {
				var c = OperationType.GraphColor().BackToFore().ToSolidColorBrush();
				c.Freeze();
				return c;
			}
		}

		public int ElapsedTime
		{
			get { return _ElapsedTime; }
			set
			{
				if(SetProperty(ref _ElapsedTime, value)) {
					OperationTypeText = GetOperationText();
				}
			}
		}
		/// <summary>
		/// Starting at int.MinValue makes the first real assignment, even 0, count as a change and
		/// rebuild the text.
		/// </summary>
		int _ElapsedTime = int.MinValue;

		public string PartsNum
		{
			get { return _PartsNum; }
			set { SetProperty(ref _PartsNum, value); }
		}
		string _PartsNum = "";

		public string ProcessName
		{
			get { return _ProcessName; }
			set { SetProperty(ref _ProcessName, value); }
		}
		string _ProcessName = "";

		public string ProgramNo
		{
			get { return _ProgramNo; }
			set { SetProperty(ref _ProgramNo, value); }
		}
		string _ProgramNo = "";

		public string ToolNo
		{
			get { return _ToolNo; }
			set { SetProperty(ref _ToolNo, value); }
		}
		string _ToolNo = "";

		public string ToolName
		{
			get { return _ToolName; }
			set { SetProperty(ref _ToolName, value); }
		}
		string _ToolName = "";

		public bool ToolVisible
		{
			get { return _ToolVisible; }
			set { SetProperty(ref _ToolVisible, value); }
		}
		bool _ToolVisible = true;

		public string Alarm
		{
			get { return _Alarm; }
			set
			{
				if(SetProperty(ref _Alarm, value)) {
					RaisePropertyChanged(nameof(HasAlarm));
				}
			}
		}
		string _Alarm = "";

		public void Update(McStateDetail detail, int elapsedTime)
		{
			// Details for another machine are ignored, so a shared stream of updates can be fed to
			// every instance.
			if(detail.McId != MachineInfo.McId) {
				return;
			}
			McStateDetail = detail;
			IsNotViewableData = detail.IsNotViewableData;
			// Setting the type rebuilds the text using the old elapsed time. The ElapsedTime
			// assignment at the end rebuilds it again, but only if that value changed.
			OperationType = detail.OperationType();
			PartsNum = detail.DisplayPartsNum();
			ProcessName = detail.DisplayProcessName();
			ProgramNo = detail.DisplayProgramNo();
			ToolNo = detail.DisplayToolNo();
			ToolName = detail.DisplayToolName();
			ToolVisible = MachineInfo.MajorType.ToolSupport();
			int itemNum = 5;
			// Keeps at most the first five non-blank lines. For example, "A\n\nB" becomes "A\nB".
			string alarmText = string.Join("\n"
				, detail.Alarms.Split('\n')
					.Where(x => x.IsNullOrWhiteSpace().Not())
					.Take(itemNum));
			Alarm = OperationType == OperationType.NoData ? "" : alarmText;
			ElapsedTime = elapsedTime;
		}

		public void CopyFrom(McState mcState)
		{
			// MachineInfo is copied first so that Update's McId check passes for the replayed
			// detail.
			MachineInfo = mcState.MachineInfo;
			Image = mcState.Image;
			No = mcState.No;
			if(mcState.McStateDetail != null) {
				Update(mcState.McStateDetail, mcState.ElapsedTime);
			}
		}

		string GetCategory(MachineInfo info)
		{
			var ary = new List<string>();
			// Joins the non-empty location parts with " - ", for example "X - Plant1 - Line2". If
			// every part is empty, the result is "".
			if(info.Country.IsNullOrEmpty().Not()) {
				ary.Add(info.Country);
			}
			if(info.Company.IsNullOrEmpty().Not()) {
				ary.Add(info.Company);
			}
			if(info.Factory.IsNullOrEmpty().Not()) {
				ary.Add(info.Factory);
			}
			if(info.Building.IsNullOrEmpty().Not()) {
				ary.Add(info.Building);
			}
			if(info.LineName.IsNullOrEmpty().Not()) {
				ary.Add(info.LineName);
			}
			if(ary.Count > 0) {
				return ary.JoinStr(" - ");
			}
			return "";
		}

		string GetOperationText()
		{
			string PcPowerOffTimeStr() // 電源OFF
			{
				if(ElapsedTime <= 0) { // Android の場合 経過時間は未設定
					return "";
				}
				// ElapsedTime is in minutes. For example, 30 uses the minutes text, 90 gives
				// TotalHours of 1.5 and uses the hours text, and 2000 (about 1.4 days) uses
				// ResStr(4).
				var ts = TimeSpan.FromMinutes(ElapsedTime);
				if(ts.TotalHours < 1) {	// 1分以上1時間以内
					return ResStr(2).FormatStr(ts.TotalMinutes);
				} else if(ts.TotalHours < 24) {	// 1時間以上24時間以内
					return ResStr(3).FormatStr(ts.TotalHours.ToInt());
				} else if(ts.TotalDays < 7) { // 1日以上7日以内
					return ResStr(4);
				} else if(ts.TotalDays < 30) { // 7日以上30日以内
					return ResStr(5);
				} else { // 30日以上
					return ResStr(6);
				}
			}
			string PauseTimeStr() // 停止
			{
				if (ElapsedTime <= 0) { // Android の場合 経過時間は未設定
					return "";
				}
				// The comparisons are strict, so exactly 120 falls into the over-60 bucket and
				// exactly 10 is shown with its minute count.
				if (ElapsedTime > 120) { // 120分以上
					return ResStr(7);
				} else if (ElapsedTime > 60) { // 60分以上
					return ResStr(8);
				} else if (ElapsedTime > 30) { // 30分以上
					return ResStr(9);
				} else if (ElapsedTime > 10) { // 10分以上
					return ResStr(10);
				} else { // 10分以下
					return string.Format(ResStr(11), ElapsedTime);
				}
			}
			var elapsedTimeStr = "";
			if (OperationType == OperationType.NoData) {
				elapsedTimeStr = PcPowerOffTimeStr();
			}
			if (OperationType == OperationType.PauseProgram) {
				elapsedTimeStr = PauseTimeStr();
			}
			if (OperationType == OperationType.Alarm) {
				elapsedTimeStr = PauseTimeStr();
			}
			string strElapsedTime = elapsedTimeStr.IsNullOrWhiteSpace() ? "" : ResStr(1).FormatStr(elapsedTimeStr);
			return OperationType.Name() + " " + strElapsedTime;
		}

		public BitmapImage Image
		{
			get { return _Image; }
			set
			{
				SetProperty(ref _Image, value);
			}
		}
		BitmapImage _Image = null;

		public McStateDetail McStateDetail;

		// PropertyChanged
		public event PropertyChangedEventHandler PropertyChanged;

		protected bool SetProperty<T>(
				ref T field,
				T value,
				[System.Runtime.CompilerServices.CallerMemberName] string propertyName = null)
		{
			// object.Equals handles nulls on either side. When the value is unchanged, nothing is
			// written and no event is raised.
			if (object.Equals(field, value)) return false;
			field = value;
			RaisePropertyChanged(propertyName);
			return true;
		}

		protected void RaisePropertyChanged(
			[System.Runtime.CompilerServices.CallerMemberName] string propertyName = null)
		{
			// Copying the event to a local keeps a handler that is removed between the check and
			// the call from causing a null invocation.
			var eh = PropertyChanged;
			if (eh != null)
				eh(this, new PropertyChangedEventArgs(propertyName));
		}

		static string ResStr(int no)
		{
			// Resource strings are looked up by this class's name and a number.
			return Program.ResStr.Get(nameof(McState), no);
		}
	}
}

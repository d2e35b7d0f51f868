/*
 * Runs a timed performance check against the viewer's service and reports the result. Start clears
 * earlier results and refreshes client details through ClientInfos, then, inside a cancelable
 * progress dialog, times repeated turnaround calls and network calls. It builds labelled result
 * lines and sends them, with per-run details, back to the service as a log. One stopwatch,
 * restarted for each run, bounds both loops to three minutes and is checked after every call
 * together with cancellation. Errors the server reports in the turnaround results are gathered and
 * raised as an exception after the run.
 */
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.PerformanceCheckPlugin
{
	internal class MainSeq
	{
		/// <summary>
		/// Upper bound on turnaround calls; the loop stops earlier when a result reports
		/// HasTimeout.
		/// </summary>
		private int TurnaroundTestNum { get { return 5; } }
		private int NetworkTestNum { get { return 5; } }
		/// <summary>
		/// Limit on the whole run, measured by TimeoutSw from the start of the progress body, not
		/// per call.
		/// </summary>
		private TimeSpan Timeout { get { return 3.Minute(); } }

		public DateTimeOffset StartDateTime { get; set; } = DateTimeOffset.Now;
		private Stopwatch TimeoutSw { get; set; } = new Stopwatch();
		private ClientInfos Info { get; } = new ClientInfos();
		private List<StartPerformanceCheckResult> ServerSideChecks { get; set; } = new List<StartPerformanceCheckResult>();
		private List<TimeSpan> TurnaroundTimes { get; set; } = new List<TimeSpan>();
		private List<TimeSpan> NetworkTimes { get; set; } = new List<TimeSpan>();
		public List<string> ResultTexts { get; private set; } = new List<string>();
		public bool IsCompleted { get; private set; }
		/// <summary>
		/// Union of the Errs of all stored turnaround results, with duplicates removed; network
		/// calls add nothing because their results are not kept.
		/// </summary>
		public List<string> ServerSideErrs { get { return this.ServerSideChecks.SelectMany(x => x.Errs).Distinct().ToList(); } }

		/// <summary>
		/// Replaces the lists rather than emptying them, so a list handed out earlier through
		/// ResultTexts keeps its old contents.
		/// </summary>
		public void Clear()
		{
			this.ServerSideChecks = new List<StartPerformanceCheckResult>();
			this.TurnaroundTimes = new List<TimeSpan>();
			this.NetworkTimes = new List<TimeSpan>();
			this.ResultTexts = new List<string>();
			this.IsCompleted = false;
		}

		public void Start()
		{
			this.Clear();
			// Refresh makes its own service call before the timed body starts, so its time does
			// not count toward the three-minute limit.
			this.Info.Refresh();
			Skin.ForcedCancelableProgress(ResStr(1), cancel =>
			{
				this.StartDateTime = DateTimeOffset.Now;
				this.TimeoutSw = Stopwatch.StartNew();
				this.TurnaroundCheck(cancel);
				this.NetworkCheck(cancel);
				// Result lines are built only after both loops finish, and IsCompleted is set
				// before WriteLog, whose guard depends on it.
				this.ResultTexts = this.CreateResult();
				this.IsCompleted = true;
				this.WriteLog();
			});
			// Raised after the dialog closes, so the result lines are set and the log has already
			// been sent when server errors are reported.
			if (this.ServerSideErrs.Any()) Program.ThrowException(ResStr(2));
		}
		private void TurnaroundCheck(SkinCancelableProgressArgs cancel)
		{
			var args = StartPerformanceCheckArgs.CreateForTurnaroundCheck(Program.Viewer.ServerInfo.DeveloperDebug);
			foreach (var _ in this.TurnaroundTestNum.Times())
			{
				// Only the service call is timed; cancellation and timeout are checked after it,
				// so a slow call is never cut short and the limit is noticed only once it returns.
				var sw = Stopwatch.StartNew();
				var ret = Program.Viewer.Service.StartPerformanceCheck(args);
				sw.Stop();
				cancel.CancellationPending.IfTrueThenCancel();
				this.IfTimeoutException();
				this.ServerSideChecks.Add(ret);
				this.TurnaroundTimes.Add(sw.Elapsed);
				// The result is stored before the break, so a timed-out call still counts in the
				// averages.
				if (ret.HasTimeout) break;
			}
		}
		private void NetworkCheck(SkinCancelableProgressArgs cancel)
		{
			var args = StartPerformanceCheckArgs.CreateForNetworkCheck(Program.Viewer.ServerInfo.DeveloperDebug);
			foreach (var _ in this.NetworkTestNum.Times())
			{
				var sw = Stopwatch.StartNew();
				// The returned result is ignored; only the elapsed time is kept.
				Program.Viewer.Service.StartPerformanceCheck(args);
				sw.Stop();
				cancel.CancellationPending.IfTrueThenCancel();
				this.IfTimeoutException();
				this.NetworkTimes.Add(sw.Elapsed);
			}
		}
		private List<string> CreateResult()
		{
			var tatavg = this.TurnaroundTimes.Average(x => x.TotalSeconds);
			var natavg = this.NetworkTimes.Average(x => x.TotalSeconds);
			// Each check's DWH times are summed and the sums are then averaged: for two checks
			// with 0.2 s + 0.3 s and 0.5 s the average is 0.5 s.
			var dwhavg = this.ServerSideChecks.Average(x => x.DwhTimes.Sum().TotalSeconds);
			var dbavg = this.ServerSideChecks.Average(x => x.DbTimes.Sum().TotalSeconds);
			var blobavg = this.ServerSideChecks.Average(x => x.BlobTimes.Sum().TotalSeconds);

			// Memory sizes are divided by 1024³ to give GiB, so 8589934592 bytes shows as 8.0.
			var prms = new List<KeyValuePair<string, string>>
			{
				new KeyValuePair<string, string>(ResStr(3), "Viewer {0}, Server {1}".FormatStr(Application.ProductVersion, this.Info.ServerVersion)),
				new KeyValuePair<string, string>(ResStr(4), ResStr(5).FormatStr(this.StartDateTime.ToLocalTime().ToYYYYMMDD_HHMMSS(), this.StartDateTime.ToUniversalTime().ToYYYYMMDD_HHMMSS())),
				new KeyValuePair<string, string>(ResStr(6), "{0:0.0}".FormatStr(tatavg)),
				new KeyValuePair<string, string>(ResStr(7), ResStr(8).FormatStr(natavg, dwhavg, dbavg, blobavg)),
				new KeyValuePair<string, string>(ResStr(9), "{0}".FormatStr(this.Info.PersonalName)),
				new KeyValuePair<string, string>(ResStr(10), "{0}".FormatStr(this.Info.ClientIpAddress)),
				new KeyValuePair<string, string>(ResStr(11), ""),
				new KeyValuePair<string, string>("", "OS " + SystemInfo.PcOsVersion),
				new KeyValuePair<string, string>("", "CPU " + SystemInfo.CpuName),
				new KeyValuePair<string, string>("", ResStr(12).FormatStr(SystemInfo.TotalPhysicalMemorySize.ToDbl() / (1024*1024*1024.0), SystemInfo.FreePhysicalMemorySize.ToDbl() / (1024 * 1024 * 1024.0))),
				new KeyValuePair<string, string>("", "GPU " + SystemInfo.GpuName),
				new KeyValuePair<string, string>(ResStr(13), "{0}".FormatStr(this.Info.Country)),
				new KeyValuePair<string, string>(ResStr(14), "{0}".FormatStr(this.Info.Connection.Name())),
			};
			// Server errors get a heading line followed by one indented line per error.
			var srvErrs = this.ServerSideErrs;
			if (srvErrs.Any())
			{
				prms.Add(new KeyValuePair<string, string>(ResStr(15), ""));
				foreach (var er in srvErrs) prms.Add(new KeyValuePair<string, string>("", er));
			}
			// Entries with an empty key become continuation lines indented by two spaces, such as
			// the OS and CPU lines under the ResStr(11) heading; all others read "key : value".
			return prms.ToList(x => x.Key.IsNullOrEmpty() ? "  " + x.Value : x.Key + " : " + x.Value);
		}

		/// <summary>
		/// Per-run values for the log: one figure per turnaround or network call and one summed
		/// server-side figure per stored check, then every single server-side measurement flattened
		/// in call order.
		/// </summary>
		private List<string> CreateDetailLog()
		{
			return new List<string>
			{
				"Details Avg",
				"Turnaround " + this.TurnaroundTimes.ToList(x => $"{x.TotalSeconds:0.0}").JoinStr(" "),
				"Network " + this.NetworkTimes.ToList(x => $"{x.TotalSeconds:0.0}").JoinStr(" "),
				"DWH " + this.ServerSideChecks.Select(x => x.DwhTimes.Sum()).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
				"DB " + this.ServerSideChecks.Select(x => x.DbTimes.Sum()).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
				"BLOB " + this.ServerSideChecks.Select(x => x.BlobTimes.Sum()).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
				"Details 1Meas",
				"DWH " + this.ServerSideChecks.SelectMany(x => x.DwhTimes).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
				"DB " + this.ServerSideChecks.SelectMany(x => x.DbTimes).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
				"BLOB " + this.ServerSideChecks.SelectMany(x => x.BlobTimes).ToList(x => $"{x.TotalSeconds:0.00}").JoinStr(" "),
			};
		}

		private void WriteLog()
		{
			// Does nothing unless a run finished with at least one result line.
			if (this.IsCompleted.Not() || this.ResultTexts.IsNullOrEmpty()) return;
			var logs = this.ResultTexts.ToList();
			logs.AddRange(this.CreateDetailLog());
			// The log goes out through the same service call, told apart by arguments built for
			// server-log writing.
			Program.Viewer.Service.StartPerformanceCheck(StartPerformanceCheckArgs.CreateForWriteServerLog(logs));
		}
		/// <summary>
		/// Throws with a resource message once TimeoutSw reaches the limit; an elapsed time equal
		/// to the limit already counts as a timeout.
		/// </summary>
		private void IfTimeoutException()
		{
			(this.TimeoutSw.Elapsed < this.Timeout).IfFalseThenException(ResStr(16));
		}

		private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("MainSeq", no); }
	}

	/// <summary>
	/// Client and server details for the report, taken from one service call with default
	/// arguments; until Refresh runs, the properties read from an empty result.
	/// </summary>
	class ClientInfos
	{
		public string ClientIpAddress { get { return this.Info.ClientIpAddress; } }
		/// <summary>
		/// One specific country value is replaced by a resource string; any other value passes
		/// through unchanged.
		/// </summary>
		public string Country { get { return this.Info.Country == "Ixberia" ? ResStr(17) : this.Info.Country; } }
		public string PersonalName { get { return this.Info.PersonalName; } }
		public string ServerVersion { get { return this.Info.ServerVersion; } }
		/// <summary>
		/// Left at its previous value when detection fails, since that failure is only logged by
		/// Refresh.
		/// </summary>
		public GalleVio.Enums.ServerConnectionType Connection { get; private set; }

		private StartPerformanceCheckResult Info { get; set; } = new StartPerformanceCheckResult();

		public void Refresh()
		{
			Skin.Progress(ResStr(18), () =>
			{
				this.Info = Program.Viewer.Service.StartPerformanceCheck(new StartPerformanceCheckArgs());
				Skin.ExceptionLog(() => this.Connection = this.GetServerConnectionType());
			});
		}
		private GalleVio.Enums.ServerConnectionType GetServerConnectionType()
		{
			// Throws through the caller's ExceptionLog when no interface reaches a gateway. (WinRT's
			// Windows.Networking.Connectivity is not there under Mono: the interface that is up and
			// has a gateway stands for the internet connection profile.)
			var prf = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
				.FirstOrDefault(x => x.OperationalStatus == System.Net.NetworkInformation.OperationalStatus.Up && x.GetIPProperties().GatewayAddresses.Any());
			if (prf == null) Program.ThrowException("GetServerConnectionType : No InternetAccess");
			// WLAN takes precedence over WWAN.
			var IsWlanConnectionProfile = prf.NetworkInterfaceType == System.Net.NetworkInformation.NetworkInterfaceType.Wireless80211;
			var IsWwanConnectionProfile = prf.NetworkInterfaceType == System.Net.NetworkInformation.NetworkInterfaceType.Wwanpp || prf.NetworkInterfaceType == System.Net.NetworkInformation.NetworkInterfaceType.Wwanpp2;

			if (IsWlanConnectionProfile) return GalleVio.Enums.ServerConnectionType.WiFi;
			if (IsWwanConnectionProfile) return GalleVio.Enums.ServerConnectionType.Cellular;
			// Any other interface type that has a gateway, such as wired Ethernet, counts as a
			// plain internet connection.
			return GalleVio.Enums.ServerConnectionType.Internet;
		}

		private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("MainSeq", no); }
	}
}

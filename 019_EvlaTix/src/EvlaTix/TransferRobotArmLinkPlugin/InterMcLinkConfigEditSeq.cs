/*
 * Lets the user edit a copy of the inter-machine link settings, then check and commit it. The
 * constructor prunes the parent's InterMcLink against the current machines and copies it into
 * InterMcLinkEdit. IsChanged compares serialized bytes, and ApplyConfig validates the copy and
 * writes it back. CheckValidate throws on the first rule broken. RunMcIoTest starts a service-side
 * IO test for one signal, polls for the result and marks the signal tested, which CheckValidate
 * requires of every used signal.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
	internal class InterMcLinkConfigEditSeq
	{
		public TransferLinkInfoConfig EditLinkInfo => this.EditSeq.EditLinkInfo;

		public MachineInfo TransferRobot => this.EditSeq.TransferRobot;

		public List<MachineInfo> LinkMachineryList => this.EditSeq.LinkMachineryList;

		private EditSeq EditSeq { get; }

		public List<MachineInfo> AllTargetMcs { get; }

		public InterMcLinkConfig InterMcLinkEdit { get; set; } = new InterMcLinkConfig();

		public InterMcLinkConfigEditSeq(EditSeq seq)
		{
			this.EditSeq = seq;
			// The robot comes first, then the linked machines; GetMcName resolves names from this
			// list.
			this.AllTargetMcs = new List<MachineInfo>() 
			{
				this.TransferRobot,
			}.Concat(this.LinkMachineryList).ToList();
			this.EditLinkInfo.InterMcLink.ValidateMcConfigs(seq.EditLinkInfo);
			this.InterMcLinkEdit.CopyFrom(this.EditLinkInfo.InterMcLink);
		}

		/// <summary>
		/// The byte serializations are compared rather than the objects, so any difference that
		/// reaches the serialized form counts as a change.
		/// </summary>
		public bool IsChanged => !this.InterMcLinkEdit.ToConfigBytes().SequenceEqual(
			this.EditSeq.EditLinkInfo.InterMcLink.ToConfigBytes());

		/// <summary>
		/// Draws ids until one is not a key in any machine's signal set, as returned by
		/// GetAllSignalBases(true).
		/// </summary>
		public string NewSignalId()
		{
			string sigId;
			do
			{
				sigId = TransferRobotSignalBase.NewSignalId();
			} while (this.InterMcLinkEdit.McIoConfigs.Any(x => x.Value.GetAllSignalBases(true).ContainsKey(sigId)));
			return sigId;
		}

		/// <summary>
		/// How long the result polling in RunMcIoTest waits: 10 seconds normally, 20 with
		/// DeveloperDebug on.
		/// </summary>
		private TimeSpan TestTimeout
		{
			get
			{
				if (Program.Viewer.Config.DeveloperDebug == false)
				{
					return 10.Sec();
				}
				return 20.Sec();
			}
		}

		private string GetMcName(string mcId)
		{
			// An id not in AllTargetMcs yields an empty name rather than null.
			return this.AllTargetMcs.FirstOrDefault(x => x.McId == mcId)?.Name ?? "";
		}
		public void CheckValidate()
		{
			if (this.InterMcLinkEdit.OpeList.Any(x => x.HasEmpty))
			{
				Program.ThrowException(ResStr(1));
			}

			var circularErrs = new List<InterMcLinkOperationInfo>();
			// Operations whose read and write machine are the same.
			var loopbackOpes = InterMcLinkEdit.OpeList.Where(x => x.ReadMcId == x.WriteMcId).ToList();
			circularErrs.AddRange(loopbackOpes);

			var targetMcs = this.LinkMachineryList.ToDictionary(x => x.McId, x => x.Name);
			// Operations whose read and write machines are both linked machines from
			// LinkMachineryList. ToDictionary throws if that list holds a duplicate McId.
			var missingOpes = InterMcLinkEdit.OpeList.Where(x => targetMcs.ContainsKey(x.ReadMcId) && targetMcs.ContainsKey(x.WriteMcId)).ToList();
			circularErrs.AddRange(missingOpes);


			if (circularErrs.Any())
			{
				var msg = ResStr(2);
				var detail = circularErrs.Select(x => ResStr(3).FormatStr(
					this.GetMcName(x.ReadMcId), this.GetMcName(x.WriteMcId))).Distinct().JoinStr("\r");
				Program.ThrowException(msg + "\r" + detail);
			}

			// Anonymous types compare by value, so Distinct drops operations whose four ids all
			// match; a shorter distinct count means duplicates.
			var sameItems = this.InterMcLinkEdit.OpeList.
				Select(x => new { RdM = x.ReadMcId, RdS = x.ReadSigId, WrM = x.WriteMcId, WrS = x.WriteSigId, }).ToList();

			if ( sameItems.Count != sameItems.Distinct().Count())
			{
				Program.ThrowException(ResStr(4));
			}

			var sigs = this.InterMcLinkEdit.AllSignals;
			foreach (var sigId in this.InterMcLinkEdit.UsedSigIds)
			{
				// A signal id with no entry is treated as a blank signal, so it fails the name
				// check.
				var sig = sigs.ValueOrDefault(sigId) ?? new TransferRobotSignalBase();
				if (sig.Name.IsNullOrEmpty())
				{
					Program.ThrowException(ResStr(5));
				}
				if (sig.TestOk == false)
				{
					Program.ThrowException(ResStr(6).FormatStr(sig.Name));
				}
			}
		}

		/// <summary>
		/// Returns true when another signal of the same machine, with sigId excluded, already uses
		/// this name, so true means a clash.
		/// </summary>
		public bool CheckSigName(string mcId, string sigId, string name)
		{
			return this.InterMcLinkEdit.McIoConfigs.ValueOrDefault(mcId).GetAllSignalBases(true)
				.Where(y => y.Key != sigId).Select(x => x.Value.Name).Contains(name);
		}

		public void ApplyConfig()
		{
			this.InterMcLinkEdit.Validate();
			this.EditSeq.EditLinkInfo.InterMcLink.CopyFrom(this.InterMcLinkEdit);
		}

		public void RunMcIoTest(string sigId, MachineInfo mcInfo, TransferRobotSignalBase sig)
		{
			var ioType = sig.McIoType;

			// ロボットが荷取中の場合はテストしない。
			var stateDetail = Skin.Progress(ResStr(7), () => Program.Viewer.Service.GetMcStateDetails(mcInfo.McId, true));
			if (stateDetail.GetForecastOperationType() == OperationType.Retrieved)
			{
				Program.ThrowException(ResStr(8));
			}

			if (sig.SigDir.IsWrite())
			{
				MsgBox.Show(ResStr(9), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Exclamation).IfNotOkThenCancel();
			}
			sig.ClearTestResult();

			// The request id links this start call to the result polls below.
			var reqId = Guid.NewGuid().ToString("N");
			Program.Viewer.Service.RunTransferRobotMcIoTest(new RunTransferRobotMcIoTestArgs()
			{
				ReqId = reqId,
				McId = mcInfo.McId,
				SigId = sigId,
				Config = this.InterMcLinkEdit,
				McIoType = ioType,
			});
			Program.AddLog(MethodInfoLiteMixIn.Method<InterMcLinkConfigEditSeq>(this, nameof(RunMcIoTest)),
				new { ReqId = reqId, IoType = ioType, McId = mcInfo.McId, SigId = sigId }.GetDump() + " : " +
				new { sig.Name, sig.SigDir, sig.ReadTrig, sig.WriteVal }.GetDump(), false);

			Skin.Progress(ResStr(10), () =>
			{
				var sw = Stopwatch.StartNew();
				TransferRobotMcIoTestResultInfo result;
				// Polls about once a second: NG throws the service's message, Ok leaves the loop,
				// and passing TestTimeout throws.
				while (true)
				{
					result = Program.Viewer.Service.GetTransferRobotMcIoTestResult(new GetTransferRobotMcIoTestResultArgs()
					{
						ReqId = reqId,
					});

					if (result.State == TransferRobotMcIoTestResultState.NG)
					{
						Program.ThrowException(result.ErrorMsg);
					}

					if (result.State == TransferRobotMcIoTestResultState.Ok)
					{
						break;
					}

					if (sw.Elapsed > this.TestTimeout)
					{
						Program.ThrowException(ResStr(11));
					}
					1.Sec().Sleep();
				}
				sig.ReadVal = result.ReadVal;
			});

			if (sig.SigDir.IsWrite())
			{
				MsgBox.Show(ResStr(12), Program.Name, MsgBoxButtons.OKCancel, MessageBoxIcon.Question).IfNotOkThenCancel();
			}
			else
			{
				MsgBox.Show(ResStr(13)).IfNotOkThenCancel();
			}
			// Set last, so an exception from any earlier step leaves TestOk unset by this call.
			sig.TestOk = true;
		}
		private static string ResStr(int no)
		{
			// Looks up strings in the EditSeq section, not one named after this class.
			return ViewerPlugin.ResStr.Get(nameof(EditSeq), no);
		}
	}
}

/*
 * Holds the working state of one transfer-link edit: the source info, an editable config copy, the
 * robot and the chosen linked machines. GetFirstPage builds the machine-selection page and wires
 * it to this object and the main sequence. After LinkMachineryList changes, ValidateMcConfigs
 * brings the config into line with it. ConfigIsChange compares the copy with a fresh config from
 * the source. SaveConfig writes the copy back and sends it to the service.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.TransferRobotArmLinkPlugin.Ctrls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
	internal class EditSeq
	{
		public MachineInfo TransferRobot { get; set; }
		public TransferLinkInfo EditLinkInfoSrc { get; set; }
		public TransferLinkInfoConfig EditLinkInfo { get; set; }
		public List<MachineInfo> LinkMachineryList { get; set; } = new List<MachineInfo>();
		public Type CurrentFirstStepCtrl { get; set; }

		public bool IsNew { get; set; }
		public bool IsMcEdit { get; set; }

		private TransferRobotArmLinkSeq MainSeq { get; set; }

		public EditSeq(TransferRobotArmLinkSeq seq)
		{
			this.MainSeq = seq;
		}

		/// <summary>
		/// Makes the McConfigs keys match LinkMachineryList. For example, keys {A,B} with list
		/// {B,C} gives: A removed, C added with a default config, B kept as is. It then sets the
		/// robot id and the target ids in list order. The inter-machine link is pruned against the
		/// result last, so it sees the final machine set.
		/// </summary>
		internal void ValidateMcConfigs()
		{
			var configs = LinkMachineryList.Select(mc => mc.McId).ToList();
			foreach (var x in EditLinkInfo.McConfigs.Keys.ToList())
			{
				if (!configs.Contains(x))
				{
					EditLinkInfo.McConfigs.Remove(x);
				}
			}
			foreach (var x in configs)
			{
				if (EditLinkInfo.McConfigs.ContainsKey(x) == false)
				{
					EditLinkInfo.McConfigs.Add(x, new TransferLinkMcConfig()
					{
						McId = x,
					});
				}
			}

			EditLinkInfo.TransferRobotId = TransferRobot.McId;
			EditLinkInfo.TargetMcIds = configs;

			EditLinkInfo.InterMcLink.ValidateMcConfigs(EditLinkInfo);
		}

		public NavigationBase GetFirstPage()
		{
			var ctrl = new McSelectCtrl();
			this.CurrentFirstStepCtrl = ctrl.GetType();
			ctrl.Seq = MainSeq;
			ctrl.EditSeq = this;
			return ctrl;
		}

		public bool ConfigIsChange()
		{
			// The comparison runs against a config newly derived from the source, so edits to
			// EditLinkInfo never touch EditLinkInfoSrc until SaveConfig.
			var source = this.EditLinkInfoSrc.GetConfig();
			return !this.EditLinkInfo.Equals(source);
		}

		public void SaveConfig()
		{
			// The source object is updated in place before the service call, so it holds the new
			// values even if the update call throws.
			this.EditLinkInfoSrc.SetInfoFromConfig(EditLinkInfo);
			var args = new UpdateTransferLinkInfoArgs();
			args.Data = this.EditLinkInfoSrc;
			Program.Viewer.Service.UpdateTransferLinkInfo(args);
		}
	}
}

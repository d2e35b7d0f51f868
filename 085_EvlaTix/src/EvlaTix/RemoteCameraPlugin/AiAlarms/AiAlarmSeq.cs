/*
 * Lists, updates and deletes image AI alarm configs through the viewer service, and creates an
 * AiAlarmEditSeq when one is edited. Actions are also gated on the learn state. Results are shown
 * only for Learned configs, and Error configs show the server's error message instead. Cancelling
 * is allowed only while Learning, and enabling editing is allowed only for Learned configs. Each
 * refused action shows a resource message and returns.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLL.Configs;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
	using UI=global::Ralvero.Common.UI;

	internal class AiAlarmSeq:ConfigSeqBase
	{
		protected override ConfigEditSeqBase CreateEditSeq()
		{
			return new AiAlarmEditSeq();
		}
		protected override IEnumerable<IImageJudgeConfig> GetConfigs(List<string> mcIds)
		{
			var p=new GetImageAiAlarmConfigArgs();
			p.McIds=Config.McIds;
			return Program.Viewer.Service.GetImageAiAlarmConfigs(p);
		}
		protected override void UpdateConfigs(IImageJudgeConfig config)
		{
			var p=new UpdateImageAiAlarmConfigArgs();
			p.Configs=new List<ImageAiAlarmConfig> { config as ImageAiAlarmConfig };
			Program.Viewer.Service.UpdateImageAiAlarmConfigs(p);
		}
		protected override void DeleteConfigs(string id)
		{
			var p=new DeleteImageAiAlarmConfigArgs();
			p.Ids=new List<string> { id };
			Program.Viewer.Service.DeleteImageAiAlarmConfigs(p);
		}
		public override ImageJudgeType ImageJudgeType=> ImageJudgeType.AiAlarm;
		public override void ShowLeanResult(IImageJudgeConfig config)
		{
			// A config of another type is treated as a new, empty ImageAiAlarmConfig for the state
			// checks.
			var item=config as ImageAiAlarmConfig??new ImageAiAlarmConfig();
			if (item.State==ImageAiAlarmLeanState.Error)
			{
				// In the Error state, the stored result is fetched so its full error message can
				// be shown.
				var result=Program.Viewer.Service.GetImageAiAlarmResult(config.Id);
				Program.ShowErrMsgBox(result.Error.FullMessage,UI.MsgBoxButtons.OK);
				return;
			}
			if (item.State!=ImageAiAlarmLeanState.Learned)
			{
				UI.MsgBox.Show(ResStr(1));
				return;
			}
			var seq=new ResultSeq();
			seq.ShowForm(item,GetMcInfo(config.McId));
		}
		public override void CancelLean(IImageJudgeConfig config)
		{
			var item=config as ImageAiAlarmConfig??new ImageAiAlarmConfig();
			if (item.State!=ImageAiAlarmLeanState.Learning)
			{
				UI.MsgBox.Show(ResStr(2));
				return;
			}
			Program.Viewer.Service.CancelImageAiLearning(config.Id);
			UI.Toast.Show(ResStr(3));
		}
		public override bool AutoRefreshConfigsEnabled=> true;
		public override void EditEnabled(string id)
		{
			// Looks the id up in the loaded Configs; a missing or not yet Learned config gets a
			// message and never reaches base.EditEnabled.
			var config=Configs.FirstOrDefault(x => x.Id == id) as ImageAiAlarmConfig;
			if (config==null||config.State!=ImageAiAlarmLeanState.Learned)
			{
				UI.MsgBox.Show(ResStr(4));
				return;
			}
			base.EditEnabled(id);
		}
		static string ResStr(int no)=> ViewerPlugin.ResStr.Get(nameof(AiAlarmSeq),no);
	}
}

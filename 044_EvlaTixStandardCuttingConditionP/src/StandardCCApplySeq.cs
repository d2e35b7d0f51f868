/*
 * Loads standard cutting condition apply records and data attribute infos from the viewer service,
 * builds an upper-cased user-to-company lookup from the records, and opens the apply list dialog
 * and an edit dialog whose confirmed result is sent back to the service.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;
using EvlaTix.StandardCuttingConditionPlugin.Forms;
using System.Linq;

namespace EvlaTix.StandardCuttingConditionPlugin
{
	internal class StandardCCApplySeq
	{
		private List<DataAttributeInfo> AttributeInfos { get; set; } = new List<DataAttributeInfo>();

		public List<StandardCCApplyInfo> CurrentInfos { get; private set; } = new List<StandardCCApplyInfo>();

		public Dictionary<string, string> NameCompanyPair { get; private set; } = new Dictionary<string, string>();

		public StandardCCApplySeq() {
			Form = new CuttingConditionApplyForm(this);
		}


		private CuttingConditionApplyForm Form { get; }

		public void RefreshApplyInfos() {
			Skin.Progress(ResStr(1), () => {
				CurrentInfos = Program.Viewer.Service.GetStandardCCApplyInfoList();
				// Sorted ascending by DataAttributeId so the list order does not depend on the
				// order the service returns.
				CurrentInfos.Sort((x, y) => (x.DataAttributeId.CompareTo(y.DataAttributeId)));
				AttributeInfos = Program.Viewer.Service.GetDataAttributeInfos();
				RefreshNameCompPair();
			});
		}

		private void RefreshNameCompPair() {
			var ret = new Dictionary<string, string>();
			foreach (var info in CurrentInfos) {
				// Keys are upper-cased, so users differing only in case share one entry, and a
				// user listed under several records keeps the value from the last record in sorted
				// order, e.g. "abc" then "ABC" leaves only ABC holding the second value.
				foreach (var key in info.RelatedUsers.Keys.ToList()) {
					var upper = key.ToUpper();
					ret[upper] = info.RelatedUsers[key];
				}
			}
			NameCompanyPair = ret;
		}

		public void Show()
            => Form.ShowDialogAndDispose();

        public void ShowEditForm(StandardCCApplyInfo selectedInfo) {
            var frm = new ApplyInfoEditForm() {
                ApplyInfo = selectedInfo,
                AttInfos = AttributeInfos,
            };
            var result = frm.ShowDialogAndDispose();
            if (result.IsOk()) {
                Skin.Progress(ResStr(2), () => {
                    Program.Viewer.Service.UpdateStandardCCApplyInfoList(frm.EditedApplyInfo);
                });
            }
        }

        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get("StandardCCApplySeq", no);
    }
}

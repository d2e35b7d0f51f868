/*
 * Runs one floor plan editing session: loads the plans, keeps a cloned snapshot, lets a dialog
 * edit Infos and SelectedInfo through this object, then sends only the differences to the service.
 * Plans that are new or changed are updated, and plans gone from the list are deleted, matched by
 * Id. Cancelling the dialog sends nothing.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using EvlaTix.AndonPlugin.Forms;

namespace EvlaTix.AndonPlugin
{
	internal class FloorPlanEditSeq
	{
		#region Properties

		public FloorPlanInfoList Infos { get; } = new FloorPlanInfoList(false);

		private FloorPlanInfoList PrevInfos { get; } = new FloorPlanInfoList(false);

		public FloorPlanInfo SelectedInfo { get; set; }

		#endregion


		public void Show(IWin32Window owner, MapView mapView)
		{
			Show(owner, mapView.GetCenter(), mapView.GetZoom());
		}


		#region Show

		public void Show(IWin32Window owner, LatLng pos, double zoom)
		{
			Skin.Progress(ResStr(1), Infos.Initialize);

			// Clones keep the snapshot apart from the items the dialog edits, so Update can
			// compare them.
			PrevInfos.Initialize(Infos.Select(x => x.Clone() as FloorPlanInfo));
			SelectedInfo = Infos.FirstOrDefault();
			using (var form = new FloorPlanEditForm { Seq = this, beginPos = pos, beginZoom = zoom })
			{
				if (form.ShowDialogAndDispose(owner).IsCancel()) return;
			}

			Skin.Progress(ResStr(2), Update);
		}

		#endregion


		#region Update

		/// <summary>
		/// A plan counts as changed when its Id is not in the snapshot or it no longer equals its
		/// snapshot copy; each service call is made only when it has something to send.
		/// </summary>
		void Update()
		{
			var infos = new List<FloorPlanInfo>();
			foreach (var info in Infos)
			{
				var prevInfo = PrevInfos.FirstOrDefault(x => x.Id == info.Id);
				if (prevInfo == null || !prevInfo.Equals(info)) infos.Add(info);
			}
			if (infos.Any()) Program.Viewer.Service.UpdateFloorPlanInfos(infos);

			var ids = new List<string>();
			foreach (var prevInfo in PrevInfos)
			{
				if (!Infos.Any(x => x.Id == prevInfo.Id)) ids.Add(prevInfo.Id);
			}
			if (ids.Any()) Program.Viewer.Service.DeleteFloorPlanInfos(ids);
		}

		#endregion


		#region Add, Remove

		public void Add(IWin32Window owner, LatLng center)
		{
			var info = new FloorPlanInfo
			{
				Id = Guid.NewGuid().ToString(),
				UserId = Program.Viewer.LoginId,
				Name = "",
				Center = center
			};
			// If no image file is chosen, the plan is dropped and the list stays as it was.
			if (info.SelectImageFile(Program.Viewer.MainForm).Not()) return;

			// SelectedIndex is -1 when nothing in the list is selected, so the new plan is then
			// appended.
			if (SelectedIndex >= 0)
			{
				Infos.Insert(SelectedIndex + 1, info);
			}
			else
			{
				Infos.Add(info);
			}
			SelectedInfo = info;
		}

		public void Remove()
		{
			if (SelectedInfo == null) return;
			if (MsgBox.Show(ResStr(3), Program.Name, MsgBoxButtons.YesNo).IsCancel()) return;

			var index = SelectedIndex;
			Infos.Remove(SelectedInfo);
			// Keeps the selection near the same position: removing the last of three plans (index
			// 2) clamps the index to 1.
			index = index.ToBetween(0, Infos.LastIndex());
			SelectedInfo = Infos.ValueOrDefault(index);
		}

		private int SelectedIndex => Infos.IndexOf(SelectedInfo);

		#endregion


		#region ResStr

		static string ResStr(int no) => ViewerPlugin.ResStr.Get("FloorPlanEditSeq", no);

		#endregion
	}
}

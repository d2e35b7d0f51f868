/*
 * Keeps the floor plans fetched from the service, along with the rounded machine positions they
 * were fetched for, and refetches only when that set of positions gains a point.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using System.Linq;
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin
{
	class FloorPlanInfoList : List<FloorPlanInfo>
	{
		#region Properties

		private List<LatLng> Latlngs { get; set; }

		private bool WithAccessableUser { get; }

		#endregion


		#region Costructors

		public FloorPlanInfoList(bool withAccessableUser)
		{
			WithAccessableUser = withAccessableUser;
		}

		#endregion


		#region Initialize/Refresh/Clear

		public void Initialize()
		{
			// Clearing the positions first means the service is asked with null positions and a
			// later Refresh always refetches.
			Latlngs = null;
			Initialize(Program.Viewer.Service.GetFloorPlanInfos(WithAccessableUser, Latlngs));
		}

		/// <summary>
		/// Positions are rounded to two decimals and merged when nearly equal; a reload happens
		/// when none are held yet or a new point is missing from the held set, so only losing
		/// points, such as going from {A, B} to {A}, keeps the current plans.
		/// </summary>
		public void Refresh(IList<AndonMachine> mcs)
		{
			var latlngs = new List<LatLng>();
			foreach (var mc in mcs)
			{
				var latlng = new LatLng(mc.Pin.Latitude.Round(2), mc.Pin.Longitude.Round(2));
				if (latlngs.Any(x => x.NearlyEquals(latlng)).Not()) latlngs.Add(latlng);
			}
			var refreshed = Latlngs == null;
			if (Latlngs != null)
			{
				foreach (var latlng in latlngs)
				{
					if (Latlngs.Any(x => x.NearlyEquals(latlng)).Not()) refreshed = true;
				}
			}
			if (refreshed.Not()) return;

			Latlngs = latlngs;
			Initialize(Program.Viewer.Service.GetFloorPlanInfos(WithAccessableUser, Latlngs));
		}

		/// <summary>Holds the plans given in place of those held (the area read stays)</summary>
		public void Initialize(IEnumerable<FloorPlanInfo> infos)
		{
			base.Clear();
			AddRange(infos);
		}

		public new void Clear()
		{
			base.Clear();
			Latlngs = null;
		}

		#endregion
	}
}

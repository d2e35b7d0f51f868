using Ralvero.Common.UI;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
    /// <summary>
    /// Places a floor plan on the andon's map. The server's FloorPlanInfo (068's contract) carries no image or place in
    /// this tree yet, so there is nothing to place: the floor plans are the andon plug-in's (025) part.
    /// </summary>
    internal static class FloorPlanMixIn
    {
        public static void AddFloorPlan(this MapView map, GalleVio.FloorPlanInfo info)
        {
        }
    }
}

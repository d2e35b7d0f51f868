/*
 * Holds the shared resource-string lookup built once from the FanucLib resource manager.
 */
using Ralvero.Common;
using EvlaTix.FanucLib.Resources;

namespace EvlaTix.FanucLib
{
    public static class FanucApp
    {
        static FanucApp()
        {
            ResStr = new ResString( CommonResString.ResourceManager);
        }

        public static ResString ResStr { get; }
    }
}

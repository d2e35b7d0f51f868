using Ralvero.Valvario.KMC.Plugin;

namespace EvlaTix.ToolConsultingPlugin
{
	/// <summary>What the plug-in's screens use of the viewer: its server and its name (the message boxes' title)</summary>
	internal static class App
	{
		public static IWebService Service => KMLib.Plugin.PluginHost.Service;

		public static string Name => ViewerPluginBase.Program.Name;

		public static bool IsDesignMode => KMLib.App.IsDesignMode;
	}
}

using System;
using System.Collections.Generic;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.ToolConsultingPlugin
{
	/// <summary>
	/// What the plug-in calls of the viewer that IViewer (KMLib) does not name: the viewer's own public method is called
	/// by its name.
	/// </summary>
	static class ViewerMixIn
	{
		/// <summary>The torque curve's form: the viewer has none yet, so this fails with its message</summary>
		public static DialogResult ShowAxisTorqueCharaForm(this IViewer viewer, List<AxisTorqueChara> axisCharas, bool isEditMode = false) =>
			(DialogResult)Call(viewer, nameof(ShowAxisTorqueCharaForm), axisCharas, isEditMode, true);

		static object Call(IViewer viewer, string name, params object[] args)
		{
			var method = viewer.GetType().GetMethod(name) ?? throw new NotSupportedException($"The viewer offers no {name}.");
			return method.Invoke(viewer, args);
		}
	}
}

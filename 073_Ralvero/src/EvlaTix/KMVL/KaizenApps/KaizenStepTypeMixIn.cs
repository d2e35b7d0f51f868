/*
 * Extension helpers over KaizenStepType. The step number and default next step come from
 * per-member metadata in a shared EnumInfo, and the remaining tests are fixed switches or member
 * lists.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMVL.KaizenApps
{
	public static class KaizenStepTypeMixIn
	{
		/// <summary>
		/// Built once and shared by every call.
		/// </summary>
		private static EnumInfo<KaizenStepType> Info { get; } = new EnumInfo<KaizenStepType>();

		public static List<KaizenStepType> GetAll() => Info.GetAll().ToList();
		/// <summary>
		/// Reads the "StepNo" value stored for the member in the enum metadata.
		/// </summary>
		public static int GetStepNo(this KaizenStepType type) => Info[type].GetValue<int>("StepNo");
		public static KaizenStepType GetDefaultNextStep(this KaizenStepType type) => Info[type].GetValue<KaizenStepType>("DefaultNextStep");

		/// <summary>
		/// True only for Step0, Step1 and Step2A. Every listed member is handled, and any other
		/// value throws, so a new step must be added here.
		/// </summary>
		public static bool IsLineSelection(this KaizenStepType type)
		{
			switch (type) {
				case KaizenStepType.Step0:
				case KaizenStepType.Step1:
				case KaizenStepType.Step2A:
					return true;
				case KaizenStepType.None:
				case KaizenStepType.Step2B:
				case KaizenStepType.Step2C:
				case KaizenStepType.Step3:
				case KaizenStepType.Step3P:
				case KaizenStepType.Step2_StopWorkTime:
				case KaizenStepType.Step2_StopWorkTimeDet:
				case KaizenStepType.Step2_Potential:
				case KaizenStepType.Step3_WelderAlarm:
					return false;
				default:
					throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		/// <summary>
		/// Step2_Potential counts as a Step2B step here.
		/// </summary>
		public static bool IsStep2BType(this KaizenStepType type)
		{
			return type.EqualsAny(KaizenStepType.Step2B, KaizenStepType.Step2_Potential);
		}

		/// <summary>
		/// Step2A returns true here and in IsLineSelection, and None returns false in both. Apart
		/// from those two, the results are the reverse of IsLineSelection.
		/// </summary>
		public static bool VisibleSelectedInfo(this KaizenStepType type)
		{
			switch (type) {
				case KaizenStepType.Step0:
				case KaizenStepType.Step1:
				case KaizenStepType.None:
					return false;
				case KaizenStepType.Step2A:
				case KaizenStepType.Step2B:
				case KaizenStepType.Step2C:
				case KaizenStepType.Step3:
				case KaizenStepType.Step3P:
				case KaizenStepType.Step2_StopWorkTime:
				case KaizenStepType.Step2_StopWorkTimeDet:
				case KaizenStepType.Step2_Potential:
				case KaizenStepType.Step3_WelderAlarm:
					return true;
				default:
					throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		/// <summary>
		/// Step0, Step1, None and both StopWorkTime steps are excluded. Unlike the switches above,
		/// an unlisted member returns false instead of throwing.
		/// </summary>
		public static bool SupportsOutputShortcut(this KaizenStepType type)
		{
			return type.EqualsAny(KaizenStepType.Step2A, KaizenStepType.Step2B, KaizenStepType.Step2C,
				KaizenStepType.Step3, KaizenStepType.Step3P, KaizenStepType.Step2_Potential, KaizenStepType.Step3_WelderAlarm);
		}
	}
}

/*
 * Extension methods that read per-value metadata for MotorPulseStatusType from one shared EnumInfo
 * instance. A value that is not listed in that metadata counts as stopped and as neither moving
 * nor waiting, and its name falls back to ToString.
 */
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
	public static class MotorPulseStatusTypeMixIn {
		public static string Name(this MotorPulseStatusType type) {
			if (Info.GetAll().Contains(type))
				return Info[type].GetValue<string>("Name");
			return type.ToString();
		}

		public static bool IsStop(this MotorPulseStatusType type) {
			return Info.GetAll().Contains(type) == false || Info[type].GetValue<bool>("IsStop");
		}

		public static bool IsMove(this MotorPulseStatusType type) {
			return Info.GetAll().Contains(type) && Info[type].GetValue<bool>("IsMove");
		}

		public static bool IsWait(this MotorPulseStatusType type) {
			return Info.GetAll().Contains(type) && Info[type].GetValue<bool>("IsWait");
		}

		private static EnumInfo<MotorPulseStatusType> Info { get; } = new EnumInfo<MotorPulseStatusType>();
	}
}

/*
 * Extension methods that classify MotorStopStatusType values. Only Move counts as moving, so every
 * other value, including Finish, alarms and limits, counts as stopped. The other checks group
 * command stops and limit stops. Names come from EnumInfo metadata and fall back to ToString for
 * unlisted values.
 */
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
	public static class MotorStopStatusTypeMixIn {
		public static string Name(this MotorStopStatusType type) {
			if (Info.GetAll().Contains(type))
				return Info[type].GetValue<string>("Name");
			return type.ToString();
		}

		public static bool IsStop(this MotorStopStatusType type) {
			return type.IsMove().Not();
		}

		public static bool IsMove(this MotorStopStatusType type) {
			return type == MotorStopStatusType.Move;
		}

		public static bool IsCommand(this MotorStopStatusType type) {
			return type.EqualsAny(MotorStopStatusType.StopCommand, MotorStopStatusType.StopDecCommand);
		}

		public static bool IsAlarm(this MotorStopStatusType type) {
			return type.EqualsAny(MotorStopStatusType.AlarmOn);
		}

		public static bool IsLimit(this MotorStopStatusType type) {
			return type.EqualsAny(MotorStopStatusType.PlusLimitOn, MotorStopStatusType.MinusLimitOn);
		}

		private static EnumInfo<MotorStopStatusType> Info { get; } = new EnumInfo<MotorStopStatusType>();
	}
}

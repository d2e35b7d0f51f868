/*
 * Converts between single characters and ApcAtcModalType values in both directions, and lists
 * every value through a shared enum helper.
 */
namespace EvlaTix.KML {
	using Ralvero.Common.Data;
	using System.Collections.Generic;

	#region EnumClass ApcAtcModalTypeMixin
	public static class ApcAtcModalTypeMixin {
		#region Public method
		public static ApcAtcModalType CharToType(this char typeChar) {
			switch (typeChar) {
				case 'M':
					return ApcAtcModalType.M;
				// Any other character maps to None, including lowercase 'm'.
				default:
					return ApcAtcModalType.None;
			}
		}

		public static List<ApcAtcModalType> GetAll() {
			return EnumMixIn.GetAll<ApcAtcModalType>();
		}

		public static string Key(this ApcAtcModalType type) {
			switch (type) {
				case ApcAtcModalType.M:
					return "M";
				case ApcAtcModalType.None:
					// None's key is a single space, which CharToType turns back into None.
					return " ";
				default:
					throw new System.ArgumentOutOfRangeException(nameof(type));
			}
		}
		#endregion
	} 
	#endregion
}

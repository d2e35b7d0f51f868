/*
 * Lists the supported currencies and gives each one a display name from the plugin's resource
 * strings.
 */
namespace EvlaTix.PowerTransitionPlugin
{	using System;
	using System.Collections.Generic;
	using Ralvero.Common;
	using Ralvero.Common.Data;

	public enum CurrencyType
	{
		JPY, USD, EUR,
		CNY, GBP, IDR, INR, THB
	}

	public static class CurrencyTypeMixin
	{
		public static List<CurrencyType> GetAll() => EnumMixIn.GetAll<CurrencyType>();

		/// <summary>
		/// Maps each currency to resource number 1 to 8 in enum order. Any value outside the eight
		/// members throws, so a new member needs its own case and resource entry.
		/// </summary>
		public static string Name(this CurrencyType type)
		{
			switch (type)
			{
				case CurrencyType.JPY:	return ResStr(01);
				case CurrencyType.USD:	return ResStr(02);
				case CurrencyType.EUR:	return ResStr(03);
				case CurrencyType.CNY:	return ResStr(04);
				case CurrencyType.GBP:	return ResStr(05);
				case CurrencyType.IDR:	return ResStr(06);
				case CurrencyType.INR:	return ResStr(07);
				case CurrencyType.THB:	return ResStr(08);
				default:				throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CurrencyType), no);
	}
}

using GalleVio.SqlServerModel;

namespace EvlaTix.MachineToolsGroupingPlugin
{
	public class SearchPartsNums : PartsNums
	{
		public string SearchNum { get; private set; }
		public string KeyNum { get => PartsNum.ToPlainPartsNum(); }

		public static SearchPartsNums Create(PartsNums src)
		{
			var o = new SearchPartsNums()
			{
				PartsNum = src.PartsNum,
				PartsName = src.PartsName,
				UpdateDate = src.UpdateDate,
			};
			// Uses the converted number only when validation flags it as hyphenated, and otherwise
			// keeps the source number.
			o.SearchNum = src.PartsNum.ValidatePartsNum() is ( string pr, true )? pr: src.PartsNum ;
			return o;
		}
	}
}

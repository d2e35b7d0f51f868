using Ralvero.Common.Data;

namespace EvlaTix.Parts3DDatabase
{
	/// <summary>One part number's name and material as the parts info workbook gives them</summary>
	class PartsInfoForExcel
	{
		public string PartsNum { get; set; } = "";

		public string PartsName { get; set; } = "";

		public string Material { get; set; } = "";

		/// <summary>Both the name and the material are read, so later rows of the same part number change nothing</summary>
		public bool DataIsComp => PartsName.IsNullOrEmpty().Not() && Material.IsNullOrEmpty().Not();
	}
}

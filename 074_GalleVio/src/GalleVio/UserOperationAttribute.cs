using System;

namespace GalleVio
{
	/// <summary>
	/// Declares a user operation screen; Order defaults to int.MaxValue so screens without an order
	/// are placed after all ordered ones.
	/// </summary>
	public class UserOperationAttribute : Attribute
	{
		/// <summary>
		/// 呼び出し順
		/// </summary>
		public int Order { get; set; } = int.MaxValue;

		/// <summary>
		/// フォーム名
		/// </summary>
		public string Name { get; set; } = "";

		/// <summary>
		/// 設備IDを対象とするか
		/// </summary>
		public bool IsMcId { get; set; }
	}
}

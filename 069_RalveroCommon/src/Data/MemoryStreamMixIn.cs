using System.Linq;
using System.IO;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// MemoryStreamに関する拡張メソッドを集めたクラス
	/// </summary>
	public static class MemoryStreamMixIn
	{
		/// <summary>
		/// MemoryStreamを別インスタンスに複製する
		/// </summary>
		/// <param name="ms">複製したいMemoryStream</param>
		/// <returns></returns>
		public static MemoryStream Clone(this MemoryStream ms)
		{
			// Copies the whole buffer, whatever the Position; the copy starts at Position 0.
			return new MemoryStream(ms.ToArray());
		}
	}
}

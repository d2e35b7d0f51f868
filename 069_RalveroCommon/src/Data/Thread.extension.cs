/*
 * Sets a thread's name only when it has none, and ignores any exception the assignment throws.
 */
using System.Threading;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// スレッド関連
	/// </summary>
	public static class ThreadMixIn
	{
		/// <summary>
		/// Thread名を設定する。
		/// ただし、既に設定されていた場合や、設定時例外が出る場合は設定しない
		/// </summary>
		public static void SetName(this Thread thread, string name)
		{
			try
			{
				if (thread.Name != null)
				{
					return;
				}
				thread.Name = name;
			}
			catch
			{
			}
		}
	}
}

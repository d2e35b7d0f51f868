using System;
using System.IO;

namespace Ralvero.Common.Data {
	public static class SpecialFolderMixIn {
		/// <summary>
		/// DirectoryInfoに変換する
		/// </summary>
		/// <param name="item"></param>
		/// <returns></returns>
		public static DirectoryInfo Dir( this Environment.SpecialFolder item ) {
			// An empty path for a folder absent on this system passes straight on to ToDir.
			return Path( item ).ToDir();
		}
		/// <summary>
		/// ディレクトリ名を取得する
		/// </summary>
		/// <param name="item"></param>
		/// <returns></returns>
		public static string Path( this Environment.SpecialFolder item ) {
			// Returns an empty string when the folder does not exist on this system.
			return Environment.GetFolderPath( item );
		}
	}
}

using System;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common
{
	/// <summary>
	/// *Default.ini
	/// 会社ごとの後付けシステム設定ファイル
	/// 
	/// *+.ini
	/// 工程ごとの追加システム設定ファイルのみ。
	/// 便宜上つけたに過ぎないため、
	/// これのみでは一切動かない。
	/// </summary>
	public static class AdditionIni
	{
		public static bool Join(IniBase ini)
		{
			try
			{
				// A null ini or a bad path gives false instead of an exception.
				return Join(ini, Path.GetDirectoryName(ini.FilePath));
			}
			catch
			{
				return false;
			}
		}

		/// <summary>
		/// 追加INI情報をINI値上書きする。
		/// INIファイルの値は、上書きされていなければ有効である。
		/// </summary>
		public static bool Join(IniBase ini, string folder)
		{
			string prevSection = "";
			string prevSubKey = "";

			try
			{
				// Saved so the Join calls cannot leave the caller's section and subkey changed.
				prevSection = ini.Section;
				prevSubKey = ini.SubKey;

				// Default goes first and the addition file second, so the addition's values win.
				if (File.Exists(GetDefaultIniPath(ini, folder)))
				{
					Log.Add(StringMixIn.FormatStr("AdditionIni.Join {0}", GetDefaultIniPath(ini, folder)), false);
					// The flag is true only for the default file, which changes how IniBase.Join
					// merges it.
					if (IniBase.Join(ini, GetDefaultIni(ini, folder), true) == false)
						return false;
				}

				if (File.Exists(GetAdditionIniPath(ini, folder)))
				{
					Log.Add(StringMixIn.FormatStr("AdditionIni.Join {0}", GetAdditionIniPath(ini, folder)), false);
					if (IniBase.Join(ini, GetAdditionIni(ini, folder), false) == false)
						return false;
				}

				return true;
			}
			catch
			{
				return false;
			}
			finally
			{
				if (ini != null)

				{
					// Restored on every path, including failure and exceptions.
					ini.Section = prevSection;
					ini.SubKey = prevSubKey;
				}
			}
		}

		public static string GetAdditionIniPath(IniBase ini, string folder)
		{
			return folder + "\\" + Path.GetFileNameWithoutExtension(ini.FilePath) + "+" + Path.GetExtension(ini.FilePath);
		}

		public static string GetDefaultIniPath(IniBase ini, string folder)
		{
			return folder + "\\" + Path.GetFileNameWithoutExtension(ini.FilePath) + "Default" + Path.GetExtension(ini.FilePath);
		}

		public static IniBase GetAdditionIni(IniBase ini, string folder)
		{
			// The ini type must have a public constructor that takes a single path string.
			return (IniBase)Activator.CreateInstance(ini.GetType(), GetAdditionIniPath(ini, folder));
		}

		public static IniBase GetDefaultIni(IniBase ini, string folder)
		{
			return (IniBase)Activator.CreateInstance(ini.GetType(), GetDefaultIniPath(ini, folder));
		}
	}
}

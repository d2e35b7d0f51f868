/*
 * Builds absolute paths to files that sit in the same folder as the entry executable: the log, the
 * axis dump, the robot CSV, ITL setting files and the app config. Each path method takes
 * GetEXEFolder, appends a file name from Consts or from the caller, and normalises it through
 * FileInfo.FullName. GetITLSettingFileList lists matching setting files in that folder and returns
 * only their names, not full paths.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Reflection;

namespace SysaDex
{
    public class FileUtil
    {
		/// <summary>
		/// EXEのファイル名(拡張子抜き)
		/// </summary>
		public static string GetEXEName()
		{
			// Uses the entry assembly name, so the result follows the running executable rather
			// than this library.
			AssemblyName assemblyName        = Assembly.GetEntryAssembly().GetName();
			return assemblyName.Name;
		}

		/// <summary>
		/// EXEファイルのディレクトリを取得する
		/// </summary>
		public static string GetEXEFolder()
		{
			Assembly                 thisApp          = Assembly.GetEntryAssembly();
			FileInfo                 file             = new FileInfo(thisApp.Location);
			// The folder comes from the assembly's Location, so every path built below lands
			// beside the executable no matter what the current directory is.
			return file.Directory.ToString();
		}

		/// <summary>
		/// ログファイルのパス(EXEファイルのディレクトリ/output.log)を取得する
		/// </summary>
		public static string GetLogFilePath()
		{
			string folder                    = FileUtil.GetEXEFolder();
			return new FileInfo(folder + Path.DirectorySeparatorChar + Consts.LogFileName).FullName.ToString();
		}

		/// <summary>
		/// 軸ダンプファイルのパス(EXEファイルのディレクトリ/DebugAxis.csv)を取得する
		/// </summary>
		public static string GetLogDumpAxisFilePath()
		{
			string folder                    = FileUtil.GetEXEFolder();
			return new FileInfo(folder + Path.DirectorySeparatorChar + Consts.LogDumpAxisFileName).FullName.ToString();
		}

		/// <summary>
		/// ロボット定義CSVファイルのパス(EXEファイルのディレクトリ/robot.csv)を取得する
		/// </summary>
		public static string GetRobotCSVFilePath()
		{
			string folder                    = FileUtil.GetEXEFolder();
			return new FileInfo(folder + Path.DirectorySeparatorChar + Consts.RobotCSVFileName).FullName.ToString();
		}

		/// <summary>
		/// ITL設定ファイルのパス(EXEファイルのディレクトリ/itl_xxx.ini)を取得する
		/// </summary>
		public static string GetITLSettingFilePath(string itlFileName)
		{
			string folder                    = FileUtil.GetEXEFolder();
			// Passing a bare name such as an entry from GetITLSettingFileList resolves it inside
			// the executable folder.
			return new FileInfo(folder + Path.DirectorySeparatorChar + itlFileName).FullName.ToString();
		}

	    /// <summary>
		/// EXEファイルのディレクトリにあるITL_SETTING.INIから始まり.のついたファイルを全て返す
	    /// </summary>
	    public static List<string> GetITLSettingFileList()
	    {
	        List<string> result = new List<string>();
	
	        try
	        {
		        string folder                    = FileUtil.GetEXEFolder();
	
				// ディレクトリを取得
				DirectoryInfo di = new DirectoryInfo(folder);
	
				// 指定したディレクトリ直下にある設定ファイルを取得
				string pattern					 = Consts.ITLSettingFile + ".*";
				// Matches only names that start with Consts.ITLSettingFile followed by a dot and
				// any extension, searching only the top level of the folder.
				FileInfo[] files                 = di.GetFiles(pattern, SearchOption.TopDirectoryOnly);
	
				// nullでなければ繰り返し。
				// nullというのは、上のGetFilesメソッドの結果、該当するファイルがないとき
				if(files != null)
				{
	
					// 検索したファイル分、繰り返し。
					foreach(FileInfo file in files)
					{
	
						// 結果を返す配列に、ファイル名を追加。
			            result.Add(file.Name);
					}
				}
	        }
	        catch (Exception)
	        {
	        }
	
			// 配列を返します
			return result;
	    }

        /// <summary>
        /// アプリケーション設定ファイルのパス(EXEファイルのディレクトリの拡張子がconfのファイル)を取得する
        /// </summary>
        public static string GetAppConfFilePath()
        {
            AssemblyName assemblyName = Assembly.GetEntryAssembly().GetName();
            string name_without_ext = assemblyName.Name;
            string folder = FileUtil.GetEXEFolder();
            // Same base name as GetEXEName with ".conf" appended, placed in the executable folder.
            return new FileInfo(folder + Path.DirectorySeparatorChar + name_without_ext + ".conf").FullName.ToString();
        }
	}
}

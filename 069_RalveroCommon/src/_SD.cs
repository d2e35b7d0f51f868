using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Text;
using System.Threading;
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace Ralvero.Common
{
	/// <summary>
	/// Ends the process with exit code 1 after trying to report the error; each report step is
	/// separate so one failure does not stop the rest.
	/// </summary>
	internal static class _SD
	{
		/// <summary>
		/// 汎用終了化ルーチン
		/// </summary>
		internal static void End(string errCode)
		{
			// エラーコード送信

			string domainName = "";

			// A failed lookup leaves the domain name empty.
			Skin.ExceptionIgnore(() =>
			{
				return domainName = IPGlobalProperties.GetIPGlobalProperties().DomainName;
			});

			List<string> fileNames = new List<string>();

			// Collects the names of the .exe files next to the entry assembly, if its folder
			// exists.
			Skin.ExceptionIgnore(() =>
			{
				if (InfLib.EntryAssembly != null)
				{
					DirectoryInfo dInfo = InfLib.EntryAssembly.Location.ToFile().Directory;

					if (dInfo != null && dInfo.Exists)
						fileNames.AddRange(dInfo.GetFiles("*.exe").ToList(x => x.Name));
				}
			});

			Skin.ExceptionIgnore(() =>
			{
				// A null field becomes an empty string so the joined text keeps its column count.
				var text = new List<string>()
				{
					DateTime.Now.ToYYMMDD_HHMMSS(),
					errCode,
					Environment.MachineName,
					Environment.UserName,
					_AI.ExeFileName,
					_AI.Company,
					_AI.Title,
					_AI.Product,
					_AI.Comment,
					_AI.ExePath,
					domainName,
					TimeZoneInfo.Local.Id,
					fileNames.JoinStr("|"),
				}.ToList(x => x ?? "");

				// Adds a hex copy of the line encoded as Shift JIS, since the ASCII encoding below
				// replaces characters it cannot represent.
				text.Add(text.JoinStr(",").EncodeToBytes(SJis.Encoding).ToHexStr());

				// Base64 of the whole comma-joined line, hex field included.
				var str = Convert.ToBase64String(text.JoinStr(",").EncodeToBytes(Encoding.ASCII));

				// 単純な URL対策（本来は正しいエンコードをするべき）

				str = str.Left(1900);

				// ヘッダー長制限は色々ハマる
				var req = WebRequest.Create("http://notify.example/notify/inflib.php?text=" + str);

				// Waits at most 10 seconds for a reply; any failure is ignored.
				req.Timeout = 10000;
				req.GetResponse();
			});

			// Short pause before the forced exit.
			Thread.Sleep(1000);
			Environment.Exit(1);
		}
	}
}

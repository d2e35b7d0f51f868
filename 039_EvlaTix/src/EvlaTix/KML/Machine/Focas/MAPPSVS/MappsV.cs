/*
 * Fetches NC program text for a program number from a MAPPS controller through the MappsVs native
 * calls. It punches VPS files into a temp folder and reads the matching file back. GetPg first
 * punches the currently selected VPS file, then the VPS file whose leading digits equal the
 * number, then scans the folder for "<n>.vps", "<n>" or "<n>.nd" in that order. VPS listings are
 * cached for 10 seconds per head mode, and punched files are remembered by name and update date so
 * an unchanged file is not punched again. CheckErr counts connect failures, and after three of
 * them GetPg answers false for five minutes.
 */
using Common = Ralvero.Common;
using EvlaTix.KMLL;
using System;
using EvlaTix.NcLib;
using System.IO;
using System.Collections.Generic;
using EvlaTix.KML.Configs;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.FanucLib;

namespace EvlaTix.KML.Machine.Focas.MAPPSVS
{
    internal static class MappsV
    {
        private static FanucConfig Config { get => Program.Logger.Config.Fanuc; }
        /// <summary>
        /// True only when both the multi-MC flag and the new multi-MC flag are set; it switches
        /// listing to HeadMulti and punching to Rdsn_UdiPunchVpsFile2.
        /// </summary>
        private static bool IsNewMultiSystemMc
        {
            get => Program.Logger.Config.Mc.IsMultiMc && Program.Logger.Config.Mc.NewMultiMcEnabled;
        }
        /// <summary>
        /// Adds one to the configured target number, so a configured 0 becomes system 1, which
        /// GetSystemHeadType maps to Head1.
        /// </summary>
        private static int TargetSystemNo =>
            Program.Logger.Config.Mc.TargetMcSystemNo + 1;

        /// <summary>
        /// Ends with a backslash; GetVpsNcFile joins a file name onto it with Path.Combine to get
        /// the punch target path.
        /// </summary>
        private static string PgFileOutDir { get => Program.Logger.TempDir + @"\MappsVPgs\"; }

        /// <summary>
        /// Buffer filled by Rdsn_UdiGetVpsFileList; only the first RegisteredProgramNumber entries
        /// are read back, and that count must not exceed these 20000 entries.
        /// </summary>
        private static MappsVs.VPSFileList[] VpsList { get; set; } = new MappsVs.VPSFileList[20000];
        private static List<VpsFileInfo> VpsFileListCache { get; set; } = new List<VpsFileInfo>();
        /// <summary>
        /// Starts at the default DateTime, so the first GetVpsFileList call always queries the
        /// controller.
        /// </summary>
        private static DateTime VpsFileListRefreshTime { get; set; } = new DateTime();
        private static TimeSpan VpsFileCacheTime => 10.Sec();
        private static List<VpsFileInfo> VpsFileListCacheForMulti { get; set; } = new List<VpsFileInfo>();
        private static DateTime VpsFileListRefreshTimeForMulti { get; set; } = new DateTime();
        /// <summary>
        /// File name to the info that was last punched; a later punch is skipped while the stored
        /// UpdateDate equals the new one. Keys use the default case-sensitive string comparison.
        /// </summary>
        private static Dictionary<string, VpsFileInfo> PunchVpsList { get; set; } = new Dictionary<string, VpsFileInfo>();


        static MappsV()
        {
            // CreateDirectory does nothing if the folder exists, so the static constructor can run
            // against an existing temp folder.
            Directory.CreateDirectory(PgFileOutDir);
            Directory.CreateDirectory(DebugPgDir);

            // Each buffer entry is initialised before the native list call writes into it.
            VpsList.ForEach((_, i) => i.Init());
        }

        /// <summary>
        /// The ASCII bytes of the configured IP are copied into the IpAddress buffer, and the rest
        /// of the buffer keeps what Init set. The address must fit that buffer or Array.Copy
        /// throws.
        /// </summary>
        private static MappsVs.LoginInfo CreateLoginInfo()
        {
            MappsVs.LoginInfo info = new MappsVs.LoginInfo();
            info.Init();

            var ip = Encoding.ASCII.GetBytes(Config.MappsIpAddress);

            Array.Copy(ip, info.IpAddress, ip.Length);
            info.PortNumber = MappsVs.PortNumberMapps5;
            info.ConnectType = MappsVs.ConnectTypeMapps5;

            return info;
        }

        private static void AddLog(string msg) => EvlaTix.KMLL.Program.AddLog("MappsV", msg, false);
        private static void AddLog(MethodBase method, string msg) => AddLog(method.ImplementationName() + " " + msg);
        private static string DebugPgDir { get => Program.ExePath + @"\MappsDebugPg"; }
        private static bool Debug => Program.Logger.Config.Mc.Debug;
        /// <summary>
        /// Punches the VPS file whose name starts with prgNo's digits. The main list is searched
        /// first. In new multi-MC mode, a miss falls back to the per-system list, and that file is
        /// punched with the system's head. Example: TargetMcSystemNo 1 gives system 2. If "12.vps"
        /// is missing from the HeadMulti list but found in the system list, it is punched with
        /// HEAD2.
        /// </summary>
        private static void GetTargetPrgNoVpsFile(int prgNo)
        {
            List<VpsFileInfo> vpsList = GetVpsFileList();
            var vpsFile = SearchVpsFile(prgNo, vpsList);
            string vpsFileName = vpsFile?.FileName ?? "";

            if (vpsFileName.IsNullOrEmpty() && !IsNewMultiSystemMc)
            {
                return;
            }

            // A file found in the main list is punched with HeadMulti in multi mode and with Head1
            // otherwise.
            MappsVs.HeadType currentHeadType = IsNewMultiSystemMc ? MappsVs.HeadType.HeadMulti : MappsVs.HeadType.Head1;
            if (vpsFileName.IsNullOrEmpty())
            {
                // マルチ系PGの時は歯抜けが発生する可能性がある為最新情報を再取得する。
                if (IsNewMultiSystemMc)
                {
                    List<VpsFileInfo> vpsListForMulti = GetVpsFileListForMulti();
                    var vpsFileForMulti = SearchVpsFile(prgNo, vpsListForMulti);
                    vpsFileName = vpsFileForMulti?.FileName ?? "";

                    if (vpsFileName.IsNullOrEmpty())
                    {
                        return;
                    }

                    currentHeadType = GetSystemHeadType();
                    vpsFile = vpsFileForMulti;
                }
            }

            AddLog($"GetTargetPrgNoVpsFile FileName={vpsFile?.FileName??"null"} TargetHeadType={currentHeadType}");
            GetVpsNcFile(vpsFile, currentHeadType);
        }

        /// <summary>
        /// Returns the first entry whose name is digits followed by ".vps", ignoring case, and
        /// whose digits equal prgNo. "12.VPS" matches 12, but "12.A.VPS" does not match the pattern
        /// at all. Returns null when nothing matches.
        /// </summary>
        private static VpsFileInfo SearchVpsFile(int prgNo, List<VpsFileInfo> vpsList)
        {
            VpsFileInfo vpsFile = null;
            foreach (var vpsInfo in vpsList)
            {
                string vpsFileName = vpsInfo.FileName;
                if (vpsFileName.IsNullOrEmpty())
                {
                    continue;
                }

                Match match = Regex.Match(vpsFileName, @"^(\d*)\.vps", RegexOptions.IgnoreCase);
                if (!match.Success)
                {
                    continue;
                }

                // Names whose digit group does not convert give a negative number and are skipped.
                var currentNo = match.Groups[1].Value.ToInt(-1);

                if (currentNo < 0)
                {
                    continue;
                }

                if (currentNo == prgNo)
                {
                    vpsFile = vpsInfo;
                    break;
                }
            }

            return vpsFile;
        }

        /// <summary>
        /// Looks up the name, ignoring case, in the cached listing. An unlisted name gets a
        /// stand-alone entry dated now, so its date will not equal a stored one and GetVpsNcFile
        /// punches it again.
        /// </summary>
        private static VpsFileInfo GetTargetVpsInfoFromVpsName(string vpsName)
        {
            var target =
                GetVpsFileList()
                .FirstOrDefault(x => x.FileName.EqualsIgnoreCase(vpsName))
                ;

            if (target is null)
            {
                target = new VpsFileInfo{FileName = vpsName, UpdateDate = DateTime.Now};
            }

            return target;
        }
        
        /// <summary>
        /// Returns false and leaves prgs null for prgNo -1, while the five-minute connection limit
        /// is running, or when no candidate file exists. Otherwise prgs holds every line of the
        /// first candidate found.
        /// </summary>
        public static bool GetPg(out string[] prgs, int prgNo)
        {
            prgs = null;

            if (-1 == prgNo)
            {
                return false;
            }
            else if (DateTime.Now - ConnectionLimitStartDate <= ConnectionLimitSpan)
            {
                return false;
            }

            // Candidates in priority order; for 140 these are "140.vps", "140" and "140.nd".
            var targetFileNames = new List<string>()
            {
                string.Format("{0}.vps", prgNo),
                string.Format("{0}", prgNo),
                string.Format("{0}.nd", prgNo),
            };

            AddLog(Current.Method, "target=" + targetFileNames.JoinStr(","));                

            // まずは選択中のVPSファイルを読む
            GetVpsNcFile(GetTargetVpsInfoFromVpsName(GetSelectedVpsFile()));

            // 次に対象のプログラムを読む
            GetTargetPrgNoVpsFile(prgNo);

            // 残りのファイルを読む
            var prgFiles = 
                Directory.GetFiles(PgFileOutDir)
                .Select(x => x.ToFile())
                .ToList()
                ;

            // The folder is never emptied here, so files punched by earlier calls also count as
            // candidates, with the write time logged for each.
            AddLog(Current.Method, "files=" +
                prgFiles.Select(x => x.Name + ":" + x.LastWriteTime.ToYYMMDD_HHMMSS(false)).JoinStr(",")
                );

            string targetFile = "";
            // The first candidate present wins, and names are compared ignoring case.
            foreach (var targetFileName in targetFileNames)
            {    
                var targetFileInfo =
                    prgFiles.FirstOrDefault(x => x.Name.EqualsIgnoreCase(targetFileName))
                    ;
                if (targetFileInfo != null)
                {
                    targetFile = targetFileInfo.FullName;
                    break;
                }
            }
 
            AddLog(Current.Method, new { targetFile }.GetDump());
 
            if (targetFile.IsNullOrEmpty())
            {
                return false;
            }

            // File.ReadAllLines decodes with its default encoding handling, not the ASCII used for
            // names.
            var dt = File.ReadAllLines(targetFile);
            prgs = dt;

            AddLog(Current.Method, $"Comp target={targetFileNames.JoinStr(",")} prgsCount={prgs.Length}");

            return true;
        }

        /// <summary>
        /// Refreshes and logs the listing, subject to the same 10-second cache.
        /// </summary>
        public static void GetVpsFileListForDebug()
        {
            GetVpsFileList();
        }
        
        /// <summary>
        /// Inside the 10-second window a copy of the cache is returned, so callers cannot change
        /// it. The refresh time is only set after the list call returns, so a failed query is
        /// retried on the next call.
        /// </summary>
        private static List<VpsFileInfo> GetVpsFileList()
        {
            // 前回の取得から一定時間以内の場合は前回の結果を返して指定時間の間は
            // アクセスを行わない事で向こうのバグで動かなくなることを防止する。
            if (DateTime.Now - VpsFileListRefreshTime <= VpsFileCacheTime)
            {
                var r = VpsFileListCache.ToList();
                AddLog($"Rdsn_UdiGetVpsFileList FromCache NameCount={r.Count}");
                return r;
            }

            var result = UdiGetVpsFileList(headType: IsNewMultiSystemMc ? MappsVs.HeadType.HeadMulti : MappsVs.HeadType.Head1);
            AddLog("Rdsn_UdiGetVpsFileList FileNames=" + result.Select(x => $"[{x.FileName}_{x.UpdateDate}]").JoinStr(","));
            VpsFileListCache = result.ToList();
            VpsFileListRefreshTime = DateTime.Now;

            return result;
        }

        /// <summary>
        /// Outside Debug, the native call fills the shared VpsList buffer. Names and dates are
        /// decoded from ASCII, trailing nulls are removed, and blank names are skipped. Debug
        /// builds a fake list from two entries per index, "i.VPS" and "i.A.VPS", for a count given
        /// by GetRandom(10, 15).
        /// </summary>
        private static List<VpsFileInfo> UdiGetVpsFileList(MappsVs.HeadType headType)
        {
            var loginInfo = CreateLoginInfo();
            MappsVs.ErrInfo errInfo = new MappsVs.ErrInfo();
            MappsVs.NcPrgListInfo prgListInfo = new MappsVs.NcPrgListInfo();

            var ret = new List<VpsFileInfo>();

            if (!Debug)
            {
                if (!CheckErr(MappsVs.Rdsn_UdiGetVpsFileList(ref loginInfo, ref errInfo, headType, VpsList, ref prgListInfo), errInfo,
                    $"Rdsn_UdiGetVpsFileList {headType}"))
                {
                    Program.ThrowException();
                }
                AddLog($"Rdsn_UdiGetVpsFileList RegisteredProgramNumber={prgListInfo.RegisteredProgramNumber} head={headType}");

                for (int i = 0; i < prgListInfo.RegisteredProgramNumber; i++)
                {
                    var vps = VpsList[i];
                    var name = Encoding.ASCII.GetString(vps.FileName).DeleteNullBack().Trim();
                    var dateStr = Encoding.ASCII.GetString(vps.UpdateDate).DeleteNullBack().Trim();


                    if (!name.IsNullOrEmpty())
                    {
                        // A date that does not parse is stored as the default DateTime. Because
                        // that value is equal every time, such a file is punched only once per
                        // name.
                        var isSuccess = DateTime.TryParse(dateStr, out var updateDate);
                        if (!isSuccess)
                        {
                            updateDate = default(DateTime);
                            AddLog($"Rdsn_UdiGetVpsFileList Name={name} DateStr={dateStr}");
                        }

                        ret.Add(new VpsFileInfo { FileName = name, UpdateDate = updateDate });
                    }
                }
            }
            else
            {
                var cnt = Common.Utils.GetRandom(10, 15);
                for (int i = 0; i < cnt; ++i)
                {
                    // Dates are cut to midnight a month back, so repeated debug listings on one
                    // day keep equal dates and the punch cache skips them.
                    ret.Add(new VpsFileInfo { FileName = $"{i}.VPS", UpdateDate = DateTime.Now.AddMonths(-1).Date });
                    ret.Add(new VpsFileInfo { FileName = $"{i}.A.VPS", UpdateDate = DateTime.Now.AddMonths(-1).Date });
                }
            }
            return ret;
        }

        /// <summary>
        /// System 1 to 3 map to their own heads; any other number, such as 4 from a configured 3,
        /// falls to HeadMulti.
        /// </summary>
        private static MappsVs.HeadType GetSystemHeadType()
        {
            switch (TargetSystemNo)
            {
                case 1:
                    return MappsVs.HeadType.Head1;
                case 2:
                    return MappsVs.HeadType.HEAD2;
                case 3:
                    return MappsVs.HeadType.HEAD3;
                default:
                    return MappsVs.HeadType.HeadMulti;
            }
        }

        /// <summary>
        /// Keeps a separate cache and refresh time, so a per-system listing never overwrites the
        /// HeadMulti listing used by GetVpsFileList.
        /// </summary>
        private static List<VpsFileInfo> GetVpsFileListForMulti()
        {
            // 前回の取得から一定時間以内の場合は前回の結果を返して指定時間の間は
            // アクセスを行わない事で向こうのバグで動かなくなることを防止する。
            if (DateTime.Now - VpsFileListRefreshTimeForMulti <= VpsFileCacheTime)
            {
                var r = VpsFileListCacheForMulti.ToList();
                AddLog($"GetVpsFileListForMulti FromCache NameCount={r.Count}");
                return r;
            }

            var result = UdiGetVpsFileList(GetSystemHeadType());
            AddLog("Rdsn_UdiGetVpsFileListForMulti FileNames=" + result.Select(x => $"[{x.FileName}_{x.UpdateDate}]").JoinStr(","));
            VpsFileListCacheForMulti = result.ToList();
            VpsFileListRefreshTimeForMulti = DateTime.Now;

            return result;
        }
        
        /// <summary>
        /// Debug returns a fixed name. Otherwise the native call writes the selected name into a
        /// 256-byte buffer passed through its first element; the raw bytes are logged as hex before
        /// trailing nulls are removed.
        /// </summary>
        private static string GetSelectedVpsFile()
        {
            if (Debug)
            {
                return "140.vps";
            }
            
            MappsVs.LoginInfo info = CreateLoginInfo();
            MappsVs.ErrInfo errInfo = new MappsVs.ErrInfo();

            var vpsName = new byte[256];
            var headType = IsNewMultiSystemMc ? MappsVs.HeadType.HeadMulti : MappsVs.HeadType.Head1;

            if (!CheckErr(MappsVs.Rdsn_UdiGetSelectedVpsFile(ref info, ref errInfo, headType, ref vpsName[0]), errInfo,
                $"Rdsn_UdiGetSelectedVpsFile Head={headType}"))
            {
                Program.ThrowException();
            }
            AddLog($"Rdsn_UdiGetSelectedVpsFile Head={headType} FileNameByte={vpsName.ToHexStr()}");
            
            var ret = Encoding.ASCII.GetString(vpsName).DeleteNullBack().Trim();
            
            AddLog($"Rdsn_UdiGetSelectedVpsFile Head={headType} FileName={ret}");

            return ret;
        }

        /// <summary>
        /// Punches one VPS file into PgFileOutDir unless the same name and date were punched
        /// before. In new multi-MC mode it calls Rdsn_UdiPunchVpsFile2 with the given head and the
        /// system number. Otherwise it always uses Rdsn_UdiPunchVpsFile with Head1 and ignores
        /// headType. targetVpsFile must not be null.
        /// </summary>
        private static void GetVpsNcFile(VpsFileInfo targetVpsFile, MappsVs.HeadType headType = MappsVs.HeadType.HeadMulti)
        {
            try
            {
                if(PunchVpsList.TryGetValue(targetVpsFile.FileName, out VpsFileInfo vps))
                {
                    var pre = vps.UpdateDate;
                    var now = targetVpsFile.UpdateDate;

                    if (pre == now)
                    {
                        AddLog($"GetVpsNcFile Skip PunchVpsList FileName={targetVpsFile.FileName} UpdateDate={now}");
                        return;
                    }

                    AddLog($"GetVpsNcFile Update PunchVpsList FileName={targetVpsFile.FileName} Date={now},{pre}");
                }

                MappsVs.LoginInfo info = CreateLoginInfo();
                MappsVs.ErrInfo errInfo = new MappsVs.ErrInfo();

                // 送信ファイル名
                var fileName = targetVpsFile.FileName;
                // The name and its null terminator must fit in 256 bytes, or Array.Copy throws;
                // the same holds for the output path below.
                var fileNameArray = new byte[256];
                var fileNameBytes = Encoding.ASCII.GetBytes(fileName + "\0");
                Array.Copy(fileNameBytes, fileNameArray, fileNameBytes.Length);

                var outDirArray = new byte[256];
                // The output path is the full file path inside PgFileOutDir, named after the VPS
                // file.
                var outDir = Path.Combine(PgFileOutDir, fileName);
                var outDirBytes = Encoding.ASCII.GetBytes(outDir + "\0");
                Array.Copy(outDirBytes, outDirArray, outDirBytes.Length);

                AddLog($"DO Rdsn_UdiPunchVpsFile GetNcPg targetVps={fileName} VpsDate={targetVpsFile.UpdateDate} PgFileOutDir={outDir} SystemNo={TargetSystemNo} Head={headType} IsMulti={IsNewMultiSystemMc}");

                if (!Debug)
                {
                    if (IsNewMultiSystemMc)
                    {
                        if (!CheckErr(MappsVs.Rdsn_UdiPunchVpsFile2(ref info, ref errInfo, headType, (short)(TargetSystemNo), ref fileNameArray[0], ref outDirArray[0], 0), errInfo,
                            $"Rdsn_UdiPunchVpsFile2"))
                        {
                            Program.ThrowException();
                        }
                    }
                    else
                    {
                        if (!CheckErr(MappsVs.Rdsn_UdiPunchVpsFile(ref info, ref errInfo, MappsVs.HeadType.Head1, ref fileNameArray[0], ref outDirArray[0], 0), errInfo,
                            $"Rdsn_UdiPunchVpsFile"))
                        {
                            Program.ThrowException();
                        }
                    }
                }

                // Recorded only after the punch call returns; in Debug the file is recorded even
                // though nothing was written.
                PunchVpsList[targetVpsFile.FileName] = targetVpsFile;

                AddLog("Rdsn_UdiPunchVpsFile GetNcPg End");
            }
            finally
            {
                // The 500 ms pause also runs on the skip path and when an exception leaves the
                // block, so every call spaces out controller access.
                Thread.Sleep(500);
            }
        }
        
        /// <summary>
        /// The name and controller update date of a VPS file; the date decides whether a file is
        /// punched again.
        /// </summary>
        private class VpsFileInfo
        {
            public string FileName { set; get; }
            public DateTime UpdateDate { set; get; }
        }

        /// <summary>
        /// Reset on any successful call, so it counts consecutive failures.
        /// </summary>
        private static int FailedToConnectCounter { get; set; } = 0;
        private static int MaxFailedToConnectCount => 3;
        // 最後に自身でダウンしたと連絡した日付
        private static DateTime ConnectionLimitStartDate { get; set; } = new DateTime();
        // 連絡制限を行う時間。 この時間はダウン連絡を行わない。
        private static TimeSpan ConnectionLimitSpan => 5.Minute();
        /// <summary>
        /// Returns true and clears the failure counter on success. On failure it records an error.
        /// Only RDSNERROR_FAILED_TO_CONNCET with a non-default errInfo counts toward the limit. The
        /// counter is not cleared when the limit starts, so after three failures and a five-minute
        /// wait, one more failure (count 4) restarts the limit at once.
        /// </summary>
        private static bool CheckErr(int apiRet, MappsVs.ErrInfo errInfo, string funcName)
        {
            if (apiRet == ErrCode.RDSNERROR_SUCCESS)
            {
                FailedToConnectCounter = 0;
                return true;
            }

            // An errInfo equal to a fresh one means the call filled in no details, so only the
            // return code is recorded and the failure counter is left alone.
            if (errInfo.Equals(new MappsVs.ErrInfo()))
            {
                Program.SetErr($"MappsV {funcName} APIErr ApiRet{apiRet}");
            }
            else
            {
                Program.SetErr($"MappsV {funcName} APIErr ApiRet[{apiRet}] ApiCode[{errInfo.ApiCode}],ApiRet[{errInfo.ApiRet}],MappsRet[{errInfo.MappsRet}],ComRet[{errInfo.ComRet}]");
                // 通信用オブジェクトが作成できないエラー
                if (apiRet == ErrCode.RDSNERROR_FAILED_TO_CONNCET)
                {
                    FailedToConnectCounter++;
                    Program.AddLog(Current.Method, $"FailedToConnectCounter = {FailedToConnectCounter}", false);

                    if (FailedToConnectCounter >= MaxFailedToConnectCount)
                    {
                        ConnectionLimitStartDate = DateTime.Now;
                    }
                }
            }

            return false;
        }
    }

    public static class ByteArrayMixin
    {
        /// <summary>
        /// Decodes every byte, so embedded nulls stay in the string and bytes above 127 become '?'.
        /// </summary>
        public static string ToAsciiStr(this byte[] values) => Encoding.ASCII.GetString(values);
    }
}

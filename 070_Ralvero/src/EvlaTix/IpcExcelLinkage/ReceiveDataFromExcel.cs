/*
 * Receives text from an Excel-side client over named pipes. First a count is read from one pipe.
 * Then that many connections are accepted on the data pipe, and each is decoded as shift_jis and
 * appended. A count of zero returns the PluginFormClosed marker. A failed timestamp check returns
 * TooAccess. An IOException shows a message and returns an empty string.
 */
using System;
using System.IO;
using System.IO.Pipes;
using System.Text;
using Ralvero.Common.UI;
using static EvlaTix.KMV.Program;

namespace EvlaTix.IpcExcelLinkage
{
    class ReceiveDataFromExcel
    {
        /// <summary>
        /// This limits the count pipe to a single server instance.
        /// </summary>
        const int MaxAllowedServerInstances = 1;
        const int MaxByte = 65526;
        public const string SendRoopTimePipeName = "ReceiveRoopTimes";
        const string ReceiveSearchConditionPipeName = "ReceiveData";
        const string CharacterEncoding = "shift_jis";
        const string PluginFormClosed = "PluginFormClosed";
        const string TooAccess = "TooAccess";
        const string CheckIntervalFileName = "TimestampOfUpdateTimeInterval.txt";
        /// <summary>
        /// The value is in minutes. With 0, a call passes whenever the stored timestamp is earlier
        /// than now.
        /// </summary>
        const int UpdateInterval = 0;

        public static string ReceiveFromExcel()
        {
            try
            {
                var byteList = new byte[MaxByte];
                var receiveText = "";
                var roopTimes = RoopTimes();
                for (var i = 0; i < roopTimes; i++)
                {
                    using (var receivePipe = new NamedPipeServerStream(ReceiveSearchConditionPipeName, PipeDirection.In))
                    {
                        receivePipe.WaitForConnection();
                        var bytes = 0;
                        int read;
                        while (bytes < byteList.Length && (read = receivePipe.Read(byteList, bytes, byteList.Length - bytes)) > 0) bytes += read;
                        receiveText += Encoding.GetEncoding(CharacterEncoding).GetString(byteList, 0, bytes);
                    }
                }
                // This is checked after the loop, so a zero count means the data pipe was never
                // opened.
                if (roopTimes == 0) return PluginFormClosed;
                if (CheckUpdateInterval()) return receiveText;
                return TooAccess;
            }
            catch (IOException)
            {
                MsgBox.Show(GetResString(2));
                return "";
            }
        }
        static int RoopTimes()
        {
            var byteList = new byte[MaxByte];
            using (var receivePipe = new NamedPipeServerStream(SendRoopTimePipeName, PipeDirection.In, MaxAllowedServerInstances))
            {
                receivePipe.WaitForConnection();
                var bytes = receivePipe.Read(byteList, 0, byteList.Length);
                var roopTimes = Encoding.UTF8.GetString(byteList, 0, bytes);
                if (roopTimes == "") return 0;
                int count;
                // Text that is not numeric, or is negative, becomes 0, which the caller reports as
                // PluginFormClosed.
                if (!int.TryParse(roopTimes, out count) || count < 0) return 0;
                return count;
            }
        }
        static bool CheckUpdateInterval()
        {
            var now = DateTime.Now;
            var exeresourcesPath = ExeResourcesPath;
            var fileName = Path.Combine(exeresourcesPath, CheckIntervalFileName);
            if (File.Exists(fileName))
            {
                var tprev = DateTime.Parse(File.ReadAllText(fileName));
                // If the stored time is earlier than now plus the interval, the file is rewritten
                // and the call passes. If it is equal or later, for example after the clock moved
                // back, the file stays as it is and false is returned.
                if (tprev < now.AddMinutes(UpdateInterval)) File.WriteAllText(fileName, now.ToString());
                else return false;
            }
            else
            {
                Directory.CreateDirectory(exeresourcesPath);
                File.WriteAllText(fileName, now.ToString());
            }
            return true;
        }
        static string GetResString(int no, string language = null)
        {
            return IpcExcelLinkageForm.ResString.Get("IpcExcelLinkage", no, language ?? Common.ResString.Language);
        }
    }
}

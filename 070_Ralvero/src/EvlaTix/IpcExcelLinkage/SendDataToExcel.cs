/*
 * Sends text to an Excel-side client over named pipes. The three marker strings are sent only as
 * negative codes on the count pipe, with no data. Any other text is encoded as shift_jis, and its
 * chunk count goes out first. Each chunk of up to ChunkSize bytes then uses its own connection on
 * the data pipe. An IOException shows a message.
 */
using System;
using System.IO;
using System.IO.Pipes;
using System.Text;
using Ralvero.Common.UI;
using static EvlaTix.KMV.Program;

namespace EvlaTix.IpcExcelLinkage
{
    class SendDataToExcel
    {
        const int ChunkSize = 65526;
        const string TooAccess = "TooAccess";
        const string DataExcess = "DataExcess";
        const string NoData = "NoData";
        const string ErrorTypeTooAccess = "-1";
        const string ErrorTypeDataExcess = "-2";
        const string ErrorTypeNoData = "-3";
        const string SendRoopTimePipeName = "SendRoopTimes";
        const string SendDataPipeName = "SendData";
        const string CharacterEncoding = "shift_jis";

        public static void SendToExcel(string text)
        {
            try
            {
                if (text == TooAccess) SendRoopTimes(ErrorTypeTooAccess);
                else if (text == DataExcess) SendRoopTimes(ErrorTypeDataExcess);
                else if (text == NoData) SendRoopTimes(ErrorTypeNoData);
                else
                {
                    var csvByteList = Encoding.GetEncoding(CharacterEncoding).GetBytes(text);
                    // The count goes first so the client knows how many data connections to open.
                    // Empty text sends "0" and skips the loop.
                    SendRoopTimes(CalculateSendCount(csvByteList));
                    for (var i = 0; i < csvByteList.Length; i += ChunkSize)
                    {
                        using (var sendPipe = new NamedPipeServerStream(SendDataPipeName, PipeDirection.Out))
                        {
                            sendPipe.WaitForConnection();
                            var remaining = csvByteList.Length - i;
                            // For 150000 bytes, the chunks are 65526, 65526 and 18948.
                            var count = Math.Min(ChunkSize, remaining);
                            sendPipe.Write(csvByteList, i, count);
                        }
                    }
                }
            }
            catch (IOException)
            {
                MsgBox.Show(GetResString(2));
            }
        }
        /// <summary>
        /// Counts and error codes are digits and '-', which encode the same in shift_jis as in
        /// ASCII.
        /// </summary>
        static void SendRoopTimes(string sendCount)
        {
            var byteList = Encoding.GetEncoding(CharacterEncoding).GetBytes(sendCount);
            using (var sendPipe = new NamedPipeServerStream(SendRoopTimePipeName, PipeDirection.Out))
            {
                sendPipe.WaitForConnection();
                sendPipe.Write(byteList, 0, byteList.Length);
            }
        }
        static string CalculateSendCount(byte[] byteList)
        {
            // This rounds up. For 150000 bytes, 150000 / 65526 is 2 with remainder 18948, so the
            // result is 3.
            var q = byteList.Length / ChunkSize;
            if (byteList.Length % ChunkSize != 0) q++;
            return q.ToString();
        }
        static string GetResString(int no, string language = null)
        {
            return IpcExcelLinkageForm.ResString.Get("IpcExcelLinkage", no, language ?? Common.ResString.Language);
        }
    }
}

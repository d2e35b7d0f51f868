/*
 * Carries the outcome of a transfer robot I/O test (a state, the value read back and an error
 * message) and persists it through ConfigBase's INI read and write. Completed and Error are the
 * usual ways to build one.
 */
using Ralvero.Common.Data;
using System.Linq.Expressions;

namespace GalleVio.TransferRobots
{
    public class TransferRobotMcIoTestResultInfo : ConfigBase
    {
        public TransferRobotMcIoTestResultState State { get; set; }
        public string ReadVal { get; set; } = "";
        public string ErrorMsg { get; set; } = "";

        /// <summary>
        /// Rebuilt on each access and bound to this instance. ReadInner and WriteInner both go
        /// through it, so a property added here is both read and written.
        /// </summary>
        IniFlow<TransferRobotMcIoTestResultInfo> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotMcIoTestResultInfo>(this);
                flow.Add(x => x.State, TransferRobotMcIoTestResultState.None);
                flow.Add(x => x.ReadVal, "");
                flow.Add(x => x.ErrorMsg, "");

                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);

        /// <summary>
        /// ErrorMsg stays empty on a completed result, and readVal defaults to empty.
        /// </summary>
        public static TransferRobotMcIoTestResultInfo Completed(string readVal = "")
            => new TransferRobotMcIoTestResultInfo
            {
                State = TransferRobotMcIoTestResultState.Completed,
                ReadVal = readVal,
            };

        /// <summary>
        /// ReadVal stays empty on an error result.
        /// </summary>
        public static TransferRobotMcIoTestResultInfo Error(string errMsg)
            => new TransferRobotMcIoTestResultInfo
            {
                State = TransferRobotMcIoTestResultState.Error,
                ErrorMsg = errMsg,
            };
    }
}

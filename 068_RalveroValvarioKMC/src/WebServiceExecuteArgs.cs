using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// One server call as WebService.Execute runs it: what is called, for which machines and with which arguments
    /// (for the call history), and how it went. Executing and Executed hand it to their listeners.
    /// </summary>
    public class WebServiceExecuteArgs : EventArgs
    {
        public WebServiceExecuteArgs()
            : this("")
        {
        }

        public WebServiceExecuteArgs(string title, object args = null, string targetId = "", string funcName = "")
            : this(title, args, string.IsNullOrEmpty(targetId) ? null : new[] { targetId }, funcName)
        {
        }

        public WebServiceExecuteArgs(string title, object args, IEnumerable<string> targetIds, string funcName = "")
        {
            Title = title ?? "";
            Args = args;
            TargetIds = targetIds?.Where(x => !string.IsNullOrEmpty(x)).ToList() ?? new List<string>();
            FuncName = funcName ?? "";
            MethodName = string.IsNullOrEmpty(FuncName) ? Title : FuncName;
        }

        public WebServiceExecuteArgs(MethodBase method)
            : this(method.Name)
        {
        }

        public WebServiceExecuteArgs(string title, object args, string targetId, MethodBase method)
            : this(title, args, targetId, method.Name)
        {
        }

        public WebServiceExecuteArgs(string title, object args, IEnumerable<string> targetIds, MethodBase method)
            : this(title, args, targetIds, method.Name)
        {
        }

        /// <summary>The caption of the call.</summary>
        public string Title { get; }
        /// <summary>The call's arguments, kept for the history.</summary>
        public object Args { get; }
        /// <summary>The machine ids the call is about.</summary>
        public List<string> TargetIds { get; }
        public string FuncName { get; }
        public string MethodName { get; set; }
        public string Log { get; set; } = "";
        public bool AddHistory { get; set; } = true;
        public bool CanRetry { get; set; } = true;
        public bool ForRelogin { get; set; }
        public bool IsSuccess { get; set; }
        public DateTimeOffset BeginDate { get; set; }
        public DateTimeOffset EndDate { get; set; }
    }
}

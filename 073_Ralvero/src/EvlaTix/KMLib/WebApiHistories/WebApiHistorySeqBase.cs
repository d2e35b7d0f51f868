using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;
using GalleVio.AzureDb;

namespace EvlaTix.KMLib.WebApiHistories
{
    /// <summary>
    /// The Web API call history: each server call the client makes with AddHistory (WebService.Executed) is
    /// queued as a WebApiHistoryItem and uploaded by a timer (UpdateWebApiHistory), ten at a time.
    /// </summary>
    public abstract class WebApiHistorySeqBase
    {
        private readonly ConcurrentQueue<WebApiHistoryItem> _items = new ConcurrentQueue<WebApiHistoryItem>();
        private WebService _service;
        private TimerWork _work;

        /// <summary>The calls waiting for their upload</summary>
        public int Count => _items.Count;

        public void Init(WebService service)
        {
            _service = service;
            _service.Executed += Service_Executed;
            _work = new TimerWork(5.Sec(), Upload);
        }

        public void Term()
        {
            _work?.CancelAndWait(3.Sec());
            if (_service != null) _service.Executed -= Service_Executed;
        }

        /// <summary>The screen in front when the call was made (its title is recorded)</summary>
        protected abstract Control GetActiveMdiChild();

        /// <summary>The call's record: when, what, about which machines, with what, whether it went through, from which screen, PC and user</summary>
        protected virtual WebApiHistoryItem CreateHistoryItem(WebServiceExecuteArgs args)
        {
            return new WebApiHistoryItem
            {
                BeginDate = args.BeginDate.LocalDateTime,
                EndDate = args.EndDate.LocalDateTime,
                DisplayName = args.Title ?? "",
                MethodName = args.MethodName ?? args.FuncName ?? "",
                McIdsStr = string.Join(",", args.TargetIds ?? new List<string>()),
                Parameter = args.Args?.GetDump() ?? "",
                IsSuccess = args.IsSuccess,
                ActiveFormName = GetActiveMdiChild()?.Text ?? "",
                PcName = _service.LoginPcName ?? "",
                PcUser = _service.LoginPcUser ?? "",
                TalvoLinLoginUser = _service.OperationUserName ?? "",
            };
        }

        private void Service_Executed(object sender, WebServiceExecuteArgs args)
        {
            if (args.AddHistory.Not()) return;
            _items.Enqueue(CreateHistoryItem(args));
        }

        private void Upload()
        {
            while (_service.IsConnected && _items.IsEmpty.Not())
            {
                var items = new List<WebApiHistoryItem>();
                while (items.Count < 10 && _items.TryDequeue(out var item)) items.Add(item);
                _service.UpdateWebApiHistory(items);
            }
        }
    }
}

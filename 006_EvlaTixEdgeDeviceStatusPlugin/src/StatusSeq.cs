/*
 * Keeps the data behind the edge-device status form. A timer calls Reload, which fetches device
 * records and a machine dictionary from Service and then asks the form to redraw.
 * FilteredDeviceInfos derives the displayed rows from DeviceInfos plus the exclusion list and
 * filter text in Config, and Select edits that exclusion list. The per-row menu, the Excel export
 * and the andon window act on what the form shows.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EdgeDeviceStatusPlugin.Andons;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using static EvlaTix.KMLib.App;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.EdgeDeviceStatusPlugin
{
    public class StatusSeq
    {
        readonly StatusForm _form;
        readonly TimeSpan _acquireInterval = IntMixIn.Minute(1);
        readonly TimerWork _acquireWork;
        public bool IsLoading { get; set; }

        public Config Config { get; } = new Config();
        public Dictionary<string, MachineInfoKey> Mcs { get; private set; } = new Dictionary<string, MachineInfoKey>();
        public List<EdgeDeviceMngInfo> DeviceInfos { get; private set; } = new List<EdgeDeviceMngInfo>();

        public StatusSeq(StatusForm form)
        {
            _form = form;
            // The callback cancels its own timer once the form is closed, so no reload runs
            // against a closed form.
            _acquireWork = new TimerWork(_acquireInterval, true, () =>
            {
                if (_form.IsClosed)
                {
                    _acquireWork?.Cancel();
                    return;
                }
                Reload();
            });
        }

        /// <summary>
        /// 除外IDリストで除外して、フィルター文字で絞り込んだリスト
        /// </summary>
        public List<EdgeDeviceMngInfo> FilteredDeviceInfos
        {
            get
            {
                var temp = DeviceInfos;
                var ids = new HashSet<string>(Config.ExcludedDeviceIds);
                // Exclusion runs before text filtering, and each step builds a new list, so
                // DeviceInfos itself is never modified.
                temp = temp.Where(x => ids.Contains(x.Id).Not()).ToList();

                // Matching ignores case, so the filter "ab" keeps a device whose RunningPcName is
                // "LAB-01". Empty filter text keeps every row that is not excluded.
                if (Config.FilterText.IsNotEmpty())
                    temp = temp.Where(x => x.RunningPcName.ContainsIgnoreCase(Config.FilterText)).ToList();

                return temp;
            }
        }

        void Reload()
        {
            IsLoading = true;
            _form.Draw();

            // The machine dictionary is fetched only while it is empty and is then reused. Device
            // records are fetched again on every call, with disused ones dropped. A duplicate McId
            // would make ToDictionary throw.
            if (Mcs.Any().Not())
                Mcs = Service.GetAllMcInfosAndFullAccessMcIds(true, true).Item1.ToDictionary(x => x.McId, x => x);
            DeviceInfos = Service.GetEdgeDeviceMngInfoList().Where(x => x.DeviceDisused.Not()).ToList();

            IsLoading = false;
            _form.RefreshDgv();
        }

        public void Validate()
        {
            Config.Validate();
        }

        internal void ShowMenu(EdgeDeviceMngInfo info)
        {
            // The time-chart and device-management actions do nothing when the device's McId is
            // not in Mcs. The chart covers the seven days up to now.
            var mc = Mcs.ValueOrDefault(info.McId);
            var items = new List<KmSelectFormItem<Action>>
            {
                new KmSelectFormItem<Action>(ResStr(1), () => { if (mc != null) Viewer.OpenTimeChart(mc.ToMachineInfo(), new List<MachineInfo>(), DateTime.Now.AddDays(-7),  DateTime.Now); }, Properties.Resources.TimeChart),
                new KmSelectFormItem<Action>(ResStr(2), () => { if (mc != null) Viewer.ShowManageEdgeDeviceForm(mc.RunningPcName); }, Properties.Resources.ManageEdgeDevice),
                new KmSelectFormItem<Action>(ResStr(5), () => ShowAndon(info), KMLib.Properties.Resources.Andon),
            };
            new KmContextMenu(items).ShowDropDown(true);
        }

        internal void OutputExcel(DataGridViewEx dgv)
        {
            var path = (Viewer.DocPath + ResStr(3).FormatStr(DateTime.Now.ToYYMMDD(true), DateTime.Now.ToHHMMSS(true))).ToFile();
            new DataGridViewToExcel { CellBackColorSupport = true, CellForeColorSupport = true }.SelectAndWrite(dgv, path);
            Toast.Show(ResStr(4));
        }

        public void Select(IWin32Window owner)
        {
            var deviceInfoDic = DeviceInfos.ToDictionary(x => x.Id);
            // Excluded ids whose devices are no longer in DeviceInfos map to null and are dropped
            // here. Because the list is then overwritten, those ids also leave Config after the
            // selection.
            var temp = Config.ExcludedDeviceIds.Select(x => deviceInfoDic.ValueOrDefault(x)).RemoveNull();

            temp = DeviceInfos.Exclude(temp, owner, int.MaxValue).IfFailThenCancel();
            Config.ExcludedDeviceIds = temp.ToList(x => x.Id);
        }

        void ShowAndon(EdgeDeviceMngInfo info)
        {
            var seq = new AndonSeq();
            seq.Show(new List<string> { info.Id });
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("StatusSeq", no);
        }
    }
}

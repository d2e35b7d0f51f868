/*
 * Edits the map position of one target: a machine, an edge device or an EnOcean sensor. The
 * abstract base holds a PositionEditForm built with this sequence, the default zoom and map type,
 * and the current LatLng. Each subclass keeps its target object and implements Reset, Select,
 * Register and Delete. Register stores the new LatLng before saving it through Program.Service.
 * Delete clears the stored location but leaves LatLng as it was, so a later Reset is needed to
 * show the cleared value. Reset falls back to an empty LatLng when no stored position is found.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using EvlaTix.KMV.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System.Linq;
    
using static EvlaTix.KMLib.MachineInfoMixIn;

namespace EvlaTix.KMV
{
    abstract class PositionEditSeqBase
    {
        protected PositionEditForm Form { get; }
        public double DefaultZoom { get; }
        public MapType DefaultMapType { get; }
        public LatLng LatLng { get; protected set; } = new LatLng();
        /// <summary>
        /// Form is created with this before the derived constructor runs, so at that moment the
        /// subclass's Mc or Info is still null.
        /// </summary>
        public PositionEditSeqBase(double zoom = 10, MapType mapType = MapType.RoadMap)
        {
            Form = new PositionEditForm(this);
            DefaultMapType = mapType;
            DefaultZoom = zoom;
        }

        public void Show(IWin32Window owner)
        {
            Form.ShowDialogAndDispose(owner);
        }

        // 編集対象の表題
        public abstract string TargetTitle { get; }

        // 編集対象の名称
        public abstract string TargetName { get; }

        // 位置編集の場合はfalse　none対象がない事を明示する場合はtrue
        public virtual bool CanSelect => false;

        // 画面に表示する位置を、登録済みの位置で読み直す
        public abstract void Reset();

        // 編集対象有無
        public abstract bool HasTarget { get; }

        // 編集対象を選択する
        public abstract void Select();

        // 位置の編集
        public abstract void Register(LatLng latLng);

        // 位置の削除
        public abstract void Delete();
    }

    class McPositionEditSeq : PositionEditSeqBase
    {
        MachineInfo Mc { get; set; }
        public McPositionEditSeq(MachineInfo mc, double zoom = 10, MapType mapType = MapType.RoadMap)
            : base(zoom, mapType)
        {
            Mc = mc;
        }
        public override string TargetTitle => ResStr(1);
        public override string TargetName => Mc.McStr(",");
        public override void Reset()
        {
            // Only the first returned pin is used, and no pin gives a new empty LatLng.
            var pinList = Program.Service.GetPinLocationByMcId(new List<string> { Mc.McId });
            LatLng = pinList.FirstOrDefault()?.LatLng ?? new LatLng();
        }
        /// <summary>
        /// HasTarget depends on the formatted machine string being non-blank, not on McId directly.
        /// </summary>
        public override bool HasTarget => Mc.McStr(",").IsNullOrWhiteSpace().Not();
        public override void Select()
        {
            // The machine list comes from DbManager rather than Program.Service, and the current
            // Mc is passed to SelectItem together with the form.
            var mcs = Program.DbManager.GetMcList(true, true, false, false);
            Mc = mcs.SelectItem(Form, Mc).IfNullThenCancel();
        }
        public override void Register(LatLng latLng)
        {
            LatLng = latLng;
            // The service takes longitude before latitude, the reverse of the name LatLng.
            Program.Service.UpdatePinLocation(Mc.McId, LatLng.Lng, LatLng.Lat);
        }
        public override void Delete()
        {
            // Only the stored position is removed; LatLng keeps the value shown before the delete.
            Program.Service.DeleteMcPosition(Mc.McId);
        }

        static string ResStr(int no) => Program.ResStr.Get("PositionEditSeq", no);
    }

    class EdgeDevicePositionEditSeq : PositionEditSeqBase
    {
        EdgeDeviceMngInfo Info { get; set; }
        public EdgeDevicePositionEditSeq(EdgeDeviceMngInfo info, double zoom = 10, MapType mapType = MapType.RoadMap)
            : base(zoom, mapType)
        {
            Info = info;
        }
        public override string TargetTitle => ResStr(2);
        public override string TargetName => Info.RunningPcName;
        public override void Reset()
        {
            var posDic = Program.Service.GetEdgeDeviceLocations(new List<string> { Info.Id });
            // Looks up the returned dictionary by Info.Id; a missing entry becomes an empty
            // LatLng.
            LatLng = posDic.ValueOrDefault(Info.Id) ?? new LatLng();
        }
        public override bool HasTarget => Info.RunningPcName.IsNullOrWhiteSpace().Not();
        public override void Select()
        {
            // Only devices not marked disused are offered. An empty result cancels through
            // Program.ThrowCancel, otherwise the first value becomes the new Info.
            var values = Program.Service.GetEdgeDeviceMngInfoList().Where(x => x.DeviceDisused.Not()).Exclude(new[] { Info }, Form, 1, x => x.RunningPcName).IfFailThenCancel();
            if (values.IsNullOrEmpty())
            {
                Program.ThrowCancel();
            }
            else
            {
                Info = values.FirstOrDefault();
            }
        }
        public override void Register(LatLng latLng)
        {
            LatLng = latLng;
            Program.Service.SetEdgeDeviceLocation(new SetEdgeDeviceLocationArgs()
            {
                EdgeDeviceId = Info.Id, Location = LatLng, Type = EdgeDeviceLocationType.Running,
            });
        }
        public override void Delete()
        {
            // Deleting writes an empty LatLng as the Running location instead of calling a
            // separate delete service.
            Program.Service.SetEdgeDeviceLocation(new SetEdgeDeviceLocationArgs()
            {
                EdgeDeviceId = Info.Id, Location = new LatLng(), Type = EdgeDeviceLocationType.Running,
            });
        }

        static string ResStr(int no) => Program.ResStr.Get("PositionEditSeq", no);
    }

    class EnOceanSensorPositionEditSeq : PositionEditSeqBase
    {
        EnOceanSensorInfo Info { get; set; }
        public EnOceanSensorPositionEditSeq(EnOceanSensorInfo info, double zoom = 10, MapType mapType = MapType.RoadMap)
            : base(zoom, mapType)
        {
            Info = info;
        }
        public override string TargetTitle => ResStr(3);
        public override string TargetName => Info.Name;
        /// <summary>
        /// Keeps the base value false, marking this as a position edit with no selection of another
        /// target.
        /// </summary>
        public override bool CanSelect => false;
        public override void Reset()
        {
            var posDic = Program.Service.GetEnOceanSensorLocations(new List<string> { Info.Id });
            LatLng = posDic.ValueOrDefault(Info.Id) ?? new LatLng();
        }
        /// <summary>
        /// HasTarget checks DeviceId, while the location calls key the sensor by Id.
        /// </summary>
        public override bool HasTarget => Info.DeviceId.IsNullOrWhiteSpace().Not();
        /// <summary>
        /// Select does nothing, so the target always stays the sensor given to the constructor.
        /// </summary>
        public override void Select()
        {
            // 選択手段がないので無処理
        }
        public override void Register(LatLng latLng)
        {
            LatLng = latLng;
            // The sensor location is stored under its machine's McId with the Machine location
            // type.
            Program.Service.SetSensorLocation(new SetSensorLocationArgs()
            {
                McId = Info.McId, SensorId = Info.Id, Location = LatLng, Type = EnOceanSensorLocationType.Machine
            });
        }
        public override void Delete()
        {
            // Delete writes an empty LatLng with the same keys and type instead of removing the
            // entry.
            Program.Service.SetSensorLocation(new SetSensorLocationArgs()
            {
                McId = Info.McId, SensorId = Info.Id, Location = new LatLng(), Type = EnOceanSensorLocationType.Machine
            });
        }

        static string ResStr(int no) => Program.ResStr.Get("PositionEditSeq", no);
    }

}

using System.ComponentModel;
using Ralvero.Common.UI;

namespace EvlaTix.KMLL.TransferRobots
{
    //基本情報: [Read][O] アドレス番号(30001,1)(連続した複数の値を含む)
    //基本情報: [Read][O] アドレス番号(30016,1)(連続した複数の値を含む)
    //基本情報: [Read][O] アドレス番号(10004,1)
    //基本情報: [Read][O] アドレス番号(30015,1)
    //基本情報: [Read][O] アドレス番号(10001,1)
    //基本情報: [Read][O] アドレス番号(30002,1)
    //基本情報: [Read][O] アドレス番号(30037,1)
    //基本情報: [Read][O] アドレス番号(30026,1)
    //基本情報: [Read][O] アドレス番号(30034,1)
    //基本情報: [Read] アドレス番号(30129,1)
    //基本情報: [Read] アドレス番号(30097,1)
    //基本情報: [Read] アドレス番号(30099,1)
    //基本情報: [Read] アドレス番号(30113,1)
    //基本情報: [Read] アドレス番号(30114,1)
    //基本情報: [Read] アドレス番号(30122,1)
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class RobotStatusDebugInfo
    {
        /// <summary>
        /// Starts true, so the pin counts as fine until a read says otherwise.
        /// </summary>
        public bool PinIsOk { get; set; } = true;

        public ushort SystemStatus { get; set; } //30001
        public ushort PositioningStatus { get; set; } //30002
        public ushort OperationStatus { get; set; } //30016

        public ushort CurrentStationNo { get; set; } //30015
        public byte IsCharging { get; set; } //10004
        /// <summary>
        /// 32-bit value spanning two registers, 30025 and 30026; the next field starts at 30027.
        /// </summary>
        public uint HardwareErrCode { get; set; } //30025
        /// <summary>
        /// Also two registers wide, 30027 and 30028.
        /// </summary>
        public uint SystemLastErr { get; set; } //30027
        public ushort EstBatteryLife { get; set; } //30036
        public ushort CurrentBatteryRatio { get; set; } //30037
        public ushort BatteryStatus { get; set; } //30038
        public byte IsEmergency { get; set; } //10001

        /// <summary>
        /// Filled from register 30129, which is defined as uint16, so any value fits in int.
        /// </summary>
        public int CurrentActTaskNo { get; set; }  //30129
        public ushort CurrentMoveNo { get; internal set; } //30113
        public ushort MotionTaskResult { get; internal set; } //30122
        public ushort MissionRunningState { get; set; } //30099
    }
}

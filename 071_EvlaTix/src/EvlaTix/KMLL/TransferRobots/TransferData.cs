/*
 * Lists the device data points the program reads and writes. TransferData yields TransferDataInfo
 * read definitions, each with a function number, a data address, Japanese and English names and a
 * type text that TransferDataInfo.DataType turns into a TransferDataType. TransferWriteData yields
 * TransferWriteInfo write targets with only a function number, an address and names. Every member
 * is an expression-bodied property, so each access builds a new object, and a change made to one
 * returned instance is not seen by later reads.
 */
namespace EvlaTix.KMLL.TransferRobots
{
    /// <summary>
    /// The address comments group the read points into runs of neighbouring addresses. A uint32
    /// entry spans two addresses, so HardwareErrCode at 30025 covers 30025 and 30026, and
    /// SystemLastErr starts at 30027.
    /// </summary>
    public static class TransferData
    {
        //30001	|| TeleScope データ群 || (アドレス番号(30001,1),アドレス番号(30016,1)連結)
        //30016
        public static TransferDataInfo SystemStatus => new TransferDataInfo(4, 30001, "||システムステータス||", "System Status", dataTypeStr: "uint16");
        /// <summary>
        /// This block uses function number 4 with 16-bit or 32-bit types. IsCharging and
        /// IsEmergency use function number 2 with the byte type, which IsBoolean treats as a single
        /// bit.
        /// </summary>
        public static TransferDataInfo PositioningStatus => new TransferDataInfo(4, 30002, "||ポジショニングステータス||", "Positioning Status", dataTypeStr: "uint16");
        public static TransferDataInfo OperationStatus => new TransferDataInfo(4, 30016, "||稼働状況||", "Operation Status", dataTypeStr: "uint16");

        //10004
        public static TransferDataInfo IsCharging => new TransferDataInfo(2, 10004, "||充電中か||", "Charging", dataTypeStr: "byte");

        //30015
        public static TransferDataInfo CurrentStationNo => new TransferDataInfo(4, 30015, "||現在のステーション番号||", "Current Station No", dataTypeStr: "uint16");

        //30025	|| TeleScope データ群 || [アドレス番号(30025,1),アドレス番号(30027,1)連結]	
        //30027
        public static TransferDataInfo HardwareErrCode => new TransferDataInfo(4, 30025, "||ハードウェアエラーコード||", "Hardware Err Code", dataTypeStr: "uint32");
        public static TransferDataInfo SystemLastErr => new TransferDataInfo(4, 30027, "||システム最終エラー||", "System Last Err", dataTypeStr: "uint32");


        //30036 || TeleScope データ群 || [アドレス番号(30036,1),アドレス番号(30037,1,アドレス番号(30038,1)連結]
        //30037
        //30038
        public static TransferDataInfo EstBatteryLife => new TransferDataInfo(4, 30036, "||推定バッテリー寿命[分]||", "Est Battery Life", dataTypeStr: "uint16");
        /// <summary>
        /// EstBatteryLife, CurrentBatteryRatio and BatteryStatus take one address each from 30036
        /// to 30038. A SerialTransferDataInfo built from these three starts at 30036, with
        /// AddressLength 3 and ByteLength 6.
        /// </summary>
        public static TransferDataInfo CurrentBatteryRatio => new TransferDataInfo(4, 30037, "||現在のバッテリー割合[1-100]||", "Current Battery Ratio", dataTypeStr: "uint16");
        public static TransferDataInfo BatteryStatus => new TransferDataInfo(4, 30038, "||バッテリーステータス||", "Battery Status", dataTypeStr: "uint16");

        //10001
        public static TransferDataInfo IsEmergency => new TransferDataInfo(2, 10001, "||非常停止中か||", "Emergency", dataTypeStr: "byte");

        public static TransferDataInfo ActTaskStatus => new TransferDataInfo(4, 30129, "||アクションタスクのステータス||", "Action Task Status", dataTypeStr: "uint16");
        public static TransferDataInfo CurrentMoveTaskStatus => new TransferDataInfo(4, 30113, "||移動タスクのステータス||", "Move Action Task status", dataTypeStr: "uint16");

        /// <summary>
        /// Being int32, this point covers two addresses, 30114 and 30115.
        /// </summary>
        public static TransferDataInfo CurrentMovingTaskNo => new TransferDataInfo( 4, 30114, "||移動タスクNo||", "CurrentMoving TaskNo", dataTypeStr: "int32" );

        public static TransferDataInfo MotionTaskResult => new TransferDataInfo(4, 30122, "||移動タスク結果||", "Move Task Result", dataTypeStr: "uint16");

        //30130	|| TeleScope データ群 || [アドレス番号(30130,1),アドレス番号(30132~30137,1)連結]
        public static TransferDataInfo CurrentTaskNo => new TransferDataInfo(4, 30130, "||アクションタスクNo||", "Act Task No", dataTypeStr: "int32");
        /// <summary>
        /// The int32 task fields step by two addresses (30130, then 30132, 30134 and 30136), so
        /// TaskParam1 covers 30136 and 30137.
        /// </summary>
        public static TransferDataInfo CurrentTaskID => new TransferDataInfo(4, 30132, "||アクションタスクID||", "Act Task ID", dataTypeStr: "int32");
        public static TransferDataInfo TaskParam0 => new TransferDataInfo(4, 30134, "||アクションタスクパラメーター0||", "Act Task Param0", dataTypeStr: "int32");
        public static TransferDataInfo TaskParam1 => new TransferDataInfo(4, 30136, "||アクションタスクパラメーター1||", "Act Task Param1", dataTypeStr: "int32");

        //ミッション実行確認
        //30097	|| TeleScope データ群 || [アドレス番号(30097,1,アドレス番号(30099,1),アドレス番号(30100,1),アドレス番号(30101,1)連結]
        public static TransferDataInfo RunningMissionID => new TransferDataInfo(4, 30097, "||実行中ミッションID||", "Running Mission ID", dataTypeStr: "uint32");
        /// <summary>
        /// RunningMissionID is uint32 and fills 30097 and 30098, so MissingRunningState follows at
        /// 30099. MissingRunningErrorCode is also uint32 and covers 30101 and 30102.
        /// </summary>
        public static TransferDataInfo MissingRunningState => new TransferDataInfo(4, 30099, "||ミッション実行状態||", "Missing Running State", dataTypeStr: "uint16");
        public static TransferDataInfo MissingRunningResult => new TransferDataInfo(4, 30100, "||ミッション実行結果||", "Missing Running Result", dataTypeStr: "uint16");
        public static TransferDataInfo MissingRunningErrorCode => new TransferDataInfo(4, 30101, "||ミッションエラーコード||", "Missing Error Code", dataTypeStr: "uint32");
    }
    /// <summary>
    /// Describes one write target. Unlike TransferDataInfo it has no unit or type text, so nothing
    /// in it sets the size of the value written.
    /// </summary>
    public class TransferWriteInfo
    {
        public TransferWriteInfo(byte funcCode, ushort address, string jpName, string enName)
        {
            FunctionNo = funcCode;
            // The Japanese name goes through RemoveWPipe, called by its full static class name;
            // TransferDataInfo calls the same helper as an extension method. The English name is
            // stored unchanged.
            NameJp = Ralvero.Common.Data.StringMixIn.RemoveWPipe(jpName);
            NameEn = enName;
            DataAddress = address;
        }

        public byte FunctionNo { get; set; }
        public ushort DataAddress { get; set; }
        public string NameJp { get; set; } = "";
        public string NameEn { get; set; } = "";
    }
    /// <summary>
    /// Write targets keyed by function number and address; one address can appear under more than
    /// one function number.
    /// </summary>
    public static class TransferWriteData
    {
        //書込み先アドレス
        //	5	10	アドレス番号(10,4) 充電開始
        public static TransferWriteInfo StartCharging => new TransferWriteInfo(5, 9, "||充電開始||", "Start Charging");
        public static TransferWriteInfo StopCharging => new TransferWriteInfo(5, 10, "||充電停止||", "Stop Charging");

        //	6	40015	アドレス番号(40015,1) ステーションへ移動	
        public static TransferWriteInfo MoveToStation => new TransferWriteInfo(6, 40015, "||ステーションへ移動||", "Move To Station");
        //	5	3	アドレス番号(3,4) 移動を停止
        public static TransferWriteInfo StopMove => new TransferWriteInfo(5, 3, "||移動を停止||", "Stop Move");

        //	10	40070	アドレス番号(40070,1) 実行アクションタスク番号
        public static TransferWriteInfo ActionTaskNo => new TransferWriteInfo(10, 40070, "||実行アクションタスク番号||", "Action Task No");
        //     6	40017	アドレス番号(40017,1) 実行アクションタスクID	
        public static TransferWriteInfo ActionTaskID => new TransferWriteInfo(6, 40017, "||実行アクションタスクID||", "Action Task ID");

        //	10	40072	アドレス番号(40072,1) 実行アクションタスクID
        public static TransferWriteInfo ActionTaskID2 => new TransferWriteInfo(10, 40072, "||実行アクションタスクID2||", "Action Task ID2");
        //	6	40057	アドレス番号(40057,1) 実行アクションタスクID
        public static TransferWriteInfo ActionTaskID3 => new TransferWriteInfo(6, 40057, "||実行アクションタスクID3||", "Action Task ID3");

        //	6	40097	アドレス番号(40097,1) ミッションの実行
        public static TransferWriteInfo ExecMission => new TransferWriteInfo(6, 40097, "||ミッションの実行||", "Exec Mission");
        /// <summary>
        /// Has the same address and names as ExecMission, so only FunctionNo, 16 instead of 6,
        /// tells the two apart.
        /// </summary>
        public static TransferWriteInfo ExecMission2 => new TransferWriteInfo(16, 40097, "||ミッションの実行||", "Exec Mission");
    }
}

namespace EvlaTix.KMLib.Enums
{
    /// <summary>
    /// 加工結果トレンドデータ種別を表す列挙体
    /// </summary>
    public enum CutResultTrendType
    {
        /// <summary>
        /// 切削力
        /// </summary>
        CutForce,

        /// <summary>
        /// 切削力(演算前の生データ)
        /// </summary>
        CutForceRawData,

        /// <summary>
        /// X軸負荷電流値（モータ誘起電圧）
        /// </summary>
        X,

        /// <summary>
        /// Y軸負荷電流値（モータ誘起電圧）
        /// </summary>
        Y,

        /// <summary>
        /// Z軸負荷電流値（モータ誘起電圧）
        /// </summary>
        Z,

        /// <summary>
        /// X軸モータ電流値
        /// </summary>
        Current1,
        
        /// <summary>
        /// Y軸モータ電流値
        /// </summary>
        Current2,

        /// <summary>
        /// Z軸モータ電流値
        /// </summary>
        Current3,

        /// <summary>
        /// 主軸駆動モータ電流値
        /// </summary>
        Current4,

        /// <summary>
        /// 主軸AccX
        /// </summary>
        AccX,

        /// <summary>
        /// 主軸AccY
        /// </summary>
        AccY,

        /// <summary>
        /// 主軸AccZ
        /// </summary>
        AccZ,

        /// <summary>
        /// AE
        /// </summary>
        AE,

        /// <summary>
        /// AccX_FFT
        /// </summary>
        AccXFft,

        /// <summary>
        /// AccY_FFT
        /// </summary>
        AccYFft,

        /// <summary>
        /// AccZ_FFT
        /// </summary>
        AccZFft,

        /// <summary>
        /// 切削トルク
        /// </summary>
        CutTorque,

        /// <summary>
        /// ワークオフセット量X
        /// </summary>
        WarkX,

        /// <summary>
        /// ワークオフセット量Y
        /// </summary>
        WarkY,

        /// <summary>
        /// ワークオフセット量Z
        /// </summary>
        WarkZ,

        /// <summary>
        /// 送り速度(F)
        /// </summary>
        FeedRate,

        /// <summary>
        /// 主軸回転速度(S)
        /// </summary>
        MainAxisRev,

        /// <summary>
        /// F値
        /// </summary>
        ModalF,

        /// <summary>
        /// S値
        /// </summary>
        ModalS,

        /// <summary>
        /// ツールオフセット量X
        /// </summary>
        TOffsetMachineX,

        /// <summary>
        /// ツールオフセット量Y
        /// </summary>
        TOffsetMachineY,

        /// <summary>
        /// ツールオフセット量Z
        /// </summary>
        TOffsetMachineZ,

        /// <summary>
        /// 負荷メータX
        /// </summary>
        LoadMeterX,

        /// <summary>
        /// 負荷メータY
        /// </summary>
        LoadMeterY,

        /// <summary>
        /// 負荷メータZ
        /// </summary>
        LoadMeterZ,

        /// <summary>
        /// 負荷メータB
        /// </summary>
        LoadMeterB,

        /// <summary>
        /// G値
        /// </summary>
        ModalG,

        /// <summary>
        /// M値
        /// </summary>
        ModalM,

        /// <summary>
        /// 主軸回転速度(S)[第2主軸]
        /// </summary>
        MainAxisRev2,

        /// <summary>
        /// 切削力[第2主軸]
        /// </summary>
        CutForce2,

        /// <summary>
        /// 切削トルク[第2主軸]
        /// </summary>
        CutTorque2,
        
        /// <summary>
        /// 切削力(演算前の生データ)[第2主軸]
        /// </summary>
        CutForceRawData2,

        /// <summary>
        /// 主軸回転速度(S)[第3主軸]
        /// </summary>
        MainAxisRev3,

        /// <summary>
        /// 切削力[第3主軸]
        /// </summary>
        CutForce3,

        /// <summary>
        /// 切削トルク[第3主軸]
        /// </summary>
        CutTorque3,

        /// <summary>
        /// 切削力(演算前の生データ)[第3主軸]
        /// </summary>
        CutForceRawData3,

        /// <summary>
        /// 主軸回転速度(S)[第4主軸]
        /// </summary>
        MainAxisRev4,

        /// <summary>
        /// 切削力[第4主軸]
        /// </summary>
        CutForce4,

        /// <summary>
        /// 切削トルク[第4主軸]
        /// </summary>
        CutTorque4,

        /// <summary>
        /// 切削力(演算前の生データ)[第4主軸]
        /// </summary>
        CutForceRawData4,

        /// <summary>
        /// 主軸回転速度(S)[第5主軸]
        /// </summary>
        MainAxisRev5,

        /// <summary>
        /// 切削力[第5主軸]
        /// </summary>
        CutForce5,

        /// <summary>
        /// 切削トルク[第5主軸]
        /// </summary>
        CutTorque5,

        /// <summary>
        /// 切削力(演算前の生データ)[第5主軸]
        /// </summary>
        CutForceRawData5,

        /// <summary>
        /// 主軸回転速度(S)[第6主軸]
        /// </summary>
        MainAxisRev6,

        /// <summary>
        /// 切削力[第6主軸]
        /// </summary>
        CutForce6,

        /// <summary>
        /// 切削トルク[第6主軸]
        /// </summary>
        CutTorque6,

        /// <summary>
        /// 切削力(演算前の生データ)[第6主軸]
        /// </summary>
        CutForceRawData6,

        /// <summary>
        /// 主軸回転速度(S)[第7主軸]
        /// </summary>
        MainAxisRev7,

        /// <summary>
        /// 切削力[第7主軸]
        /// </summary>
        CutForce7,

        /// <summary>
        /// 切削トルク[第7主軸]
        /// </summary>
        CutTorque7,
        
        /// <summary>
        /// 切削力(演算前の生データ)[第7主軸]
        /// </summary>
        CutForceRawData7,

        /// <summary>
        /// 主軸回転速度(S)[第8主軸]
        /// </summary>
        MainAxisRev8,

        /// <summary>
        /// 切削力[第8主軸]
        /// </summary>
        CutForce8,

        /// <summary>
        /// 切削トルク[第8主軸]
        /// </summary>
        CutTorque8,

        /// <summary>
        /// 切削力(演算前の生データ)[第8主軸]
        /// </summary>
        CutForceRawData8,

        /// <summary>
        /// 主軸オーバーライド
        /// </summary>
        MainAxisRevOverride,

        /// <summary>
        /// 送りオーバーライド
        /// </summary>
        FeedOverride,

        /// <summary>
        /// [旧ロジック]第2送りオーバーライド
        /// </summary>
        SecondFeedOverride,

        /// <summary>
        /// 送りオーバーライドキャンセル
        /// </summary>
        FeedOverrideCancel,

        /// <summary>
        /// 実送り値[mm/min]
        /// </summary>
        CalcFeedOverride,

        /// <summary>
        /// 実主軸回転速度[min-1]
        /// </summary>
        CalcMainAxisOverride,

        /// <summary>
        /// 送り速度(F)[mm/rev]
        /// </summary>
        FeedRatePerRev,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報1
        /// </summary>
        SpmeterValue1,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報2
        /// </summary>
        SpmeterValue2,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報3
        /// </summary>
        SpmeterValue3,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報4
        /// </summary>
        SpmeterValue4,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報5
        /// </summary>
        SpmeterValue5,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報6
        /// </summary>
        SpmeterValue6,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報7
        /// </summary>
        SpmeterValue7,

        /// <summary>
        /// 主軸モータ電流ON・OFF情報8
        /// </summary>
        SpmeterValue8,

        /// <summary>
        /// B軸角度
        /// </summary>
        B,

        /// <summary>
        /// ワークオフセット量B
        /// </summary>
        WarkB,

        /// <summary>
        /// ツールオフセット量B
        /// </summary>
        TOffsetMachineB,

        /// <summary>
        /// AE_FFT
        /// </summary>
        AeFft,

        /// <summary>
        /// ロボット速度
        /// </summary>
        RobotSp,

        /// <summary>
        /// ロボットX
        /// </summary>
        RobotX,

        /// <summary>
        /// ロボットY
        /// </summary>
        RobotY,

        /// <summary>
        /// ロボットZ
        /// </summary>
        RobotZ,

        /// <summary>
        /// ロボットA
        /// </summary>
        EulerA,

        /// <summary>
        /// ロボットB
        /// </summary>
        EulerB,

        /// <summary>
        /// ロボットC
        /// </summary>
        EulerC,

        /// <summary>
        /// ロボット第7軸
        /// </summary>
        SlideR,

        /// <summary>
        /// ロボット第8軸
        /// </summary>
        SlideS,

        /// <summary>
        /// ロボット第9軸
        /// </summary>
        SlideT,

        /// <summary>
        /// ポジショナU軸
        /// </summary>
        PosU,

        /// <summary>
        /// ポジショナV軸
        /// </summary>
        PosV,

        /// <summary>
        /// ポジショナW軸
        /// </summary>
        PosW,

        /// <summary>
        /// ポジショナJ軸
        /// </summary>
        PosJ,

        /// <summary>
        /// ポジショナK軸
        /// </summary>
        PosK,

        /// <summary>
        /// ポジショナL軸
        /// </summary>
        PosL,

        /// <summary>
        /// メインAX　WC　溶接電流
        /// </summary>
        WelderCurrent,

        /// <summary>
        /// メインAX　WC　溶接電圧
        /// </summary>
        WelderVolt,

        /// <summary>
        /// メインAX　WC　負荷電流
        /// </summary>
        LoadCurrent,

        /// <summary>
        /// メインAX　WC　設定電流
        /// </summary>
        SetCurrent,

        /// <summary>
        /// センシング箇所X
        /// </summary>
        SensX,

        /// <summary>
        /// センシング箇所Y
        /// </summary>
        SensY,

        /// <summary>
        /// センシング箇所Z
        /// </summary>
        SensZ,

        /// <summary>
        /// サーチで移動した量X
        /// </summary>
        SearchSftX,
        
        /// <summary>
        /// サーチで移動した量Y
        /// </summary>
        SearchSftY,

        /// <summary>
        /// サーチで移動した量Z
        /// </summary>
        SearchSftZ,

        /// <summary>
        /// サーチでの偏差ギャップ
        /// </summary>
        SearchGap,

        /// <summary>
        /// 溶接電流標準偏差値
        /// </summary>
        CurrentStdDev,

        /// <summary>
        /// 設定電圧
        /// </summary>
        SetVolt,

        /// <summary>
        /// 溶接電圧標準偏差値
        /// </summary>
        VoltStdDev,

        /// <summary>
        /// 負荷電流標準偏差値
        /// </summary>
        LoadCurrentStdDev,

        /// <summary>
        /// Ch4値の最大値
        /// </summary>
        Ch4,

        /// <summary>
        /// Ch4値の標準偏差
        /// </summary>
        Ch4StdDev,

        /// <summary>
        /// アーク失敗データ/総アーク時間
        /// </summary>
        ArcFailed,

        /// <summary>
        /// ガスチェックデータ/総アーク時間
        /// </summary>
        GasCheck,

        /// <summary>
        /// アーク中の最大溶接電流
        /// </summary>
        Im,

        /// <summary>
        /// 現在速度1 (観測速度：移動平均IIR用予測機能付)
        /// </summary>
        WireFeedRate1,

        /// <summary>
        /// 現在速度2 (観測速度：移動平均FIR)
        /// </summary>
        WireFeedRate2,

        /// <summary>
        /// 設定速度 レジスタから読んだ物（実行速度） 
        /// </summary>
        Speed,

        /// <summary>
        /// 設定値－GTAW:HOT
        /// </summary>
        WvAmp,

        /// <summary>
        /// 設定値－GTAW:周波数
        /// </summary>
        WvFreq,

        /// <summary>
        /// センサー補正値X
        /// </summary>
        SensAimX,

        /// <summary>
        /// センサー補正値Z
        /// </summary>
        SensAimZ,

        /// <summary>
        /// 異常値を含めたデータ取得の本数
        /// </summary>
        DataGetFlag,

        /// <summary>
        /// ModalS値（加工プログラムで指定された[m/min]単位の値）
        /// </summary>
        ModalSRaw,

        /// <summary>
        /// ModalS値（コントローラ内の構成から現単位系で高知された値）
        /// </summary>
        ModalSMPerMin,

        /// <summary>
        /// ModalF値（加工プログラムで指定された値）
        /// </summary>
        ModalFRaw,

        /// <summary>
        /// ModalF値（コントローラ内の構成から現単位系で高知された値）
        /// </summary>
        ModalFRev,

        /// <summary>
        /// G値：G96（周速一定指定）
        /// </summary>
        IsG96,

        /// <summary>
        /// G値：G94（毎分送り指定）
        /// </summary>
        IsG94,

        /// <summary>
        /// 主軸回転速度（StatusS493_AX_SPEED*PT_CALC）
        /// </summary>
        MainAxisRevMPerMin,

        /// <summary>
        /// AI異常値時使用した値
        /// </summary>
        AiAbnormalValue,

        /// <summary>
        /// AI異常値の想定値
        /// </summary>
        AiAbnormalThreshold,

        /// <summary>
        /// A軸角度
        /// </summary>
        A,

        /// <summary>
        /// C軸角度
        /// </summary>
        C,

        /// <summary>
        /// ワークオフセット量A
        /// </summary>
        WorkA,

        /// <summary>
        /// ツールオフセット量A
        /// </summary>
        TOffsetMachineA,

        /// <summary>
        /// ワークオフセット量C
        /// </summary>
        WorkC,

        /// <summary>
        /// ツールオフセット量C
        /// </summary>
        TOffsetMachineC,

        /// <summary>
        /// 動作状態
        /// </summary>
        OperationMode,

        /// <summary>
        /// X軸負荷
        /// </summary>
        LiftR,

        /// <summary>
        /// Y軸負荷
        /// </summary>
        LiftS,

        /// <summary>
        /// Z軸負荷
        /// </summary>
        LiftT,

        /// <summary>
        /// 電流2
        /// </summary>
        WelderCurrent2,

        /// <summary>
        /// U軸電流負荷
        /// </summary>
        PosUCurrent,

        /// <summary>
        /// V軸電流負荷
        /// </summary>
        PosVCurrent,

        /// <summary>
        /// W軸電流負荷
        /// </summary>
        PosWCurrent,

        /// <summary>
        /// フォーカス位置
        /// </summary>
        FocusPosition,

        /// <summary>
        /// リングセンサ測定結果
        /// </summary>
        RingSensor,

        /// <summary>
        /// レーザー出力
        /// </summary>
        LaserOutput,

        /// <summary>
        /// 消費電力
        /// </summary>
        PowerMeter,

        /// <summary>
        /// 自由圧縮データ名称001
        /// </summary>
        Data001,

        /// <summary>
        /// 自由圧縮データ名称002
        /// </summary>
        Data002,

        /// <summary>
        /// 自由圧縮データ名称003
        /// </summary>
        Data003,

        /// <summary>
        /// 自由圧縮データ名称004
        /// </summary>
        Data004,

        /// <summary>
        /// 自由圧縮データ名称005
        /// </summary>
        Data005,

        /// <summary>
        /// 自由圧縮データ名称006
        /// </summary>
        Data006,

        /// <summary>
        /// 自由圧縮データ名称007
        /// </summary>
        Data007,

        /// <summary>
        /// 自由圧縮データ名称008
        /// </summary>
        Data008,

        /// <summary>
        /// 自由圧縮データ名称009
        /// </summary>
        Data009,

        /// <summary>
        /// 自由圧縮データ名称010
        /// </summary>
        Data010,

        /// <summary>
        /// 自由圧縮データ名称011
        /// </summary>
        Data011,

        /// <summary>
        /// 自由圧縮データ名称012
        /// </summary>
        Data012,

        /// <summary>
        /// 自由圧縮データ名称013
        /// </summary>
        Data013,

        /// <summary>
        /// 自由圧縮データ名称014
        /// </summary>
        Data014,

        /// <summary>
        /// 自由圧縮データ名称015
        /// </summary>
        Data015,

        /// <summary>
        /// 自由圧縮データ名称016
        /// </summary>
        Data016,

        /// <summary>
        /// 自由圧縮データ名称017
        /// </summary>
        Data017,

        /// <summary>
        /// 自由圧縮データ名称018
        /// </summary>
        Data018,

        /// <summary>
        /// 自由圧縮データ名称019
        /// </summary>
        Data019,

        /// <summary>
        /// 自由圧縮データ名称020
        /// </summary>
        Data020,

        /// <summary>
        /// 自由圧縮データ名称021
        /// </summary>
        Data021,

        /// <summary>
        /// 自由圧縮データ名称022
        /// </summary>
        Data022,

        /// <summary>
        /// 自由圧縮データ名称023
        /// </summary>
        Data023,

        /// <summary>
        /// 自由圧縮データ名称024
        /// </summary>
        Data024,

        /// <summary>
        /// 自由圧縮データ名称025
        /// </summary>
        Data025,

        /// <summary>
        /// 自由圧縮データ名称026
        /// </summary>
        Data026,

        /// <summary>
        /// 自由圧縮データ名称027
        /// </summary>
        Data027,

        /// <summary>
        /// 自由圧縮データ名称028
        /// </summary>
        Data028,

        /// <summary>
        /// 自由圧縮データ名称029
        /// </summary>
        Data029,

        /// <summary>
        /// 自由圧縮データ名称030
        /// </summary>
        Data030,

        /// <summary>
        /// 自由圧縮データ名称031
        /// </summary>
        Data031,

        /// <summary>
        /// 自由圧縮データ名称032
        /// </summary>
        Data032,

        /// <summary>
        /// 自由圧縮データ名称033
        /// </summary>
        Data033,

        /// <summary>
        /// 自由圧縮データ名称034
        /// </summary>
        Data034,

        /// <summary>
        /// 自由圧縮データ名称035
        /// </summary>
        Data035,

        /// <summary>
        /// 自由圧縮データ名称036
        /// </summary>
        Data036,

        /// <summary>
        /// 自由圧縮データ名称037
        /// </summary>
        Data037,

        /// <summary>
        /// 自由圧縮データ名称038
        /// </summary>
        Data038,

        /// <summary>
        /// 自由圧縮データ名称039
        /// </summary>
        Data039,

        /// <summary>
        /// 自由圧縮データ名称040
        /// </summary>
        Data040,

        /// <summary>
        /// 自由圧縮データ名称041
        /// </summary>
        Data041,

        /// <summary>
        /// 自由圧縮データ名称042
        /// </summary>
        Data042,

        /// <summary>
        /// 自由圧縮データ名称043
        /// </summary>
        Data043,

        /// <summary>
        /// 自由圧縮データ名称044
        /// </summary>
        Data044,

        /// <summary>
        /// 自由圧縮データ名称045
        /// </summary>
        Data045,

        /// <summary>
        /// 自由圧縮データ名称046
        /// </summary>
        Data046,

        /// <summary>
        /// 自由圧縮データ名称047
        /// </summary>
        Data047,

        /// <summary>
        /// 自由圧縮データ名称048
        /// </summary>
        Data048,

        /// <summary>
        /// 自由圧縮データ名称049
        /// </summary>
        Data049,

        /// <summary>
        /// 自由圧縮データ名称050
        /// </summary>
        Data050,

        /// <summary>
        /// WC溶接電圧状態
        /// </summary>
        WelderOperatingStatus,

        /// <summary>
        /// シフト量X
        /// </summary>
        ShiftX,

        /// <summary>
        /// シフト量Y
        /// </summary>
        ShiftY,

        /// <summary>
        /// シフト量Z
        /// </summary>
        ShiftZ,

        /// <summary>
        /// シフト量A
        /// </summary>
        ShiftA,

        /// <summary>
        /// シフト量B
        /// </summary>
        ShiftB,

        /// <summary>
        /// シフト量C
        /// </summary>
        ShiftC,

        /// <summary>
        /// シフト量R
        /// </summary>
        ShiftR,

        /// <summary>
        /// シフト量S
        /// </summary>
        ShiftS,

        /// <summary>
        /// シフト量T
        /// </summary>
        ShiftT,

        /// <summary>
        /// WC/溶接電圧モード
        /// </summary>
        WelderOperatingMode,

        /// <summary>
        /// 累積カウンタ[count]
        /// </summary>
        Count,

        /// <summary>
        /// 分配盤で測定した総消費電力[kWh]
        /// </summary>
        TotalPower,

        /// <summary>
        /// 分電盤での電力モニタ値CT1[kW]
        /// </summary>
        Power1,

        /// <summary>
        /// 分電盤での電力モニタ値CT2[kW]
        /// </summary>
        Power2,

        /// <summary>
        /// 分電盤での電力モニタ値CT3[kW]
        /// </summary>
        Power3,

        /// <summary>
        /// 分電盤での電力モニタ値CT4[kW]
        /// </summary>
        Power4,

        /// <summary>
        /// 分電盤での電力モニタ値CT5[kW]
        /// </summary>
        Power5,

        /// <summary>
        /// 分電盤での電力モニタ値CT6[kW]
        /// </summary>
        Power6,

        /// <summary>
        /// 温度1[℃]
        /// </summary>
        Temperature1,

        /// <summary>
        /// 温度2[℃]
        /// </summary>
        Temperature2,

        /// <summary>
        /// 温度3[℃]
        /// </summary>
        Temperature3,

        /// <summary>
        /// 温度4[℃]
        /// </summary>
        Temperature4,

        /// <summary>
        /// 温度5[℃]
        /// </summary>
        Temperature5,

        /// <summary>
        /// 湿度1[%]
        /// </summary>
        Humidity1,

        /// <summary>
        /// 湿度2[%]
        /// </summary>
        Humidity2,

        /// <summary>
        /// 湿度3[%]
        /// </summary>
        Humidity3,

        /// <summary>
        /// 湿度4[%]
        /// </summary>
        Humidity4,

        /// <summary>
        /// 湿度5[%]
        /// </summary>
        Humidity5,

        /// <summary>
        /// エアカット判定
        /// </summary>
        AirCutJudge,

        /// <summary>
        /// FFT全周波数成分csv
        /// </summary>
        FftCsv,

        /// <summary>
        /// D値
        /// </summary>
        ModalD,

        /// <summary>
        /// H値
        /// </summary>
        ModalH,

        /// <summary>
        /// エンドミル加工主軸負荷[%]
        /// </summary>
        MillingMainAxisLoad,

        /// <summary>
        /// 電池1 温度(℃)
        /// </summary>
        Temperature6,

        /// <summary>
        /// 電池2 温度(℃)
        /// </summary>
        Temperature7,

        /// <summary>
        /// 電池3 温度(℃)
        /// </summary>
        Temperature8,

        /// <summary>
        /// 電池4 温度(℃)
        /// </summary>
        Temperature9,

        /// <summary>
        /// 電池5 温度(℃)
        /// </summary>
        Temperature10,

        /// <summary>
        /// 電池6 温度(℃)
        /// </summary>
        Temperature11,

        /// <summary>
        /// 電池7 温度(℃)
        /// </summary>
        Temperature12,

        /// <summary>
        /// 電池8 温度(℃)
        /// </summary>
        Temperature13,

        /// <summary>
        /// 電池9 温度(℃)
        /// </summary>
        Temperature14,

        /// <summary>
        /// 電池10  温度(℃)
        /// </summary>
        Temperature15,

        /// <summary>
        /// 電池1  内部抵抗(mΩ)
        /// </summary>
        Resistance1,

        /// <summary>
        /// 電池2  内部抵抗(mΩ)
        /// </summary>
        Resistance2,

        /// <summary>
        /// 電池3  内部抵抗(mΩ)
        /// </summary>
        Resistance3,

        /// <summary>
        /// 電池4  内部抵抗(mΩ)
        /// </summary>
        Resistance4,

        /// <summary>
        /// 電池5  内部抵抗(mΩ)
        /// </summary>
        Resistance5,

        /// <summary>
        /// 電池6  内部抵抗(mΩ)
        /// </summary>
        Resistance6,

        /// <summary>
        /// 電池7  内部抵抗(mΩ)
        /// </summary>
        Resistance7,

        /// <summary>
        /// 電池8  内部抵抗(mΩ)
        /// </summary>
        Resistance8,

        /// <summary>
        /// 電池9  内部抵抗(mΩ)
        /// </summary>
        Resistance9,

        /// <summary>
        /// 電池10  内部抵抗(mΩ)
        /// </summary>
        Resistance10,

        /// <summary>
        /// 電池1  温度(℃)
        /// </summary>
        Resistance11,

        /// <summary>
        /// 電池2  温度(℃)
        /// </summary>
        Resistance12,

        /// <summary>
        /// 電池3  温度(℃)
        /// </summary>
        Resistance13,

        /// <summary>
        /// 電池4  温度(℃)
        /// </summary>
        Resistance14,

        /// <summary>
        /// 電池5  温度(℃)
        /// </summary>
        Resistance15,

        /// <summary>
        /// レーザー電力(EtherCAT出力)
        /// </summary>
        LaserPower,

        /// <summary>
        /// FFT CSV(AI分析用)
        /// </summary>
        FftCsv2,

        /// <summary>
        /// A軸負荷[%]
        /// </summary>
        LoadMeterA,

        /// <summary>
        /// C軸負荷[%]
        /// </summary>
        LoadMeterC,

        /// <summary>
        /// 切粉ポテンシャル[mV]
        /// </summary>
        Potential,
        /// <summary>
        /// Data051 through Data300 continue the free-compression data slots Data001–Data050, but
        /// they are not numerically next to Data050. About eighty members (WelderOperatingStatus
        /// through Potential) sit between the two runs. No member has an explicit value, so each
        /// one's number comes only from its position in this list. That means a DataNNN's
        /// underlying value can't be worked out from NNN. Code that maps slot numbers to members
        /// must go through names or an explicit table, not arithmetic on the enum value.
        /// </summary>
        Data051,
        Data052,
        Data053,
        Data054,
        Data055,
        Data056,
        Data057,
        Data058,
        Data059,
        Data060,
        Data061,
        Data062,
        Data063,
        Data064,
        Data065,
        Data066,
        Data067,
        Data068,
        Data069,
        Data070,
        Data071,
        Data072,
        Data073,
        Data074,
        Data075,
        Data076,
        Data077,
        Data078,
        Data079,
        Data080,
        Data081,
        Data082,
        Data083,
        Data084,
        Data085,
        Data086,
        Data087,
        Data088,
        Data089,
        Data090,
        Data091,
        Data092,
        Data093,
        Data094,
        Data095,
        Data096,
        Data097,
        Data098,
        Data099,
        /// <summary>
        /// Data100 sits exactly fifty places after Data051. Arithmetic within this one run (Data051
        /// + k gives Data(051+k)) holds only while nothing is inserted between Data051 and Data300.
        /// </summary>
        Data100,
        Data101,
        Data102,
        Data103,
        Data104,
        Data105,
        Data106,
        Data107,
        Data108,
        Data109,
        Data110,
        Data111,
        Data112,
        Data113,
        Data114,
        Data115,
        Data116,
        Data117,
        Data118,
        Data119,
        Data120,
        Data121,
        Data122,
        Data123,
        Data124,
        Data125,
        Data126,
        Data127,
        Data128,
        Data129,
        Data130,
        Data131,
        Data132,
        Data133,
        Data134,
        Data135,
        Data136,
        Data137,
        Data138,
        Data139,
        Data140,
        Data141,
        Data142,
        Data143,
        Data144,
        Data145,
        Data146,
        Data147,
        Data148,
        Data149,
        Data150,
        Data151,
        Data152,
        Data153,
        Data154,
        Data155,
        Data156,
        Data157,
        Data158,
        Data159,
        Data160,
        Data161,
        Data162,
        Data163,
        Data164,
        Data165,
        Data166,
        Data167,
        Data168,
        Data169,
        Data170,
        Data171,
        Data172,
        Data173,
        Data174,
        Data175,
        Data176,
        Data177,
        Data178,
        Data179,
        Data180,
        Data181,
        Data182,
        Data183,
        Data184,
        Data185,
        Data186,
        Data187,
        Data188,
        Data189,
        Data190,
        Data191,
        Data192,
        Data193,
        Data194,
        Data195,
        Data196,
        Data197,
        Data198,
        Data199,
        Data200,
        Data201,
        Data202,
        Data203,
        Data204,
        Data205,
        Data206,
        Data207,
        Data208,
        Data209,
        Data210,
        Data211,
        Data212,
        Data213,
        Data214,
        Data215,
        Data216,
        Data217,
        Data218,
        Data219,
        Data220,
        Data221,
        Data222,
        Data223,
        Data224,
        Data225,
        Data226,
        Data227,
        Data228,
        Data229,
        Data230,
        Data231,
        Data232,
        Data233,
        Data234,
        Data235,
        Data236,
        Data237,
        Data238,
        Data239,
        Data240,
        Data241,
        Data242,
        Data243,
        Data244,
        Data245,
        Data246,
        Data247,
        Data248,
        Data249,
        Data250,
        Data251,
        Data252,
        Data253,
        Data254,
        Data255,
        Data256,
        Data257,
        Data258,
        Data259,
        Data260,
        Data261,
        Data262,
        Data263,
        Data264,
        Data265,
        Data266,
        Data267,
        Data268,
        Data269,
        Data270,
        Data271,
        Data272,
        Data273,
        Data274,
        Data275,
        Data276,
        Data277,
        Data278,
        Data279,
        Data280,
        Data281,
        Data282,
        Data283,
        Data284,
        Data285,
        Data286,
        Data287,
        Data288,
        Data289,
        Data290,
        Data291,
        Data292,
        Data293,
        Data294,
        Data295,
        Data296,
        Data297,
        Data298,
        Data299,
        /// <summary>
        /// Data300 ends the run. Adding members here or anywhere above shifts the value of every
        /// later member, such as Axis1Angle and the transfer-system entries. Any value already
        /// saved or sent as an integer would then map to a different member. New members belong
        /// only after TransferBatteryStatus.
        /// </summary>
        Data300,

        /// <summary>
        /// 第1軸角度
        /// </summary>
        Axis1Angle,

        /// <summary>
        /// 第2軸角度
        /// </summary>
        Axis2Angle,

        /// <summary>
        /// 第3軸角度
        /// </summary>
        Axis3Angle,

        /// <summary>
        /// 第4軸角度
        /// </summary>
        Axis4Angle,

        /// <summary>
        /// 第5軸角度
        /// </summary>
        Axis5Angle,

        /// <summary>
        /// 第6軸角度
        /// </summary>
        Axis6Angle,

        /// <summary>
        /// ウィービング補正量X
        /// </summary>
        WeaveCorrectionX,

        /// <summary>
        /// ウィービング補正量Y
        /// </summary>
        WeaveCorrectionY,

        /// <summary>
        /// ウィービング補正量Z
        /// </summary>
        WeaveCorrectionZ,

        /// <summary>
        /// 溝幅補正装置速度
        /// </summary>
        GrooveCorrectionSpeed,

        /// <summary>
        /// 溝幅補正装置振幅
        /// </summary>
        GrooveCorrectionAmp,

        /// <summary>
        /// 溝幅補正装置補正倍率
        /// </summary>
        GrooveCorrectionMagnification,

        /// <summary>
        /// 第1軸負荷[%]
        /// </summary>
        Axis1Torque,

        /// <summary>
        /// 第2軸負荷[%]
        /// </summary>
        Axis2Torque,

        /// <summary>
        /// 第3軸負荷[%]
        /// </summary>
        Axis3Torque,

        /// <summary>
        /// 第4軸負荷[%]
        /// </summary>
        Axis4Torque,

        /// <summary>
        /// 第5軸負荷[%]
        /// </summary>
        Axis5Torque,

        /// <summary>
        /// 第6軸負荷[%]
        /// </summary>
        Axis6Torque,

        /// <summary>
        /// 第7軸負荷[%]
        /// </summary>
        AxisRTorque,

        /// <summary>
        /// 第8軸負荷[%]
        /// </summary>
        AxisSTorque,

        /// <summary>
        /// 第9軸負荷[%]
        /// </summary>
        AxisTTorque,

        /// <summary>
        /// 第10軸負荷[%]
        /// </summary>
        AxisUTorque,

        /// <summary>
        /// 第11軸負荷[%]
        /// </summary>
        AxisVTorque,

        /// <summary>
        /// 第12軸負荷[%]
        /// </summary>
        AxisWTorque,

        /// <summary>
        /// 第13軸負荷[%]
        /// </summary>
        AxisJTorque,

        /// <summary>
        /// 第14軸負荷[%]
        /// </summary>
        AxisKTorque,

        /// <summary>
        /// 第15軸負荷[%]
        /// </summary>
        AxisLTorque,

        /// <summary>
        /// アーク時間
        /// </summary>
        ArcTime,

        /// <summary>
        /// 作業の呼び出し元となったジョブ番号
        /// </summary>
        CallerJobNo,

        /// <summary>
        /// 作業の呼び出し元となったステップ番号
        /// </summary>
        CallerStepNo,

        /// <summary>
        /// 位置1_大気PM1.0
        /// </summary>
        Pm1_1,

        /// <summary>
        /// 位置1_大気PM2.5
        /// </summary>
        Pm2Point5_1,

        /// <summary>
        /// 位置1_大気PM4.0
        /// </summary>
        Pm4_1,

        /// <summary>
        /// 位置1_大気PM10
        /// </summary>
        Pm10_1,

        /// <summary>
        /// 位置2_大気PM1.0
        /// </summary>
        Pm1_2,

        /// <summary>
        /// 位置2_大気PM2.5
        /// </summary>
        Pm2Point5_2,

        /// <summary>
        /// 位置2_大気PM4.0
        /// </summary>
        Pm4_2,

        /// <summary>
        /// 位置2_大気PM10
        /// </summary>
        Pm10_2,

        /// <summary>
        /// 加速度1_X
        /// </summary>
        AccMps2X1,

        /// <summary>
        /// 加速度1_Y
        /// </summary>
        AccMps2Y1,

        /// <summary>
        /// 加速度1_Z
        /// </summary>
        AccMps2Z1,

        /// <summary>
        /// 加速度2_X
        /// </summary>
        AccMps2X2,

        /// <summary>
        /// 加速度2_Y
        /// </summary>
        AccMps2Y2,

        /// <summary>
        /// 加速度2_Z
        /// </summary>
        AccMps2Z2,

        /// <summary>
        /// 加速度3_X
        /// </summary>
        AccMps2X3,

        /// <summary>
        /// 加速度3_Y
        /// </summary>
        AccMps2Y3,

        /// <summary>
        /// 加速度3_Z
        /// </summary>
        AccMps2Z3,

        /// <summary>
        /// 加速度4_X
        /// </summary>
        AccMps2X4,

        /// <summary>
        /// 加速度4_Y
        /// </summary>
        AccMps2Y4,

        /// <summary>
        /// 加速度4_Z
        /// </summary>
        AccMps2Z4,

        /// <summary>
        /// 加速度5_X
        /// </summary>
        AccMps2X5,

        /// <summary>
        /// 加速度5_Y
        /// </summary>
        AccMps2Y5,

        /// <summary>
        /// 加速度5_Z
        /// </summary>
        AccMps2Z5,

        /// <summary>
        /// センサー電流1[mA]
        /// </summary>
        SensorCurrent1,

        /// <summary>
        /// センサー電流2[mA]
        /// </summary>
        SensorCurrent2,

        /// <summary>
        /// センサー電流3[mA]
        /// </summary>
        SensorCurrent3,

        /// <summary>
        /// センサー電流4[mA]
        /// </summary>
        SensorCurrent4,

        /// <summary>
        /// センサー電流5[mA]
        /// </summary>
        SensorCurrent5,

        /// <summary>
        /// センサー電流変換1[μA/N]
        /// </summary>
        SensorCurrentConversion1,

        /// <summary>
        /// センサー電流変換2[μA/N]
        /// </summary>
        SensorCurrentConversion2,

        /// <summary>
        /// センサー電流変換3[μA/N]
        /// </summary>
        SensorCurrentConversion3,

        /// <summary>
        /// センサー電流変換4[μA/N]
        /// </summary>
        SensorCurrentConversion4,

        /// <summary>
        /// センサー電流変換5[μA/N]
        /// </summary>
        SensorCurrentConversion5,

        /// <summary>
        /// センサー電圧1[V]
        /// </summary>
        SensorVolt1,

        /// <summary>
        /// センサー電圧2[V]
        /// </summary>
        SensorVolt2,

        /// <summary>
        /// センサー電圧3[V]
        /// </summary>
        SensorVolt3,

        /// <summary>
        /// センサー電圧4[V]
        /// </summary>
        SensorVolt4,

        /// <summary>
        /// センサー電圧5[V]
        /// </summary>
        SensorVolt5,

        /// <summary>
        /// センサー電圧変換1[V/N]
        /// </summary>
        SensorVoltConversion1,

        /// <summary>
        /// センサー電圧変換2[V/N]
        /// </summary>
        SensorVoltConversion2,

        /// <summary>
        /// センサー電圧変換3[V/N]
        /// </summary>
        SensorVoltConversion3,

        /// <summary>
        /// センサー電圧変換4[V/N]
        /// </summary>
        SensorVoltConversion4,

        /// <summary>
        /// センサー電圧変換5[V/N]
        /// </summary>
        SensorVoltConversion5,

        /// <summary>
        /// 切残し量推定値
        /// </summary>
        CutMarginEstValue,

        /// <summary>
        /// 切屑排出の推定フラグ
        /// </summary>
        ChipDischargeEstValue,

        /// <summary>
        /// FFT集計結果_01
        /// </summary>
        FftAggregate01,

        /// <summary>
        /// FFT集計結果_02
        /// </summary>
        FftAggregate02,

        /// <summary>
        /// FFT集計結果_03
        /// </summary>
        FftAggregate03,

        /// <summary>
        /// FFT集計結果_04
        /// </summary>
        FftAggregate04,

        /// <summary>
        /// FFT集計結果_05
        /// </summary>
        FftAggregate05,

        /// <summary>
        /// FFT集計結果_06
        /// </summary>
        FftAggregate06,

        /// <summary>
        /// FFT集計結果_07
        /// </summary>
        FftAggregate07,

        /// <summary>
        /// FFT集計結果_08
        /// </summary>
        FftAggregate08,

        /// <summary>
        /// FFT集計結果_09
        /// </summary>
        FftAggregate09,

        /// <summary>
        /// FFT集計結果_10
        /// </summary>
        FftAggregate10,

        /// <summary>
        /// ハンドロボット_第1軸W_X
        /// </summary>
        HandRobotAxisWX,

        /// <summary>
        /// ハンドロボット第1軸W_Y
        /// </summary>
        HandRobotAxisWY,

        /// <summary>
        /// ハンドロボット第1軸W_Z
        /// </summary>
        HandRobotAxisWZ,

        /// <summary>
        /// ハンドロボット_第1軸W_W
        /// </summary>
        HandRobotAxisWW,

        /// <summary>
        /// ハンドロボット第1軸W_P
        /// </summary>
        HandRobotAxisWP,

        /// <summary>
        /// ハンドロボット_第1軸W_R
        /// </summary>
        HandRobotAxisWR,

        /// <summary>
        /// ハンドロボット_第1軸W_追加軸1
        /// </summary>
        HandRobotAddAxisW1,

        /// <summary>
        /// ハンドロボット_第1軸W_追加軸2
        /// </summary>
        HandRobotAddAxisW2,

        /// <summary>
        /// ハンドロボット_第1軸W_追加軸3
        /// </summary>
        HandRobotAddAxisW3,

        /// <summary>
        /// ハンドロボット_第2軸U_X
        /// </summary>
        HandRobotAxisUX,

        /// <summary>
        /// ハンドロボット_第2軸U_Y
        /// </summary>
        HandRobotAxisUY,

        /// <summary>
        /// ハンドロボット_第2軸U_Z
        /// </summary>
        HandRobotAxisUZ,

        /// <summary>
        /// ハンドロボット_第2軸U_W
        /// </summary>
        HandRobotAxisUW,

        /// <summary>
        /// ハンドロボット_第2軸U_P
        /// </summary>
        HandRobotAxisUP,

        /// <summary>
        /// ハンドロボット_第2軸U_R
        /// </summary>
        HandRobotAxisUR,

        /// <summary>
        /// ハンドロボット_第2軸U_追加軸1
        /// </summary>
        HandRobotAddAxisU1,

        /// <summary>
        /// ハンドロボット_第2軸U_追加軸2
        /// </summary>
        HandRobotAddAxisU2,

        /// <summary>
        /// ハンドロボット_第2軸U_追加軸3
        /// </summary>
        HandRobotAddAxisU3,

        /// <summary>
        /// FANUCマシン情報負荷トルク
        /// </summary>
        FanucLoadTorque,

        /// <summary>
        /// 搬送システム稼働状態
        /// </summary>
        TransferSystemStatus,

        /// <summary>
        /// 搬送システム位置決め状態
        /// </summary>
        TransferPositioningStatus,

        /// <summary>
        /// 搬送システム操作状態
        /// </summary>
        TransferOperationStatus,

        /// <summary>
        /// 搬送システム駅番号
        /// </summary>
        TransferStationNo,

        /// <summary>
        /// 搬送システム充電中フラグ
        /// </summary>
        TransferIsCharging,

        /// <summary>
        /// 搬送システムバッテリ残量
        /// </summary>
        TransferBatteryRatio,

        /// <summary>
        /// 搬送システムバッテリ状態
        /// </summary>
        TransferBatteryStatus,
        // Members the callers name (declared as their union).
        Feed = 626,
        FeedRev = 627,
        AxisRev = 628,
        AxisX = 629,
        AxisY = 630,
        AxisZ = 631,
        Temp = 632,
        SubTemp = 633,
        HeaderTemp = 634,
        SubHeaderTemp = 635,
        OperationTime = 636,
        FeedMotorXYZB = 637,
        FeedPerMIn = 638,
        SpindleSRMin = 639,
        SpindleSMiM = 640,
        FeedRate80m80_Move = 641,
        FeedPerRev82m80_Move = 642,
        Spdl83m40_Sp_Cmd = 643,
        Flt100s13_Point_S = 644,
        Path_x = 645,
        Path_y = 646,
        Path_z = 647,
        Status2_G = 648,
        CompensActIP001 = 649,
        ActRPM = 650,
        WaitMode = 651,
        RealPositionX = 652,
        ModalFIsMin = 653,
        ModalSIsRpm = 654,
        StepLine = 655,
        StepLineCancell = 656,
        戻り開始位置 = 657,
        TotalMotorCurrent = 658,
        MainAxisCommandSpeedOverride = 659,
        MainAxisSpeedOverride = 660,
        TorqueInterpolation = 661,
        InterpolationCurrentMain = 662,
        FeedrateMainAxis = 663,
        Main = 664,
        CuttingForceByToolStiffness = 665,
        ToolStiffness = 666,
        CuttingForcePerTeeth = 667,
        CycleFeedrate = 668,
        SpindleCurrent = 669,
        SpindleDriveVoltage = 670,
        SpindleDriveCurrent = 671,
        SpindleLoadMeter = 672,
        SpindleLoadMeter2 = 673,
        Spindle2 = 674,
        SpindleDeviationCommandValue = 675,
        SpindleAmpFaultResetting = 676,
        InterpolationCurrentHobbing = 677,
        SubZeroFaultResetting = 678,
        Turret = 679,
        TurretMulti = 680,
        TurretPosition = 681,
        Tray = 682,
        TrayMulti = 683,
        NonMachiningTime = 684,
        CutTime = 685,
        CycleTime = 686,
        CommandAccuracyWaveformX = 687,
        CommandAccuracyWaveformY = 688,
        CommandAccuracyWaveformZ = 689,
        CutSegmentsCalcTypePnc = 690,
        BreadCrumbDeltaMaxTrendX = 691,
        BreadCrumbDeltaMaxTrendY = 692,
        BreadCrumbDeltaMaxTrendZ = 693,
        BreadCrumbDeltaMaxTrendW = 694,
        BreadCrumbDeltaMaxTrendV = 695,
        CircumstancesWelding = 696,
        OverwriteMode = 697,
        WeldingVoltage = 698,
        WorkFeedSpeedLimit = 699,
        ArcCutOff = 700,
        WorkFeedSpeedAdc = 701,
        WorkFeedSpeedPvcCompensate = 702,
        TemperatureCompensate = 703,
        WorkFeedSpeedPvccCompensate = 704,
        SheetThicknessPushOutCompensateCoefficient = 705,
        SheetThicknessPushOutCompensate = 706,
        SensorThicknessWorkFeedSpeedCompensate = 707,
        WorkFeedSpeed = 708,
        ArcSwitchingPitch = 709,
        ArcSwitchingGage = 710,
        ArcSwitchingCurrent = 711,
        ArcSwitchingVoltage = 712,
        TargetSpeedPsMm = 713,
        AngleHuoBian = 714,
        MaxSpeedHuoBian = 715,
        CombinedDeceleration = 716,
        SynthesisMaximumSpeed = 717,
        LastDistanceWithBeginingCorner = 718,
        LastDistanceWithEndCorner = 719,
        WorkFeedSpeedOverwriteMode = 720,
        ArcOverwriteDuration = 721,
        ArcOverwriteDistanceInSpace = 722,
        ErrorCount = 723,
        NormalCount = 724,
        CombinedStatus = 725,
        LaserOutputCommand = 726,
        LaserPulseFrequency = 727,
        LaserPulseDuty = 728,
        WelderCycleTime = 729,
        WelderNonWeldingTime = 730,
        WelderWeldingTime = 731,
        WelderStopTime = 732,
        WelderAlarmTime = 733,
        AirPressure = 734,
        PositionFrom = 735,
        WeldingPositionerPositionRcPositionNo = 736,
        PositionTo = 737,
        PositionToStatus = 738,
        PositionToTimeExternalAutomation = 739,
        PositionToSignalIssueEx = 740,
        PositionToSignalWaitEx = 741,
        PositionToSignalWaitTimeEx = 742,
        RbSpeed = 743,
        RbSpeedOverride = 744,
        RbSpeedOverrideLimit = 745,
        RbTemperature = 746,
        RbCurrent = 747,
        RbOverrideLengthOfTact = 748,
        RbServoLoad1 = 749,
        RbServoLoad2 = 750,
        RbServoLoad3 = 751,
        RbServoLoad4 = 752,
        RbServoLoad5 = 753,
        RbServoLoad6 = 754,
        RbServoLoad7 = 755,
        RbServoLoad8 = 756,
        RbServoLoad9 = 757,
        RbServoLoad10 = 758,
        RbServoLoad11 = 759,
        RbServoLoad12 = 760,
        RbHour = 761,
        RbServoTime = 762,
        RbRunTime = 763,
        RbCycleCount = 764,
        RbEnergySavingCycle = 765,
        RbServoOffTime = 766,
        RbEnergySavingCycleRatio = 767,
        VersionNo = 768,
        CorrectionCoefficient = 769,
        SurfaceSpeed = 770,
        ChuckingArea = 771,
        CuttingArea = 772,
        InterruptionCount = 773,
        MaterialRemovalRate = 774,
        MachiningType = 775,
        CompensationMode = 776,
        Cause = 777,
        ErrorCode = 778,
        JobFeedrateError = 779,
        JobHoldRequst = 780,
        JobNumber = 781,
        JobResumeRequst = 782,
        LineNumber = 783,
        ManualModeRestartPossible = 784,
        ModuleNo = 785,
        OverrideLock = 786,
        PlaybackOverrideSetting = 787,
        ToolFileNumber = 788,
        TotalNumberOfJobs = 789,
        TeachingSpeedRatio = 790,
        NumberOfAccesses = 791,
        NumberConfiguringWorkFunction = 792,
        NumberReplacementStuds = 793,
        NumberWorkFeed = 794,
        MaximumCurrentAbsoluteValue = 795,
        TorqueWithCorrectionApplied = 796,
        SpindleLoadExtractedMinValue = 797,
        SpindleLoadExtractionFluctuation1 = 798,
        SpindleLoadExtractionFluctuation2 = 799,
        ElectricPower = 800,
        TurningToFacingSpeedRatio = 801,
        ExternalCheck1 = 802,
        ExternalCheck2 = 803,
        AverageOfG1Speed = 804,
        StandardDeviationOfG1Speed = 805,
        UpperAndLowerLimitRangeOfAverageAndStandardDeviation = 806,
        MedianOfG1Speed = 807,
        G1SpeedSamplingCount = 808,
        G1SpeedCumulativeDistance = 809,
        AverageOfWeldingTorque = 810,
        StandardDeviationOfWeldingTorque = 811,
        UpperAndLowerLimitRangeOfAverageAndStandardDeviationWeldingTorque = 812,
        MedianOfWeldingTorque = 813,
        TorqueSamplingCount = 814,
        TorqueSumOfDifferencesPerSamplingCycle = 815,
        TorqueSumOfDifferencesPerMinute = 816,
        TorqueCumulativeDistance = 817,
        TorqueMaximumDifference = 818,
        ArcOutputVertical = 819,
        ArcOutputHorizontal = 820,
        SensingRange = 821,
        MultitaskCommonValue_eVariable_MCOUNT = 822,
        MultitaskCommonValue_eVariable_MDATE = 823,
        ElapsedTime124Sec = 824,
        CuttingForce = 825,
        Load = 826,
        F_Min = 827,
        F_Max = 828,
        S_Min = 829,
        S_Max = 830,
        F_G = 831,
        MachX = 832,
        MachY = 833,
        MachZ = 834,
        BSpindlRev = 835,
        GCodes = 836,
        MCodes = 837,
        ModalFFeedRate = 838,
        MachFeeType = 839,
        SensAddSetCurrent = WelderAbnormalLvCurrent,
        LoadCurrentDiff = WelderAbnormalLvLoadCurrent,
        BasePowerTrqWave = WelderAbnormalLvCurrent,
        BasePowerWaveShape = WelderAbnormalLvVolt,
        BasePowerAve = WelderAbnormalLvLoadCurrent,
        // The welder andon's three trends (current, voltage, feed load) under the names its code gives them
        WelderAbnormalLvCurrent = 845,
        WelderAbnormalLvVolt = SetVolt,
        WelderAbnormalLvLoadCurrent = Load,
        Current = WelderAbnormalLvCurrent,
        Voltage = WelderAbnormalLvVolt,
        ToolCurrent = WelderAbnormalLvCurrent,
        ToolVolt = WelderAbnormalLvVolt,
        ToolOutput = WelderAbnormalLvLoadCurrent,
        CctDate = WelderAbnormalLvLoadCurrent,
        CctTimes = WelderAbnormalLvCurrent,
        CctTime = WelderAbnormalLvVolt,
        Alarm = WelderAbnormalLvCurrent,
        Measured_F_MOT = 857,
        Measured_F_MPM = 858,
        Modal_F_MOT = 859,
        Modal_F_MPM = 860,
        Modal_S_RPM = 861,
        Modal_S_MPM = 862,
        Measured_S_RPM = 863,
        Measured_S_MPM = 864,
        Rpm = 865,
        ModalX = 866,
        MF1 = 867,
        OMMU1 = 868,
        F1 = 869,
        OMMU2 = 870,
        OMMU4 = 871,
        S1 = 872,
        OMSU1 = 873,
        MS1 = 874,
        XPos = 875,
        YPos = 876,
        ZPos = 877,
        GModal_10_4 = 878,
        FeedSpeed = 879,
        SpindleSpeed = 880,
        /// <summary>温度[℃] (the kind of the numbered TemperatureN)</summary>
        Temperature = 881,
        /// <summary>湿度[%] (the kind of the numbered HumidityN)</summary>
        Humidity = 882,
        // The trends the tool consulting (090) sums up a process with: the actual F and S, the actual feed
        // rate and the cutting power
        ActualModalFScale = 883,
        ActualModalSScale = 884,
        ActualFeedRate = 886,
        SummaryCutPower = 887,
    }
}

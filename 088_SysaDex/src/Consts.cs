namespace SysaDex
{
    /// <summary>
    /// File names, encodings, model codes and ITL placeholders shared by the readers and writers.
    /// </summary>
    public static class Consts
    {
        // files beside the exe
        public const string LogFileName             = "output.log";
        public const string LogDumpAxisFileName     = "DebugAxis.csv";
        public const string RobotCSVFileName        = "robot.csv";
        public const string ITLSettingFile          = "ITLSetting";
        public const string ITLSettingDefault       = "ITLSetting.V2_6DMoveJ";

        // encodings (input files come from Bridavel in Shift_JIS)
        public const string ModelFileEncoding       = "shift_jis";
        public const string PTXTFileEncoding        = "shift_jis";
        public const string MachineDataFileEncoding = "shift_jis";
        public const string RobotCSVFileEncoding    = "shift_jis";
        public const string ITLSettingFileEncoding  = "utf-8";
        public const string ITLFileEncoding         = "utf-8";

        // robot type line of a robot model file
        public const string ModelFileRobotInfoHeader = "'###RobotInfo###";

        // model info types
        public const int InfoType_Robot         = -2;
        public const int InfoType_OLTPartMatrix = 55;
        public const int InfoType_Feature       = 50;
        public const int InfoType_Indices       = 20;
        public const int InfoType_Points        = 21;
        public const int InfoType_Shape         = 30;

        // part kinds
        public const int Kind_Body  = 1;
        public const int Kind_Joint = 2;

        // axis numbers of the model files: 1-6 robot, 7-9 R,S,T, 10-11 U,V
        public const int Axis_Pos_R = 7;
        public const int Axis_Pos_S = 8;
        public const int Axis_T     = 9;
        public const int Axis_WFT   = 10;
        public const int Axis_WFTH  = 11;
        public static readonly string[] AxisNames = { "", "1", "2", "3", "4", "5", "6", "R", "S", "T", "U", "V" };

        // layer 0 belongs to every layer
        public const int Layer_All = 0;

        // ITL placeholders
        public const string ITLPlaceholderMethod  = "{METHOD}";
        public const string ITLPlaceholderStepNo  = "{STEPNO}";
        public const string ITLPlaceholderMaxAxis = "{MAXAXIS}";
    }

    /// <summary>
    /// Movable range, speed and acceleration limits of one axis.
    /// </summary>
    public struct AxisLimit
    {
        public double Min;
        public double Max;
        public double Speed;
        public double Acceleration;
    }
}

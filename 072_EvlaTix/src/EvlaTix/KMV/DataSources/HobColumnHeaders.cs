namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// The string table numbers of the hob columns' headers (section "HobColumns" for the grid,
    /// "CuttingCondGraphType" for the graph), past the numbers of the cutting condition columns.
    /// </summary>
    internal static class ER
    {
        public const int AreaFinishingHob = 1001;
        public const int AreaRoughCutHob = 1002;
        public const int cc_G_D_CutterNumber1 = 1003;
        public const int cc_G_D_CuttingDepth1 = 1004;
        public const int cc_G_D_CuttingDepth2 = 1005;
        public const int cc_G_D_CuttingToolMaker1 = 1006;
        public const int cc_G_D_CuttingToolModelNo1 = 1007;
        public const int cc_G_D_FinishRobShift1 = 1008;
        public const int cc_G_D_FinishRobShift2 = 1009;
        public const int cc_G_D_FinishingAllowance1 = 1010;
        public const int cc_G_D_FinishingAllowance2 = 1011;
        public const int cc_G_D_FinishingCutAp1 = 1012;
        public const int cc_G_D_FinishingCutAp2 = 1013;
        public const int cc_G_D_FinishingCutCutterTemp1 = 1014;
        public const int cc_G_D_FinishingCutCutterTemp2 = 1015;
        public const int cc_G_D_HobDiameter1 = 1016;
        public const int cc_G_D_HobDiameter2 = 1017;
        public const int cc_G_D_LeadAngle1 = 1018;
        public const int cc_G_D_LeadAngle2 = 1019;
        public const int cc_G_D_NumberTeeth1 = 1020;
        public const int cc_G_D_NumberTeeth2 = 1021;
        public const int cc_G_D_PressureAngle1 = 1022;
        public const int cc_G_D_PressureAngle2 = 1023;
        public const int cc_G_D_RoughCutAp1 = 1024;
        public const int cc_G_D_RoughCutAp2 = 1025;
        public const int cc_G_D_RoughCutCutterTemp1 = 1026;
        public const int cc_G_D_RoughCutCutterTemp2 = 1027;
        public const int cc_G_D_SecondToothWidth1 = 1028;
        public const int cc_G_D_SecondToothWidth2 = 1029;
        public const int cc_G_D_StartNumber1 = 1030;
        public const int cc_G_D_StartNumber2 = 1031;
        public const int cc_G_D_ToothWidth1 = 1032;
        public const int cc_G_D_ToothWidth2 = 1033;
        public const int cc_G_D_WorkpieceDiameter1 = 1034;
        public const int cc_G_D_WorkpieceDiameter2 = 1035;
        public const int cc_G_S_ModuleNo1 = 1036;
        public const int cc_G_S_ModuleNo2 = 1037;
    }
}

namespace EvlaTix.KMVL.Properties
{
    /// <summary>
    /// The custom macro programs written beside the changed programs (ChipFragmentAppSeq). Line 1 (the
    /// program number) is replaced by the macro number. A call passes the end point (X, Y, Z), the feed (F),
    /// the spindle speed (S), the oscillations per revolution (I), the amplitude as a multiple of the feed
    /// per revolution (K) and the points per oscillation (Q); the macro moves to the end point in Q steps
    /// per oscillation, each step forward by the feed and back by the oscillation's cosine.
    /// </summary>
    public static class Resources
    {
        static string Macro(string title, string feedPerRev, string feedOut, string extra = "") => string.Join("\r\n",
            "%",
            "O0000",
            "(" + title + ")",
            "#30=#5041#31=#5042#32=#5043",
            "IF[#24EQ#0]THEN#24=#30",
            "IF[#25EQ#0]THEN#25=#31",
            "IF[#26EQ#0]THEN#26=#32",
            extra + "#33=SQRT[[#24-#30]*[#24-#30]+[#25-#31]*[#25-#31]+[#26-#32]*[#26-#32]]",
            "IF[#33EQ0]GOTO99",
            "#34=" + feedPerRev,
            "#35=#6*#34",
            "#36=#34/#4/#17",
            "#37=0#38=0",
            "WHILE[#37LT#33]DO1",
            "#38=#38+1",
            "#37=#37+#36",
            "IF[#37GT#33]THEN#37=#33",
            "#39=#37-#35*[1-COS[360*#38/#17]]/2",
            "IF[#39LT0]THEN#39=0",
            "#40=#39/#33",
            "G01X[#30+[#24-#30]*#40]Y[#31+[#25-#31]*#40]Z[#32+[#26-#32]*#40]F" + feedOut,
            "END1",
            "G01X#24Y#25Z#26F" + feedOut,
            "N99M99",
            "%");

        static System.Drawing.Bitmap Blank() => new System.Drawing.Bitmap(16, 16);

        /// <summary>The folder and path images of the result page and output form: blank placeholders (the pictures are not in the tree)</summary>
        public static System.Drawing.Bitmap Folder => Blank();
        public static System.Drawing.Bitmap Cancel20 => Blank();
        public static System.Drawing.Bitmap PathImage => Blank();

        public static string M_PerMin_Rpm_3Axis => Macro("CHIP FRAG MM/MIN RPM", "#9/#19", "#9");
        public static string M_PerRev_Rpm_3Axis_Fanuc => Macro("CHIP FRAG MM/REV RPM", "#9", "#9");
        public static string M_PerRev_Rpm_3Axis_Mitsubishi => Macro("CHIP FRAG MM/REV RPM M", "#9", "#9");
        public static string M_PerRev_MPerMin_3Axis_Fanuc => Macro("CHIP FRAG MM/REV M/MIN", "#9", "#9", "#19=#19*1000/[3.1416*ABS[#30*2]+0.001]");
        public static string M_PerRev_MPerMin_3Axis_Mitsubishi => Macro("CHIP FRAG MM/REV M/MIN M", "#9", "#9", "#19=#19*1000/[3.1416*ABS[#30*2]+0.001]");

        /// <summary>G73/G81/G83 drilling: the cycle's R point and depth Z, fed with the oscillation</summary>
        public static string M_FixedCycle => Macro("CHIP FRAG FIXED CYCLE", "#9/#19", "#9", "IF[#18NE#0]THEN#32=#18");
    }
}

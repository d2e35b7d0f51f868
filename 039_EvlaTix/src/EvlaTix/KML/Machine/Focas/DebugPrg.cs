/*
 * Builds synthetic NC program text for debugging and returns it as SJis-encoded bytes for an
 * inclusive range of program numbers. For each number, Get reads a text file from a folder under
 * the executable's directory if one exists. Otherwise it calls the template builder that FuncKey
 * selects from a dictionary, which the constructor fills, and may prepend a diagnosis comment. The
 * builders read shared instance state: the FocasEx path number and G-code type, plus the settable
 * part, process, material, count and attribute properties, so these should be set before Get is
 * called. Many builders draw random values, so two reads of the same number can differ.
 */
using EvlaTix.KMLL;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace EvlaTix.KML.Machine.Focas
{
    /// <summary>
    /// デバッグ用に使用するプログラムを提供します
    /// </summary>
    public class DebugPrg
    {
        /// <summary>
        /// Builders read DataTargetPathNo from this object for their PATH comment, and
        /// Info.GCodeType to decide whether to add the U/V/W line. It is assigned once, in the
        /// constructor, and is read again on every generation.
        /// </summary>
        public IFocasEx FocasEx { get; }

        /// <summary>
        /// Only GetForAttributeComment reads this value. A null or empty value omits the bare
        /// comment line, and any other text is wrapped in parentheses as it stands, for example
        /// "XYZ" becomes "(XYZ)".
        /// </summary>
        public string AttributeStr { get; set; }
        /// <summary>
        /// Placed in the BUHIN comment by the builders that use it. It is read each time a template
        /// runs, so a change takes effect on the next Get without reselecting the key.
        /// </summary>
        public string PartsName { get; set; }
        /// <summary>
        /// Placed in the BANGO comment. GetPartsNumOnlyPrg emits no other header comment, so with
        /// that key this value is the only part annotation in the program.
        /// </summary>
        public string PartsNo { get; set; }
        /// <summary>
        /// Placed in the KOUTEI comment of the property-driven builders. The AddKmt family and the
        /// fixed templates write their own process text instead.
        /// </summary>
        public string ProcessName { get; set; }
        /// <summary>
        /// Placed in the SOZAI comment. Beyond the property-driven builders, it also feeds the
        /// AddKmt, NoneAtt and SeqNo templates, whose other header comments are fixed text.
        /// </summary>
        public string MaterialName { get; set; }
        /// <summary>
        /// Only GetForVolumeCount reads this. It is not initialised, so until it is set the
        /// generated annotation is "(COUNT@0)".
        /// </summary>
        public int VolumeCount { get; set; }

        /// <summary>
        /// Chooses the builder that Get uses for numbers without an override file. When the lookup
        /// yields null, Get leaves the program text empty but still applies the header rule, so
        /// numbers 1 and 10 to 13 would then contain only a header comment.
        /// </summary>
        public string FuncKey { get; set; }

        /// <summary>
        /// Maps a key that can be selected through FuncKey to a template builder that takes the
        /// program number. Add throws on a duplicate key, so every key in InitPrgFuncs must be
        /// unique.
        /// </summary>
        private Dictionary<string, Func<int, List<string>>> Funcs { get; } = new Dictionary<string, Func<int, List<string>>>();

        /// <summary>
        /// Get checks this list with List.Contains, which compares strings ordinally and is
        /// case-sensitive, so the key must match the registered spelling exactly.
        /// </summary>
        private List<string> DiagDisableKeys
        {
            // Keys whose generated programs never receive the diagnosis header in Get. A new list
            // is built on each read.
            get => new List<string> { "StationAndStyle" };
        }

        /// <summary>
        /// Construction is internal, and it is the only place where FocasEx is set and the template
        /// table is filled. Get depends on both, so it cannot be used before an instance exists.
        /// </summary>
        internal DebugPrg(IFocasEx focusEx)
        {
            // Focasインスタンス
            FocasEx = focusEx;

            // プログラム置き場を確保
            if (Directory.Exists(PrgFolder).Not())
            {
                Directory.CreateDirectory(PrgFolder);
            }

            // This call must come before the next line, because First throws on an empty sequence
            // and the dictionary is empty until it is filled.
            InitPrgFuncs();
            // The first key added in InitPrgFuncs becomes the default selection, so "NoneAttPrg"
            // must stay first if that default is to be kept.
            FuncKey = Funcs.First().Key;
        }

        /// <summary>
        /// プログラムを保存するフォルダパスを取得
        /// </summary>
        private string PrgFolder
        {
            // The path is built under the executable's directory, with a literal backslash
            // separator.
            get => Program.ExePath + "\\PrgDebug";
        }

        /// <summary>
        /// 引数に指定した開始番号から終了番号までのプログラムファイルの内容を取得します
        /// </summary>
        /// <param name="prgNoStart">開始番号</param>
        /// <param name="prgNoEnd">終了番号</param>
        /// <returns>プログラムファイルの内容</returns>
        internal byte[] Get(int prgNoStart, int prgNoEnd)
        {
            // Both ends of the range are inclusive: with prgNoStart 10 and prgNoEnd 12 the loop
            // runs 10, 11 and 12. If prgNoEnd is more than one below prgNoStart, Enumerable.Range
            // throws on the negative count. If prgNoEnd equals prgNoStart - 1, the count is zero
            // and an empty array comes back.
            var range = Enumerable.Range(prgNoStart, prgNoEnd - prgNoStart + 1);
            // Collects the encoded bytes of every program in the order of the range, so the array
            // that comes back follows ascending program number.
            List<byte> ret = new();

            // Each program number is resolved on its own. In a single call, some numbers can come
            // from override files and others from the selected template.
            foreach (var item in range)
            {
                // Starting from an empty string means that a number with no file, no builder and
                // no header adds zero bytes instead of failing.
                var prgContents = "";

                // With item 5, the path is "<ExePath>\PrgDebug\5.txt". The number is not
                // zero-padded here, unlike the O-number inside the templates.
                string prgFilePath = PrgFolder + "\\{0}.txt".FormatStr(item);
                // The existence check runs again on every call and for every number, so a file
                // added to or removed from the folder affects the next Get without a restart.
                if (File.Exists(prgFilePath).Not())
                {
                    // ファイルが存在しなければ選択中の関数でデバッグプログラムを作成
                    if (Funcs.ValueOrDefault(FuncKey) != null)
                    {
                        // The selected template is called once per program number, so templates
                        // that draw random values give different text on each call.
                        prgContents = Funcs.ValueOrDefault(FuncKey)(item).JoinStr("\n");
                    }
                    // 対象外のキー以外はDIAG用コメントを挿入する
                    if (DiagDisableKeys.Contains(FuncKey).Not())
                    {
                        // Only program numbers 1, 10, 11, 12 and 13 receive a header, and each
                        // gets exactly one. The header is prepended, so it appears before the
                        // opening "%" line.
                        if (item == 1)
                        {
                            prgContents = "(DIAG@KOM-MICS)\n" + prgContents;
                        }
                        if (item == 10)
                        {
                            prgContents = "(DIAG+AT+KOM-MICS)\n" + prgContents;
                        }
                        if (item == 11)
                        {
                            prgContents = "(SHINDAN@KOM-MICS)\n" + prgContents;
                        }
                        if (item == 12)
                        {
                            prgContents = "(SHINDAN+AT+KOM-MICS)\n" + prgContents;
                        }
                        if (item == 13)
                        {
                            prgContents = "(SINDAN@KOM-MICS)\n" + prgContents;
                        }
                    }

                }
                else
                {
                    // A file in the debug folder takes precedence over every template. Its text is
                    // used as read, with no header added.
                    using (var reader = new StreamReader(prgFilePath))
                    {
                        // StreamReader with only a path decodes as UTF-8 unless a byte order mark
                        // says otherwise. The text is then re-encoded to SJis below, so the bytes
                        // returned can differ from the bytes on disk.
                        prgContents = reader.ReadToEnd();
                    }
                }

                // Each program is encoded with SJis and the bytes are concatenated with no
                // separator. Generated text is joined with "\n" and has no trailing newline, so
                // program boundaries rest on the "%" lines inside each template.
                ret.AddRange(SJis.Encoding.GetBytes(prgContents));
            }

            // For a range of only one number that has a file, the result is just that file's text
            // in SJis. No "%" lines are added around it.
            return ret.ToArray();
        }

        #region 工具属性確認用プログラムの生成

        /// <summary>
        /// Returns a snapshot of the keys in insertion order, suitable for listing the selectable
        /// templates.
        /// </summary>
        public List<string> FuncKeys
        {
            // A new list is built from the keys on each read, so a caller that changes the
            // returned list leaves the template table untouched.
            get => Funcs.Keys.ToList();
        }

        /// <summary>
        /// Registers every selectable template under its key. It runs once, from the constructor,
        /// and a second run would throw on the first duplicate Add.
        /// </summary>
        private void InitPrgFuncs()
        {
            // This first entry becomes the constructor's default selection through Funcs.First().
            Funcs.Add("NoneAttPrg", GetForNoneAtt);
            // The method group binds to Func<int, List<string>> directly, because each builder
            // takes the program number and returns the lines.
            Funcs.Add("AddKmt", GetForAddKmt);
            // Both Fukuoka entries share one builder and differ only in the part number inserted
            // into the BANGOU comment.
            Funcs.Add("AddKmt(Fukuoka1)", no => GetForAddKmtFukuoka(no, "ABC-DE-FGHIJ-1"));
            Funcs.Add("AddKmt(Fukuoka2)", no => GetForAddKmtFukuoka(no, "ABC-DE-FGHIJ-2"));
            Funcs.Add("AddIxberia", GetForAddIxberia);
            Funcs.Add("AddKmt2", GetForAddKmt2);
            Funcs.Add("AttributeComment", GetForAttributeComment);
            Funcs.Add("ToolTest", GetForToolTest);
            Funcs.Add("PauseReason", GetForPauseReason);
            Funcs.Add("VolumeCount", GetForVolumeCount);
            Funcs.Add("PartsNumCandi", GetForPartsNumCandi);
            Funcs.Add("ProgramEvaluation", GetForProgramEvaluation);
            Funcs.Add("RowTest1", GetForRowTest1);
            Funcs.Add("RowTest2", GetForRowTest2);
            // Keys may spell out a method name, as here. Whatever the key says, Get only uses it
            // to look up the builder.
            Funcs.Add("GetDebugProcessValuePrg", GetDebugProcessValuePrg);
            Funcs.Add("GetPartsNumOnlyPrg", GetPartsNumOnlyPrg);
            Funcs.Add("GetChangePrg", GetChangePrg);
            Funcs.Add("DankiPrg", GetDankiPrg);
            Funcs.Add("CommentEndPrg", GetCommentEndPrg);
            Funcs.Add("CommentEndPrg2+AT+", GetCommentEndPrg2);
            Funcs.Add("GetChipFragPrg", GetChipFragPrg);
            Funcs.Add("GetChatterSupPrg", GetChatterSupPrg);
            Funcs.Add("NoneProcessInfoPrg", NoneProcessInfoPrg);
            // This is the one key listed in DiagDisableKeys, so it is the only template whose
            // programs 1 and 10 to 13 get no diagnosis header.
            Funcs.Add("StationAndStyle", GetForStationAndStyle);
            Funcs.Add("StationAndTask", GetForStationAndTask);
            Funcs.Add("StyleNoOnly", GetForStyle);
            // "AbnormalChipFlag" reuses the AddKmt template, so selecting it produces the same
            // text as "AddKmt".
            Funcs.Add("AbnormalChipFlag", GetForAddKmt);
            Funcs.Add("SeqNoPrg", GetForSeqNoPrg);
            Funcs.Add("CommentEndPrgSubEnd", CommentEndPrgSubEnd);
            // This registration is last and is not the constructor default. It has to be selected
            // explicitly through FuncKey.
            Funcs.Add("Default", GetForDefault);
        }

        /// <summary>
        /// 工具交換
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetChangePrg(int no)
        {
            // Emits a program with no part header comments, then a random tail of filler lines.
            // The text changes in length on every call for the same number.
            var prgs = new List<string>();
            prgs.Add("%");
            // The 0000 format pads to at least four digits: no 5 gives "O0005", while 12345 gives
            // "O12345" with nothing cut off.
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G0M40");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            // From here, several blocks use bracketed expressions and # variables in the X, S and
            // F words, so anything reading axis values from these programs meets expressions, not
            // plain numbers.
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            // The path number is read at generation time, so the comment shows the FocasEx path
            // that is current when Get runs.
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            // ランダムな行数の追加行
            int count = Utils.GetRandom(10, 50);
            for (int i = 0; i < count; i++)
            {
                // The filler lines are numbered from zero, for example "AddPrg0", "AddPrg1" and
                // "AddPrg2" when count is 3.
                prgs.Add(string.Format("AddPrg{0}", i));
            }

            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }

            // The closing "%" ends this program's text. The next program in the same Get output
            // starts directly after it, with no newline in between.
            prgs.Add("%");
            return prgs;
        }

        /// <summary>
        /// チップフラグメンテーションテストプログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetChipFragPrg(int no)
        {
            // Shares the motion blocks, PATH comment, filler tail and G-code check with
            // GetChangePrg. The differences are the identifying comments and the version line that
            // follow the O-number.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));

            // Only even program numbers get the macro comment line, so consecutive numbers
            // exercise both the macro and the non-macro cases.
            if (no % 2 == 0)
            {
                prgs.Add("(SEIKAISE CHIP FRAG MACRO)");
            }

            // This identifying comment appears for every number, whether or not the macro line
            // above was added.
            prgs.Add("(CHIP FRAGMENTATION IXBERIA SEIKAISE)");
            // Adds a version comment whose minor digit is random on every call.
            prgs.Add("(VER@1.{0})".FormatStr(Utils.GetRandom<int>(0, 9, 1)));

            // From here to the end, the body matches GetChangePrg line for line, so a change to
            // these shared blocks has to be repeated in each copy.
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G0M40");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            // ランダムな行数の追加行
            int count = Utils.GetRandom(10, 50);
            for (int i = 0; i < count; i++)
            {
                prgs.Add(string.Format("AddPrg{0}", i));
            }

            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }

            prgs.Add("%");
            return prgs;
        }

        /// <summary>
        /// ﾋﾞﾋﾞﾘ抑制プログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetChatterSupPrg(int no)
        {
            // Built the same way as GetChipFragPrg, with its own identifying comments. The two
            // templates differ only in those comment texts.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));

            // Only even program numbers get the macro comment line, which is the same alternation
            // as in GetChipFragPrg.
            if (no % 2 == 0)
            {
                prgs.Add("(CHATTER.SUPPRESSION.MACRO)");
            }

            prgs.Add("(CHATTER.SUPPRESSION.IXBERIA.SEIKAISE)");
            // As in GetChipFragPrg, the minor version digit is drawn on each call, so the comment
            // can change between reads of the same number.
            prgs.Add("(VER@1.{0})".FormatStr(Utils.GetRandom<int>(0, 9, 1)));

            // The motion blocks, filler tail and G-code check below are the same as in
            // GetChangePrg.
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G0M40");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            // ランダムな行数の追加行
            int count = Utils.GetRandom(10, 50);
            for (int i = 0; i < count; i++)
            {
                prgs.Add(string.Format("AddPrg{0}", i));
            }

            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }

            prgs.Add("%");
            return prgs;
        }

        /// <summary>
        /// 生産情報なしプログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> NoneProcessInfoPrg(int no)
        {

            // Carries no part, number, process or material comments at all. Only the PATH comment
            // comes from instance state.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            // These four empty entries become consecutive "\n" characters when Get joins the
            // lines, so the program has blank lines straight after the O-number.
            prgs.Add("");
            prgs.Add("");
            prgs.Add("");
            prgs.Add("");
            prgs.Add("G1X100.01");
            // Pause blocks with comments appear in both the M0 and the M00 spelling, and with
            // repeated comment texts.
            prgs.Add("M0(KIRIKUZU)");
            prgs.Add("M00(MM)");
            prgs.Add("M00(KIRIKUZU)");
            prgs.Add("M00(MM)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("Z200");
            prgs.Add("");
            prgs.Add("G1X100.01");
            prgs.Add("M0");
            // No G-code type check follows, so this template's output is the same for every
            // controller type, apart from the number and path.
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("%");

            return prgs;

        }

        /// <summary>
        /// 段取プログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetDankiPrg(int no)
        {
            // Reads no instance state at all. Apart from the padded program number, its output is
            // the same fixed text on every call.
            var prgs = new List<string>();
            prgs.Add("%");
            // The DANKI part name, with an "@END" comment inside the block, exercises the comment
            // end marker in a setup program.
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            // The header values are fixed literals, not the PartsName or PartsNo properties, so
            // changing those properties has no effect on this template.
            prgs.Add("(BUHIN@DANKI)");
            prgs.Add("(BANGO@ABC-DEF)");
            prgs.Add("(KOUTEI@ ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@ ABC)");
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("G1X100.01(@END)");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// コメント終了ブロックがあるプログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> CommentEndPrgSubEnd(int no)
        {


            // Differs from GetCommentEndPrg only in its header: here the part comment stands
            // alone, with no number, process or material comment.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("G1X100.01");
            // The "@END" marker appears twice, which checks which occurrence ends the comment
            // section.
            prgs.Add("G1X100.01(@END)");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501(@END)");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            // The PATH comment is written after the second "@END" marker, so it comes after both
            // end markers in the program.
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));


            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// コメント終了ブロックがあるプログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetCommentEndPrg(int no)
        {


            // This is the full-header form of CommentEndPrgSubEnd. The motion blocks and the two
            // "@END" markers sit in the same places as there.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("(BANGO@ABC-DEF)");
            prgs.Add("(KOUTEI@ ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@ ABC)");
            prgs.Add("G1X100.01");
            prgs.Add("G1X100.01(@END)");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            // The second marker sits on a block that also carries an F variable, so the marker
            // shares a line with a macro reference.
            prgs.Add("G1Z400F#501(@END)");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));


            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// コメント終了ブロックがあるプログラム
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetCommentEndPrg2(int no)
        {


            // Besides the "+AT+" spelling, the first end marker comes after the M10 and G0M40
            // blocks, later than in GetCommentEndPrg.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("(BANGO@ABC-DEF)");
            prgs.Add("(KOUTEI@ ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@ ABC)");
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            // This variant uses the "+AT+" spelling of the end marker in place of "@".
            prgs.Add("G1X100.01(+AT+END)");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            // The second marker uses the same "+AT+" spelling, so this program contains no "@"
            // inside any motion-block comment.
            prgs.Add("G1Z400F#501(+AT+END)");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));


            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                prgs.Add("G1U100.01V100.W10");
            }
            prgs.Add("%");

            return prgs;
        }


        /// <summary>
        /// Default
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForDefault(int no)
        {
            // A baseline with fixed header values and no random content. Its output depends only
            // on the number, the path number and the G-code type.
            List<string> prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("(BANGO@ABC-DEF)");
            prgs.Add("(KOUTEI@ ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@ ABC)");
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("Z200");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));

            // GコードタイプがGCodeの時は追加行
            if (FocasEx.Info.GCodeType.Equals(GCodeType.GCode))
            {
                // As in the other G-code-aware templates, this block appears only for the GCode
                // type.
                prgs.Add("G1U100.01V100.W10");
            }
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// AddIxberia
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForAddIxberia(int no)
        {
            // Puts the program number into a second comment, using the same four-digit padding as
            // the O-number.
            List<string> prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(TES-TA-O{0:0000})".FormatStr(no));
            // The stamp comes from the local clock at generation time, so the text changes between
            // reads even when the program number is the same.
            prgs.Add("(DATE " + DateTime.Now.ToYYYYMMDD_HHMMSS(true) + ")");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));

            // There is no G-code type check and no U/V/W line, so controller type does not change
            // this template's output.
            prgs.Add("Z200");

            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// AddKmt(毎回プログラム内容が変更される確認ができる)
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForAddKmt(int no)
        {
            // The O-number line ends in a trailing space, unlike the "(TEST XYZ)" form used by
            // other templates.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} ".FormatStr(no));
            prgs.Add("(TESTCOM)");
            prgs.Add("(IXBERIA)");
            prgs.Add("(COUNT@3)");
            prgs.Add("(BUHIN@PARTS1)");
            // This number comment holds several values separated by slashes in one annotation.
            prgs.Add("(BANGOU@ABC-DE-FGHIJ/708-3S-15990/708-1W-45780/708-1W-46120/708-1W-4613A/708-1W-4613B/708-3S-1614A)");
            prgs.Add("(KOUTEI@ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));

            // ランダムでプログラム番号チェック用行数分のダミーコード
            Utils.GetRandom(0, 2, 1).Times().ForEach(i =>
            {
                prgs.Add(string.Format("G1X{0}", i));
            });
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");

            // The escaped quote leaves one literal double-quote character inside this comment.
            prgs.Add("M10(INSTALL 12.66\")");
            prgs.Add("G0M40");
            prgs.Add("Z200");

            // Here the U/V/W block is added whatever FocasEx reports for the G-code type.
            prgs.Add("G1U100.01V100.W10");
            prgs.Add("G1X300.");
            prgs.Add("G1X[#912-116.0]");
            prgs.Add("G1X400.");
            prgs.Add("G1X500");
            prgs.Add("G1X#912");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));

            prgs.Add("G1X100.01");
            prgs.Add("G1X350.");
            prgs.Add("G1X400.");
            prgs.Add("G1X500");
            prgs.Add("%");



            return prgs;
        }

        /// <summary>
        /// _AddKmtの2
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForAddKmt2(int no)
        {
            // Apart from the path number, the whole program is a fixed literal. It has no random
            // lines, and its material text does not come from MaterialName.
            List<string> prgs = new List<string>()
            {
                "%",
                "O{0:0000} ".FormatStr(no),
                "(TESTCOM)",
                "(IXBERIA)",
                "(COUNT@3)",
                "(BUHIN@PARTS1)",
                "(BANGOU@708-1W-46120)",
                "M0(KIRIKUZU)",
                "(KOUTEI@ABCDEF_KOUTEI)",
                "(SOZAI@MATERIAL22)",
                "M0",
                "G1X100.01",
                "G1Y1000",
                "G1Z100.01",
                "G1X[#912-116.0]S#500F#501",
                "G1Y200.01S100F100",
                "M0(MM)",
                "G1Z400F#501",
                "G1Y[#912-116.0]",
                "G1X400S#500",
                "G1X400S#500F#501",
                "G1X[#400-[#500]]S[#500]F#501",
                "G1X#912",
                "M10(INSTALL 12.66\")",
                "G0M40",
                "Z200",
                "G1U100.01V100.W10",
                "G1X300.",
                "G1X[#912-116.0]",
                "G1X400.",
                "G1X500",
                "G1X#912",
                "(PATH={0})".FormatStr(FocasEx.DataTargetPathNo),
                "G1X100.01",
                "G1X350.",
                "G1X400.",
                "G1X500",
                "G1X700",
                "%",
            };
            return prgs;
        }

        /// <summary>
        /// NoneAtt
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForNoneAtt(int no)
        {
            // Matches GetForAddKmt line for line, except that the two comment lines right after
            // the O-number are left out. As the first registration, it is also the default
            // template.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} ".FormatStr(no));
            prgs.Add("(COUNT@3)");
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("(BANGOU@ABC-DE-FGHIJ/708-3S-15990/708-1W-45780/708-1W-46120/708-1W-4613A/708-1W-4613B/708-3S-1614A)");
            prgs.Add("(KOUTEI@ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));

            // ランダムでプログラム番号チェック用行数分のダミーコード
            Utils.GetRandom(0, 2, 1).Times().ForEach(i =>
            {
                prgs.Add(string.Format("G1X{0}", i));
            });
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");

            prgs.Add("M10(INSTALL 12.66\")");
            prgs.Add("G0M40");
            prgs.Add("Z200");

            prgs.Add("G1U100.01V100.W10");
            prgs.Add("G1X300.");
            prgs.Add("G1X[#912-116.0]");
            prgs.Add("G1X400.");
            prgs.Add("G1X500");
            prgs.Add("G1X#912");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));

            prgs.Add("G1X100.01");
            prgs.Add("G1X350.");
            prgs.Add("G1X400.");
            prgs.Add("G1X500");
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// AddKmt(Fukuoka)
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <param name="partsNo">部品番号</param>
        /// <returns></returns>
        private List<string> GetForAddKmtFukuoka(int no, string partsNo)
        {
            // This template takes the part number as a parameter, so the two keys registered with
            // it differ only in that value.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(TESTCOM)");
            prgs.Add("(IXBERIA)");

            // ランダムな回数分のダミーコード
            Utils.GetRandom(0, 2, 1).Times().ForEach(i =>
            {
                prgs.Add("G1Z100.01");
                prgs.Add("G1X[#912-116.0]S#500F#501");
                prgs.Add("G1Y200.01S100F100");
                prgs.Add("G1Z400F#501");
            });
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("M10(INSTALL 12.66\")");

            // Here the part, number and process comments come after the motion blocks rather than
            // in the header, which tests annotations placed mid-program.
            prgs.Add("(BUHIN@PARTS1)");
            // The part number is joined by plain string concatenation, with no format call, so
            // braces in partsNo would pass through unchanged.
            prgs.Add("(BANGOU@" + partsNo + ")");
            prgs.Add("(KOUTEI@ABCDEF_KOUTEI)");

            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G1U100.01V100.W10");
            prgs.Add("G1X300.");
            prgs.Add("G1X[#912-116.0]");
            // These three lines deliberately carry a CR, an LF and the two characters backslash
            // and n respectively, so that line-ending handling can be exercised.
            prgs.Add("G1X400.\r");
            prgs.Add("G1X500\n");
            prgs.Add("G1X#912\\n");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));

            // 各行をタブとCRで囲む
            prgs = prgs.ToList(x => "\t" + x + "\r");
            // The closing "%" is added after the wrapping, so it is the only line without a tab
            // and CR, while the opening "%" has them.
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// AttributeComment
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForAttributeComment(int no)
        {
            // All four header annotations come from properties, so this template's header is set
            // entirely by the caller.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TESTXYZ)".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));
            // The attribute comment is emitted only when AttributeStr is neither null nor empty.
            // The other properties are inserted unconditionally, so a null value yields an empty
            // annotation such as "(BUHIN@)".
            if (AttributeStr.IsNullOrEmpty().Not())
            {
                prgs.Add("(" + AttributeStr + ")");
            }
            prgs.Add("G1X100.01");
            prgs.Add("M10");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            // The U/V/W block is added for every G-code type here, since this template has no type
            // check.
            prgs.Add("G1U100.01V100.W10");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("%");
            return prgs;
        }

        /// <summary>
        /// TOOLTEST
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForToolTest(int no)
        {
            // Builds two tool definition comments from random numbers and from tool data held by
            // the program-wide logger.
            List<string> prgs = new();
            // Each tool field gets an independent random value, so every call yields different
            // tool definitions. T and the name suffix share a single number.
            int reqToolYobi = Utils.GetRandom(0, 5);
            int tool0TNum = Utils.GetRandom(1, 9999);
            int tool0D = Utils.GetRandom(1, 9999);
            int tool0L = Utils.GetRandom(1, 9999);
            int tool0E = Utils.GetRandom(1, 9999);
            int tool1TNum = Utils.GetRandom(1, 9999);
            int tool1D = Utils.GetRandom(1, 9999);
            int tool1L = Utils.GetRandom(1, 9999);
            int tool1E = Utils.GetRandom(1, 9999);
            int toolSpec0Zmx = Utils.GetRandom(1, 100);
            int toolSpec1Zmx = Utils.GetRandom(1, 100);
            // 工具の分類・材種情報の取得
            List<ToolSubcategory> toolSubcategories = Program.Logger.ToolInfos.ToolSubcategories;
            List<ToolSubstrate> toolSubstrates = Program.Logger.ToolInfos.ToolSubstrates;
            // The index is drawn from 0 to Count - 1, so both tool info lists must be non-empty.
            // Empty lists give an invalid range, and the result depends on the bounds
            // Utils.GetRandom uses.
            ToolSubstrate toolSubstrate = toolSubstrates[Utils.GetRandom(0, toolSubstrates.Count - 1)];
            ToolSubcategory toolSubcategory = toolSubcategories[Utils.GetRandom(0, toolSubcategories.Count - 1)];
            int tool0CuttingNum = Utils.GetRandom(1, 9999);
            int tool1CuttingNum = Utils.GetRandom(1, 9999);
            // The target-typed new() creates the List<string> that the method returns, with the
            // lines in the order listed.
            return new()
            {
                "%",
                "O{0:0000} (TEST XYZ)".FormatStr(no),
                "(BUHIN@PARTS1)",
                "(BANGO@ABC-DE-FGHIJ)",
                "(KOUTEI@ KOUTEI{0})".FormatStr(reqToolYobi),
                "(SOZAI@ ABC)",
                string.Format(
                    "(@@T{0} TESTKOUGU{1} D{2} L{3} E{4} C{5} S{6} PROU R{7} TCAR ADIS MTEST{8})",
                    tool0TNum,
                    tool0TNum,
                    tool0D,
                    tool0L,
                    tool0E,
                    toolSubcategory.Tag,
                    toolSubstrate.Tag,
                    toolSpec0Zmx,
                    tool0CuttingNum),
                "G1X100.01",
                "M10",
                "G0M40",
                "Z200",
                string.Format(
                    "(@@T{0} TESTKOUGU{1} D{2} L{3} E{4} C{5} S{6} PROU R{7} TIND AENA MTEST{8})",
                    tool1TNum,
                    tool1TNum,
                    tool1D, tool1L,
                    tool1E,
                    toolSubcategory.Tag,
                    toolSubstrate.Tag,
                    toolSpec1Zmx,
                    tool1CuttingNum),
                "G1X100.01",
                "M10",
                "(PATH={0})".FormatStr(FocasEx.DataTargetPathNo),
                "%",
            };
        }
        /// <summary>
        /// StationAndStyle
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForStationAndStyle(int no)
        {
            // Its pause comments pair a station with a style. Its key is excluded from the
            // diagnosis header, so numbers 1 and 10 to 13 start directly with "%".
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(COUNT@2)");
            prgs.Add("G1X100.01");
            // Pause lines carry both a station and a style, which checks that the two are parsed
            // from one comment. Keys of this kind skip the diagnosis header in Get.
            prgs.Add("M0(ROBOT@STATION01 STYLE02)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("M00(ROBOT@STATION04 STYLE05)");
            prgs.Add("Z200");

            // Inserts resource string 14 of the FocasEx set. Its content is defined outside this
            // class.
            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("M0(ROBOT@STATION10 STYLE06)");
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// StationAndStask
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForStationAndTask(int no)
        {
            // Same layout as GetForStationAndStyle, with a task in place of a style in each pause
            // comment. This key is not excluded, so numbers 1 and 10 to 13 do get a header.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(COUNT@2)");
            prgs.Add("G1X100.01");
            prgs.Add("M0(ROBOT@STATION01 TASK09)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("M00(ROBOT@STATION04 TASK05)");
            prgs.Add("Z200");

            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            // The last pause uses a different station and task from the earlier two, so a reader
            // that keeps only the latest value can be told apart from one that keeps the first.
            prgs.Add("M0(ROBOT@STATION09 TASK06)");
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// StyleNoOnly
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForStyle(int no)
        {
            // Its pause comments carry a style with no station, giving the case where the station
            // is missing.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(COUNT@2)");
            prgs.Add("G1X100.01");
            prgs.Add("M0(ROBOT@STYLE02)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("M00(ROBOT@STYLE05)");
            prgs.Add("Z200");

            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("M0(ROBOT@STYLE06)");
            prgs.Add("%");

            return prgs;

        }

        /// <summary>
        /// PauseReason
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForPauseReason(int no)
        {
            // A property-driven header, followed by pause blocks with and without reason comments.
            var prgs = new List<string>();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));
            prgs.Add("(COUNT@2)");
            prgs.Add("G1X100.01");
            prgs.Add("M0(KIRIKUZU)");
            prgs.Add("M00(MM)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("Z200");

            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");


            // ランダムでプログラム番号チェック用行数分のダミーコード
            Utils.GetRandom(0, 2, 1).Times().ForEach(i =>
            {
                prgs.Add(string.Format("G1X{0}", i));
            });
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// GetDebugProcessValuePrg
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetDebugProcessValuePrg(int no)
        {
            // Like GetForPauseReason, but without the COUNT comment and the random tail, and with
            // M0 in place of M00 on the second pause.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000}".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));
            prgs.Add("G1X100.01");
            prgs.Add("M0(KIRIKUZU)");
            prgs.Add("M0(MM)");
            prgs.Add("G0M40");
            prgs.Add("(IXBERIA)");
            prgs.Add("Z200");

            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// GetPartsNumOnlyPrg
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetPartsNumOnlyPrg(int no)
        {
            // Uses no FocasEx data, so it has no PATH comment and no G-code-dependent block. Only
            // the part number can vary.
            List<string> prgs = new()
            {
                "%",
                "O{0:0000}".FormatStr(no),
                "(BANGO@{0})".FormatStr(PartsNo),
                "G1X100.01",
                "M0",
                "M0",
                "G0M40",
                "Z200",
                "G1X100.01",
                "M0",
                "M0",
                "%"
            };

            return prgs;
        }

        /// <summary>
        /// VolumeCount
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForVolumeCount(int no)
        {
            // For example, with VolumeCount 25 the count line reads "(COUNT@25)".
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (TEST XYZ)".FormatStr(no));
            prgs.Add("(BUHIN@{0})".FormatStr(PartsName));
            prgs.Add("(BANGO@{0})".FormatStr(PartsNo));
            prgs.Add("(KOUTEI@{0})".FormatStr(ProcessName));
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));
            // The count annotation is taken from the VolumeCount property, so it can be set before
            // the program is requested.
            prgs.Add("(COUNT@{0})".FormatStr(VolumeCount));
            // The body is plain pauses and moves, with no PATH comment, so nothing after the
            // header depends on FocasEx.
            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("M0");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("M0");
            prgs.Add("%");

            return prgs;

        }

        /// <summary>
        /// PartsNumCandi_
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForPartsNumCandi(int no)
        {
            // The part number appears only in the O-line comment. There is no BANGO comment, so
            // any part number has to be found from that comment or from other text.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (ABC-DE-12345)".FormatStr(no));
            prgs.Add("G1X100.01");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("G0M40");
            prgs.Add("Z200");

            prgs.Add(ResStr(14));

            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// ProgramEvaluation
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForProgramEvaluation(int no)
        {
            // Pause blocks with different reason comments sit between Z moves with distinct
            // values. Each pause can therefore be placed by the Z line before it.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (ABC-DE-12345)".FormatStr(no));
            prgs.Add("G1X100.01");
            prgs.Add("M0");

            prgs.Add("Z200");

            prgs.Add("Z201");
            prgs.Add("M0(MAMO)");
            prgs.Add("Z202");
            prgs.Add("M0(SUNPO)");

            prgs.Add("G0M40");
            prgs.Add("Z210");
            prgs.Add("M0(KIRIKUZU)");
            prgs.Add("Z220");
            prgs.Add("M0(PRGCHECK)");
            prgs.Add("Z230");
            // The unclosed parenthesis is kept on purpose, as a malformed pause comment.
            prgs.Add("M0(MAMO");
            // After the malformed comment, a well-formed pause follows directly, so parsing of the
            // next line can be checked.
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add(ResStr(14));
            prgs.Add("G1X100.01");
            prgs.Add("M0");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// RowTest1
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForRowTest1(int no)
        {
            // Mixes comments placed after a space, comments placed directly after a word, and
            // comments on M0 blocks within a single program.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} (ABC-DE-12345)".FormatStr(no));
            prgs.Add("G1X100.01");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            // A space separates the code from this comment, while the blocks below have none.
            prgs.Add("G0M40 (WORKIDTEST22222)");
            // Several comments on one block, and a comment placed before a resource string,
            // exercise how multiple comments on a line are extracted.
            prgs.Add("Z200(WORKIDTEST1)(WORKIDTEST3)");
            prgs.Add("(PARTSNUMTEST)" + ResStr(14));
            prgs.Add("G1X100.01(NAME1)");
            prgs.Add("M0(PROCESS1)");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("%");

            return prgs;
        }

        /// <summary>
        /// RowTest2
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForRowTest2(int no)
        {
            List<string> prgs = new();
            // A comment attached to the opening "%" line tests text found before the O-number.
            prgs.Add("%(PARTSNUM222TEST)");
            prgs.Add("O{0:0000} (ABC-DE-12345)".FormatStr(no));
            prgs.Add("G1X100.01");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("G0M40 (WORKIDTEST22222)");
            prgs.Add("Z200(WORKIDTEST1)(WORKIDTEST3)");
            prgs.Add("(PARTSNUMTEST)" + ResStr(14));
            prgs.Add("G1X100.01(NAME1)");
            // This bare pause without a comment is the other line that sets RowTest2 apart from
            // RowTest1.
            prgs.Add("M0");
            prgs.Add("M0(PROCESS1)");
            prgs.Add("M0(T45MAMOU+SJ+ZMN)");
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("%");
            return prgs;
        }

        /// <summary>
        /// SeqNoPrg
        /// </summary>
        /// <param name="no">プログラム番号</param>
        /// <returns></returns>
        private List<string> GetForSeqNoPrg(int no)
        {
            // Its header and material line match GetForAddKmt. Then sequence numbers and call
            // blocks are mixed into the motion code.
            List<string> prgs = new();
            prgs.Add("%");
            prgs.Add("O{0:0000} ".FormatStr(no));
            prgs.Add("(TESTCOM)");
            prgs.Add("(IXBERIA)");
            prgs.Add("(COUNT@3)");
            prgs.Add("(BUHIN@PARTS1)");
            prgs.Add("(BANGOU@ABC-DE-FGHIJ/708-3S-15990/708-1W-45780/708-1W-46120/708-1W-4613A/708-1W-4613B/708-3S-1614A)");
            prgs.Add("(KOUTEI@ABCDEF_KOUTEI)");
            prgs.Add("(SOZAI@{0})".FormatStr(MaterialName));

            // ランダムでプログラム番号チェック用行数分のダミーコード
            Utils.GetRandom(0, 2, 1).Times().ForEach(i =>
            {
                prgs.Add(string.Format("G1X{0}", i));
            });
            // The N-number blocks, the subprogram and macro calls with their misspelled variants,
            // and the empty line test sequence-number and call recognition.
            prgs.Add("N10");
            // An M20 block whose comment holds motion-like text, so code inside parentheses can be
            // checked for being treated as comment only.
            prgs.Add("M20(G1X100.01)");
            prgs.Add("G1X100.01");
            prgs.Add("G1Y1000");
            prgs.Add("G1Z100.01");
            prgs.Add("G1X[#912-116.0]S#500F#501");
            prgs.Add("G1Y200.01S100F100");
            prgs.Add("G1Z400F#501");
            prgs.Add("G1Y[#912-116.0]");
            prgs.Add("G1X400S#500");
            prgs.Add("N20");
            prgs.Add("G1X400S#500F#501");
            prgs.Add("G1X[#400-[#500]]S[#500]F#501");
            prgs.Add("G1X#912");
            prgs.Add("M10(INSTALL 12.66\")");
            prgs.Add("M98O1000");
            // An empty entry between the two call blocks becomes an empty line when Get joins the
            // lines.
            prgs.Add("");
            prgs.Add("G65O9999");
            prgs.Add("G0M40");
            prgs.Add("Z200");
            prgs.Add("G1U100.01V100.W10");
            prgs.Add("G1X300.");
            prgs.Add("G1X[#912-116.0]");
            prgs.Add("G1X400.");
            prgs.Add("G1X500");
            prgs.Add("G1X#912");
            // The PATH comment sits between sequence-numbered sections, not at the end, so N30 and
            // N40 follow it.
            prgs.Add("(PATH={0})".FormatStr(FocasEx.DataTargetPathNo));
            prgs.Add("G1X100.01");
            prgs.Add("N30");
            prgs.Add("G1X350.");
            prgs.Add("G1X400.");
            prgs.Add("N40");
            prgs.Add("G1X500");
            prgs.Add("M989O1000");
            prgs.Add("G656O1000");
            // The program ends straight after the call-like blocks, with no G-code type check, so
            // the U/V/W block above appears for every type.
            prgs.Add("%");
            return prgs;
        }
        #endregion

        /// <summary>
        /// リソース文字列を取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            // Looks the string up by the fixed group "FocasEx" and the given number.
            return EvlaTix.FanucLib.FanucApp.ResStr.Get("FocasEx", no);
        }

    }
}

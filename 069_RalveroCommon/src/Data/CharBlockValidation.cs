/*
 * Checks a string against allowed and forbidden sets of Unicode blocks. Each CharBlocks value
 * becomes regex character-class fragments, which are joined into one allowed class and one
 * forbidden class. Every character is then tested on its own. The one-argument Execute passes its
 * work to the overload that also reports the rejected characters.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Ralvero.Common.Data;


namespace Ralvero.Common.Data
{
    /// <summary>
    /// 使用可能な文字をチェックするためのクラスです。
    /// </summary>
    public class CharBlockValidation
    {
        /// <summary>
        /// 使用可能な文字の一覧を取得します。
        /// </summary>
        public List<CharBlocks> ValidBlocks { get; } = new List<CharBlocks>();
        /// <summary>
        /// 使用不能な文字の一覧を取得します。
        /// </summary>
        public List<CharBlocks> InvalidBlocks { get; } = new List<CharBlocks>();

        /// <summary>
        /// 文字列が使用可能かどうかをチェックします。
        /// </summary>
        /// <param name="str">チェックする文字列。</param>
        /// <returns></returns>
        public bool Execute(string str)
        {
            IList<char> invalidChars;
            return Execute(str, out invalidChars);
        }
        /// <summary>
        /// 文字列が使用可能かどうかをチェックします。
        /// </summary>
        /// <param name="str">チェックする文字列。</param>
        /// <param name="invalidChars">使用不可な文字の一覧を返します。</param>
        /// <returns></returns>
        public bool Execute(string str, out IList<char> invalidChars)
        {
            // Both regexes are rebuilt on each call, so edits to the lists take effect on the next
            // check. With no valid blocks the pattern is ^$, which no single character matches, so
            // every character is rejected. With no invalid blocks, ^$ matches nothing and no extra
            // character is rejected.
            var validPatterns = ValidBlocks.SelectMany(x => x.RegexPatterns()).ToList();
            var validRegex = new Regex(validPatterns.Any() ? "[" + validPatterns.JoinStr("") + "]" : "^$");
            var invalidPatterns = InvalidBlocks.SelectMany(x => x.RegexPatterns()).ToList();
            var invalidRegex = new Regex(invalidPatterns.Any() ? "[" + invalidPatterns.JoinStr("") + "]" : "^$");
            invalidChars = new List<char>();
            // A null string counts as empty, which gives a true result. Characters are tested one
            // UTF-16 unit at a time, so a character outside the Basic Multilingual Plane is
            // checked as two surrogate halves.
            foreach (var item in str?.ToCharArray() ?? new char[] { })
            {
                // A character passes only if it is in some valid block and in no invalid block.
                // For example, ValidBlocks {Hiragana} and input "あA" give the pattern
                // [\p{IsHiragana}], so 'A' is collected and the result is false. A repeated bad
                // character is collected once for each time it occurs.
                if (validRegex.IsMatch(item.ToString()) == false || invalidRegex.IsMatch(item.ToString()) == true)
                    invalidChars.Add(item);
            }
            return invalidChars.IsNullOrEmpty();
        }
    }

    /// <summary>
    /// 使用できる文字種を定義した列挙型です。
    /// </summary>
    public enum CharBlocks
    {
        BasicLatin,
        FullwidthAlphabet,
        FullwidthNumber,
        Hiragana,
        FullwidthKatakana,
        HalfwidthKatakana,
        FullwidthBasicSymbol,
        Greek,
        RomanNumber,
        Kanji,
        CJKSymbol,
        FullwidthSpace,
        All
    }

    static class CharBlocksMixIn
    {
        /// <summary>
        /// Execute places these fragments side by side inside one [...], so each must be a range,
        /// an escape or a set of literals without its own brackets. The Kanji entry lists surrogate
        /// ranges so that surrogate halves tested singly still match.
        /// </summary>
        public static IList<string> RegexPatterns(this CharBlocks item)
        {
            return item.Switch()
                .Case(CharBlocks.BasicLatin, () => new[] {
                    @"\p{IsBasicLatin}" })
                .Case(CharBlocks.FullwidthAlphabet, () => new[] {
                    @"||Ａ-Ｚａ-ｚ||".RemoveBracket("||") })
                .Case(CharBlocks.FullwidthNumber, () => new[] {
                    @"||０-９||".RemoveBracket("||") })
                .Case(CharBlocks.Hiragana, () => new[] {
                    @"\p{IsHiragana}" })
                .Case(CharBlocks.FullwidthKatakana, () => new[] {
                    @"\p{IsKatakana}", @"\u31F0-\u31FF", @"\u3099-\u309C" })
                .Case(CharBlocks.HalfwidthKatakana, () => new[] {
                    @"\uFF65-\uFF9F", @"\u002D" })
                .Case(CharBlocks.FullwidthBasicSymbol, () => new[] {
                    @"||！”＃＄％＆’（）＝～｜‘｛＋＊｝＜＞？＿－＾￥＠「；：」、。・，￣｀［］．／＼　||".RemoveBracket("||") })
                .Case(CharBlocks.Greek, () => new[] {
                    @"\p{IsGreek}" })
                .Case(CharBlocks.RomanNumber, () => new[] {
                    @"||Ⅰ-Ⅹ||".RemoveBracket("||")  })
                .Case(CharBlocks.Kanji, () => new[] {
                    @"\p{IsCJKUnifiedIdeographs}", @"\p{IsCJKCompatibilityIdeographs}", @"\p{IsCJKUnifiedIdeographsExtensionA}", @"\uD840-\uD869\uDC00-\uDFFF\uD869\uDC00-\uDEDF" })
                .Case(CharBlocks.CJKSymbol, () => new[] {
                    @"\p{IsCJKSymbolsandPunctuation}" })
                .Case(CharBlocks.FullwidthSpace, () => new[] {
                    "　" })
                .Case(CharBlocks.All, () => new[] {
                    @"\u0000-\uFFFF" })
                .Exception();
        }
    }
}

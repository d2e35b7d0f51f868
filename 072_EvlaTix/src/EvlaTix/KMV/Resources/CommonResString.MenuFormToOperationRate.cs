/*
 * Exposes text entries from the assembly's resources as static read-only string properties. Each
 * getter looks up one fixed key through the class's shared ResourceManager, passing the shared
 * resourceCulture. None of these members caches a value, so every read makes a new GetString call,
 * and a change to resourceCulture between reads changes which culture's resources are searched.
 * Entries come in _EN and _JP pairs grouped by a screen or view prefix, and the caller picks the
 * language by choosing which member of a pair to read. The literal key in each getter must match
 * the resource entry name exactly, because the compiler cannot check that link.
 */
namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   指定された型の、ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラス。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    internal partial class CommonResString {
        
        /// <summary>
        /// Reads the entry keyed "MenuForm_99_JP". The 99 is only text inside the key, not an index
        /// into any collection, so no range check applies. This member comes first because
        /// "MenuForm" and "NeckProcessSearchForm" differ at the first character, and 'M' sorts
        /// before 'N'.
        /// </summary>
        internal static string MenuForm_99_JP {
            get {
                // The string literal repeats the property name, but nothing enforces that link.
                // Renaming the property leaves the key unchanged. Editing only the literal still
                // compiles, yet asks the resource manager for a different entry.
                return ResourceManager.GetString("MenuForm_99_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Starts the NeckProcessSearchForm block. In this class it holds indices 1 through 25,
        /// each as an _EN and a _JP member, so 50 properties share this prefix.
        /// </summary>
        internal static string NeckProcessSearchForm_1_EN {
            // The property has only a getter, so callers cannot replace the text at run time
            // through this member. Changing the wording means changing the resource entry that the
            // key names.
            get {
                // Both members of a pair pass the same resourceCulture argument. The language is
                // therefore chosen by the _EN or _JP suffix in the key, not by the culture object,
                // and switching languages means reading the other member of the pair.
                return ResourceManager.GetString("NeckProcessSearchForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Same index as the member above, with the JP suffix. The two keys differ only in their
        /// last two characters, and that alone separates the English entry from the Japanese one.
        /// </summary>
        internal static string NeckProcessSearchForm_1_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 10 follows index 1 because members are ordered by the text of their names.
        /// Comparing "NeckProcessSearchForm_10_EN" with "NeckProcessSearchForm_2_EN", the first
        /// differing characters are '1' and '2'. '1' sorts lower, so 10 through 19 come before 2.
        /// </summary>
        internal static string NeckProcessSearchForm_10_EN {
            get {
                // Each read of the property makes a fresh GetString call. Code that reads it
                // inside a loop repeats the lookup on every pass, and keeping the result in a
                // local variable avoids the repeats.
                return ResourceManager.GetString("NeckProcessSearchForm_10_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_10_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The numeric part of the key is never parsed or computed by this code. Each entry exists
        /// only because a property names it, and nothing here builds a key from a number.
        /// </summary>
        internal static string NeckProcessSearchForm_11_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_11_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_11_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The property returns whatever the lookup yields. It does no trimming or formatting and
        /// substitutes no default, so the text stored under this key reaches the caller exactly as
        /// the lookup returns it.
        /// </summary>
        internal static string NeckProcessSearchForm_12_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_12_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_12_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// These properties give no way to pick an entry from a number known only at run time. Each
        /// index is fixed in its own member name, so the caller must name index 13's member
        /// directly to get this entry.
        /// </summary>
        internal static string NeckProcessSearchForm_13_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_13_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_13_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Within a pair the EN member comes first, for example NeckProcessSearchForm_14_EN and
        /// then NeckProcessSearchForm_14_JP. This is because 'E' sorts before 'J' at the first
        /// character where the keys differ.
        /// </summary>
        internal static string NeckProcessSearchForm_14_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_14_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_14_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The culture argument is read at each call. If resourceCulture changes between two reads,
        /// the same property can return text from different culture-specific resources, because
        /// nothing here keeps an earlier result.
        /// </summary>
        internal static string NeckProcessSearchForm_15_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_15_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_15_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// A caller that needs both languages of entry 16 reads two properties and so triggers two
        /// lookups. No member here returns a pair together.
        /// </summary>
        internal static string NeckProcessSearchForm_16_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_16_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_16_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Internal access means only code in the same assembly, or in an assembly granted internal
        /// access, can call these properties directly.
        /// </summary>
        internal static string NeckProcessSearchForm_17_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_17_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_17_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Adding an index such as 26 to this block needs a resource entry for each suffix and two
        /// matching properties. Sorted by name, they would fall after 25 and before 3, since "26"
        /// and "3" differ at the first character and '2' is lower.
        /// </summary>
        internal static string NeckProcessSearchForm_18_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_18_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_18_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 19 ends the run of two-digit keys that begin with 1. The next member jumps to
        /// index 2, because "19" and "2" differ at their first character and '1' is lower.
        /// </summary>
        internal static string NeckProcessSearchForm_19_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_19_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_19_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// From here the order runs 2, then 20 through 25, and only then 3 through 9. Locating an
        /// entry in this class therefore means searching for its full name rather than counting
        /// positions.
        /// </summary>
        internal static string NeckProcessSearchForm_2_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_2_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_2_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 20 opens the run of twenties, 20 to 25 in this block, which means six indices and
        /// twelve properties between index 2's pair and index 3's pair.
        /// </summary>
        internal static string NeckProcessSearchForm_20_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_20_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_20_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_20_JP", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_21_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_21_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_21_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Each getter is a single expression with no branching or validation. A problem with a
        /// key, such as a spelling mismatch against the resource entry, shows up only when the
        /// property is read at run time, never during the build.
        /// </summary>
        internal static string NeckProcessSearchForm_22_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_22_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_22_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_22_JP", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_23_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_23_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_23_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Nothing in the getter depends on the index value. Entries can be reworded in the
        /// resources without touching this code, as long as the key names stay the same.
        /// </summary>
        internal static string NeckProcessSearchForm_24_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_24_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_24_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 25 is the highest NeckProcessSearchForm index in this class. After its JP member
        /// the order moves on to the single-digit indices 3 through 9.
        /// </summary>
        internal static string NeckProcessSearchForm_25_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_25_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_25_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 3 appears only after the twenties, which shows that member order follows the text
        /// of the names rather than their numeric values.
        /// </summary>
        internal static string NeckProcessSearchForm_3_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_3_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_3_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_3_JP", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_4_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_4_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_4_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The getter runs each time the property is read, not once when the type loads. This
        /// member itself keeps the entry's text in no static field.
        /// </summary>
        internal static string NeckProcessSearchForm_5_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_5_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_5_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_5_JP", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_6_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_6_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_6_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The getter assigns nothing; it only returns the lookup result. It changes neither
        /// resourceCulture nor any other shared value, so reading these properties in a different
        /// order does not change what any of them returns.
        /// </summary>
        internal static string NeckProcessSearchForm_7_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_7_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_7_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_7_JP", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_8_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_8_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_8_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 9 is the last single-digit NeckProcessSearchForm index. The JP member that follows
        /// completes the 50 properties of this prefix.
        /// </summary>
        internal static string NeckProcessSearchForm_9_EN {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_9_EN", resourceCulture);
            }
        }
        
        internal static string NeckProcessSearchForm_9_JP {
            get {
                return ResourceManager.GetString("NeckProcessSearchForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Starts the OperatingStatusSheetData block, which holds indices 1 through 21 as EN/JP
        /// pairs, 42 properties in all. It follows the NeckProcessSearchForm block because the
        /// names differ at the first character and 'N' sorts before 'O'.
        /// </summary>
        internal static string OperatingStatusSheetData_1_EN {
            get {
                // The getter touches no instance state, which is why the property can be static.
                // Every caller reads through the same shared resource manager and the same culture
                // value.
                return ResourceManager.GetString("OperatingStatusSheetData_1_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_1_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// In this block too, indices 10 through 19 sit between 1 and 2. Their place in the file
        /// comes from how the names sort, not from their numbers.
        /// </summary>
        internal static string OperatingStatusSheetData_10_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_10_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_10_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_10_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_11_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_11_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_11_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Numeric suffixes overlap between prefixes, but the prefix keeps every key distinct.
        /// OperatingStatusSheetData_12_EN and NeckProcessSearchForm_12_EN therefore name separate
        /// entries.
        /// </summary>
        internal static string OperatingStatusSheetData_12_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_12_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_12_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_12_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_13_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_13_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_13_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The two members of pair 14 are independent. Each getter names only its own key, so
        /// changing one resource entry does not affect what the other returns.
        /// </summary>
        internal static string OperatingStatusSheetData_14_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_14_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_14_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_14_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_15_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_15_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_15_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Like every member in the class, this one turns the property name into a key only through
        /// the hand-written literal. Reading it never touches any other entry.
        /// </summary>
        internal static string OperatingStatusSheetData_16_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_16_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_16_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_16_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_17_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_17_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_17_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_17_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_18_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_18_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_18_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// After 19 this block moves to 2, then to 20 and 21, then to 3 through 9. That is the same
        /// name-based order used in the block above.
        /// </summary>
        internal static string OperatingStatusSheetData_19_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_19_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_19_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_19_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_2_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_2_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_2_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_2_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_20_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_20_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_20_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 21 is the highest OperatingStatusSheetData index in this class. The members after
        /// its JP entry are the single-digit indices 3 through 9.
        /// </summary>
        internal static string OperatingStatusSheetData_21_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_21_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_21_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 3 follows the twenties here as in the other blocks. The whole block covers every
        /// number from 1 to 21 once, each with both suffixes.
        /// </summary>
        internal static string OperatingStatusSheetData_3_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_3_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_3_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_3_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_4_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_4_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_4_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_4_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_5_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_5_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_5_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_5_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_6_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_6_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_6_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_6_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_7_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_7_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_7_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_7_JP", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_8_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_8_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_8_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 9 is the last single-digit OperatingStatusSheetData index. Its JP member, next,
        /// closes the block.
        /// </summary>
        internal static string OperatingStatusSheetData_9_EN {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_9_EN", resourceCulture);
            }
        }
        
        internal static string OperatingStatusSheetData_9_JP {
            get {
                return ResourceManager.GetString("OperatingStatusSheetData_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Starts the OperationAggeregateView block, which holds indices 1 through 28, 56
        /// properties. It follows OperatingStatusSheetData because "Operatin" and "Operatio" first
        /// differ at 'n' versus 'o', and 'n' sorts lower.
        /// </summary>
        internal static string OperationAggeregateView_1_EN {
            get {
                // Only this literal reaches the lookup; the property's own name is never
                // consulted. A tool that renames the property does not keep the resource entry in
                // step with it.
                return ResourceManager.GetString("OperationAggeregateView_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_1_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Reading one language never loads or checks its partner. If only the JP entry of a pair
        /// were absent, the EN member would still return its own text, because each getter looks up
        /// only its own key.
        /// </summary>
        internal static string OperationAggeregateView_10_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_10_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_10_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_10_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_11_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_11_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_11_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_11_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_12_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_12_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_12_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_12_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_13_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_13_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_13_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_13_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_14_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_14_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_14_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// This getter, like all of them, does no null or empty check on the returned text. The
        /// caller receives the result as is and must handle any unexpected value itself.
        /// </summary>
        internal static string OperationAggeregateView_15_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_15_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_15_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_15_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_16_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_16_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_16_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_16_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_17_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_17_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_17_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_17_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_18_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_18_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_18_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_18_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_19_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_19_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_19_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 2 follows 19 in this block as in the others. Indices 20 to 28 come directly after
        /// index 2's JP member.
        /// </summary>
        internal static string OperationAggeregateView_2_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_2_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// This block runs further than the first two, up to 28. Its twenties therefore span nine
        /// indices, 20 through 28, which is 18 properties.
        /// </summary>
        internal static string OperationAggeregateView_20_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_20_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_20_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_20_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_21_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_21_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_21_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_21_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_22_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_22_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_22_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_22_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_23_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_23_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_23_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_23_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_24_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_24_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_24_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_24_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_25_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_25_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_25_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_25_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_26_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_26_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_26_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 27 sits between 26 and 28 in both numeric and name order, because within the
        /// twenties the second digit alone decides the order.
        /// </summary>
        internal static string OperationAggeregateView_27_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_27_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_27_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 28 is the highest OperationAggeregateView index here. Indices 3 through 9 follow
        /// its JP member.
        /// </summary>
        internal static string OperationAggeregateView_28_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_28_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_28_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The single-digit run 3 through 9 completes the block. Taken together, the runs 1, 10 to
        /// 19, 2, 20 to 28 and 3 to 9 cover every number from 1 to 28 exactly once.
        /// </summary>
        internal static string OperationAggeregateView_3_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_3_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_4_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_4_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_5_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_5_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_6_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_6_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_7_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_7_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_8_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationAggeregateView_8_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 9 is the last of the OperationAggeregateView indices in name order, although 28 is
        /// the highest in number.
        /// </summary>
        internal static string OperationAggeregateView_9_EN {
            get {
                return ResourceManager.GetString("OperationAggeregateView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// This JP member ends the OperationAggeregateView block. OperationGraph follows because
        /// after the shared "Operation" the names differ at 'A' versus 'G'.
        /// </summary>
        internal static string OperationAggeregateView_9_JP {
            get {
                return ResourceManager.GetString("OperationAggeregateView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// OperationGraph has only indices 1 and 2 here, four properties. With just two indices,
        /// name order and numeric order agree.
        /// </summary>
        internal static string OperationGraph_1_EN {
            get {
                // A small block works the same as a large one. Each getter makes one lookup call,
                // so the size of a block has no effect on how an entry is fetched.
                return ResourceManager.GetString("OperationGraph_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationGraph_1_JP {
            get {
                return ResourceManager.GetString("OperationGraph_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 2 is the last OperationGraph entry. Its EN member precedes its JP member, as in
        /// every pair in the class.
        /// </summary>
        internal static string OperationGraph_2_EN {
            get {
                return ResourceManager.GetString("OperationGraph_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationGraph_2_JP {
            get {
                return ResourceManager.GetString("OperationGraph_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Starts the OperationRateReportForm block, which follows OperationGraph because 'G' sorts
        /// before 'R'. Indices 1, 10 through 19, 2 and 20 through 26 appear for this prefix in this
        /// class.
        /// </summary>
        internal static string OperationRateReportForm_1_EN {
            get {
                // A property cannot take parameters, so this member offers no way to ask for
                // another culture. Text for a different culture needs a change to resourceCulture,
                // or a direct GetString call with the wanted culture.
                return ResourceManager.GetString("OperationRateReportForm_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_1_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// As in the earlier blocks, index 10 follows index 1 because "1_" and "10" share their
        /// first digit, and members with that shared first digit are grouped before index 2.
        /// </summary>
        internal static string OperationRateReportForm_10_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_10_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_10_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_10_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_11_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_11_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_11_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_11_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_12_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_12_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_12_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_12_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_13_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_13_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_13_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_13_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_14_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_14_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_14_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Each member is read on its own. Code that needs many entries from this block performs
        /// one lookup per property it reads.
        /// </summary>
        internal static string OperationRateReportForm_15_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_15_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_15_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_15_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_16_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_16_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_16_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_16_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_17_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_17_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_17_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_17_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_18_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_18_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_18_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_18_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_19_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_19_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_19_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 2 follows 19 here too, and its pair comes just before the run from 20 onward.
        /// </summary>
        internal static string OperationRateReportForm_2_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_2_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The twenties in this block run from 20 to 26, which is seven indices and 14 properties.
        /// </summary>
        internal static string OperationRateReportForm_20_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_20_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_20_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_20_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_21_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_21_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_21_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_21_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_22_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_22_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_22_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_22_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_23_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_23_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_23_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_23_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_24_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_24_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_24_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 25 comes just before 26, the last index for this prefix in the class.
        /// </summary>
        internal static string OperationRateReportForm_25_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_25_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_25_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 26 is the highest OperationRateReportForm index in this class. Its EN member
        /// returns the English-suffixed entry.
        /// </summary>
        internal static string OperationRateReportForm_26_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// This JP member is the final property of the class. Each member is independent, so
        /// removing or adding a property changes no other member and affects only callers that read
        /// it.
        /// </summary>
        internal static string OperationRateReportForm_26_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_26_JP", resourceCulture);
            }
        }
    }
}

/*
 * Exposes localized text as static read-only properties, each of which passes its own name as the
 * key to ResourceManager.GetString along with the shared resourceCulture field. The entries come
 * in pairs whose names differ only in an _EN or _JP suffix. Both members of a pair are looked up
 * with the same culture, so the caller chooses between them by picking a property, while the
 * culture decides only which localized resource set answers each key. Nothing is cached at this
 * level: every read does a fresh lookup, and a key with no matching entry yields null rather than
 * an exception.
 */
namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        /// <summary>
        /// GetString matches names case-sensitively unless the ResourceManager's IgnoreCase is set,
        /// so the resource entry must match "CuttingConditionColumns_16_JP" character for
        /// character, suffix included.
        /// </summary>
        internal static string CuttingConditionColumns_16_JP {
            get {
                // When resourceCulture is null, GetString uses the current thread's UI culture.
                // The returned text can then differ between two reads if that culture changes
                // while the program runs.
                return ResourceManager.GetString("CuttingConditionColumns_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Renaming this property does not rename the resource entry. GetString looks up the string
        /// literal in the getter, so the property name and the literal must be edited together to
        /// keep them matched.
        /// </summary>
        internal static string CuttingConditionColumns_17_EN {
            get {
                // If the resource set for the chosen culture lacks this key, GetString works back
                // along the culture's parent chain to the neutral resources. It returns null only
                // after every step misses.
                return ResourceManager.GetString("CuttingConditionColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_17_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Each read repeats the lookup. Reading this property 1,000 times performs 1,000 GetString
        /// calls, although ResourceManager keeps loaded resource sets in memory rather than
        /// reloading them on each call.
        /// </summary>
        internal static string CuttingConditionColumns_18_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Marked internal, so only code in the same assembly can reach this accessor.
        /// </summary>
        internal static string CuttingConditionColumns_18_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// If the value stored under this key is not a string, GetString throws
        /// InvalidOperationException instead of returning text.
        /// </summary>
        internal static string CuttingConditionColumns_19_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// If no resource set can be located even for the neutral culture, GetString throws
        /// MissingManifestResourceException. A resource-embedding problem therefore surfaces on the
        /// first read of any property here, not only this one.
        /// </summary>
        internal static string CuttingConditionColumns_19_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Members are ordered by name as text, not by numeric value, so the _2_ pair sits between
        /// _19_ and _20_. Comparing "19" with "2", the first characters '1' and '2' already decide
        /// it.
        /// </summary>
        internal static string CuttingConditionColumns_2_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_2_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Adding an entry here without a matching key in the resource file still compiles, but the
        /// getter then returns null when it runs.
        /// </summary>
        internal static string CuttingConditionColumns_20_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// A missing key gives null, not an empty string. Code that calls a string method on the
        /// result without checking it would throw NullReferenceException.
        /// </summary>
        internal static string CuttingConditionColumns_20_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The culture argument, not the suffix, picks which localized resources answer. With
        /// resourceCulture set to ja-JP, both _21_EN and _21_JP are first sought in the ja-JP
        /// resources and then in their fallbacks.
        /// </summary>
        internal static string CuttingConditionColumns_21_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_21_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// There is no setter. The text changes only when the resource data changes, never by
        /// assignment from code.
        /// </summary>
        internal static string CuttingConditionColumns_22_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_22_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_23_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// With resourceCulture null and a thread UI culture of en-US, this lookup tries en-US,
        /// then en, then the neutral resources, returning the first value found.
        /// </summary>
        internal static string CuttingConditionColumns_23_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// With no backing field, each read reflects whatever the resources hold for the active
        /// culture at that moment, so there is no stored copy to refresh.
        /// </summary>
        internal static string CuttingConditionColumns_24_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_24_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The number in the name serves only as part of the key. Nothing here parses it, so the
        /// sequence has no checked range and gaps would go unnoticed at compile time.
        /// </summary>
        internal static string CuttingConditionColumns_25_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_25_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_26_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_26_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// All accessors share the one ResourceManager and resourceCulture, so changing
        /// resourceCulture changes the culture used by every property here, this pair included.
        /// </summary>
        internal static string CuttingConditionColumns_27_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_27_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_28_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_28_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_29_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_29_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_29_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The _3_ pair follows _29_ for the same textual reason the _2_ pair follows _19_: at the
        /// first differing character, '2' sorts before '3'.
        /// </summary>
        internal static string CuttingConditionColumns_3_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_3_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The getter body is a single expression, so the getter has no side effects apart from
        /// whatever the ResourceManager does while loading resources.
        /// </summary>
        internal static string CuttingConditionColumns_30_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_30_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_31_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_31_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_32_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_32_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_33_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_33_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_34_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_34_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_34_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// An empty value stored under this key comes back as an empty string, which is distinct
        /// from the null returned when the key is absent. Callers that treat the two alike need to
        /// test for both.
        /// </summary>
        internal static string CuttingConditionColumns_35_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_35_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_36_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_36_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_37_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_37_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_38_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_38_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_39_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_39_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_39_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Same pattern at index 4: this pair appears after _39_ because text ordering compares the
        /// leading digit before the length of the number.
        /// </summary>
        internal static string CuttingConditionColumns_4_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_4_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_40_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_40_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_41_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_41_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_42_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_42_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_43_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_43_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_44_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_44_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_44_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// GetString returns the resource text unchanged. Any placeholders inside it are left for
        /// the caller to format.
        /// </summary>
        internal static string CuttingConditionColumns_45_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_45_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_46_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_46_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_47_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_47_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_48_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_48_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_48_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_48_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_49_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_49_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_49_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_49_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 5 again sorts after the forties, since '4' sorts before '5' at the first digit.
        /// </summary>
        internal static string CuttingConditionColumns_5_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_5_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_50_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_50_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_50_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_50_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_51_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_51_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_51_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_51_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_52_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_52_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_52_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_52_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_53_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_53_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_53_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_53_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_54_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_54_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_54_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_54_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_55_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_55_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_55_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_55_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_56_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_56_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_56_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_56_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_57_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_57_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_57_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_57_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_58_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_58_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_58_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_58_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_59_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_59_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_59_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_59_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The pair for index 6 falls after _59_, as '5' sorts before '6'.
        /// </summary>
        internal static string CuttingConditionColumns_6_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_6_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_60_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_60_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_60_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_60_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_61_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_61_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_61_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_61_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_62_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_62_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_62_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_62_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_63_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_63_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_63_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_63_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_64_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_64_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_64_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_64_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_65_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_65_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_65_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_65_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_66_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_66_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_66_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_66_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_67_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_67_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_67_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_67_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_68_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_68_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_68_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_68_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_69_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_69_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_69_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_69_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The index 7 accessors follow _69_ because '6' sorts before '7' at the first differing
        /// character.
        /// </summary>
        internal static string CuttingConditionColumns_7_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_7_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_70_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_70_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_70_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_70_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_71_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_71_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_71_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_71_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_72_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_72_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_72_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_72_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_73_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_73_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_73_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_73_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_74_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_74_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_74_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_74_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_75_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_75_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_75_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_75_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_76_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_76_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_76_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_76_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_77_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_77_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_77_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_77_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_78_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_78_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_78_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_78_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_79_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_79_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_79_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_79_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 8 follows _79_ for the same text-ordering reason, so anyone scanning for a
        /// single-digit index should look after the block of two-digit indices starting with the
        /// digit below it.
        /// </summary>
        internal static string CuttingConditionColumns_8_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_8_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_80_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_80_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_80_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_80_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_81_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_81_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_81_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_81_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_82_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_82_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_82_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_82_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_83_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_83_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_83_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_83_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_84_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_84_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_84_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_84_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_85_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_85_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_85_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_85_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_86_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_86_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_86_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_86_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_87_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_87_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_87_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_87_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_88_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_88_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_88_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_88_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_89_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_89_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_89_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_89_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Index 9 comes after _89_, closing the single-digit entries for this key family.
        /// </summary>
        internal static string CuttingConditionColumns_9_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_9_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// _90_ follows _9_ because "9" is a prefix of "90", and a shorter prefix sorts ahead of a
        /// longer name that extends it.
        /// </summary>
        internal static string CuttingConditionColumns_90_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_90_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_90_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_90_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_91_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_91_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_91_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_91_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_92_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_92_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_92_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_92_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_93_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_93_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_93_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_93_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_94_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_94_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_94_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_94_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_95_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_95_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_95_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_95_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_96_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_96_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_96_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_96_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_97_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_97_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_97_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_97_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_98_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_98_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionColumns_98_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_98_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// The key string is built from the property name alone, so "CuttingConditionColumns_99_EN"
        /// and its JP partner below differ in exactly one token, the language suffix.
        /// </summary>
        internal static string CuttingConditionColumns_99_EN {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_99_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Like every getter here, this passes the same resourceCulture as its _EN partner. Both
        /// halves of the pair therefore resolve through one culture and one fallback chain.
        /// </summary>
        internal static string CuttingConditionColumns_99_JP {
            get {
                return ResourceManager.GetString("CuttingConditionColumns_99_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// A separate key family starts here. The name SerchConfigCtrl is used as spelled, and the
        /// literal passed to GetString repeats that spelling, so changing it in only one place
        /// would make the lookup return null.
        /// </summary>
        internal static string CuttingConditionSerchConfigCtrl_1_EN {
            get {
                return ResourceManager.GetString("CuttingConditionSerchConfigCtrl_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// The JP partner reads its key with the same culture. Its spelling must match the resource
        /// entry just as exactly as the EN key above.
        /// </summary>
        internal static string CuttingConditionSerchConfigCtrl_1_JP {
            get {
                return ResourceManager.GetString("CuttingConditionSerchConfigCtrl_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Another key family with the same accessor shape. Its entries follow the text ordering
        /// too: View_1 comes before View_10, and View_10 before View_100.
        /// </summary>
        internal static string CuttingConditionView_1_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_1_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionView_1_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// "View_10" and "View_1" are unrelated keys even though one name begins with the other.
        /// GetString compares whole names, so a lookup for one never returns the other.
        /// </summary>
        internal static string CuttingConditionView_10_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_10_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionView_10_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// For index 100 the key is "CuttingConditionView_100_EN": three digits with no zero
        /// padding, so a resource entry named with a padded index such as 0100 would not match it.
        /// </summary>
        internal static string CuttingConditionView_100_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_100_EN", resourceCulture);
            }
        }
    }
}

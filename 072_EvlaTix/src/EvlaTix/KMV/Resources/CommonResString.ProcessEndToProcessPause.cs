/*
 * Exposes localized text as read-only static properties of the partial CommonResString class. Each
 * getter looks its value up by a literal key through the class's shared ResourceManager and
 * resourceCulture. The keys form three families (ProcessEndColumns,
 * ProcessForProcessStopSearchCtrl and ProcessPauseColumns), numbered and paired as _EN and _JP
 * variants, so a caller chooses the language by choosing the property. No property stores anything
 * itself. Every read goes back to the resource manager, so the text returned depends on the
 * resource data and culture in effect at that moment.
 */
namespace EvlaTix.KMV.Resources
{
    internal partial class CommonResString {
        
        /// <summary>
        /// Reads the entry keyed ProcessEndColumns_48_JP. The key literal repeats the property name
        /// exactly, and ResourceManager matches keys case-sensitively unless IgnoreCase is set.
        /// Renaming the property and key text independently therefore makes GetString find nothing
        /// and return null instead of text.
        /// </summary>
        internal static string ProcessEndColumns_48_JP {
            // There is no setter and no backing field. Changing what this returns means editing
            // the resource entry, not this class.
            get {
                // GetString receives resourceCulture. When that argument is null, ResourceManager
                // uses the calling thread's current UI culture. Otherwise it searches the given
                // culture, then its parent cultures, then the neutral resources, before returning
                // null for an absent key.
                return ResourceManager.GetString("ProcessEndColumns_48_JP", resourceCulture);
            }
        }

        /// <summary>
        /// The _EN half of pair 49. Its key differs from the _JP sibling only in the suffix, and
        /// both pass the same resourceCulture. The suffix, not the culture, decides which language
        /// entry is requested.
        /// </summary>
        internal static string ProcessEndColumns_49_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_49_EN", resourceCulture);
            }
        }

        /// <summary>
        /// Even when resourceCulture is an English culture, this getter still asks for the _JP key.
        /// The culture only chooses which culture-specific resource sets are searched for that key
        /// before the neutral set is tried.
        /// </summary>
        internal static string ProcessEndColumns_49_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_49_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 5 sits after 49 and before 50 because, in this class, members are arranged by name
        /// with the underscore ranking ahead of digits. Comparing "49" with "5_" gives '4' before
        /// '5'. Comparing "5_" with "50" puts '_' first.
        /// </summary>
        internal static string ProcessEndColumns_5_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_5_EN", resourceCulture);
            }
        }

        /// <summary>
        /// The one-digit number is not padded. The key is ProcessEndColumns_5_JP, and a key text
        /// such as ProcessEndColumns_05_JP would be a different entry that this getter never reads.
        /// </summary>
        internal static string ProcessEndColumns_5_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_5_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 50 opens the run 50 through 59 that precedes pair 6. The number is only part of the
        /// key text: nothing here parses it, so keys match as whole strings and 50 has no relation
        /// to 5 beyond sharing a prefix.
        /// </summary>
        internal static string ProcessEndColumns_50_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_50_EN", resourceCulture);
            }
        }

        /// <summary>
        /// If the resource stored under this key is not a string, GetString throws
        /// InvalidOperationException rather than converting it. Every getter here therefore relies
        /// on its entry being string data.
        /// </summary>
        internal static string ProcessEndColumns_50_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_50_JP", resourceCulture);
            }
        }

        /// <summary>
        /// If no resource set can be located for the requested culture, its parents or the neutral
        /// culture, GetString throws MissingManifestResourceException. Such a getter can fail
        /// outright, not just return null.
        /// </summary>
        internal static string ProcessEndColumns_51_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_51_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_51_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_51_JP", resourceCulture);
            }
        }

        /// <summary>
        /// ResourceManager and resourceCulture are static members shared by every property of this
        /// partial class. Assigning a different resourceCulture changes the result of the next read
        /// of this getter and of every other one in all three families.
        /// </summary>
        internal static string ProcessEndColumns_52_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_52_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_52_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_52_JP", resourceCulture);
            }
        }

        /// <summary>
        /// ResourceManager keeps the resource sets it has loaded. Repeated reads of this property
        /// look the key up again but do not reload the resource data each time.
        /// </summary>
        internal static string ProcessEndColumns_53_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_53_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_53_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_53_JP", resourceCulture);
            }
        }

        /// <summary>
        /// An entry whose value is an empty string comes back as an empty string, while an absent
        /// key comes back as null. A caller that treats both as "no text" must test for each.
        /// </summary>
        internal static string ProcessEndColumns_54_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_54_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_54_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_54_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Declared internal, so only code in the same assembly can read it. Passing an explicit
        /// culture to GetString leaves the thread's CurrentUICulture unchanged.
        /// </summary>
        internal static string ProcessEndColumns_55_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_55_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_55_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_55_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Worked example: with resourceCulture set to ja-JP, reading this property asks for key
        /// ProcessEndColumns_56_EN. GetString searches the ja-JP set, then ja, then the neutral
        /// set, and returns the first string found under that key.
        /// </summary>
        internal static string ProcessEndColumns_56_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_56_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_56_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_56_JP", resourceCulture);
            }
        }

        /// <summary>
        /// A new numbered entry needs both a resource key and a property like this one whose
        /// literal matches it. A key with no property cannot be reached through this class, and a
        /// property with no key returns null.
        /// </summary>
        internal static string ProcessEndColumns_57_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_57_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_57_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_57_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Each read repeats the lookup. Code that reads this property twice while resourceCulture
        /// or the UI culture changes in between can see two different texts. Keeping the first
        /// result in a local keeps it stable.
        /// </summary>
        internal static string ProcessEndColumns_58_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_58_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_58_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_58_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 59 ends the fifties. The next member is pair 6, not 60, because "6_" is placed
        /// ahead of "60" under the underscore-before-digit arrangement.
        /// </summary>
        internal static string ProcessEndColumns_59_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_59_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_59_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_59_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 6 falls between 59 and 60. Pairs 7, 8 and 9 further down take the same kind of slot
        /// after 69, 79 and 89 respectively.
        /// </summary>
        internal static string ProcessEndColumns_6_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_6_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_6_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_6_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 60 follows pair 6 directly. The sixties then run up to 69 before pair 7 appears.
        /// </summary>
        internal static string ProcessEndColumns_60_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_60_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_60_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_60_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_61_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_61_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_61_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_61_JP", resourceCulture);
            }
        }

        /// <summary>
        /// No property here takes an argument. Each getter is bound to one fixed key, so choosing
        /// an entry by number at run time cannot be done through these properties.
        /// </summary>
        internal static string ProcessEndColumns_62_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_62_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_62_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_62_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_63_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_63_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_63_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_63_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Every key in this family has the form ProcessEndColumns, an underscore, the number, an
        /// underscore, then EN or JP. The getters differ only in that literal.
        /// </summary>
        internal static string ProcessEndColumns_64_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_64_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_64_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_64_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_65_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_65_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_65_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_65_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_66_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_66_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_66_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_66_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_67_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_67_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_67_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_67_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_68_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_68_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_68_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_68_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_69_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_69_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_69_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_69_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 7 comes after 69 for the same reason pair 6 came after 59: the one-digit name is
        /// placed ahead of 70 because the underscore ranks before the digit 0.
        /// </summary>
        internal static string ProcessEndColumns_7_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_7_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_7_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_7_JP", resourceCulture);
            }
        }

        /// <summary>
        /// The seventies start here and continue to 79, after which pair 8 appears.
        /// </summary>
        internal static string ProcessEndColumns_70_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_70_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_70_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_70_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_71_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_71_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_71_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_71_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_72_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_72_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_72_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_72_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_73_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_73_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_73_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_73_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_74_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_74_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_74_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_74_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_75_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_75_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_75_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_75_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_76_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_76_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_76_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_76_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_77_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_77_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_77_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_77_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_78_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_78_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_78_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_78_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_79_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_79_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_79_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_79_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 8 sits between 79 and 80, following the ordering rule used throughout this class.
        /// </summary>
        internal static string ProcessEndColumns_8_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_8_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_8_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_8_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_80_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_80_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_80_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_80_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_81_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_81_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_81_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_81_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_82_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_82_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_82_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_82_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_83_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_83_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_83_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_83_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_84_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_84_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_84_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_84_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_85_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_85_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_85_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_85_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_86_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_86_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_86_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_86_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_87_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_87_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_87_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_87_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_88_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_88_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_88_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_88_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_89_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_89_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_89_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_89_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 9 sits between 89 and 90, following the same rule.
        /// </summary>
        internal static string ProcessEndColumns_9_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_9_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_9_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_9_JP", resourceCulture);
            }
        }

        /// <summary>
        /// The nineties run from 90 to 99, which closes the ProcessEndColumns family in this class.
        /// </summary>
        internal static string ProcessEndColumns_90_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_90_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_90_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_90_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_91_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_91_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_91_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_91_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_92_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_92_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_92_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_92_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_93_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_93_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_93_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_93_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_94_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_94_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_94_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_94_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_95_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_95_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_95_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_95_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_96_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_96_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_96_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_96_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_97_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_97_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_97_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_97_JP", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_98_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_98_EN", resourceCulture);
            }
        }

        internal static string ProcessEndColumns_98_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_98_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 99 is the last ProcessEndColumns member here. The next family follows because
        /// "ProcessEnd" is placed ahead of "ProcessFor" when compared by name.
        /// </summary>
        internal static string ProcessEndColumns_99_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_99_EN", resourceCulture);
            }
        }

        /// <summary>
        /// The _JP member always follows its _EN sibling, since "EN" is placed ahead of "JP". This
        /// holds for every pair in the class.
        /// </summary>
        internal static string ProcessEndColumns_99_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_99_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Starts the ProcessForProcessStopSearchCtrl family, numbered 1 through 5 here. With only
        /// one-digit numbers, its members appear in plain numeric order.
        /// </summary>
        internal static string ProcessForProcessStopSearchCtrl_1_EN {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_1_EN", resourceCulture);
            }
        }

        /// <summary>
        /// Reads key ProcessForProcessStopSearchCtrl_1_JP. The resource lookup behaves exactly as
        /// for the ProcessEndColumns members above.
        /// </summary>
        internal static string ProcessForProcessStopSearchCtrl_1_JP {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_1_JP", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_2_EN {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_2_EN", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_2_JP {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_2_JP", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_3_EN {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_3_EN", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_3_JP {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_3_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 4 of the ProcessForProcessStopSearchCtrl family. Its key text must match the
        /// resource entry character for character, including the repeated word Process.
        /// </summary>
        internal static string ProcessForProcessStopSearchCtrl_4_EN {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_4_EN", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_4_JP {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_4_JP", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_5_EN {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_5_EN", resourceCulture);
            }
        }

        internal static string ProcessForProcessStopSearchCtrl_5_JP {
            get {
                return ResourceManager.GetString("ProcessForProcessStopSearchCtrl_5_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Starts the ProcessPauseColumns family, placed after ProcessForProcessStopSearchCtrl
        /// because "ProcessF" is placed ahead of "ProcessP". Within the family, the order here is
        /// 1, then 10 to 19, then 2, 20 to 29, 3, 30 to 39, and finally 4.
        /// </summary>
        internal static string ProcessPauseColumns_1_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_1_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_1_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_1_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 10 follows pair 1 because "1_" is placed ahead of "10". The teens then run to 19
        /// before pair 2 appears.
        /// </summary>
        internal static string ProcessPauseColumns_10_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_10_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_10_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_10_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_11_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_11_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_11_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_11_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_12_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_12_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_12_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_12_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_13_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_13_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_13_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_13_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_14_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_14_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_14_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_14_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_15_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_15_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_15_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_15_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_16_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_16_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_16_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_16_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_17_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_17_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_17_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_17_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_18_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_18_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_18_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_18_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_19_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_19_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_19_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_19_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 2 comes after 19 and before 20, matching the placement of one-digit pairs in the
        /// ProcessEndColumns family.
        /// </summary>
        internal static string ProcessPauseColumns_2_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_2_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_2_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_2_JP", resourceCulture);
            }
        }

        /// <summary>
        /// The twenties run from 20 to 29, after which pair 3 appears.
        /// </summary>
        internal static string ProcessPauseColumns_20_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_20_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_20_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_20_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_21_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_21_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_21_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_21_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_22_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_22_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_22_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_22_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_23_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_23_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_23_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_23_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_24_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_24_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_24_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_24_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_25_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_25_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_25_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_25_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_26_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_26_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_26_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_26_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_27_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_27_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_27_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_27_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_28_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_28_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_28_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_28_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_29_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_29_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_29_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_29_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 3 sits between 29 and 30.
        /// </summary>
        internal static string ProcessPauseColumns_3_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_3_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_3_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_3_JP", resourceCulture);
            }
        }

        /// <summary>
        /// The thirties run from 30 to 39 in this class, followed by pair 4.
        /// </summary>
        internal static string ProcessPauseColumns_30_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_30_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_30_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_30_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_31_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_31_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_31_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_31_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_32_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_32_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_32_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_32_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_33_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_33_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_33_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_33_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_34_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_34_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_34_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_34_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_35_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_35_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_35_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_35_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_36_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_36_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_36_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_36_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_37_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_37_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_37_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_37_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_38_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_38_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_38_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_38_JP", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_39_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_39_EN", resourceCulture);
            }
        }

        internal static string ProcessPauseColumns_39_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_39_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Pair 4 is placed after 39 because '3' ranks before '4' at the first differing character.
        /// It is the last pair of the ProcessPauseColumns family in this class.
        /// </summary>
        internal static string ProcessPauseColumns_4_EN {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_4_EN", resourceCulture);
            }
        }

        /// <summary>
        /// Like every getter here, this returns the stored string, or null when the key is absent
        /// in all searched resource sets, and the caller must handle a null result.
        /// </summary>
        internal static string ProcessPauseColumns_4_JP {
            get {
                return ResourceManager.GetString("ProcessPauseColumns_4_JP", resourceCulture);
            }
        }
    }
}

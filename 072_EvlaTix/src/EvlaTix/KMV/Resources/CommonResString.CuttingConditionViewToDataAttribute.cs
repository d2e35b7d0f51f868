/*
 * Serves display text to code in the same assembly through static read-only string properties of
 * CommonResString, each looked up by key through the shared ResourceManager with the class-wide
 * resourceCulture. Every getter passes a string literal identical to its own property name and
 * returns whatever GetString yields, with no caching, formatting or checks. Keys fall under three
 * prefixes, CuttingConditionView, CutToolView and DataAttributeEditForm, and most numbers come as
 * an _EN and _JP pair that callers choose between by reading one property or the other. The only
 * state involved is ResourceManager and resourceCulture, and the properties can be read in any
 * order.
 */
namespace EvlaTix.KMV.Resources {
    using System;
    
    
    /// <summary>
    ///   指定された型が厳密に型指定されたリソース クラスです。
    ///   検索されたローカライズされた文字列などを返す、文字列リソース、型指定されたリソースなどを
    ///   逆アセンブルするために、StronglyTypedResourceBuilder
    ///   クラスによって自動的に生成されました。
    ///   メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    ///   ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    /// </summary>
    internal partial class CommonResString {
        
        /// <summary>
        ///   「加工条件変更 4」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_4_JP {
            // The getter does its work on every read: nothing here stores the result, so two reads
            // of CuttingConditionView_4_JP perform two separate lookups, and code that reads a
            // property inside a loop repeats the lookup each time round.
            get {
                // The key is a plain string literal, not nameof, so renaming the property leaves
                // the key unchanged and a typo in the literal still compiles; the mistake only
                // shows at run time, when GetString finds no entry under that name and returns
                // null.
                return ResourceManager.GetString("CuttingConditionView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to parse tool data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_40_EN {
            // Only the key differs between these getters; the manager and culture are the same
            // shared members for all of them, so a change to resourceCulture alters the text
            // returned by every property here at once.
            get {
                // When no entry named CuttingConditionView_40_EN exists anywhere along the culture
                // fallback chain, GetString returns null rather than throwing, so a caller that
                // calls a method on the result gets a NullReferenceException at its own site,
                // while one that concatenates it just appends nothing.
                return ResourceManager.GetString("CuttingConditionView_40_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具データの解析に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_40_JP {
            // GetString walks the culture chain from specific to neutral: with resourceCulture set
            // to ja-JP it looks in the ja-JP resources, then ja, then the neutral resources of the
            // main assembly, and returns the first entry it finds under this key.
            get {
                // If resourceCulture is null, GetString uses the calling thread's CurrentUICulture
                // instead, so the same property can yield different text on two threads whose UI
                // cultures differ.
                return ResourceManager.GetString("CuttingConditionView_40_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to reposition R-plane. Please try again.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_41_EN {
            // An absent key gives null, but when the manager can find no usable resource set at
            // all, not even the neutral one, GetString throws MissingManifestResourceException;
            // the getter has no try or catch, so that exception reaches whichever expression read
            // the property.
            get {
                return ResourceManager.GetString("CuttingConditionView_41_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「R平面の再配置に失敗しました。もう一度お試しください。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_41_JP {
            // GetString only returns entries stored as strings; if the entry under this key held
            // some other object, such as an image, the call would throw InvalidOperationException,
            // so every entry read through these getters must stay string-typed in the resources.
            get {
                return ResourceManager.GetString("CuttingConditionView_41_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save dimension data。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_42_EN {
            // The property is static and has a getter but no setter, so the text cannot be
            // replaced at run time through this class; changing what callers see means changing
            // the resource entry under CuttingConditionView_42_EN or the culture used to read it.
            get {
                return ResourceManager.GetString("CuttingConditionView_42_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_42_JP {
            // Being internal, the property can be read by any code in the same assembly but not by
            // other assemblies, unless the assembly grants them access with InternalsVisibleTo.
            get {
                return ResourceManager.GetString("CuttingConditionView_42_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to load dimension data。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_43_EN {
            // The _EN and _JP suffixes make two independent keys, and resourceCulture does not
            // choose between them. Reading CuttingConditionView_43_EN under a ja culture still
            // looks up the key ending in _EN; a ja satellite could hold its own entry for that
            // key, which would then win over the neutral one.
            get {
                return ResourceManager.GetString("CuttingConditionView_43_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法データの読込みに失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_43_JP {
            // Callers pick the text by picking the property: code that reports case 43 reads
            // either this getter or its _EN partner, each goes through the same fallback chain,
            // and editing the entry of one leaves the other's text unchanged.
            get {
                return ResourceManager.GetString("CuttingConditionView_43_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to create work plane。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_44_EN {
            // The first lookup for a given culture loads its resource set, possibly from a
            // satellite assembly in a subfolder named after the culture; ResourceManager keeps the
            // loaded sets, so later reads of any property under that culture reuse them.
            get {
                // A satellite assembly absent for the chosen culture is not an error: the search
                // moves on to the parent and then the neutral culture, so with no ja satellite
                // present this key silently yields the neutral text.
                return ResourceManager.GetString("CuttingConditionView_44_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ワークプレーンの作成に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_44_JP {
            // Keys are matched case-sensitively unless the shared manager has IgnoreCase turned
            // on, so a lookup for CuttingConditionView_44_jp would not find an entry stored as
            // CuttingConditionView_44_JP.
            get {
                return ResourceManager.GetString("CuttingConditionView_44_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「[{0}] has already been added to the dimension list。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_45_EN {
            // The getter returns the stored text exactly as found and fills no composite-format
            // slots. If the text holds {0}, the caller passes it to String.Format with an
            // argument: for a stored value of A{0}B, String.Format(value, "P3") gives AP3B.
            get {
                // String.Format throws FormatException when the text names slot {0} and no
                // argument is supplied, or when it holds a lone brace that is not part of a slot;
                // a literal brace in the stored text has to be written doubled, {{ or }}, for
                // formatting to succeed.
                return ResourceManager.GetString("CuttingConditionView_45_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法点リストに　[{0}]　は既に追加されています。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_45_JP {
            // The _45 pair are read separately, so if callers format both with the same arguments,
            // each stored text must use slot numbers within that argument count; a {1} in one
            // entry with a single argument makes String.Format throw FormatException for that
            // entry alone.
            get {
                // GetString neither trims nor normalizes, so full-width characters, spaces and
                // punctuation come back exactly as stored, and String.Format copies them through
                // unchanged around any filled slots.
                return ResourceManager.GetString("CuttingConditionView_45_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「[{0}] point is already set as target point.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_46_EN {
            // Because the key is resolved at every read, a change of resourceCulture between two
            // reads of CuttingConditionView_46_EN makes the second read reflect the new culture,
            // while a string a caller kept from the first read still holds the old text.
            get {
                return ResourceManager.GetString("CuttingConditionView_46_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「目標点の 　[{0}] 　はすでに設定された点と同一の座標値です。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_46_JP {
            get {
                // An entry stored as an empty string comes back as an empty string, not null, so a
                // caller that checks only for null cannot tell an empty entry from real text;
                // string.IsNullOrEmpty covers both the empty and the absent case.
                return ResourceManager.GetString("CuttingConditionView_46_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「[{0}] cannot enter values of 2x or greater in the radius or center position。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_47_EN {
            // The name passed to GetString is a non-null literal, so the ArgumentNullException
            // that GetString raises for a null name cannot arise from any getter here.
            get {
                return ResourceManager.GetString("CuttingConditionView_47_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「半径・中心位置の　[{0}]　に　２倍以上　の値は入力できません。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_47_JP {
            // Exceptions from GetString are not caught inside the getter, so a failure surfaces at
            // the expression that reads this property; a caller that wants to carry on with
            // default text has to wrap the read in its own try and catch.
            get {
                return ResourceManager.GetString("CuttingConditionView_47_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Do you wish to delete dimension point [{0}]?」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_48_EN {
            // Returned values are immutable strings, so a caller that changes case or replaces
            // characters gets a new string and cannot alter what other readers of this property
            // receive.
            get {
                return ResourceManager.GetString("CuttingConditionView_48_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法点リストの　[{0}]　を削除しますか？」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_48_JP {
            // The same lookup runs whichever code reads the property; nothing records who asked,
            // and there is no event or notification when the underlying entry or the culture
            // changes, so callers that display text must read it again to pick up a change.
            get {
                return ResourceManager.GetString("CuttingConditionView_48_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Line data does not exist.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_49_EN {
            // Nothing in the getter separates message strings from labels; every entry, whatever
            // it is used for, goes through the same GetString call and the same culture chain.
            get {
                return ResourceManager.GetString("CuttingConditionView_49_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「線データがありません。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_49_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_49_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 5」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_5_EN {
            // Single-digit keys sit among the two-digit ones in text order: _5_EN and _5_JP come
            // between the _49 and _50 pairs here, as _6 sits between _59 and _60, _8 between _89
            // and _90 and _9 between _94 and _95, so finding a number means reading its digits as
            // text.
            get {
                return ResourceManager.GetString("CuttingConditionView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 5」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_5_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Point Name:」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_50_EN {
            get {
                // A caller that puts data after this text, such as a value following a label,
                // joins the strings itself; the getter supplies only the stored text, and a null
                // from an absent key concatenates as empty, leaving only the appended value.
                return ResourceManager.GetString("CuttingConditionView_50_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「座標点名称：」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_50_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_50_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「R Radius」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_51_EN {
            // Property name and key literal match for every getter here, so a text search for
            // CuttingConditionView_51_EN finds both this getter and the resource entry it reads.
            get {
                return ResourceManager.GetString("CuttingConditionView_51_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Ｒ半径」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_51_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_51_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「D Radius」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_52_EN {
            get {
                // The _51 and _52 entries are separate keys with separate lookups even though they
                // sit side by side; reading one never loads, checks or depends on the other.
                return ResourceManager.GetString("CuttingConditionView_52_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Ｄ半径」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_52_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_52_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「X Distance (for CENTERING) 」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_53_EN {
            // Whitespace at either end of the stored text is kept, so a trailing space in an entry
            // is part of the returned string and counts in any length or equality check a caller
            // makes.
            get {
                return ResourceManager.GetString("CuttingConditionView_53_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「X距離（CENTERING）」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_53_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_53_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Y Distance (for CENTERING)」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_54_EN {
            // Comparing returned text against a fixed literal ties a caller to one culture's
            // wording: under another resourceCulture the same property may return different text,
            // and such a comparison would stop matching.
            get {
                return ResourceManager.GetString("CuttingConditionView_54_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Y距離（CENTERING）」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_54_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_54_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to acquire line data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_55_EN {
            // Fallback works per key, not per resource set: if the ja resources hold some keys but
            // not this one, GetString still finds this key in the neutral resources while the
            // other keys come from ja.
            get {
                return ResourceManager.GetString("CuttingConditionView_55_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「線データの取得に失敗しました」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_55_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_55_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to acquire shape data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_56_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_56_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形データの取得に失敗しました」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_56_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_56_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to create work plane.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_57_EN {
            // Two properties whose entries hold the same words still read two separate keys;
            // editing the entry behind CuttingConditionView_57_EN changes only what this property
            // returns, not what any other key returns.
            get {
                return ResourceManager.GetString("CuttingConditionView_57_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ワークプレーンの作成に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_57_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_57_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to acquire data of registered tool data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_58_EN {
            // The text is looked up, not built: there is no interpolation or concatenation in the
            // getter, so the whole sentence, punctuation included, must be present in the stored
            // entry.
            get {
                return ResourceManager.GetString("CuttingConditionView_58_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「登録工具データの取得に失敗しました」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_58_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_58_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to update the cutting condition」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_59_EN {
            // Reading the property writes nothing: GetString only reads resource data, so the
            // getter can be called from anywhere in the assembly without changing program state
            // beyond the loading of resource sets on first use.
            get {
                return ResourceManager.GetString("CuttingConditionView_59_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件の更新に失敗しました」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_59_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_59_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 6」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_6_EN {
            // Like _5, the _6 pair sits in text order between _59_JP and _60_EN, with the
            // two-digit entries beginning with 6 following it.
            get {
                return ResourceManager.GetString("CuttingConditionView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 6」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_6_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save tool data. Please execute again.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_60_EN {
            // The getter imposes no length limit and does not truncate, so whatever length the
            // entry holds is what a caller receives and has to fit into its display.
            get {
                return ResourceManager.GetString("CuttingConditionView_60_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具データの保存に失敗しました。再度実行してください。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_60_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_60_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Buttonname」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_61_EN {
            // A label entry goes through exactly the same path as an error message; the getter
            // does not know where the caller places the text.
            get {
                return ResourceManager.GetString("CuttingConditionView_61_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ボタン名称」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_61_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_61_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Accessor for key CuttingConditionView_62_EN, built the same way as its neighbours; with
        /// no summary above it, the text it returns can only be seen in the resource entry under
        /// that key.
        /// </summary>
        internal static string CuttingConditionView_62_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_62_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「エンティティ名」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_62_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_62_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「パス２順」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_63_EN {
            // The stored text under this key comes back in whatever script it is written in; the
            // suffix in a key does not constrain the content, so the getter returns any text
            // unchanged regardless of whether the key ends in _EN or _JP.
            get {
                return ResourceManager.GetString("CuttingConditionView_63_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「パス２順」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_63_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_63_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Toolpath」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_64_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_64_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「パス」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_64_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_64_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Yes」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_65_EN {
            // Even one-word entries are read from resources rather than held as constants, so they
            // too follow resourceCulture and the fallback chain.
            get {
                return ResourceManager.GetString("CuttingConditionView_65_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「あり」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_65_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_65_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「No」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_66_EN {
            // A caller choosing between two entries, such as the _65 and _66 pairs, makes that
            // choice itself by reading one property or the other; the getters do no mapping from
            // values to text.
            get {
                return ResourceManager.GetString("CuttingConditionView_66_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「なし」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_66_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_66_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Shape name dimension line point shape name」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_67_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_67_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形名寸法線点図形名」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_67_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_67_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to acquire tool size」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_68_EN {
            // ResourceManager reads compiled resources embedded at build time, so changing the
            // text of this entry has no effect on a running program until the assembly or its
            // satellite is rebuilt and reloaded.
            get {
                return ResourceManager.GetString("CuttingConditionView_68_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具サイズの取得に失敗しました」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_68_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_68_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Please input the name of the base list。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_69_EN {
            // After the first access for a culture, each read is a lookup in the loaded resource
            // set; callers that show the same text many times in a row can keep the returned
            // string in a local variable instead of reading the property again.
            get {
                return ResourceManager.GetString("CuttingConditionView_69_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ベースリストの名称を入力してください。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_69_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_69_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ＢＦは角度付きに設定されています。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_7_JP {
            // _7_JP is placed after the _69 pair and before _70, while _7_EN appears after the _79
            // pair; the position of a property in the class has no effect on lookup, which goes
            // only by the key literal.
            get {
                return ResourceManager.GetString("CuttingConditionView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Please input the characters by one-byte。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_70_EN {
            // Satellite lookup uses the culture name to find a folder beside the main assembly,
            // such as one named ja holding an assembly whose name ends in .resources.dll; if that
            // folder is absent, the text comes from the neutral resources.
            get {
                return ResourceManager.GetString("CuttingConditionView_70_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「入力した文字列は半角ではありません。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_70_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_70_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「The name where the name of the base list of R / D type MINAO400YL is not preset」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_71_EN {
            // Long entries are returned whole, with whatever line breaks or spacing the entry
            // contains; layout and wrapping are left to the caller.
            get {
                return ResourceManager.GetString("CuttingConditionView_71_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「R/D型でMINAO400YLのベースリストの名称が最初からセットされていない名称」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_71_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_71_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Accessor for key CuttingConditionView_72_EN, built like every other getter here; with no
        /// summary above it, its text is visible only in the resource entry, and it returns null if
        /// no entry under that name exists.
        /// </summary>
        internal static string CuttingConditionView_72_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_72_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「写真」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_72_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_72_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to fetch CNC password」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_73_EN {
            // The getter supplies message wording only; it touches none of the values the message
            // refers to, so any detail a caller wants to report has to be combined with the
            // returned text by the caller.
            get {
                return ResourceManager.GetString("CuttingConditionView_73_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CNCパスワードの検索に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_73_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_73_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to fetch CNC id」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_74_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_74_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CNC-IDの検索に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_74_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_74_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to check password.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_75_EN {
            // If both culture-specific and neutral resources hold this key, the culture-specific
            // entry wins; removing it from the satellite exposes the neutral text rather than
            // producing null.
            get {
                return ResourceManager.GetString("CuttingConditionView_75_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「パスワード照合に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_75_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_75_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save cutting condition data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_76_EN {
            // Nothing in the getter logs or reports an absent key; the null return is the only
            // sign, so a blank message shown to a user is the visible symptom when no entry under
            // this name exists.
            get {
                return ResourceManager.GetString("CuttingConditionView_76_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_76_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_76_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to get last saved date data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_77_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_77_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「最終更新日データの取得に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_77_JP {
            // The _JP and _EN entries of a pair can be edited independently; the code reads each
            // without reference to the other, so keeping their meaning aligned rests with whoever
            // edits the resources.
            get {
                return ResourceManager.GetString("CuttingConditionView_77_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set line data。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_78_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_78_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「線データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_78_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_78_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set image。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_79_EN {
            // A property read looks like a field access in calling code but runs a method call
            // into ResourceManager, so these values are not compile-time constants and cannot
            // appear in const declarations, attribute arguments or switch case labels.
            get {
                return ResourceManager.GetString("CuttingConditionView_79_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「画像の設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_79_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_79_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 7」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_7_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set shape data。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_80_EN {
            // A caller may read the _EN and _JP properties of the same number one after the other;
            // each read is independent, and one returning null says nothing about the other.
            get {
                return ResourceManager.GetString("CuttingConditionView_80_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_80_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_80_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set dimension data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_81_EN {
            // Two reads can return different string objects, but == on strings in C# compares
            // contents, so equality checks between values read from the same key still hold when
            // the culture has not changed.
            get {
                return ResourceManager.GetString("CuttingConditionView_81_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_81_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_81_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set dimension line data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_82_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_82_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法線データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_82_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_82_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set shape name line point data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_83_EN {
            // Entries are not validated in any way: the getter applies no length, character or
            // placeholder check, so an edit that breaks formatting only shows when a caller
            // formats the text.
            get {
                return ResourceManager.GetString("CuttingConditionView_83_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形名線点データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_83_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_83_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set work plane」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_84_EN {
            // Switching resourceCulture to a culture with no resources at all still works for keys
            // present in the neutral set, because the chain ends at the neutral resources; only
            // when those are absent as well does GetString throw.
            get {
                return ResourceManager.GetString("CuttingConditionView_84_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ワーク平面データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_84_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_84_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to set tool data」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_85_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_85_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具データの設定に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_85_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_85_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to load pen data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_86_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_86_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ペン先データの読み込みに失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_86_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_86_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save pen data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_87_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_87_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ペン先データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_87_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_87_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the basement data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_88_EN {
            // Reading a property never creates an entry; text for a new case needs both a resource
            // entry and a getter of this shape, since GetString with a key that has no entry just
            // gives null.
            get {
                return ResourceManager.GetString("CuttingConditionView_88_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「下地データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_88_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_88_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to load the basement data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_89_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_89_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「下地データの読込みに失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_89_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_89_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 8」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_8_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 8」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_8_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to parsing the work plane.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_90_EN {
            // Editing the wording of this entry changes what the property returns once the
            // resources are rebuilt; the getter holds only the key, so it needs no change when the
            // text does.
            get {
                return ResourceManager.GetString("CuttingConditionView_90_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ワークプレーン座標値の解析に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_90_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_90_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the work plane.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_91_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_91_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「作業平面の保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_91_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_91_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the shape data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_92_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_92_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_92_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_92_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the line data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_93_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_93_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「線データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_93_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_93_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the image.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_94_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_94_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「画像の保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_94_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_94_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 9」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_9_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 9」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_9_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save dimension line data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_95_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_95_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「寸法線データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_95_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_95_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the shape name line.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_96_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_96_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形名線の保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_96_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_96_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Failed to save the tool data.」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_97_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_97_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具データの保存に失敗しました。」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_97_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_97_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 10」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_98_EN {
            get {
                return ResourceManager.GetString("CuttingConditionView_98_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 10」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_98_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_98_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Cutting Condition Change 11」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_99_EN {
            // 99 is the highest CuttingConditionView number read here; the getters impose no upper
            // bound on the numbering, and larger numbers would simply be further keys of the same
            // form.
            get {
                return ResourceManager.GetString("CuttingConditionView_99_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「加工条件変更 11」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingConditionView_99_JP {
            get {
                return ResourceManager.GetString("CuttingConditionView_99_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「New addition」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_1_EN {
            // CutToolView starts a second numbered series with its own numbering; a CutToolView
            // key and a CuttingConditionView key with the same number are different names, and
            // nothing links the two series beyond the shared manager and culture.
            get {
                return ResourceManager.GetString("CutToolView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「新規追加」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_1_JP {
            get {
                return ResourceManager.GetString("CutToolView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool10」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_10_EN {
            // Each key is a fixed property, so there is no indexed access to the numbered series;
            // a caller needing entry n builds the name and calls GetString itself, for example n =
            // 12 gives "CutToolView_" + 12 + "_EN", which is "CutToolView_12_EN", the same key the
            // getter for 12 reads.
            get {
                return ResourceManager.GetString("CutToolView_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ10」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_10_JP {
            get {
                return ResourceManager.GetString("CutToolView_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool11」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_11_EN {
            get {
                return ResourceManager.GetString("CutToolView_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ11」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_11_JP {
            get {
                return ResourceManager.GetString("CutToolView_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool12」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_12_EN {
            get {
                return ResourceManager.GetString("CutToolView_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ12」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_12_JP {
            get {
                return ResourceManager.GetString("CutToolView_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool13」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_13_EN {
            get {
                return ResourceManager.GetString("CutToolView_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ13」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_13_JP {
            get {
                return ResourceManager.GetString("CutToolView_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool14」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_14_EN {
            get {
                return ResourceManager.GetString("CutToolView_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ14」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_14_JP {
            get {
                return ResourceManager.GetString("CutToolView_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool15」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_15_EN {
            get {
                return ResourceManager.GetString("CutToolView_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ15」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_15_JP {
            get {
                return ResourceManager.GetString("CutToolView_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool16」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_16_EN {
            get {
                return ResourceManager.GetString("CutToolView_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ16」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_16_JP {
            get {
                return ResourceManager.GetString("CutToolView_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool17」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_17_EN {
            get {
                return ResourceManager.GetString("CutToolView_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ17」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_17_JP {
            get {
                return ResourceManager.GetString("CutToolView_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool18」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_18_EN {
            get {
                return ResourceManager.GetString("CutToolView_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ18」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_18_JP {
            get {
                return ResourceManager.GetString("CutToolView_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool19」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_19_EN {
            get {
                return ResourceManager.GetString("CutToolView_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ19」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_19_JP {
            get {
                return ResourceManager.GetString("CutToolView_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Standard value」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_2_EN {
            // The CutToolView entries run in text order here: _1, then _10 to _19, then _2, then
            // _20 to _27, then _3 to _9, which is why _2 sits between _19 and _20.
            get {
                return ResourceManager.GetString("CutToolView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「規格品」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_2_JP {
            get {
                return ResourceManager.GetString("CutToolView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool20」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_20_EN {
            get {
                return ResourceManager.GetString("CutToolView_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ20」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_20_JP {
            get {
                return ResourceManager.GetString("CutToolView_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool21」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_21_EN {
            get {
                return ResourceManager.GetString("CutToolView_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ21」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_21_JP {
            get {
                return ResourceManager.GetString("CutToolView_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool22」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_22_EN {
            get {
                return ResourceManager.GetString("CutToolView_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ22」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_22_JP {
            get {
                return ResourceManager.GetString("CutToolView_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool23」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_23_EN {
            get {
                return ResourceManager.GetString("CutToolView_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ23」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_23_JP {
            get {
                return ResourceManager.GetString("CutToolView_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool24」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_24_EN {
            get {
                return ResourceManager.GetString("CutToolView_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ24」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_24_JP {
            get {
                return ResourceManager.GetString("CutToolView_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool25」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_25_EN {
            // A built name for a number with no entry behind it makes GetString return null
            // instead of throwing, so code that walks the series by number needs its own upper
            // bound or a null check to know where the series stops.
            get {
                return ResourceManager.GetString("CutToolView_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ25」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_25_JP {
            get {
                return ResourceManager.GetString("CutToolView_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool26」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_26_EN {
            get {
                return ResourceManager.GetString("CutToolView_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ26」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_26_JP {
            get {
                return ResourceManager.GetString("CutToolView_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool27」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_27_EN {
            get {
                return ResourceManager.GetString("CutToolView_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ27」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_27_JP {
            get {
                return ResourceManager.GetString("CutToolView_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool3」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_3_EN {
            // Keys carry no leading zero: the key for three is CutToolView_3_EN, not
            // CutToolView_03_EN, so names built with a two-digit format such as D2 would miss
            // every single-digit entry.
            get {
                return ResourceManager.GetString("CutToolView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ3」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_3_JP {
            get {
                return ResourceManager.GetString("CutToolView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool4」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_4_EN {
            get {
                return ResourceManager.GetString("CutToolView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ4」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_4_JP {
            get {
                return ResourceManager.GetString("CutToolView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool5」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_5_EN {
            get {
                return ResourceManager.GetString("CutToolView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ5」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_5_JP {
            get {
                return ResourceManager.GetString("CutToolView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool6」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_6_EN {
            get {
                return ResourceManager.GetString("CutToolView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ6」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_6_JP {
            get {
                return ResourceManager.GetString("CutToolView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool7」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_7_EN {
            get {
                return ResourceManager.GetString("CutToolView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ7」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_7_JP {
            get {
                return ResourceManager.GetString("CutToolView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool8」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_8_EN {
            get {
                return ResourceManager.GetString("CutToolView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ8」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_8_JP {
            get {
                return ResourceManager.GetString("CutToolView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「CutConfigTool9」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_9_EN {
            get {
                return ResourceManager.GetString("CutToolView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「削りしろ9」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string CutToolView_9_JP {
            get {
                return ResourceManager.GetString("CutToolView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Data Detail」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_1_EN {
            // DataAttributeEditForm keys form a third series read through the same manager and
            // culture as the other two; switching resourceCulture changes these texts together
            // with the CuttingConditionView and CutToolView ones.
            get {
                return ResourceManager.GetString("DataAttributeEditForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「データ詳細」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_1_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Serial Number」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_10_EN {
            // _10 follows _1 here for the same text-order reason as in the other series; numbering
            // in the key plays no part in the lookup beyond forming the name.
            get {
                return ResourceManager.GetString("DataAttributeEditForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「シリアルナンバー」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_10_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Hour Meter」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_11_EN {
            // Nothing in these getters refers to a form, so despite the key prefix the text can be
            // read from any code in the assembly and is not tied to any window being open.
            get {
                return ResourceManager.GetString("DataAttributeEditForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「アワーメーター」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_11_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Shape Number」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_12_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「図形番号」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_12_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Bucket management number」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_13_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「バケット管理番号」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_13_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Machine Model Type」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_14_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「重機機種形式」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_14_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「P / design name」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_15_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Ｐ／デザイン名称」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_15_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Work Content」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_16_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「施工内容」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_16_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Do you want to discard the edited data?」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_17_EN {
            // The getter only supplies wording; it shows nothing to the user and returns at once,
            // so any dialog built from the text, and the decision taken on the answer, belong to
            // the caller.
            get {
                return ResourceManager.GetString("DataAttributeEditForm_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「編集データを破棄しますか？」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_17_JP {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「Customer name」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_18_EN {
            get {
                return ResourceManager.GetString("DataAttributeEditForm_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「客先指定名称」 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string DataAttributeEditForm_18_JP {
            // Like all the others, this accessor reads one key with the shared culture; adding
            // text means adding a resource under a new key plus a getter of the same shape whose
            // literal matches that key exactly.
            get {
                return ResourceManager.GetString("DataAttributeEditForm_18_JP", resourceCulture);
            }
        }
    }
}

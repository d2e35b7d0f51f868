/*
 * Exposes the strings of the embedded resource set named Ralvero.Common.CommonResStringShared as
 * static read-only properties, one per key. Each getter passes its own key literal, together with
 * the shared resourceCulture, to a single ResourceManager that is created on first use and cached
 * afterwards. Most keys come in _EN and _JP forms side by side, so callers pick a language by
 * which property they read, and the culture still decides which satellite resource set is
 * searched. No looked-up string is kept in this class, so every property read goes back to the
 * manager.
 */
namespace Ralvero.Common {
    /// <summary>
    ///   強く型付けされたリソース クラスなどを検索するためのメソッドを保持します。
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResStringShared {
        
        /// <summary>
        /// Holds the manager once the ResourceManager getter has built it; it stays null until the
        /// first property read and is never reset afterwards, so later reads reuse the same
        /// instance.
        /// </summary>
        private static global::System.Resources.ResourceManager resourceMan;
        
        /// <summary>
        /// Culture passed to every GetString call below; it starts null, and a null culture makes
        /// ResourceManager search the calling thread's CurrentUICulture. Because the field is
        /// static, one assignment affects every later lookup from any caller.
        /// </summary>
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        /// <summary>
        /// The constructor does nothing: all members are static, so an instance adds no state and
        /// is not needed to read any string.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResStringShared() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            // Builds the manager lazily so that no resource work happens until a string is first
            // requested.
            get {
                // The null test is the only guard, so the construction branch runs on the first
                // read and is skipped from then on.
                if (object.ReferenceEquals(resourceMan, null)) {
                    // The base name must match the manifest name of the embedded .resources file
                    // in the assembly that holds this type; if it does not, the later GetString
                    // calls raise MissingManifestResourceException rather than returning null.
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Ralvero.Common.CommonResStringShared", typeof(CommonResStringShared).Assembly);
                    // Storing the new manager in the static field is what makes every later
                    // property read skip construction.
                    resourceMan = temp;
                }
                // Returns the cached manager, which every string property below calls GetString
                // on.
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            // Returns whatever was last assigned, or null if nothing was, in which case lookups
            // use the thread's CurrentUICulture.
            get {
                return resourceCulture;
            }
            // Assigning here changes resourceCulture for all following reads; strings already
            // fetched by callers are not updated.
            set {
                // Setting null restores the default behaviour, where ResourceManager uses the
                // current UI culture of the thread doing the lookup.
                resourceCulture = value;
            }
        }
        
        /// <summary>
        /// Every property below works the same way: it hands its key literal and resourceCulture to
        /// GetString, which returns the string for the best-matching culture, falls back towards
        /// the neutral resources, and returns null if no resource set has the key. The key is the
        /// quoted literal, not the property name, so renaming a property leaves lookups unchanged
        /// while editing a literal changes what is read.
        /// </summary>
        internal static string AioConcreteBase_1_EN {
            get {
                return ResourceManager.GetString("AioConcreteBase_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// JP counterpart of the key above; the two differ only in suffix, so a caller that swaps
        /// EN for JP must read the other property, because resourceCulture does not switch between
        /// them.
        /// </summary>
        internal static string AioConcreteBase_1_JP {
            get {
                return ResourceManager.GetString("AioConcreteBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// AioConcreteBase keys here run _1 and _2, each read as an EN/JP pair.
        /// </summary>
        internal static string AioConcreteBase_2_EN {
            get {
                return ResourceManager.GetString("AioConcreteBase_2_EN", resourceCulture);
            }
        }
        
        internal static string AioConcreteBase_2_JP {
            get {
                return ResourceManager.GetString("AioConcreteBase_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// AioForContecWDM has a single numbered key, _1, read in EN and JP forms.
        /// </summary>
        internal static string AioForContecWDM_1_EN {
            get {
                return ResourceManager.GetString("AioForContecWDM_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Returns null instead of throwing if the resources that are found lack this key.
        /// </summary>
        internal static string AioForContecWDM_1_JP {
            get {
                return ResourceManager.GetString("AioForContecWDM_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// AioForNi keys run _1 to _3 in EN/JP pairs; each getter does a fresh lookup, with no
        /// caching of the string inside this class.
        /// </summary>
        internal static string AioForNi_1_EN {
            get {
                return ResourceManager.GetString("AioForNi_1_EN", resourceCulture);
            }
        }
        
        internal static string AioForNi_1_JP {
            get {
                return ResourceManager.GetString("AioForNi_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second AioForNi key, looked up with the same resourceCulture as the first.
        /// </summary>
        internal static string AioForNi_2_EN {
            get {
                return ResourceManager.GetString("AioForNi_2_EN", resourceCulture);
            }
        }
        
        internal static string AioForNi_2_JP {
            get {
                return ResourceManager.GetString("AioForNi_2_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Third and last AioForNi key in this class.
        /// </summary>
        internal static string AioForNi_3_EN {
            get {
                return ResourceManager.GetString("AioForNi_3_EN", resourceCulture);
            }
        }
        
        internal static string AioForNi_3_JP {
            get {
                return ResourceManager.GetString("AioForNi_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// AppInfoPackage keys run _1 to _3, each as an EN/JP pair read through the shared manager.
        /// </summary>
        internal static string AppInfoPackage_1_EN {
            get {
                return ResourceManager.GetString("AppInfoPackage_1_EN", resourceCulture);
            }
        }
        
        internal static string AppInfoPackage_1_JP {
            get {
                return ResourceManager.GetString("AppInfoPackage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second AppInfoPackage key; the EN form is read here and the JP form just below.
        /// </summary>
        internal static string AppInfoPackage_2_EN {
            get {
                return ResourceManager.GetString("AppInfoPackage_2_EN", resourceCulture);
            }
        }
        
        internal static string AppInfoPackage_2_JP {
            get {
                return ResourceManager.GetString("AppInfoPackage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third AppInfoPackage key, the last of its group.
        /// </summary>
        internal static string AppInfoPackage_3_EN {
            get {
                return ResourceManager.GetString("AppInfoPackage_3_EN", resourceCulture);
            }
        }
        
        internal static string AppInfoPackage_3_JP {
            get {
                return ResourceManager.GetString("AppInfoPackage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// AsyncWork has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string AsyncWork_1_EN {
            get {
                return ResourceManager.GetString("AsyncWork_1_EN", resourceCulture);
            }
        }
        
        internal static string AsyncWork_1_JP {
            get {
                return ResourceManager.GetString("AsyncWork_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// BcrBase has one numbered key, _1, read in both language forms.
        /// </summary>
        internal static string BcrBase_1_EN {
            get {
                return ResourceManager.GetString("BcrBase_1_EN", resourceCulture);
            }
        }
        
        internal static string BcrBase_1_JP {
            get {
                return ResourceManager.GetString("BcrBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// BcrForKeyence _1 key; its name shares a prefix with the BcrForKeyenceEthernet keys below
        /// but is a separate resource entry.
        /// </summary>
        internal static string BcrForKeyence_1_EN {
            get {
                return ResourceManager.GetString("BcrForKeyence_1_EN", resourceCulture);
            }
        }
        
        internal static string BcrForKeyence_1_JP {
            get {
                return ResourceManager.GetString("BcrForKeyence_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// BcrForKeyenceEthernet _1 key, matched by exact name, so it is never confused with
        /// BcrForKeyence_1 above.
        /// </summary>
        internal static string BcrForKeyenceEthernet_1_EN {
            get {
                return ResourceManager.GetString("BcrForKeyenceEthernet_1_EN", resourceCulture);
            }
        }
        
        internal static string BcrForKeyenceEthernet_1_JP {
            get {
                return ResourceManager.GetString("BcrForKeyenceEthernet_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// CheckedListBoxMixIn keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string CheckedListBoxMixIn_1_EN {
            get {
                return ResourceManager.GetString("CheckedListBoxMixIn_1_EN", resourceCulture);
            }
        }
        
        internal static string CheckedListBoxMixIn_1_JP {
            get {
                return ResourceManager.GetString("CheckedListBoxMixIn_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second CheckedListBoxMixIn key.
        /// </summary>
        internal static string CheckedListBoxMixIn_2_EN {
            get {
                return ResourceManager.GetString("CheckedListBoxMixIn_2_EN", resourceCulture);
            }
        }
        
        internal static string CheckedListBoxMixIn_2_JP {
            get {
                return ResourceManager.GetString("CheckedListBoxMixIn_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Comm keys run _1 to _4 in EN/JP pairs; the Device_Comm keys further down are separate
        /// entries with a different prefix.
        /// </summary>
        internal static string Comm_1_EN {
            get {
                return ResourceManager.GetString("Comm_1_EN", resourceCulture);
            }
        }
        
        internal static string Comm_1_JP {
            get {
                return ResourceManager.GetString("Comm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Comm key; reading it after Culture has been changed uses the new culture, because
        /// resourceCulture is read on each call.
        /// </summary>
        internal static string Comm_2_EN {
            get {
                return ResourceManager.GetString("Comm_2_EN", resourceCulture);
            }
        }
        
        internal static string Comm_2_JP {
            get {
                return ResourceManager.GetString("Comm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Comm key.
        /// </summary>
        internal static string Comm_3_EN {
            get {
                return ResourceManager.GetString("Comm_3_EN", resourceCulture);
            }
        }
        
        internal static string Comm_3_JP {
            get {
                return ResourceManager.GetString("Comm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth and last Comm key in this class.
        /// </summary>
        internal static string Comm_4_EN {
            get {
                return ResourceManager.GetString("Comm_4_EN", resourceCulture);
            }
        }
        
        internal static string Comm_4_JP {
            get {
                return ResourceManager.GetString("Comm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ConfigBase keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string ConfigBase_1_EN {
            get {
                return ResourceManager.GetString("ConfigBase_1_EN", resourceCulture);
            }
        }
        
        internal static string ConfigBase_1_JP {
            get {
                return ResourceManager.GetString("ConfigBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second ConfigBase key.
        /// </summary>
        internal static string ConfigBase_2_EN {
            get {
                return ResourceManager.GetString("ConfigBase_2_EN", resourceCulture);
            }
        }
        
        internal static string ConfigBase_2_JP {
            get {
                return ResourceManager.GetString("ConfigBase_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// CounterForContecWDM keys run _1 to _3 in EN/JP pairs.
        /// </summary>
        internal static string CounterForContecWDM_1_EN {
            get {
                return ResourceManager.GetString("CounterForContecWDM_1_EN", resourceCulture);
            }
        }
        
        internal static string CounterForContecWDM_1_JP {
            get {
                return ResourceManager.GetString("CounterForContecWDM_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second CounterForContecWDM key.
        /// </summary>
        internal static string CounterForContecWDM_2_EN {
            get {
                return ResourceManager.GetString("CounterForContecWDM_2_EN", resourceCulture);
            }
        }
        
        internal static string CounterForContecWDM_2_JP {
            get {
                return ResourceManager.GetString("CounterForContecWDM_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third CounterForContecWDM key.
        /// </summary>
        internal static string CounterForContecWDM_3_EN {
            get {
                return ResourceManager.GetString("CounterForContecWDM_3_EN", resourceCulture);
            }
        }
        
        internal static string CounterForContecWDM_3_JP {
            get {
                return ResourceManager.GetString("CounterForContecWDM_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// This class reads only an EN-suffixed form of CryptoString_0, and its number starts at 0
        /// rather than 1; as with every getter, it returns null if the key is not in the resources
        /// found.
        /// </summary>
        internal static string CryptoString_0_EN {
            get {
                return ResourceManager.GetString("CryptoString_0_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Data_Ini has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string Data_Ini_1_EN {
            get {
                return ResourceManager.GetString("Data_Ini_1_EN", resourceCulture);
            }
        }
        
        internal static string Data_Ini_1_JP {
            get {
                return ResourceManager.GetString("Data_Ini_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Data_PID has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string Data_PID_1_EN {
            get {
                return ResourceManager.GetString("Data_PID_1_EN", resourceCulture);
            }
        }
        
        internal static string Data_PID_1_JP {
            get {
                return ResourceManager.GetString("Data_PID_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Data_Range keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string Data_Range_1_EN {
            get {
                return ResourceManager.GetString("Data_Range_1_EN", resourceCulture);
            }
        }
        
        internal static string Data_Range_1_JP {
            get {
                return ResourceManager.GetString("Data_Range_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Data_Range key.
        /// </summary>
        internal static string Data_Range_2_EN {
            get {
                return ResourceManager.GetString("Data_Range_2_EN", resourceCulture);
            }
        }
        
        internal static string Data_Range_2_JP {
            get {
                return ResourceManager.GetString("Data_Range_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DataGridViewEx keys run _1 to _7 in EN/JP pairs, the largest group so far; each pair is
        /// two independent lookups.
        /// </summary>
        internal static string DataGridViewEx_1_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_1_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_1_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_2_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_2_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_2_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_3_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_3_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_3_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_4_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_4_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_4_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_5_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_5_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_5_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_6_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_6_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_6_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Seventh and last DataGridViewEx key.
        /// </summary>
        internal static string DataGridViewEx_7_EN {
            get {
                return ResourceManager.GetString("DataGridViewEx_7_EN", resourceCulture);
            }
        }
        
        internal static string DataGridViewEx_7_JP {
            get {
                return ResourceManager.GetString("DataGridViewEx_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DateTimeBox keys run _1 and _2 in EN/JP pairs; the separate TimeSpanBox keys come later
        /// in the class.
        /// </summary>
        internal static string DateTimeBox_1_EN {
            get {
                return ResourceManager.GetString("DateTimeBox_1_EN", resourceCulture);
            }
        }
        
        internal static string DateTimeBox_1_JP {
            get {
                return ResourceManager.GetString("DateTimeBox_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second DateTimeBox key.
        /// </summary>
        internal static string DateTimeBox_2_EN {
            get {
                return ResourceManager.GetString("DateTimeBox_2_EN", resourceCulture);
            }
        }
        
        internal static string DateTimeBox_2_JP {
            get {
                return ResourceManager.GetString("DateTimeBox_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Device_Comm keys run _1 to _3 in EN/JP pairs and are distinct from the plain Comm keys
        /// above.
        /// </summary>
        internal static string Device_Comm_1_EN {
            get {
                return ResourceManager.GetString("Device_Comm_1_EN", resourceCulture);
            }
        }
        
        internal static string Device_Comm_1_JP {
            get {
                return ResourceManager.GetString("Device_Comm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Device_Comm key.
        /// </summary>
        internal static string Device_Comm_2_EN {
            get {
                return ResourceManager.GetString("Device_Comm_2_EN", resourceCulture);
            }
        }
        
        internal static string Device_Comm_2_JP {
            get {
                return ResourceManager.GetString("Device_Comm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Device_Comm key.
        /// </summary>
        internal static string Device_Comm_3_EN {
            get {
                return ResourceManager.GetString("Device_Comm_3_EN", resourceCulture);
            }
        }
        
        internal static string Device_Comm_3_JP {
            get {
                return ResourceManager.GetString("Device_Comm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Device_DioForContecWDM has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string Device_DioForContecWDM_1_EN {
            get {
                return ResourceManager.GetString("Device_DioForContecWDM_1_EN", resourceCulture);
            }
        }
        
        internal static string Device_DioForContecWDM_1_JP {
            get {
                return ResourceManager.GetString("Device_DioForContecWDM_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Device_PlcCommForMcProtocol keys run _1 to _6 in EN/JP pairs.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_1_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_1_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_1_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Device_PlcCommForMcProtocol key.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_2_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_2_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_2_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Device_PlcCommForMcProtocol key.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_3_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_3_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_3_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth Device_PlcCommForMcProtocol key.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_4_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_4_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_4_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth Device_PlcCommForMcProtocol key.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_5_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_5_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_5_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth and last Device_PlcCommForMcProtocol key.
        /// </summary>
        internal static string Device_PlcCommForMcProtocol_6_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_6_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMcProtocol_6_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMcProtocol_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Device_PlcCommForMX keys run _1 to _3 in EN/JP pairs.
        /// </summary>
        internal static string Device_PlcCommForMX_1_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_1_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMX_1_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Device_PlcCommForMX key.
        /// </summary>
        internal static string Device_PlcCommForMX_2_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_2_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMX_2_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Device_PlcCommForMX key.
        /// </summary>
        internal static string Device_PlcCommForMX_3_EN {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_3_EN", resourceCulture);
            }
        }
        
        internal static string Device_PlcCommForMX_3_JP {
            get {
                return ResourceManager.GetString("Device_PlcCommForMX_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DioConcreteBase has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string DioConcreteBase_1_EN {
            get {
                return ResourceManager.GetString("DioConcreteBase_1_EN", resourceCulture);
            }
        }
        
        internal static string DioConcreteBase_1_JP {
            get {
                return ResourceManager.GetString("DioConcreteBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DioDebugForm keys run _1 to _4 in EN/JP pairs; DioForDebugForm below is a different
        /// prefix with its own entry.
        /// </summary>
        internal static string DioDebugForm_1_EN {
            get {
                return ResourceManager.GetString("DioDebugForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DioDebugForm_1_JP {
            get {
                return ResourceManager.GetString("DioDebugForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second DioDebugForm key.
        /// </summary>
        internal static string DioDebugForm_2_EN {
            get {
                return ResourceManager.GetString("DioDebugForm_2_EN", resourceCulture);
            }
        }
        
        internal static string DioDebugForm_2_JP {
            get {
                return ResourceManager.GetString("DioDebugForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third DioDebugForm key.
        /// </summary>
        internal static string DioDebugForm_3_EN {
            get {
                return ResourceManager.GetString("DioDebugForm_3_EN", resourceCulture);
            }
        }
        
        internal static string DioDebugForm_3_JP {
            get {
                return ResourceManager.GetString("DioDebugForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth DioDebugForm key.
        /// </summary>
        internal static string DioDebugForm_4_EN {
            get {
                return ResourceManager.GetString("DioDebugForm_4_EN", resourceCulture);
            }
        }
        
        internal static string DioDebugForm_4_JP {
            get {
                return ResourceManager.GetString("DioDebugForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DioForContecMotorAxis has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string DioForContecMotorAxis_1_EN {
            get {
                return ResourceManager.GetString("DioForContecMotorAxis_1_EN", resourceCulture);
            }
        }
        
        internal static string DioForContecMotorAxis_1_JP {
            get {
                return ResourceManager.GetString("DioForContecMotorAxis_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DioForDebugForm _1 key, which is separate from the DioDebugForm keys above although the
        /// names are close.
        /// </summary>
        internal static string DioForDebugForm_1_EN {
            get {
                return ResourceManager.GetString("DioForDebugForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DioForDebugForm_1_JP {
            get {
                return ResourceManager.GetString("DioForDebugForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// DioForParallelPort keys run _1 to _7 in EN/JP pairs.
        /// </summary>
        internal static string DioForParallelPort_1_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_1_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_1_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_2_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_2_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_2_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_3_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_3_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_3_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_4_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_4_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_4_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_5_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_5_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_5_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_6_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_6_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_6_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Seventh and last DioForParallelPort key.
        /// </summary>
        internal static string DioForParallelPort_7_EN {
            get {
                return ResourceManager.GetString("DioForParallelPort_7_EN", resourceCulture);
            }
        }
        
        internal static string DioForParallelPort_7_JP {
            get {
                return ResourceManager.GetString("DioForParallelPort_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Err keys run _1 to _6 in EN/JP pairs.
        /// </summary>
        internal static string Err_1_EN {
            get {
                return ResourceManager.GetString("Err_1_EN", resourceCulture);
            }
        }
        
        internal static string Err_1_JP {
            get {
                return ResourceManager.GetString("Err_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Err key.
        /// </summary>
        internal static string Err_2_EN {
            get {
                return ResourceManager.GetString("Err_2_EN", resourceCulture);
            }
        }
        
        internal static string Err_2_JP {
            get {
                return ResourceManager.GetString("Err_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Err key.
        /// </summary>
        internal static string Err_3_EN {
            get {
                return ResourceManager.GetString("Err_3_EN", resourceCulture);
            }
        }
        
        internal static string Err_3_JP {
            get {
                return ResourceManager.GetString("Err_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth Err key.
        /// </summary>
        internal static string Err_4_EN {
            get {
                return ResourceManager.GetString("Err_4_EN", resourceCulture);
            }
        }
        
        internal static string Err_4_JP {
            get {
                return ResourceManager.GetString("Err_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth Err key.
        /// </summary>
        internal static string Err_5_EN {
            get {
                return ResourceManager.GetString("Err_5_EN", resourceCulture);
            }
        }
        
        internal static string Err_5_JP {
            get {
                return ResourceManager.GetString("Err_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth and last Err key.
        /// </summary>
        internal static string Err_6_EN {
            get {
                return ResourceManager.GetString("Err_6_EN", resourceCulture);
            }
        }
        
        internal static string Err_6_JP {
            get {
                return ResourceManager.GetString("Err_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Exceptions keys number _1 to _11, but the properties follow the character order of their
        /// keys, so _10 and _11 come right after _1 and before _2.
        /// </summary>
        internal static string Exceptions_1_EN {
            get {
                return ResourceManager.GetString("Exceptions_1_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_1_JP {
            get {
                return ResourceManager.GetString("Exceptions_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Exceptions_10 sits here, ahead of _2, because of that character ordering; the lookup
        /// itself does not depend on where the property is placed.
        /// </summary>
        internal static string Exceptions_10_EN {
            get {
                return ResourceManager.GetString("Exceptions_10_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_10_JP {
            get {
                return ResourceManager.GetString("Exceptions_10_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Exceptions_11, the highest number in this group.
        /// </summary>
        internal static string Exceptions_11_EN {
            get {
                return ResourceManager.GetString("Exceptions_11_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_11_JP {
            get {
                return ResourceManager.GetString("Exceptions_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Exceptions_2 begins the single-digit run that continues through _9.
        /// </summary>
        internal static string Exceptions_2_EN {
            get {
                return ResourceManager.GetString("Exceptions_2_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_2_JP {
            get {
                return ResourceManager.GetString("Exceptions_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Exceptions key in numeric terms.
        /// </summary>
        internal static string Exceptions_3_EN {
            get {
                return ResourceManager.GetString("Exceptions_3_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_3_JP {
            get {
                return ResourceManager.GetString("Exceptions_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth Exceptions key.
        /// </summary>
        internal static string Exceptions_4_EN {
            get {
                return ResourceManager.GetString("Exceptions_4_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_4_JP {
            get {
                return ResourceManager.GetString("Exceptions_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth Exceptions key.
        /// </summary>
        internal static string Exceptions_5_EN {
            get {
                return ResourceManager.GetString("Exceptions_5_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_5_JP {
            get {
                return ResourceManager.GetString("Exceptions_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth Exceptions key.
        /// </summary>
        internal static string Exceptions_6_EN {
            get {
                return ResourceManager.GetString("Exceptions_6_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_6_JP {
            get {
                return ResourceManager.GetString("Exceptions_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Seventh Exceptions key.
        /// </summary>
        internal static string Exceptions_7_EN {
            get {
                return ResourceManager.GetString("Exceptions_7_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_7_JP {
            get {
                return ResourceManager.GetString("Exceptions_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Eighth Exceptions key.
        /// </summary>
        internal static string Exceptions_8_EN {
            get {
                return ResourceManager.GetString("Exceptions_8_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_8_JP {
            get {
                return ResourceManager.GetString("Exceptions_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Ninth Exceptions key, the last property of this group in file order.
        /// </summary>
        internal static string Exceptions_9_EN {
            get {
                return ResourceManager.GetString("Exceptions_9_EN", resourceCulture);
            }
        }
        
        internal static string Exceptions_9_JP {
            get {
                return ResourceManager.GetString("Exceptions_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fft keys run _1 to _3 in EN/JP pairs.
        /// </summary>
        internal static string Fft_1_EN {
            get {
                return ResourceManager.GetString("Fft_1_EN", resourceCulture);
            }
        }
        
        internal static string Fft_1_JP {
            get {
                return ResourceManager.GetString("Fft_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Fft key.
        /// </summary>
        internal static string Fft_2_EN {
            get {
                return ResourceManager.GetString("Fft_2_EN", resourceCulture);
            }
        }
        
        internal static string Fft_2_JP {
            get {
                return ResourceManager.GetString("Fft_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Fft key.
        /// </summary>
        internal static string Fft_3_EN {
            get {
                return ResourceManager.GetString("Fft_3_EN", resourceCulture);
            }
        }
        
        internal static string Fft_3_JP {
            get {
                return ResourceManager.GetString("Fft_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// FixedForm keys run _1 to _5 in EN/JP pairs.
        /// </summary>
        internal static string FixedForm_1_EN {
            get {
                return ResourceManager.GetString("FixedForm_1_EN", resourceCulture);
            }
        }
        
        internal static string FixedForm_1_JP {
            get {
                return ResourceManager.GetString("FixedForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second FixedForm key.
        /// </summary>
        internal static string FixedForm_2_EN {
            get {
                return ResourceManager.GetString("FixedForm_2_EN", resourceCulture);
            }
        }
        
        internal static string FixedForm_2_JP {
            get {
                return ResourceManager.GetString("FixedForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third FixedForm key.
        /// </summary>
        internal static string FixedForm_3_EN {
            get {
                return ResourceManager.GetString("FixedForm_3_EN", resourceCulture);
            }
        }
        
        internal static string FixedForm_3_JP {
            get {
                return ResourceManager.GetString("FixedForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth FixedForm key.
        /// </summary>
        internal static string FixedForm_4_EN {
            get {
                return ResourceManager.GetString("FixedForm_4_EN", resourceCulture);
            }
        }
        
        internal static string FixedForm_4_JP {
            get {
                return ResourceManager.GetString("FixedForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth and last FixedForm key.
        /// </summary>
        internal static string FixedForm_5_EN {
            get {
                return ResourceManager.GetString("FixedForm_5_EN", resourceCulture);
            }
        }
        
        internal static string FixedForm_5_JP {
            get {
                return ResourceManager.GetString("FixedForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAResultCreateTask keys run _1 to _3 in EN/JP pairs; the IA-prefixed groups that follow
        /// mostly have a single _1 key each.
        /// </summary>
        internal static string IAResultCreateTask_1_EN {
            get {
                return ResourceManager.GetString("IAResultCreateTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAResultCreateTask_1_JP {
            get {
                return ResourceManager.GetString("IAResultCreateTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second IAResultCreateTask key.
        /// </summary>
        internal static string IAResultCreateTask_2_EN {
            get {
                return ResourceManager.GetString("IAResultCreateTask_2_EN", resourceCulture);
            }
        }
        
        internal static string IAResultCreateTask_2_JP {
            get {
                return ResourceManager.GetString("IAResultCreateTask_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third IAResultCreateTask key.
        /// </summary>
        internal static string IAResultCreateTask_3_EN {
            get {
                return ResourceManager.GetString("IAResultCreateTask_3_EN", resourceCulture);
            }
        }
        
        internal static string IAResultCreateTask_3_JP {
            get {
                return ResourceManager.GetString("IAResultCreateTask_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAResultMergeTask has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string IAResultMergeTask_1_EN {
            get {
                return ResourceManager.GetString("IAResultMergeTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAResultMergeTask_1_JP {
            get {
                return ResourceManager.GetString("IAResultMergeTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAReverseTask has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string IAReverseTask_1_EN {
            get {
                return ResourceManager.GetString("IAReverseTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAReverseTask_1_JP {
            get {
                return ResourceManager.GetString("IAReverseTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IARotate90Task _1 key, a separate entry from IARotateTask below even though it sorts
        /// first.
        /// </summary>
        internal static string IARotate90Task_1_EN {
            get {
                return ResourceManager.GetString("IARotate90Task_1_EN", resourceCulture);
            }
        }
        
        internal static string IARotate90Task_1_JP {
            get {
                return ResourceManager.GetString("IARotate90Task_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IARotateTask _1 key.
        /// </summary>
        internal static string IARotateTask_1_EN {
            get {
                return ResourceManager.GetString("IARotateTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IARotateTask_1_JP {
            get {
                return ResourceManager.GetString("IARotateTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IASeqExecuteTask _1 key.
        /// </summary>
        internal static string IASeqExecuteTask_1_EN {
            get {
                return ResourceManager.GetString("IASeqExecuteTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IASeqExecuteTask_1_JP {
            get {
                return ResourceManager.GetString("IASeqExecuteTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IASmooth2Task _1 key, kept apart from IASmoothTask below by its exact key text.
        /// </summary>
        internal static string IASmooth2Task_1_EN {
            get {
                return ResourceManager.GetString("IASmooth2Task_1_EN", resourceCulture);
            }
        }
        
        internal static string IASmooth2Task_1_JP {
            get {
                return ResourceManager.GetString("IASmooth2Task_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IASmoothTask _1 key.
        /// </summary>
        internal static string IASmoothTask_1_EN {
            get {
                return ResourceManager.GetString("IASmoothTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IASmoothTask_1_JP {
            get {
                return ResourceManager.GetString("IASmoothTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IASplitTask _1 key; IAVhsSplitTask further down is a separate entry.
        /// </summary>
        internal static string IASplitTask_1_EN {
            get {
                return ResourceManager.GetString("IASplitTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IASplitTask_1_JP {
            get {
                return ResourceManager.GetString("IASplitTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAStaticsTask _1 key, spelled exactly as in the resource file, so the literal must not
        /// be corrected on its own.
        /// </summary>
        internal static string IAStaticsTask_1_EN {
            get {
                return ResourceManager.GetString("IAStaticsTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAStaticsTask_1_JP {
            get {
                return ResourceManager.GetString("IAStaticsTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IATextDrawTask _1 key.
        /// </summary>
        internal static string IATextDrawTask_1_EN {
            get {
                return ResourceManager.GetString("IATextDrawTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IATextDrawTask_1_JP {
            get {
                return ResourceManager.GetString("IATextDrawTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAThinningTask _1 key.
        /// </summary>
        internal static string IAThinningTask_1_EN {
            get {
                return ResourceManager.GetString("IAThinningTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAThinningTask_1_JP {
            get {
                return ResourceManager.GetString("IAThinningTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAUndistort _1 key, which has no Task in its key text, unlike its neighbours.
        /// </summary>
        internal static string IAUndistort_1_EN {
            get {
                return ResourceManager.GetString("IAUndistort_1_EN", resourceCulture);
            }
        }
        
        internal static string IAUndistort_1_JP {
            get {
                return ResourceManager.GetString("IAUndistort_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAUnshadeTask _1 key.
        /// </summary>
        internal static string IAUnshadeTask_1_EN {
            get {
                return ResourceManager.GetString("IAUnshadeTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAUnshadeTask_1_JP {
            get {
                return ResourceManager.GetString("IAUnshadeTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAUnsharpTask _1 key.
        /// </summary>
        internal static string IAUnsharpTask_1_EN {
            get {
                return ResourceManager.GetString("IAUnsharpTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAUnsharpTask_1_JP {
            get {
                return ResourceManager.GetString("IAUnsharpTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAValueCalcTask _1 key; the IAValue groups that follow each hold one key in two language
        /// forms.
        /// </summary>
        internal static string IAValueCalcTask_1_EN {
            get {
                return ResourceManager.GetString("IAValueCalcTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAValueCalcTask_1_JP {
            get {
                return ResourceManager.GetString("IAValueCalcTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAValueJudgeTask _1 key.
        /// </summary>
        internal static string IAValueJudgeTask_1_EN {
            get {
                return ResourceManager.GetString("IAValueJudgeTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAValueJudgeTask_1_JP {
            get {
                return ResourceManager.GetString("IAValueJudgeTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAValueScalingTask _1 key.
        /// </summary>
        internal static string IAValueScalingTask_1_EN {
            get {
                return ResourceManager.GetString("IAValueScalingTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAValueScalingTask_1_JP {
            get {
                return ResourceManager.GetString("IAValueScalingTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAValueSearchTask _1 key.
        /// </summary>
        internal static string IAValueSearchTask_1_EN {
            get {
                return ResourceManager.GetString("IAValueSearchTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAValueSearchTask_1_JP {
            get {
                return ResourceManager.GetString("IAValueSearchTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAValueSortTask _1 key.
        /// </summary>
        internal static string IAValueSortTask_1_EN {
            get {
                return ResourceManager.GetString("IAValueSortTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAValueSortTask_1_JP {
            get {
                return ResourceManager.GetString("IAValueSortTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAVhsMergeTask _1 key.
        /// </summary>
        internal static string IAVhsMergeTask_1_EN {
            get {
                return ResourceManager.GetString("IAVhsMergeTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAVhsMergeTask_1_JP {
            get {
                return ResourceManager.GetString("IAVhsMergeTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAVhsSplitTask _1 key.
        /// </summary>
        internal static string IAVhsSplitTask_1_EN {
            get {
                return ResourceManager.GetString("IAVhsSplitTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAVhsSplitTask_1_JP {
            get {
                return ResourceManager.GetString("IAVhsSplitTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// IAZoomTask _1 key, the last IA-prefixed entry in this class.
        /// </summary>
        internal static string IAZoomTask_1_EN {
            get {
                return ResourceManager.GetString("IAZoomTask_1_EN", resourceCulture);
            }
        }
        
        internal static string IAZoomTask_1_JP {
            get {
                return ResourceManager.GetString("IAZoomTask_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ImageListViewForm keys run _1 to _3 in EN/JP pairs.
        /// </summary>
        internal static string ImageListViewForm_1_EN {
            get {
                return ResourceManager.GetString("ImageListViewForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageListViewForm_1_JP {
            get {
                return ResourceManager.GetString("ImageListViewForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second ImageListViewForm key.
        /// </summary>
        internal static string ImageListViewForm_2_EN {
            get {
                return ResourceManager.GetString("ImageListViewForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageListViewForm_2_JP {
            get {
                return ResourceManager.GetString("ImageListViewForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third ImageListViewForm key.
        /// </summary>
        internal static string ImageListViewForm_3_EN {
            get {
                return ResourceManager.GetString("ImageListViewForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ImageListViewForm_3_JP {
            get {
                return ResourceManager.GetString("ImageListViewForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// This class reads InfLibInner keys _0 and _1 only in EN-suffixed form, so any language
        /// switch for these strings would have to happen through resourceCulture.
        /// </summary>
        internal static string InfLibInner_0_EN {
            get {
                return ResourceManager.GetString("InfLibInner_0_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second InfLibInner key, again read only through its EN-suffixed name.
        /// </summary>
        internal static string InfLibInner_1_EN {
            get {
                return ResourceManager.GetString("InfLibInner_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton keys number _0 to _10; as with Exceptions, character ordering places _10
        /// straight after _1.
        /// </summary>
        internal static string MdiTabButton_0_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_0_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_0_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_0_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_1, followed by _10 rather than _2 in file order.
        /// </summary>
        internal static string MdiTabButton_1_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_1_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_1_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_10, the highest number in this group.
        /// </summary>
        internal static string MdiTabButton_10_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_10_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_10_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_2 starts the single-digit run that ends at _9.
        /// </summary>
        internal static string MdiTabButton_2_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_2_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_2_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_3 key.
        /// </summary>
        internal static string MdiTabButton_3_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_3_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_3_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_4 key.
        /// </summary>
        internal static string MdiTabButton_4_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_4_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_4_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_5 key.
        /// </summary>
        internal static string MdiTabButton_5_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_5_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_5_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_6 key.
        /// </summary>
        internal static string MdiTabButton_6_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_6_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_6_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_7 key.
        /// </summary>
        internal static string MdiTabButton_7_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_7_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_7_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_8 key.
        /// </summary>
        internal static string MdiTabButton_8_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_8_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_8_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MdiTabButton_9 key, the last of this group in file order.
        /// </summary>
        internal static string MdiTabButton_9_EN {
            get {
                return ResourceManager.GetString("MdiTabButton_9_EN", resourceCulture);
            }
        }
        
        internal static string MdiTabButton_9_JP {
            get {
                return ResourceManager.GetString("MdiTabButton_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MsgBox has one numbered key, _1; MsgBoxForm and UI_MsgBoxButtons below are separate
        /// groups.
        /// </summary>
        internal static string MsgBox_1_EN {
            get {
                return ResourceManager.GetString("MsgBox_1_EN", resourceCulture);
            }
        }
        
        internal static string MsgBox_1_JP {
            get {
                return ResourceManager.GetString("MsgBox_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// MsgBoxForm _1 key.
        /// </summary>
        internal static string MsgBoxForm_1_EN {
            get {
                return ResourceManager.GetString("MsgBoxForm_1_EN", resourceCulture);
            }
        }
        
        internal static string MsgBoxForm_1_JP {
            get {
                return ResourceManager.GetString("MsgBoxForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// PasswordChangeForm keys run _1 to _4 in EN/JP pairs.
        /// </summary>
        internal static string PasswordChangeForm_1_EN {
            get {
                return ResourceManager.GetString("PasswordChangeForm_1_EN", resourceCulture);
            }
        }
        
        internal static string PasswordChangeForm_1_JP {
            get {
                return ResourceManager.GetString("PasswordChangeForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second PasswordChangeForm key.
        /// </summary>
        internal static string PasswordChangeForm_2_EN {
            get {
                return ResourceManager.GetString("PasswordChangeForm_2_EN", resourceCulture);
            }
        }
        
        internal static string PasswordChangeForm_2_JP {
            get {
                return ResourceManager.GetString("PasswordChangeForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third PasswordChangeForm key.
        /// </summary>
        internal static string PasswordChangeForm_3_EN {
            get {
                return ResourceManager.GetString("PasswordChangeForm_3_EN", resourceCulture);
            }
        }
        
        internal static string PasswordChangeForm_3_JP {
            get {
                return ResourceManager.GetString("PasswordChangeForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth and last PasswordChangeForm key.
        /// </summary>
        internal static string PasswordChangeForm_4_EN {
            get {
                return ResourceManager.GetString("PasswordChangeForm_4_EN", resourceCulture);
            }
        }
        
        internal static string PasswordChangeForm_4_JP {
            get {
                return ResourceManager.GetString("PasswordChangeForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// PlcConcreteBase keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string PlcConcreteBase_1_EN {
            get {
                return ResourceManager.GetString("PlcConcreteBase_1_EN", resourceCulture);
            }
        }
        
        internal static string PlcConcreteBase_1_JP {
            get {
                return ResourceManager.GetString("PlcConcreteBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second PlcConcreteBase key.
        /// </summary>
        internal static string PlcConcreteBase_2_EN {
            get {
                return ResourceManager.GetString("PlcConcreteBase_2_EN", resourceCulture);
            }
        }
        
        internal static string PlcConcreteBase_2_JP {
            get {
                return ResourceManager.GetString("PlcConcreteBase_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// PrintPreviewForm keys run _1 to _4 in EN/JP pairs.
        /// </summary>
        internal static string PrintPreviewForm_1_EN {
            get {
                return ResourceManager.GetString("PrintPreviewForm_1_EN", resourceCulture);
            }
        }
        
        internal static string PrintPreviewForm_1_JP {
            get {
                return ResourceManager.GetString("PrintPreviewForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second PrintPreviewForm key.
        /// </summary>
        internal static string PrintPreviewForm_2_EN {
            get {
                return ResourceManager.GetString("PrintPreviewForm_2_EN", resourceCulture);
            }
        }
        
        internal static string PrintPreviewForm_2_JP {
            get {
                return ResourceManager.GetString("PrintPreviewForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third PrintPreviewForm key.
        /// </summary>
        internal static string PrintPreviewForm_3_EN {
            get {
                return ResourceManager.GetString("PrintPreviewForm_3_EN", resourceCulture);
            }
        }
        
        internal static string PrintPreviewForm_3_JP {
            get {
                return ResourceManager.GetString("PrintPreviewForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth and last PrintPreviewForm key.
        /// </summary>
        internal static string PrintPreviewForm_4_EN {
            get {
                return ResourceManager.GetString("PrintPreviewForm_4_EN", resourceCulture);
            }
        }
        
        internal static string PrintPreviewForm_4_JP {
            get {
                return ResourceManager.GetString("PrintPreviewForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Profiler has one numbered key, _1, distinct from the ProfilerForLj keys that follow.
        /// </summary>
        internal static string Profiler_1_EN {
            get {
                return ResourceManager.GetString("Profiler_1_EN", resourceCulture);
            }
        }
        
        internal static string Profiler_1_JP {
            get {
                return ResourceManager.GetString("Profiler_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj keys number _1 to _14; character ordering puts _10 to _14 between _1 and
        /// _2.
        /// </summary>
        internal static string ProfilerForLj_1_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_1_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_1_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_1_JP", resourceCulture);
            }
        }

        /// <summary>
        /// ProfilerForLj_10 begins the two-digit run that ends at _14.
        /// </summary>
        internal static string ProfilerForLj_10_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_10_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_10_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_11 key.
        /// </summary>
        internal static string ProfilerForLj_11_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_11_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_11_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_12 key.
        /// </summary>
        internal static string ProfilerForLj_12_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_12_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_12_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_13 key.
        /// </summary>
        internal static string ProfilerForLj_13_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_13_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_13_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_14, the highest number in this group.
        /// </summary>
        internal static string ProfilerForLj_14_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_14_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_14_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_2 starts the single-digit run that continues through _9.
        /// </summary>
        internal static string ProfilerForLj_2_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_2_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_2_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_3 key.
        /// </summary>
        internal static string ProfilerForLj_3_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_3_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_3_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_4 key.
        /// </summary>
        internal static string ProfilerForLj_4_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_4_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_4_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_5 key.
        /// </summary>
        internal static string ProfilerForLj_5_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_5_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_5_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_6 key.
        /// </summary>
        internal static string ProfilerForLj_6_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_6_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_6_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_7 key.
        /// </summary>
        internal static string ProfilerForLj_7_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_7_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_7_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_8 key.
        /// </summary>
        internal static string ProfilerForLj_8_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_8_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_8_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ProfilerForLj_9, the last of this group in file order.
        /// </summary>
        internal static string ProfilerForLj_9_EN {
            get {
                return ResourceManager.GetString("ProfilerForLj_9_EN", resourceCulture);
            }
        }
        
        internal static string ProfilerForLj_9_JP {
            get {
                return ResourceManager.GetString("ProfilerForLj_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// ResString keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string ResString_1_EN {
            get {
                return ResourceManager.GetString("ResString_1_EN", resourceCulture);
            }
        }
        
        internal static string ResString_1_JP {
            get {
                return ResourceManager.GetString("ResString_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second ResString key.
        /// </summary>
        internal static string ResString_2_EN {
            get {
                return ResourceManager.GetString("ResString_2_EN", resourceCulture);
            }
        }
        
        internal static string ResString_2_JP {
            get {
                return ResourceManager.GetString("ResString_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// SelectForm keys run _1 and _2 in EN/JP pairs; TreeSelectForm below is a separate group.
        /// </summary>
        internal static string SelectForm_1_EN {
            get {
                return ResourceManager.GetString("SelectForm_1_EN", resourceCulture);
            }
        }
        
        internal static string SelectForm_1_JP {
            get {
                return ResourceManager.GetString("SelectForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second SelectForm key.
        /// </summary>
        internal static string SelectForm_2_EN {
            get {
                return ResourceManager.GetString("SelectForm_2_EN", resourceCulture);
            }
        }
        
        internal static string SelectForm_2_JP {
            get {
                return ResourceManager.GetString("SelectForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TcpClientEx has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string TcpClientEx_1_EN {
            get {
                return ResourceManager.GetString("TcpClientEx_1_EN", resourceCulture);
            }
        }
        
        internal static string TcpClientEx_1_JP {
            get {
                return ResourceManager.GetString("TcpClientEx_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TempleteMatch _1 key, spelled exactly as stored, so the literal must stay as it is for
        /// the lookup to find the entry.
        /// </summary>
        internal static string TempleteMatch_1_EN {
            get {
                return ResourceManager.GetString("TempleteMatch_1_EN", resourceCulture);
            }
        }
        
        internal static string TempleteMatch_1_JP {
            get {
                return ResourceManager.GetString("TempleteMatch_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TimeSpanBox keys run _1 to _4 in EN/JP pairs.
        /// </summary>
        internal static string TimeSpanBox_1_EN {
            get {
                return ResourceManager.GetString("TimeSpanBox_1_EN", resourceCulture);
            }
        }
        
        internal static string TimeSpanBox_1_JP {
            get {
                return ResourceManager.GetString("TimeSpanBox_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second TimeSpanBox key.
        /// </summary>
        internal static string TimeSpanBox_2_EN {
            get {
                return ResourceManager.GetString("TimeSpanBox_2_EN", resourceCulture);
            }
        }
        
        internal static string TimeSpanBox_2_JP {
            get {
                return ResourceManager.GetString("TimeSpanBox_2_JP", resourceCulture);
            }
        }

        /// <summary>
        /// Third TimeSpanBox key.
        /// </summary>
        internal static string TimeSpanBox_3_EN {
            get {
                return ResourceManager.GetString("TimeSpanBox_3_EN", resourceCulture);
            }
        }
        
        internal static string TimeSpanBox_3_JP {
            get {
                return ResourceManager.GetString("TimeSpanBox_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth and last TimeSpanBox key.
        /// </summary>
        internal static string TimeSpanBox_4_EN {
            get {
                return ResourceManager.GetString("TimeSpanBox_4_EN", resourceCulture);
            }
        }
        
        internal static string TimeSpanBox_4_JP {
            get {
                return ResourceManager.GetString("TimeSpanBox_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TraceViewDetailForm has one numbered key, _1; UI_TraceView keys come later.
        /// </summary>
        internal static string TraceViewDetailForm_1_EN {
            get {
                return ResourceManager.GetString("TraceViewDetailForm_1_EN", resourceCulture);
            }
        }
        
        internal static string TraceViewDetailForm_1_JP {
            get {
                return ResourceManager.GetString("TraceViewDetailForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm keys here are _1, _3 to _9, _10 and _11, with _10 and _11 placed after _1
        /// by character ordering; no TreeSelectForm_2 property is defined in this class.
        /// </summary>
        internal static string TreeSelectForm_1_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_1_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_1_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_10 key.
        /// </summary>
        internal static string TreeSelectForm_10_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_10_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_10_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_11, the highest number in this group.
        /// </summary>
        internal static string TreeSelectForm_11_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_11_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_11_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_3 follows _11 in file order and starts the single-digit run up to _9.
        /// </summary>
        internal static string TreeSelectForm_3_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_3_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_3_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_4 key.
        /// </summary>
        internal static string TreeSelectForm_4_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_4_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_4_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_5 key.
        /// </summary>
        internal static string TreeSelectForm_5_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_5_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_5_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_6 key.
        /// </summary>
        internal static string TreeSelectForm_6_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_6_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_6_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_7 key.
        /// </summary>
        internal static string TreeSelectForm_7_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_7_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_7_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_8 key.
        /// </summary>
        internal static string TreeSelectForm_8_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_8_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_8_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// TreeSelectForm_9, the last of this group.
        /// </summary>
        internal static string TreeSelectForm_9_EN {
            get {
                return ResourceManager.GetString("TreeSelectForm_9_EN", resourceCulture);
            }
        }
        
        internal static string TreeSelectForm_9_JP {
            get {
                return ResourceManager.GetString("TreeSelectForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_DataGridViewNumericCell has one numbered key, _1; it is separate from the
        /// DataGridViewEx keys above.
        /// </summary>
        internal static string UI_DataGridViewNumericCell_1_EN {
            get {
                return ResourceManager.GetString("UI_DataGridViewNumericCell_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_DataGridViewNumericCell_1_JP {
            get {
                return ResourceManager.GetString("UI_DataGridViewNumericCell_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_InputBox _1 key.
        /// </summary>
        internal static string UI_InputBox_1_EN {
            get {
                return ResourceManager.GetString("UI_InputBox_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_InputBox_1_JP {
            get {
                return ResourceManager.GetString("UI_InputBox_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_MsgBoxButtons keys run _1 to _9 in EN/JP pairs, all single digits, so file order
        /// matches numeric order.
        /// </summary>
        internal static string UI_MsgBoxButtons_1_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_1_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_2_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_2_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_2_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_3_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_3_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_3_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_4_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_4_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_4_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_5_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_5_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_5_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_6_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_6_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_6_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Seventh UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_7_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_7_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_7_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Eighth UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_8_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_8_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_8_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Ninth and last UI_MsgBoxButtons key.
        /// </summary>
        internal static string UI_MsgBoxButtons_9_EN {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_9_EN", resourceCulture);
            }
        }
        
        internal static string UI_MsgBoxButtons_9_JP {
            get {
                return ResourceManager.GetString("UI_MsgBoxButtons_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_NumericBox has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string UI_NumericBox_1_EN {
            get {
                return ResourceManager.GetString("UI_NumericBox_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_NumericBox_1_JP {
            get {
                return ResourceManager.GetString("UI_NumericBox_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_ProgressForm keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string UI_ProgressForm_1_EN {
            get {
                return ResourceManager.GetString("UI_ProgressForm_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_ProgressForm_1_JP {
            get {
                return ResourceManager.GetString("UI_ProgressForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second UI_ProgressForm key.
        /// </summary>
        internal static string UI_ProgressForm_2_EN {
            get {
                return ResourceManager.GetString("UI_ProgressForm_2_EN", resourceCulture);
            }
        }
        
        internal static string UI_ProgressForm_2_JP {
            get {
                return ResourceManager.GetString("UI_ProgressForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// UI_TraceView keys run _1 and _2 in EN/JP pairs.
        /// </summary>
        internal static string UI_TraceView_1_EN {
            get {
                return ResourceManager.GetString("UI_TraceView_1_EN", resourceCulture);
            }
        }
        
        internal static string UI_TraceView_1_JP {
            get {
                return ResourceManager.GetString("UI_TraceView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second UI_TraceView key.
        /// </summary>
        internal static string UI_TraceView_2_EN {
            get {
                return ResourceManager.GetString("UI_TraceView_2_EN", resourceCulture);
            }
        }
        
        internal static string UI_TraceView_2_JP {
            get {
                return ResourceManager.GetString("UI_TraceView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Utils has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string Utils_1_EN {
            get {
                return ResourceManager.GetString("Utils_1_EN", resourceCulture);
            }
        }
        
        internal static string Utils_1_JP {
            get {
                return ResourceManager.GetString("Utils_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// WatchDogTimer has one numbered key, _1, in EN and JP forms.
        /// </summary>
        internal static string WatchDogTimer_1_EN {
            get {
                return ResourceManager.GetString("WatchDogTimer_1_EN", resourceCulture);
            }
        }
        
        internal static string WatchDogTimer_1_JP {
            get {
                return ResourceManager.GetString("WatchDogTimer_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Way9 keys run _1 to _9 in EN/JP pairs; like every other getter, each read is a fresh
        /// GetString call that uses whatever resourceCulture holds at that moment.
        /// </summary>
        internal static string Way9_1_EN {
            get {
                return ResourceManager.GetString("Way9_1_EN", resourceCulture);
            }
        }
        
        internal static string Way9_1_JP {
            get {
                return ResourceManager.GetString("Way9_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Second Way9 key.
        /// </summary>
        internal static string Way9_2_EN {
            get {
                return ResourceManager.GetString("Way9_2_EN", resourceCulture);
            }
        }
        
        internal static string Way9_2_JP {
            get {
                return ResourceManager.GetString("Way9_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Third Way9 key.
        /// </summary>
        internal static string Way9_3_EN {
            get {
                return ResourceManager.GetString("Way9_3_EN", resourceCulture);
            }
        }
        
        internal static string Way9_3_JP {
            get {
                return ResourceManager.GetString("Way9_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fourth Way9 key.
        /// </summary>
        internal static string Way9_4_EN {
            get {
                return ResourceManager.GetString("Way9_4_EN", resourceCulture);
            }
        }
        
        internal static string Way9_4_JP {
            get {
                return ResourceManager.GetString("Way9_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Fifth Way9 key.
        /// </summary>
        internal static string Way9_5_EN {
            get {
                return ResourceManager.GetString("Way9_5_EN", resourceCulture);
            }
        }
        
        internal static string Way9_5_JP {
            get {
                return ResourceManager.GetString("Way9_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Sixth Way9 key.
        /// </summary>
        internal static string Way9_6_EN {
            get {
                return ResourceManager.GetString("Way9_6_EN", resourceCulture);
            }
        }
        
        internal static string Way9_6_JP {
            get {
                return ResourceManager.GetString("Way9_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Seventh Way9 key.
        /// </summary>
        internal static string Way9_7_EN {
            get {
                return ResourceManager.GetString("Way9_7_EN", resourceCulture);
            }
        }
        
        internal static string Way9_7_JP {
            get {
                return ResourceManager.GetString("Way9_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Eighth Way9 key.
        /// </summary>
        internal static string Way9_8_EN {
            get {
                return ResourceManager.GetString("Way9_8_EN", resourceCulture);
            }
        }
        
        internal static string Way9_8_JP {
            get {
                return ResourceManager.GetString("Way9_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        /// Ninth Way9 key; its JP form below is the last property in the class.
        /// </summary>
        internal static string Way9_9_EN {
            get {
                return ResourceManager.GetString("Way9_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        /// Final lookup in the class; adding a new string means adding a matching key to the
        /// resource file and a getter with the same literal, since nothing here enumerates keys.
        /// </summary>
        internal static string Way9_9_JP {
            get {
                return ResourceManager.GetString("Way9_9_JP", resourceCulture);
            }
        }
    }
}

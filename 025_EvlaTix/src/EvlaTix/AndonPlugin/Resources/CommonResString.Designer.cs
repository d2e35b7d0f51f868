namespace EvlaTix.AndonPlugin.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.AndonPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }
        
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_1_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_1_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_1_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_1_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_10_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_10_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_10_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_10_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_11_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_11_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_11_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_11_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_12_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_12_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_12_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_12_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_13_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_13_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_13_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_13_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_14_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_14_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_14_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_14_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_15_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_15_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_15_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_15_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_2_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_2_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_2_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_2_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_3_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_3_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_3_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_3_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_4_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_4_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_4_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_4_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_5_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_5_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_5_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_5_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_6_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_6_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_6_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_6_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_7_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_7_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_7_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_7_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_8_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_8_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_8_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_8_JP", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_9_EN {
            get {
                return ResourceManager.GetString("ActualAmountView_9_EN", resourceCulture);
            }
        }
        
        internal static string ActualAmountView_9_JP {
            get {
                return ResourceManager.GetString("ActualAmountView_9_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_1_EN {
            get {
                return ResourceManager.GetString("AlarmView_1_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_1_JP {
            get {
                return ResourceManager.GetString("AlarmView_1_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_10_EN {
            get {
                return ResourceManager.GetString("AlarmView_10_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_10_JP {
            get {
                return ResourceManager.GetString("AlarmView_10_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_2_EN {
            get {
                return ResourceManager.GetString("AlarmView_2_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_2_JP {
            get {
                return ResourceManager.GetString("AlarmView_2_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_3_EN {
            get {
                return ResourceManager.GetString("AlarmView_3_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_3_JP {
            get {
                return ResourceManager.GetString("AlarmView_3_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_4_EN {
            get {
                return ResourceManager.GetString("AlarmView_4_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_4_JP {
            get {
                return ResourceManager.GetString("AlarmView_4_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_5_EN {
            get {
                return ResourceManager.GetString("AlarmView_5_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_5_JP {
            get {
                return ResourceManager.GetString("AlarmView_5_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_6_EN {
            get {
                return ResourceManager.GetString("AlarmView_6_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_6_JP {
            get {
                return ResourceManager.GetString("AlarmView_6_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_7_EN {
            get {
                return ResourceManager.GetString("AlarmView_7_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_7_JP {
            get {
                return ResourceManager.GetString("AlarmView_7_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_8_EN {
            get {
                return ResourceManager.GetString("AlarmView_8_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_8_JP {
            get {
                return ResourceManager.GetString("AlarmView_8_JP", resourceCulture);
            }
        }
        
        internal static string AlarmView_9_EN {
            get {
                return ResourceManager.GetString("AlarmView_9_EN", resourceCulture);
            }
        }
        
        internal static string AlarmView_9_JP {
            get {
                return ResourceManager.GetString("AlarmView_9_JP", resourceCulture);
            }
        }
        
        internal static string Andon_1_EN {
            get {
                return ResourceManager.GetString("Andon_1_EN", resourceCulture);
            }
        }
        
        internal static string Andon_1_JP {
            get {
                return ResourceManager.GetString("Andon_1_JP", resourceCulture);
            }
        }
        
        internal static string Andon_2_EN {
            get {
                return ResourceManager.GetString("Andon_2_EN", resourceCulture);
            }
        }
        
        internal static string Andon_2_JP {
            get {
                return ResourceManager.GetString("Andon_2_JP", resourceCulture);
            }
        }
        
        internal static string Andon_3_EN {
            get {
                return ResourceManager.GetString("Andon_3_EN", resourceCulture);
            }
        }
        
        internal static string Andon_3_JP {
            get {
                return ResourceManager.GetString("Andon_3_JP", resourceCulture);
            }
        }
        
        internal static string Andon_4_EN {
            get {
                return ResourceManager.GetString("Andon_4_EN", resourceCulture);
            }
        }
        
        internal static string Andon_4_JP {
            get {
                return ResourceManager.GetString("Andon_4_JP", resourceCulture);
            }
        }
        
        internal static string Andon_5_EN {
            get {
                return ResourceManager.GetString("Andon_5_EN", resourceCulture);
            }
        }
        
        internal static string Andon_5_JP {
            get {
                return ResourceManager.GetString("Andon_5_JP", resourceCulture);
            }
        }
        
        internal static string Andon_6_EN {
            get {
                return ResourceManager.GetString("Andon_6_EN", resourceCulture);
            }
        }
        
        internal static string Andon_6_JP {
            get {
                return ResourceManager.GetString("Andon_6_JP", resourceCulture);
            }
        }
        
        internal static string Andon_7_EN {
            get {
                return ResourceManager.GetString("Andon_7_EN", resourceCulture);
            }
        }
        
        internal static string Andon_7_JP {
            get {
                return ResourceManager.GetString("Andon_7_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_1_EN {
            get {
                return ResourceManager.GetString("AndonForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_1_JP {
            get {
                return ResourceManager.GetString("AndonForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_2_EN {
            get {
                return ResourceManager.GetString("AndonForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_2_JP {
            get {
                return ResourceManager.GetString("AndonForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_3_EN {
            get {
                return ResourceManager.GetString("AndonForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_3_JP {
            get {
                return ResourceManager.GetString("AndonForm_3_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_1_EN {
            get {
                return ResourceManager.GetString("EnergyDataView_1_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_1_JP {
            get {
                return ResourceManager.GetString("EnergyDataView_1_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_2_EN {
            get {
                return ResourceManager.GetString("EnergyDataView_2_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_2_JP {
            get {
                return ResourceManager.GetString("EnergyDataView_2_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_3_EN {
            get {
                return ResourceManager.GetString("EnergyDataView_3_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_3_JP {
            get {
                return ResourceManager.GetString("EnergyDataView_3_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_4_EN {
            get {
                return ResourceManager.GetString("EnergyDataView_4_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_4_JP {
            get {
                return ResourceManager.GetString("EnergyDataView_4_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_5_EN {
            get {
                return ResourceManager.GetString("EnergyDataView_5_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataView_5_JP {
            get {
                return ResourceManager.GetString("EnergyDataView_5_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_1_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_1_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_10_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_10_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_11_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_11_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_12_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_12_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_13_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_13_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_13_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_13_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_14_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_14_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_14_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_14_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_15_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_15_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_15_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_15_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_16_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_16_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_16_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_16_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_17_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_17_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_17_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_17_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_18_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_18_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_18_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_18_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_2_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_2_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_3_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_3_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_4_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_4_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_5_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_5_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_6_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_6_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_7_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_7_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_8_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_8_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_9_EN {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string EnergyDataViewConfigForm_9_JP {
            get {
                return ResourceManager.GetString("EnergyDataViewConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_1_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_1_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_2_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_2_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_3_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_3_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_4_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditForm_4_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_1_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_1_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_2_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_2_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_3_EN {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanEditSeq_3_JP {
            get {
                return ResourceManager.GetString("FloorPlanEditSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string FloorPlanView_1_EN {
            get {
                return ResourceManager.GetString("FloorPlanView_1_EN", resourceCulture);
            }
        }
        
        internal static string FloorPlanView_1_JP {
            get {
                return ResourceManager.GetString("FloorPlanView_1_JP", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_1_EN {
            get {
                return ResourceManager.GetString("McImageEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_1_JP {
            get {
                return ResourceManager.GetString("McImageEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_2_EN {
            get {
                return ResourceManager.GetString("McImageEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_2_JP {
            get {
                return ResourceManager.GetString("McImageEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_3_EN {
            get {
                return ResourceManager.GetString("McImageEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_3_JP {
            get {
                return ResourceManager.GetString("McImageEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_4_EN {
            get {
                return ResourceManager.GetString("McImageEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McImageEditForm_4_JP {
            get {
                return ResourceManager.GetString("McImageEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_1_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_1_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_2_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_2_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_3_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_3_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_4_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_4_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_5_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_5_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_5_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_5_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_6_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_6_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_6_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_6_JP", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_7_EN {
            get {
                return ResourceManager.GetString("McImageViewForm_7_EN", resourceCulture);
            }
        }
        
        internal static string McImageViewForm_7_JP {
            get {
                return ResourceManager.GetString("McImageViewForm_7_JP", resourceCulture);
            }
        }
        
        internal static string McListView_1_EN {
            get {
                return ResourceManager.GetString("McListView_1_EN", resourceCulture);
            }
        }
        
        internal static string McListView_1_JP {
            get {
                return ResourceManager.GetString("McListView_1_JP", resourceCulture);
            }
        }
        
        internal static string McMapView_1_EN {
            get {
                return ResourceManager.GetString("McMapView_1_EN", resourceCulture);
            }
        }
        
        internal static string McMapView_1_JP {
            get {
                return ResourceManager.GetString("McMapView_1_JP", resourceCulture);
            }
        }
        
        internal static string McMapView_2_EN {
            get {
                return ResourceManager.GetString("McMapView_2_EN", resourceCulture);
            }
        }
        
        internal static string McMapView_2_JP {
            get {
                return ResourceManager.GetString("McMapView_2_JP", resourceCulture);
            }
        }
        
        internal static string McView_1_EN {
            get {
                return ResourceManager.GetString("McView_1_EN", resourceCulture);
            }
        }
        
        internal static string McView_1_JP {
            get {
                return ResourceManager.GetString("McView_1_JP", resourceCulture);
            }
        }
        
        internal static string McView_10_EN {
            get {
                return ResourceManager.GetString("McView_10_EN", resourceCulture);
            }
        }
        
        internal static string McView_10_JP {
            get {
                return ResourceManager.GetString("McView_10_JP", resourceCulture);
            }
        }
        
        internal static string McView_11_EN {
            get {
                return ResourceManager.GetString("McView_11_EN", resourceCulture);
            }
        }
        
        internal static string McView_11_JP {
            get {
                return ResourceManager.GetString("McView_11_JP", resourceCulture);
            }
        }
        
        internal static string McView_2_EN {
            get {
                return ResourceManager.GetString("McView_2_EN", resourceCulture);
            }
        }
        
        internal static string McView_2_JP {
            get {
                return ResourceManager.GetString("McView_2_JP", resourceCulture);
            }
        }
        
        internal static string McView_3_EN {
            get {
                return ResourceManager.GetString("McView_3_EN", resourceCulture);
            }
        }
        
        internal static string McView_3_JP {
            get {
                return ResourceManager.GetString("McView_3_JP", resourceCulture);
            }
        }
        
        internal static string McView_4_EN {
            get {
                return ResourceManager.GetString("McView_4_EN", resourceCulture);
            }
        }
        
        internal static string McView_4_JP {
            get {
                return ResourceManager.GetString("McView_4_JP", resourceCulture);
            }
        }
        
        internal static string McView_5_EN {
            get {
                return ResourceManager.GetString("McView_5_EN", resourceCulture);
            }
        }
        
        internal static string McView_5_JP {
            get {
                return ResourceManager.GetString("McView_5_JP", resourceCulture);
            }
        }
        
        internal static string McView_6_EN {
            get {
                return ResourceManager.GetString("McView_6_EN", resourceCulture);
            }
        }
        
        internal static string McView_6_JP {
            get {
                return ResourceManager.GetString("McView_6_JP", resourceCulture);
            }
        }
        
        internal static string McView_7_EN {
            get {
                return ResourceManager.GetString("McView_7_EN", resourceCulture);
            }
        }
        
        internal static string McView_7_JP {
            get {
                return ResourceManager.GetString("McView_7_JP", resourceCulture);
            }
        }
        
        internal static string McView_8_EN {
            get {
                return ResourceManager.GetString("McView_8_EN", resourceCulture);
            }
        }
        
        internal static string McView_8_JP {
            get {
                return ResourceManager.GetString("McView_8_JP", resourceCulture);
            }
        }
        
        internal static string McView_9_EN {
            get {
                return ResourceManager.GetString("McView_9_EN", resourceCulture);
            }
        }
        
        internal static string McView_9_JP {
            get {
                return ResourceManager.GetString("McView_9_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateView_1_EN {
            get {
                return ResourceManager.GetString("OperationRateView_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateView_1_JP {
            get {
                return ResourceManager.GetString("OperationRateView_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateView_2_EN {
            get {
                return ResourceManager.GetString("OperationRateView_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateView_2_JP {
            get {
                return ResourceManager.GetString("OperationRateView_2_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateView_3_EN {
            get {
                return ResourceManager.GetString("OperationRateView_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateView_3_JP {
            get {
                return ResourceManager.GetString("OperationRateView_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_1_EN {
            get {
                return ResourceManager.GetString("OperationStateView_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_1_JP {
            get {
                return ResourceManager.GetString("OperationStateView_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_2_EN {
            get {
                return ResourceManager.GetString("OperationStateView_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_2_JP {
            get {
                return ResourceManager.GetString("OperationStateView_2_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_3_EN {
            get {
                return ResourceManager.GetString("OperationStateView_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_3_JP {
            get {
                return ResourceManager.GetString("OperationStateView_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_4_EN {
            get {
                return ResourceManager.GetString("OperationStateView_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_4_JP {
            get {
                return ResourceManager.GetString("OperationStateView_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_5_EN {
            get {
                return ResourceManager.GetString("OperationStateView_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_5_JP {
            get {
                return ResourceManager.GetString("OperationStateView_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_6_EN {
            get {
                return ResourceManager.GetString("OperationStateView_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_6_JP {
            get {
                return ResourceManager.GetString("OperationStateView_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_7_EN {
            get {
                return ResourceManager.GetString("OperationStateView_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_7_JP {
            get {
                return ResourceManager.GetString("OperationStateView_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationStateView_8_EN {
            get {
                return ResourceManager.GetString("OperationStateView_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationStateView_8_JP {
            get {
                return ResourceManager.GetString("OperationStateView_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_1_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_1_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_2_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_2_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_3_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_3_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_4_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_4_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_5_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_5_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_6_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_6_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_7_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_7_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_8_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_8_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_9_EN {
            get {
                return ResourceManager.GetString("ProductionHistoryView_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionHistoryView_9_JP {
            get {
                return ResourceManager.GetString("ProductionHistoryView_9_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanListView_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanListView_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanListView_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanListView_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanView_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanView_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanView_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgresDataCtrl_1_EN {
            get {
                return ResourceManager.GetString("ProductionProgresDataCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgresDataCtrl_1_JP {
            get {
                return ResourceManager.GetString("ProductionProgresDataCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgresDataCtrl_2_EN {
            get {
                return ResourceManager.GetString("ProductionProgresDataCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgresDataCtrl_2_JP {
            get {
                return ResourceManager.GetString("ProductionProgresDataCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_1_EN {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_1_JP {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_2_EN {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_2_JP {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_3_EN {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_3_JP {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_4_EN {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_4_JP {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_5_EN {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionProgressGraph_5_JP {
            get {
                return ResourceManager.GetString("ProductionProgressGraph_5_JP", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_1_EN {
            get {
                return ResourceManager.GetString("SensorDataGridView_1_EN", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_1_JP {
            get {
                return ResourceManager.GetString("SensorDataGridView_1_JP", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_2_EN {
            get {
                return ResourceManager.GetString("SensorDataGridView_2_EN", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_2_JP {
            get {
                return ResourceManager.GetString("SensorDataGridView_2_JP", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_3_EN {
            get {
                return ResourceManager.GetString("SensorDataGridView_3_EN", resourceCulture);
            }
        }
        
        internal static string SensorDataGridView_3_JP {
            get {
                return ResourceManager.GetString("SensorDataGridView_3_JP", resourceCulture);
            }
        }
        
        internal static string SensorDataView_1_EN {
            get {
                return ResourceManager.GetString("SensorDataView_1_EN", resourceCulture);
            }
        }
        
        internal static string SensorDataView_1_JP {
            get {
                return ResourceManager.GetString("SensorDataView_1_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_1_EN {
            get {
                return ResourceManager.GetString("ThermometerView_1_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_1_JP {
            get {
                return ResourceManager.GetString("ThermometerView_1_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_2_EN {
            get {
                return ResourceManager.GetString("ThermometerView_2_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_2_JP {
            get {
                return ResourceManager.GetString("ThermometerView_2_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_3_EN {
            get {
                return ResourceManager.GetString("ThermometerView_3_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_3_JP {
            get {
                return ResourceManager.GetString("ThermometerView_3_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_4_EN {
            get {
                return ResourceManager.GetString("ThermometerView_4_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_4_JP {
            get {
                return ResourceManager.GetString("ThermometerView_4_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_5_EN {
            get {
                return ResourceManager.GetString("ThermometerView_5_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_5_JP {
            get {
                return ResourceManager.GetString("ThermometerView_5_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerView_6_EN {
            get {
                return ResourceManager.GetString("ThermometerView_6_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerView_6_JP {
            get {
                return ResourceManager.GetString("ThermometerView_6_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_1_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_1_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_10_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_10_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_11_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_11_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_12_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_12_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_13_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_13_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_14_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_14_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_15_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_15_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_16_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_16_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_17_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_17_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_18_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_18_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_19_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_19_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_2_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_2_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_20_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_20_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_21_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_21_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_3_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_3_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_4_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_4_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_5_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_5_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_6_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_6_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_7_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_7_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_8_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_8_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_9_EN {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ThermometerViewConfigForm_9_JP {
            get {
                return ResourceManager.GetString("ThermometerViewConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}

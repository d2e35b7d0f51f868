namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    internal partial class CommonResString {
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Force Distribution.
        /// </summary>
        internal static string CuttingCondGraphType_26_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 切削力分布.
        /// </summary>
        internal static string CuttingCondGraphType_26_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Feed, Cutting Speed, Spindle Speed.
        /// </summary>
        internal static string CuttingCondGraphType_27_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 送り、切削速度、主軸回転数.
        /// </summary>
        internal static string CuttingCondGraphType_27_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tool Path.
        /// </summary>
        internal static string CuttingCondGraphType_28_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to パス形状.
        /// </summary>
        internal static string CuttingCondGraphType_28_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 2D Image(Multiple Profile).
        /// </summary>
        internal static string CuttingCondGraphType_3_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 二次元CAD(複数断面), 帳票形式.
        /// </summary>
        internal static string CuttingCondGraphType_3_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Top View Image.
        /// </summary>
        internal static string CuttingCondGraphType_4_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 平面距離グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_4_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Elevation(H) Image.
        /// </summary>
        internal static string CuttingCondGraphType_5_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 標高(高さ)グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_5_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Top(XZ) View Image.
        /// </summary>
        internal static string CuttingCondGraphType_6_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 平面(XZ)グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_6_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Elevation(H) Image.
        /// </summary>
        internal static string CuttingCondGraphType_7_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 標高(XZ)グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_7_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Top(YZ) View Image.
        /// </summary>
        internal static string CuttingCondGraphType_8_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 平面(YZ)グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_8_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Elevation(H) Image.
        /// </summary>
        internal static string CuttingCondGraphType_9_EN {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 標高(YZ)グラフ.
        /// </summary>
        internal static string CuttingCondGraphType_9_JP {
            get {
                return ResourceManager.GetString("CuttingCondGraphType_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Program Name.
        /// </summary>
        internal static string CuttingCondition2Columns_1_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工プログラム名.
        /// </summary>
        internal static string CuttingCondition2Columns_1_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Rapid Speed.
        /// </summary>
        internal static string CuttingCondition2Columns_10_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 早送り.
        /// </summary>
        internal static string CuttingCondition2Columns_10_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Min. : Setting Value &lt;=.
        /// </summary>
        internal static string CuttingCondition2Columns_100_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_100_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to MIN：設定値 &lt;=.
        /// </summary>
        internal static string CuttingCondition2Columns_100_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_100_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Max. : Setting Value &gt;=.
        /// </summary>
        internal static string CuttingCondition2Columns_101_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_101_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to MAX：設定値 &gt;=.
        /// </summary>
        internal static string CuttingCondition2Columns_101_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_101_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining Work Count.
        /// </summary>
        internal static string CuttingCondition2Columns_102_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_102_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工工作件数.
        /// </summary>
        internal static string CuttingCondition2Columns_102_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_102_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pieces per Simulation.
        /// </summary>
        internal static string CuttingCondition2Columns_103_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_103_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工ワーク数/グラフ.
        /// </summary>
        internal static string CuttingCondition2Columns_103_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_103_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Initial Work Pieces for Sim.
        /// </summary>
        internal static string CuttingCondition2Columns_104_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_104_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to グラフ初回ワーク数.
        /// </summary>
        internal static string CuttingCondition2Columns_104_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_104_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Execution Work Pieces for Sim.
        /// </summary>
        internal static string CuttingCondition2Columns_105_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_105_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to グラフ実行時ワーク数.
        /// </summary>
        internal static string CuttingCondition2Columns_105_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_105_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Clamp Pos. : C_Pos X.
        /// </summary>
        internal static string CuttingCondition2Columns_106_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_106_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to クランプ位置 : C_Pos X.
        /// </summary>
        internal static string CuttingCondition2Columns_106_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_106_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Clamp Pos. : C_Pos Y.
        /// </summary>
        internal static string CuttingCondition2Columns_107_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_107_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to クランプ位置 : C_Pos Y.
        /// </summary>
        internal static string CuttingCondition2Columns_107_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_107_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Max Thickness.
        /// </summary>
        internal static string CuttingCondition2Columns_108_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_108_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 最大厚さ.
        /// </summary>
        internal static string CuttingCondition2Columns_108_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_108_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Max. Height * 2.
        /// </summary>
        internal static string CuttingCondition2Columns_109_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_109_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 最大高さ×2.
        /// </summary>
        internal static string CuttingCondition2Columns_109_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_109_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining.
        /// </summary>
        internal static string CuttingCondition2Columns_11_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工.
        /// </summary>
        internal static string CuttingCondition2Columns_11_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Max Width.
        /// </summary>
        internal static string CuttingCondition2Columns_110_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_110_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 最大幅.
        /// </summary>
        internal static string CuttingCondition2Columns_110_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_110_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Machining.
        /// </summary>
        internal static string CuttingCondition2Columns_12_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り加工.
        /// </summary>
        internal static string CuttingCondition2Columns_12_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Mold Machining.
        /// </summary>
        internal static string CuttingCondition2Columns_13_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 金型加工.
        /// </summary>
        internal static string CuttingCondition2Columns_13_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Rough Machining.
        /// </summary>
        internal static string CuttingCondition2Columns_14_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 荒加工.
        /// </summary>
        internal static string CuttingCondition2Columns_14_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Finish Machining.
        /// </summary>
        internal static string CuttingCondition2Columns_15_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 仕上げ加工.
        /// </summary>
        internal static string CuttingCondition2Columns_15_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Other.
        /// </summary>
        internal static string CuttingCondition2Columns_16_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to その他.
        /// </summary>
        internal static string CuttingCondition2Columns_16_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Nc Max Height-Width-Depth.
        /// </summary>
        internal static string CuttingCondition2Columns_17_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ＮＣ最大高さ・幅・厚さ.
        /// </summary>
        internal static string CuttingCondition2Columns_17_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Min. Thickness and Max z-value.
        /// </summary>
        internal static string CuttingCondition2Columns_18_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 最小厚さ・ｚ値最大.
        /// </summary>
        internal static string CuttingCondition2Columns_18_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pos.
        /// </summary>
        internal static string CuttingCondition2Columns_19_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置.
        /// </summary>
        internal static string CuttingCondition2Columns_19_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Program Comment.
        /// </summary>
        internal static string CuttingCondition2Columns_2_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工プログラムコメント.
        /// </summary>
        internal static string CuttingCondition2Columns_2_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Position-X.
        /// </summary>
        internal static string CuttingCondition2Columns_20_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置-X.
        /// </summary>
        internal static string CuttingCondition2Columns_20_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Position-Y.
        /// </summary>
        internal static string CuttingCondition2Columns_21_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置-Y.
        /// </summary>
        internal static string CuttingCondition2Columns_21_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Destination Machine Model.
        /// </summary>
        internal static string CuttingCondition2Columns_22_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 転送先機種.
        /// </summary>
        internal static string CuttingCondition2Columns_22_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Efficiency.
        /// </summary>
        internal static string CuttingCondition2Columns_23_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 切削効率.
        /// </summary>
        internal static string CuttingCondition2Columns_23_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining Time.
        /// </summary>
        internal static string CuttingCondition2Columns_24_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工時間 .
        /// </summary>
        internal static string CuttingCondition2Columns_24_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining Time(Rough).
        /// </summary>
        internal static string CuttingCondition2Columns_25_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工時間（荒）.
        /// </summary>
        internal static string CuttingCondition2Columns_25_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining Time(Finish).
        /// </summary>
        internal static string CuttingCondition2Columns_26_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工時間（仕上げ）.
        /// </summary>
        internal static string CuttingCondition2Columns_26_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Estimated Machining and Transfer Time.
        /// </summary>
        internal static string CuttingCondition2Columns_27_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 見積り加工時間＋送り時間.
        /// </summary>
        internal static string CuttingCondition2Columns_27_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Subtraction Volume.
        /// </summary>
        internal static string CuttingCondition2Columns_28_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り肉量.
        /// </summary>
        internal static string CuttingCondition2Columns_28_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Subtraction Area.
        /// </summary>
        internal static string CuttingCondition2Columns_29_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_29_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り面積.
        /// </summary>
        internal static string CuttingCondition2Columns_29_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_29_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Program Selection.
        /// </summary>
        internal static string CuttingCondition2Columns_3_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工プログラム選択.
        /// </summary>
        internal static string CuttingCondition2Columns_3_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Nc Work Pos. Max Height/Min Height.
        /// </summary>
        internal static string CuttingCondition2Columns_30_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_30_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ＮＣワーク位置最大高さ/最小高さ.
        /// </summary>
        internal static string CuttingCondition2Columns_30_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_30_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Nc Work Pos. Max Width/Min Width.
        /// </summary>
        internal static string CuttingCondition2Columns_31_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_31_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ＮＣワーク位置最大幅/最小幅.
        /// </summary>
        internal static string CuttingCondition2Columns_31_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_31_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Nc Work Pos. Max Thickness/Min Thickness.
        /// </summary>
        internal static string CuttingCondition2Columns_32_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_32_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ＮＣワーク位置最大厚さ/最小厚さ.
        /// </summary>
        internal static string CuttingCondition2Columns_32_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_32_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error Maximum.
        /// </summary>
        internal static string CuttingCondition2Columns_33_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_33_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 誤差最大.
        /// </summary>
        internal static string CuttingCondition2Columns_33_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_33_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error Max. Height.
        /// </summary>
        internal static string CuttingCondition2Columns_34_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_34_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 誤差最大高さ.
        /// </summary>
        internal static string CuttingCondition2Columns_34_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_34_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error Max. Width.
        /// </summary>
        internal static string CuttingCondition2Columns_35_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_35_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 誤差最大幅.
        /// </summary>
        internal static string CuttingCondition2Columns_35_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_35_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error Max. Thickness.
        /// </summary>
        internal static string CuttingCondition2Columns_36_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_36_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 誤差最大厚さ.
        /// </summary>
        internal static string CuttingCondition2Columns_36_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_36_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Machining Z max.
        /// </summary>
        internal static string CuttingCondition2Columns_37_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_37_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 加工Ｚ最大.
        /// </summary>
        internal static string CuttingCondition2Columns_37_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_37_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Coolant.
        /// </summary>
        internal static string CuttingCondition2Columns_38_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_38_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to クーラント.
        /// </summary>
        internal static string CuttingCondition2Columns_38_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_38_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Oil.
        /// </summary>
        internal static string CuttingCondition2Columns_39_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_39_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 切削油.
        /// </summary>
        internal static string CuttingCondition2Columns_39_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_39_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Coordinate Comment.
        /// </summary>
        internal static string CuttingCondition2Columns_4_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク座標コメント.
        /// </summary>
        internal static string CuttingCondition2Columns_4_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pos Rotation0.
        /// </summary>
        internal static string CuttingCondition2Columns_40_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_40_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置ロテーション0.
        /// </summary>
        internal static string CuttingCondition2Columns_40_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_40_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pos Rotation0-API.
        /// </summary>
        internal static string CuttingCondition2Columns_41_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_41_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置ロテーション0-API.
        /// </summary>
        internal static string CuttingCondition2Columns_41_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_41_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pos Rotation0 after Rotation Matrix.
        /// </summary>
        internal static string CuttingCondition2Columns_42_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_42_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置ロテーション0回転行列後.
        /// </summary>
        internal static string CuttingCondition2Columns_42_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_42_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Pos Rotation0 after Rotation Matrix-API.
        /// </summary>
        internal static string CuttingCondition2Columns_43_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_43_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク位置ロテーション0回転行列後-API.
        /// </summary>
        internal static string CuttingCondition2Columns_43_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_43_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Size.
        /// </summary>
        internal static string CuttingCondition2Columns_44_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_44_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワークサイズ.
        /// </summary>
        internal static string CuttingCondition2Columns_44_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_44_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Size Max-Min.
        /// </summary>
        internal static string CuttingCondition2Columns_45_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_45_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワークサイズ 最大-最小.
        /// </summary>
        internal static string CuttingCondition2Columns_45_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_45_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Around the origin error Max-min.
        /// </summary>
        internal static string CuttingCondition2Columns_46_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_46_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 原点付近誤差 最大-最小.
        /// </summary>
        internal static string CuttingCondition2Columns_46_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_46_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Honing Profile Amount.
        /// </summary>
        internal static string CuttingCondition2Columns_47_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_47_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削りホーニングプロファイル量.
        /// </summary>
        internal static string CuttingCondition2Columns_47_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_47_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Profile Amount.
        /// </summary>
        internal static string CuttingCondition2Columns_48_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_48_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル量.
        /// </summary>
        internal static string CuttingCondition2Columns_48_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_48_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Z Level Profile Amount.
        /// </summary>
        internal static string CuttingCondition2Columns_49_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_49_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Z level プロファイル量.
        /// </summary>
        internal static string CuttingCondition2Columns_49_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_49_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tool Data.
        /// </summary>
        internal static string CuttingCondition2Columns_5_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 工具データ.
        /// </summary>
        internal static string CuttingCondition2Columns_5_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Maximum Amount of Profile Line per Z Position.
        /// </summary>
        internal static string CuttingCondition2Columns_50_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_50_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線最大数/Z位置.
        /// </summary>
        internal static string CuttingCondition2Columns_50_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_50_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Present Amount of Profile Line per Z Position.
        /// </summary>
        internal static string CuttingCondition2Columns_51_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_51_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線現在数/Z位置.
        /// </summary>
        internal static string CuttingCondition2Columns_51_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_51_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Amount Max-Min.
        /// </summary>
        internal static string CuttingCondition2Columns_52_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_52_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り量 最大-最小.
        /// </summary>
        internal static string CuttingCondition2Columns_52_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_52_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Y Surface Max Width - Min Width.
        /// </summary>
        internal static string CuttingCondition2Columns_53_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_53_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Y 最大平面幅-最小平面幅.
        /// </summary>
        internal static string CuttingCondition2Columns_53_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_53_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Z Surface Max Width - Min Width.
        /// </summary>
        internal static string CuttingCondition2Columns_54_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_54_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Z 最大平面幅-最小平面幅.
        /// </summary>
        internal static string CuttingCondition2Columns_54_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_54_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Y,Z Surface Max Width - Min Width.
        /// </summary>
        internal static string CuttingCondition2Columns_55_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_55_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Y,Z 最大平面幅-最小平面幅.
        /// </summary>
        internal static string CuttingCondition2Columns_55_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_55_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Profile Line Maximum. Z Position.
        /// </summary>
        internal static string CuttingCondition2Columns_56_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_56_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線最大 Z位置.
        /// </summary>
        internal static string CuttingCondition2Columns_56_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_56_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Coordinates over the Tool Path.
        /// </summary>
        internal static string CuttingCondition2Columns_57_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_57_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 全体刃先ポジションコードリスト.
        /// </summary>
        internal static string CuttingCondition2Columns_57_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_57_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Profile Line Max-Min. Cut Tool Tip Position on Move Direction of Move Path.
        /// </summary>
        internal static string CuttingCondition2Columns_58_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_58_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線最大-最小・指令パスけがき刃先進み方向上位置.
        /// </summary>
        internal static string CuttingCondition2Columns_58_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_58_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tool Tip Position Code List per cutting Position.
        /// </summary>
        internal static string CuttingCondition2Columns_59_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_59_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り位置ごと刃先ポジションコードリスト.
        /// </summary>
        internal static string CuttingCondition2Columns_59_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_59_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work Finish Distance.
        /// </summary>
        internal static string CuttingCondition2Columns_6_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to ワーク寸法.
        /// </summary>
        internal static string CuttingCondition2Columns_6_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Maximum Amount of Profile Line __ Descent Direction of Cutting Angle.
        /// </summary>
        internal static string CuttingCondition2Columns_60_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_60_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線最大数__削り角度下降方向.
        /// </summary>
        internal static string CuttingCondition2Columns_60_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_60_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Present Amount of Profile Line __ Descent Direction of Cutting Angle.
        /// </summary>
        internal static string CuttingCondition2Columns_61_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_61_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to プロファイル線現在数__削り角度下降方向.
        /// </summary>
        internal static string CuttingCondition2Columns_61_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_61_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cutting Angle Max-Min.
        /// </summary>
        internal static string CuttingCondition2Columns_62_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_62_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 削り角度 最大-最小.
        /// </summary>
        internal static string CuttingCondition2Columns_62_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_62_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Y Surface Max Angle - Min Angle.
        /// </summary>
        internal static string CuttingCondition2Columns_63_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_63_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Y 最大平面角度-最小平面角度.
        /// </summary>
        internal static string CuttingCondition2Columns_63_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_63_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Z Surface Max Angle - Min Angle.
        /// </summary>
        internal static string CuttingCondition2Columns_64_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_64_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to X,Z 最大平面角度-最小平面角度.
        /// </summary>
        internal static string CuttingCondition2Columns_64_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_64_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Y,Z Surface Max Angle - Min Angle.
        /// </summary>
        internal static string CuttingCondition2Columns_65_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_65_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Y,Z 最大平面角度-最小平面角度.
        /// </summary>
        internal static string CuttingCondition2Columns_65_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_65_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Maximum. Distance Between Surface.
        /// </summary>
        internal static string CuttingCondition2Columns_66_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_66_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 最大面間距離.
        /// </summary>
        internal static string CuttingCondition2Columns_66_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_66_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Correction1 Plane Surface Ave. Distance Between Hypothetical.
        /// </summary>
        internal static string CuttingCondition2Columns_67_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_67_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 補正1平面面Ave.想定面間距離.
        /// </summary>
        internal static string CuttingCondition2Columns_67_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_67_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Correction2 Plane Surface Ave. Distance Between Hypothetical.
        /// </summary>
        internal static string CuttingCondition2Columns_68_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_68_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 補正2平面面Ave.想定面間距離.
        /// </summary>
        internal static string CuttingCondition2Columns_68_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_68_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Measured Error Max Value.
        /// </summary>
        internal static string CuttingCondition2Columns_69_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_69_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 測定誤差値最大.
        /// </summary>
        internal static string CuttingCondition2Columns_69_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_69_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Initial Distance Between Surface.
        /// </summary>
        internal static string CuttingCondition2Columns_7_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 初回面間距離.
        /// </summary>
        internal static string CuttingCondition2Columns_7_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Measured Error Min Value.
        /// </summary>
        internal static string CuttingCondition2Columns_70_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_70_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 測定誤差値最小.
        /// </summary>
        internal static string CuttingCondition2Columns_70_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_70_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to S.E.M. Value Minimum.
        /// </summary>
        internal static string CuttingCondition2Columns_71_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_71_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 誤差値最小.
        /// </summary>
        internal static string CuttingCondition2Columns_71_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_71_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Maximum. Horizontal Error.
        /// </summary>
        internal static string CuttingCondition2Columns_72_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_72_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 水平面最大偏差.
        /// </summary>
        internal static string CuttingCondition2Columns_72_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_72_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Max. Vertical Error.
        /// </summary>
        internal static string CuttingCondition2Columns_73_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_73_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 垂直面最大偏差.
        /// </summary>
        internal static string CuttingCondition2Columns_73_JP {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_73_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Surface Error Hist.
        /// </summary>
        internal static string CuttingCondition2Columns_74_EN {
            get {
                return ResourceManager.GetString("CuttingCondition2Columns_74_EN", resourceCulture);
            }
        }
    }
}

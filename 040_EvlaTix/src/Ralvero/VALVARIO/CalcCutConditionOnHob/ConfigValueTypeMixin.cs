/*
 * Maps each kind of hob input value to its numeric type, its valid range, and its field in both
 * the measured cutting condition and the input configuration. The four switches cover the same
 * fourteen kinds and throw ArgumentOutOfRangeException for any other kind; SetValue does this only
 * once the value has passed validation. A new kind therefore has to be added to every switch
 * together. GetValue on a LatestHobCuttingCondition supplies starting values from measured data.
 * SetValue writes accepted values into CalcHobConditionConfig, and GetValue on the configuration
 * reads them back as double.
 */
using System;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.SqlServerModel;

namespace EvlaTix.CalcCutConditionOnHob {
    /// <summary> 入力値の種類。 </summary>
    internal static class ConfigValueTypeMixin {
        /// <summary> 入力が必須になるタイプの一覧。 </summary>
        /// <returns> 入力が必須になるタイプの一覧。 </returns>
        public static System.Collections.Generic.List<ConfigValueType> GetRequiredTypes() {
            // Eight kinds the user must supply. Both target temperatures are among them, and
            // GetValue on the measured condition never supplies those, always returning -1 for
            // them.
            return new System.Collections.Generic.List<ConfigValueType>() {
                ConfigValueType.Module,
                ConfigValueType.R_Ap,
                ConfigValueType.R_TargetTemp,
                ConfigValueType.F_TargetTemp,
                ConfigValueType.WorkToothNum,
                ConfigValueType.CutterNum,
                ConfigValueType.HobThreads,
                ConfigValueType.HobOuter,
            };
        }

        /// <summary> 値のタイプを取得する。 </summary>
        /// <param name="type"> ConfigValueType の値。 </param>
        /// <returns> 値のタイプを取得する。 </returns>
        public static Type GetValueType(this ConfigValueType type) {
            // Only HobThreads and CutterNum are int; every other kind, WorkToothNum included, is
            // double.
            if (type.EqualsAny(new[] {
                ConfigValueType.HobThreads,
                ConfigValueType.CutterNum
                }))
                return typeof(int);
            return typeof(double);
        }
        /// <summary> ConfigValueType の値から有効範囲を取得する。 </summary>
        /// <param name="type"> ConfigValueType の値。 </param>
        /// <returns> ConfigValueType の値から有効範囲。 </returns>
        public static Range<double> GetValueRange(this ConfigValueType type) {
            // Groups the kinds by range: sizes share SizeRange, the two target temperatures use
            // TempRange, the three counts use CountRange, and the lead angle uses AngleRange. Any
            // kind not listed throws.
            switch (type) {
            case ConfigValueType.Module:
            case ConfigValueType.R_Ap:
            case ConfigValueType.WorkOuter:
            case ConfigValueType.ToothWidth:
            case ConfigValueType.CuttingDepth:
            case ConfigValueType.SecToothWidth:
            case ConfigValueType.FinishAllowance:
            case ConfigValueType.HobOuter:
                return CalcHobConditionConfig.SizeRange;
            case ConfigValueType.R_TargetTemp:
            case ConfigValueType.F_TargetTemp:
                return CalcHobConditionConfig.TempRange;
            case ConfigValueType.WorkToothNum:
            case ConfigValueType.CutterNum:
            case ConfigValueType.HobThreads:
                return CalcHobConditionConfig.CountRange;
            case ConfigValueType.LeadAngle:
                return CalcHobConditionConfig.AngleRange;
            default:
                throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Gives the starting value of a kind from a measured cutting condition, using the sequence
        /// only for the rough depth.
        /// </summary>
        internal static double GetValue(this LatestHobCuttingCondition cond, ConfigValueType type, CalcHobConditionSeq seq) {
            switch (type) {
            // R_Ap is not stored in the condition; it is looked up in the sequence by module. An
            // invalid module, or a module with no entry, yields -1.
            case ConfigValueType.R_Ap:
                if (!CalcHobConditionConfig.ValueIsValid(cond.Module))
                    return -1;
                var (exists, val) = seq.GetR_Ap(cond.Module);
                if (!exists)
                    return -1;
                return val;
            case ConfigValueType.R_TargetTemp:
            // Target temperatures are never taken from the measured condition, so -1 is returned
            // for both.
            case ConfigValueType.F_TargetTemp:
                return -1;
            case ConfigValueType.Module:
                return cond.Module;
            case ConfigValueType.WorkOuter:
                return cond.WorkOuterDiameter;
            case ConfigValueType.WorkToothNum:
                return cond.WorkTeethNum;
            case ConfigValueType.ToothWidth:
                return cond.ToothWidth;
            case ConfigValueType.CuttingDepth:
                return cond.CuttingDepth;
            case ConfigValueType.SecToothWidth:
                return cond.SecondToothWidth;
            case ConfigValueType.FinishAllowance:
                return cond.FinishingAllowance;
            case ConfigValueType.HobOuter:
                return cond.HobOuterDiameter;
            case ConfigValueType.CutterNum:
                return cond.HobCutterNum;
            case ConfigValueType.HobThreads:
                return cond.HobThreads;
            case ConfigValueType.LeadAngle:
                return cond.LeadAngle;
            default:
                throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        internal static void SetValue(this CalcHobConditionConfig config, ConfigValueType type, double value) {
            // An invalid value returns before the switch. It leaves the configuration unchanged
            // and never reaches the default throw, even for an unknown kind.
            if (!CalcHobConditionConfig.ValueIsValid(value)) return;
            switch (type) {
            case ConfigValueType.Module:
                config.Module = value;
                break;
            case ConfigValueType.R_Ap:
                config.R_Ap = value;
                break;
            case ConfigValueType.R_TargetTemp:
                config.R_TargetTemp = value;
                break;
            case ConfigValueType.F_TargetTemp:
                config.F_TargetTemp = value;
                break;
            case ConfigValueType.WorkOuter:
                config.WorkOuter = value;
                break;
            case ConfigValueType.WorkToothNum:
                // WorkToothNum is stored without a cast, matching GetValueType, which treats it as
                // double.
                config.WorkToothNum = value;
                break;
            case ConfigValueType.ToothWidth:
                config.ToothWidth = value;
                break;
            case ConfigValueType.CuttingDepth:
                config.CuttingDepth = value;
                break;
            case ConfigValueType.SecToothWidth:
                config.SecToothWidth = value;
                break;
            case ConfigValueType.FinishAllowance:
                config.FinishAllowance = value;
                break;
            case ConfigValueType.HobOuter:
                config.HobOuter = value;
                break;
            case ConfigValueType.CutterNum:
                // The cast truncates toward zero, so 2.9 stores 2; HobThreads below is converted
                // the same way.
                config.CutterNum = (int)value;
                break;
            case ConfigValueType.HobThreads:
                config.HobThreads = (int)value;
                break;
            case ConfigValueType.LeadAngle:
                config.LeadAngle = value;
                break;
            default:
                throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Reverse of SetValue for the same fourteen kinds, returning each field as double,
        /// including the two count fields that SetValue casts to int.
        /// </summary>
        internal static double GetValue(this CalcHobConditionConfig config, ConfigValueType type) {
            switch (type) {
            case ConfigValueType.Module:
                return config.Module;
            case ConfigValueType.R_Ap:
                return config.R_Ap;
            case ConfigValueType.R_TargetTemp:
                return config.R_TargetTemp;
            case ConfigValueType.F_TargetTemp:
                return config.F_TargetTemp;
            case ConfigValueType.WorkOuter:
                return config.WorkOuter;
            case ConfigValueType.WorkToothNum:
                return config.WorkToothNum;
            case ConfigValueType.ToothWidth:
                return config.ToothWidth;
            case ConfigValueType.CuttingDepth:
                return config.CuttingDepth;
            case ConfigValueType.SecToothWidth:
                return config.SecToothWidth;
            case ConfigValueType.FinishAllowance:
                return config.FinishAllowance;
            case ConfigValueType.HobOuter:
                return config.HobOuter;
            case ConfigValueType.CutterNum:
                return config.CutterNum;
            case ConfigValueType.HobThreads:
                return config.HobThreads;
            case ConfigValueType.LeadAngle:
                return config.LeadAngle;
            default:
                throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
    }
}

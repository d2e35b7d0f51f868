namespace EvlaTix.CalcCutConditionOnHob {
    /// <summary> The calculator's input values (ConfigValueTypeMixin, CalcHobConditionConfig). </summary>
    public enum ConfigValueType {
        Module,
        R_Ap,
        R_TargetTemp,
        F_TargetTemp,
        WorkToothNum,
        CutterNum,
        HobThreads,
        HobOuter,
        WorkOuter,
        ToothWidth,
        SecToothWidth,
        LeadAngle,
        CuttingDepth,
        FinishAllowance,
    }

    /// <summary> The rows of a result grid (ResultItemTypeMixIn). </summary>
    public enum ResultItemType {
        CuttingCutterTemp,
        CuttingDepthAp,
        CutRate,
        AxisRev,
        FeedRev,
        FeedMin,
        CutTime,
    }

    /// <summary> A page of the calculator's wizard, as CalcCutConditionOnHobForm drives it. </summary>
    public interface IHobCondStepCtrl {
        CalcHobConditionSeq Seq { get; set; }
        int StepNo { get; }
        void Init();
        void Draw();
    }
}

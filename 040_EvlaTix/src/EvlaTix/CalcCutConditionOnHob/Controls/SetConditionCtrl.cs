using System.Collections.Generic;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.CalcCutConditionOnHob.Controls {
    /// <summary> The wizard's second step: the conditions (ConditionCtrl) of the chosen process; Next calculates and shows ResultCtrl. </summary>
    public class SetConditionCtrl : KmNavigationPage, IHobCondStepCtrl {
        readonly ConditionCtrl ctrlCondition = new ConditionCtrl { Dock = DockStyle.Fill };

        public SetConditionCtrl() {
            pnlMain.Controls.Add(ctrlCondition);
        }

        public CalcHobConditionSeq Seq { get; set; }
        public int StepNo => 2;
        public override bool CanUseNextButton => true;

        public void Init() {
            ctrlCondition.Init(Seq);
        }

        void IHobCondStepCtrl.Draw() {
            ctrlCondition.Draw();
        }

        public override void GoForward() {
            if (!ctrlCondition.ConfigCheck())
                return;
            var condList = new List<CalcHobConditionConfig> { ctrlCondition.Config };
            var check = Seq.CheckCondition(condList);
            ctrlCondition.SetRequiredErrColor(check.TypeDic[0]);
            if (!check.Result)
                return;
            Seq.CalcResult(condList);
            NavigationFrame?.Navigate(new ResultCtrl());
        }
    }
}

using System.Collections.Generic;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// Base of the wizard's and the result viewer's pages: which of the four steps (and sub-steps) the page header
    /// marks for it, besides the navigation of KmNavigationPage.
    /// </summary>
    internal class PageBase : KmNavigationPage
    {
        public virtual bool CanUseStep => false;

        public virtual int StepNo => 0;

        public virtual bool CanUseSubStep => false;

        public virtual int SubStepNo => 0;

        public virtual List<string> SubStepNames => new List<string>();

        public virtual int SubStepWidth => 150;
    }
}

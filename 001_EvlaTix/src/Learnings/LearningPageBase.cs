using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// A wizard page over its sequence: the form hands the sequence in before the page is shown (OnNavigating), the page's
    /// Flow moves the settings to its controls and back (OnCtlChange), NavigateNext asks the form for the next page that applies.
    /// </summary>
    internal class LearningPageBase<TSeq> : PageBase where TSeq : class, ICommonLearningSeq
    {
        public TSeq Seq { get; private set; }

        readonly Editor editor;

        public LearningPageBase()
        {
            editor = new Editor(() => Flow.ConfigToCtl(), () => Flow.CtlToConfig(), () => Seq?.Validate());
        }

        protected virtual EditorFlow<TSeq> Flow => new EditorFlow<TSeq>(Seq);

        /// <summary>Called by the form before the page is shown</summary>
        public void OnNavigating(TSeq seq)
        {
            Seq = seq;
            OnNavigatingInner();
            editor.Update(false);
        }

        protected virtual void OnNavigatingInner()
        {
        }

        protected virtual void OnCtlChange(bool isValid = true)
        {
            editor.Update(isValid);
        }

        /// <summary>The sequence's next page after this one that applies now (null at the end)</summary>
        Type NextPageType
        {
            get
            {
                var pages = Seq.GetPages();
                return pages.Skip(pages.IndexOf(GetType()) + 1).FirstOrDefault(x => Seq.IsValidPage(x));
            }
        }

        protected bool ExistNextPage => NextPageType != null;

        /// <summary>Shows the next page in this page's frame (the frame hands it the sequence)</summary>
        protected void NavigateNext()
        {
            var next = NextPageType;
            if (next == null) { return; }
            NavigationFrame?.Navigate((Control)Activator.CreateInstance(next));
        }
    }

    /// <summary>A page of the wizard's own sequence</summary>
    internal class LearningPageBase : LearningPageBase<LearningSeq>
    {
        public SearchConfig SearchConfig => Seq.SearchConfig;

        public LearningConfig Config => Seq.Config;

        public SearchResult Result => Seq.Result;
    }

    /// <summary>A page that the wizard, auto and multi-auto learning share</summary>
    internal class CommonLearningPageBase : LearningPageBase<ICommonLearningSeq>
    {
    }

    /// <summary>A page of a machine's auto learning</summary>
    internal class AutoLearningPageBase : LearningPageBase<AutoLearningSeq>
    {
        public GalleVio.AutoLearningConfig Config => Seq.Config;
    }

    /// <summary>A page of an auto learning of several machines</summary>
    internal class MultiAutoLearningPageBase : LearningPageBase<MultiAutoLearningSeq>
    {
        public GalleVio.Ai.MultiAutoLearningConfig Config => Seq.Config;
    }
}

using System;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
    /// <summary>
    /// A page of the learning wizard (LearningForm): it gets the sequence when navigated to, keeps its controls
    /// and the sequence in step through its Flow, and moves on to the next page of the sequence's UsingPages.
    /// </summary>
    internal class PageBase : KmNavigationPage
    {
        protected CommonSeq Seq { get; private set; }

        protected Editor Editor { get; }

        protected AppValuesConfig AppValues => ViewerPlugin.Config.AppValues;

        public PageBase()
        {
            Editor = new Editor(ConfigToCtl, CtlToConfig, () => Seq?.Validate());
        }

        /// <summary>Called by LearningForm as the page is navigated to</summary>
        public void OnNavigating(CommonSeq seq)
        {
            Seq = seq;
            OnNavigatingInner();
            Editor.Update(false);
        }

        protected virtual void OnNavigatingInner()
        {
        }

        protected virtual EditorFlow<CommonSeq> Flow => new EditorFlow<CommonSeq>(Seq);

        void ConfigToCtl() => Flow.ConfigToCtl();

        void CtlToConfig() => Flow.CtlToConfig();

        protected void OnCtlChange(bool doCtlToConfig = true) => Editor.Update(doCtlToConfig);

        /// <summary>Whether leaving loses edits</summary>
        public virtual bool IsEditing => false;

        public virtual bool CanUseStep => true;

        /// <summary>The page's step: its place in the sequence's pages, from 1</summary>
        public int StepNo => (Seq?.UsingPages.IndexOf(GetType()) ?? 0) + 1;

        Type NextPage => Seq?.UsingPages.SkipWhile(x => x != GetType()).Skip(1).FirstOrDefault();

        protected bool ExistNextPage => NextPage != null;

        protected void NavigateNext()
        {
            if (NextPage == null) return;
            NavigationFrame.Navigate((PageBase)Activator.CreateInstance(NextPage));
        }
    }
}

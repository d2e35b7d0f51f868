/*
 * Uses every operation of CommonSeq unchanged and only sets the page order for a new project, from
 * NewProjectPage through UploadPage and both annotation pages to LearnPage, without
 * ManageProjectPage.
 */
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.ServiceArgses;

namespace EvlaTix.ObjectAiLearnPlugin
{
    class NewProjectSeq : CommonSeq
    {
        #region override

        /// <summary>使用ページ</summary>
        public override List<Type> UsingPages => new List<Type>
        {
            typeof(NewProjectPage),
            typeof(UploadPage),
            typeof(AnnotationConfigPage),
            typeof(AnnotationPage),
            typeof(LearnPage)
        };

        #endregion
    }
}

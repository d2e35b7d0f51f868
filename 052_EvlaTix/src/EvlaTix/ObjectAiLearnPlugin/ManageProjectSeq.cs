/*
 * Sequence for managing object AI learning projects. It lists the five pages the wizard walks
 * through, searches projects together with their learning results, and deletes a project after a
 * confirmation. ImageUploader sends one project's images to the web service in fixed-size batches
 * that share one upload date. ProjectResultPair couples a project with its result for display.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace EvlaTix.ObjectAiLearnPlugin
{
    internal class ManageProjectSeq : CommonSeq
    {
        public override List<Type> UsingPages
        {
            get
            {
                // A new list is built on each access, and its order sets the step order and the
                // labels in LearningForm.
                return new List<Type>(5)
                {
                    typeof(ManageProjectPage),
                    typeof(UploadPage),
                    typeof(AnnotationConfigPage),
                    typeof(AnnotationPage),
                    typeof(LearnPage),
                };
            }
        }

        public List<ProjectResultPair> SearchResults(string searchName)
        {
            var list = Skin.Progress(ResStr(24), () =>
            {
                var prjs = Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs());

                // An empty or null search name keeps every project; otherwise project names are
                // matched with NearlyContains.
                if (searchName.IsNullOrEmpty().Not())
                    prjs = prjs.Where(x => x.ProjectName.NearlyContains(searchName)).ToList();

                var results =
                    Service.GetObjectAiLearnResults(
                        new GetObjectAiLearnResultsArgs()
                        {
                            ProjectIds=prjs.Select(x=>x.ProjectId).ToList()
                        });
                // Results are keyed by ProjectId, so two results for the same project would make
                // ToDictionary throw.
                var dict =results.ToDictionary(x=>x.ProjectId,x=>x);
                // Projects without a result get an empty ObjectAiLearnResult, and the list is
                // ordered with the newest UpdateDate first.
                var rs = prjs.ToList(prj => new ProjectResultPair()
                {
                    Project = prj,
                    Result = dict.ValueOrDefault(prj.ProjectId,new ObjectAiLearnResult())
                }).OrderByDescending(x => x.Project.UpdateDate).ToList();
                return rs;
            });
            return list;
        }


        public void DeleteProject(ObjectAiLearnProjectConfig prj)
        {

            MsgBox.Show(ResStr(25).FormatStr(prj.ProjectName),Program.Name,MsgBoxButtons.OkCancel,System.Windows.Forms.MessageBoxIcon.Question)
                .IfNotOkThenCancel();
            Skin.Progress(ResStr(26), () =>
            {
                Service.DeleteObjectAiLearnProject(new DeleteObjectAiLearnProjectArgs()
                {
                    ProjectId=prj.ProjectId
                });
            });
        }
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("CommonSeq", no); }




    }


    internal class ImageUploader
    {
        public ImageUploader(ObjectAiLearnProjectConfig project, int chunk = 10)
        {
            Project = project;
            ChunkSize= chunk;
        }
        private int ChunkSize { get; }
        private ObjectAiLearnProjectConfig Project { get; }
        /// <summary>
        /// Set when the uploader is created, so every batch it sends carries the same upload date.
        /// </summary>
        private DateTimeOffset UploadDate { get; } = DateTimeOffset.Now;
        private Queue<AddObjectAiLearnImagesArgsItem> Queue { get; }= new Queue<AddObjectAiLearnImagesArgsItem>();
        private IWebService Service => Program.Viewer.Service;



        /// <summary>
        /// With the default chunk of 10, items one to nine only queue and the tenth sends all ten
        /// in one call; EndUpload must be called afterwards to send any remainder.
        /// </summary>
        public void QueueOrUpload(AddObjectAiLearnImagesArgsItem item)
        {
            Queue.Enqueue(item);
            if (Queue.Count < ChunkSize) return;
            var list = Queue.DequeueRange(ChunkSize).ToList();
            DoUpload(list);
        }


        public void EndUpload() {
            // Sends whatever is left, even an empty list when the queue is already empty.
            var list = Queue.DequeueRange(Queue.Count).ToList();
            DoUpload(list);
        }

        private void DoUpload(List<AddObjectAiLearnImagesArgsItem> list) {
            Service.AddObjectAiLearnImages(new AddObjectAiLearnImagesArgs()
            {
                UploadDate = UploadDate,
                ProjectId=Project.ProjectId,
                Images= list
            });
        }
    }

    internal class ProjectResultPair
    {
        /// <summary>
        /// Both members default to empty objects, so neither is null unless it is set to null.
        /// </summary>
        public ObjectAiLearnProjectConfig Project { get; set; } = new ObjectAiLearnProjectConfig();
        public ObjectAiLearnResult Result { get; set; }= new ObjectAiLearnResult();
    }
}
